' Form whose ckAll check box disables grpBox while checked, and which hides itself rather than
' closing, so the same instance and its settings survive.
Option Strict Off
Option Explicit On 
Public Class Frm_DelComp
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Private Sub ckAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckAll.CheckedChanged
        If ckAll.Checked = True Then
            grpBox.Enabled = False
        Else
            grpBox.Enabled = True
        End If
    End Sub

    Private Sub Frm_DelComp_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '防止程序退出
        e.Cancel = True
        ' Cancelling alone would leave the form on screen; hiding keeps the instance and its
        ' control states for the next showing.
        Me.Hide()
    End Sub
End Class
