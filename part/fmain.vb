''' <summary>
''' Windows form with no members here; it is the one MDI child mainform shows at start.
''' </summary>
Public Class fmain
    Inherits System.Windows.Forms.Form
End Class
