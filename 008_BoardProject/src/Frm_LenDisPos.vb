' Dialog whose OK and Cancel buttons only set DialogResult; when it is shown modally, that closes
' the form and hands the result to the caller.
Option Strict Off
Option Explicit On 
Public Class Frm_LenDisPos
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Any value other than None ends a modal ShowDialog call.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
