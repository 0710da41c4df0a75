'数据组对话框:选择一个数据组,或者(显示删除按钮时)选出要删除的数据组
Public Class FrmInitData
    Public arrDel As New ArrayList   '要删除的数据组名称

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        If ButDel.Visible = False And LBoxInitData.SelectedIndex < 0 Then
            MsgBox("请选择数据组!", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ButDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDel.Click
        Dim strKey As String = LBoxInitData.SelectedItem
        If strKey Is Nothing Then Exit Sub
        arrDel.Add(Mid(strKey, 1, InStrRev(strKey, "     ") - 1))
        LBoxInitData.Items.Remove(strKey)
    End Sub
End Class
