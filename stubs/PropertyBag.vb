' Stand-in for the Visual Basic 6 run-time's property bag (VBRUN.PropertyBag), outside code that
' can't be had here. The SmartGraph parts use it only as a type in signatures.
Namespace VBRUN

    Public Class PropertyBag
    End Class

End Namespace
