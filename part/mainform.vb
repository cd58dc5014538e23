''' <summary>
''' Acts as MDI parent: on load it makes fmain, Form2, Form3 and Form7 children with only fmain left
''' visible, and menu items close it or open a new Form6.
''' </summary>
Public Class mainform

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub mainform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fm As New fmain
        Dim f2 As New Form2
        Dim f3 As New Form3
        Dim f7 As New Form7

        fm.MdiParent = Me
        f2.MdiParent = Me
        f3.MdiParent = Me
        f7.MdiParent = Me
        ' Show then Hide makes these forms run their Load handling while staying invisible.
        f2.Show()
        f3.Show()
        f7.Show()
        f2.Hide()
        f3.Hide()
        f7.Hide()
        fm.Show()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Close()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim f6 As New Form6

        f6.MdiParent = Me
        f6.Show()
    End Sub

End Class
