Public Class Form5

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Closing returns only after Timer has moved more than two seconds past sST, counting on
    ''' past midnight, where Timer starts again from zero.
    ''' </summary>
    Private Sub form5_closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim sST As Double
        sST = Microsoft.VisualBasic.Timer
        Do While (Microsoft.VisualBasic.Timer - sST + 86400) Mod 86400 <= 2
        Loop

    End Sub
End Class
