''' <summary>
''' Dialog that picks a grid line colour through a swatch and accepts grid width, grid height and
''' line width, closing with OK only when all three entries are numeric.
''' </summary>
Public Class Frm_SetGirdLine
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Private Sub picLineColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLineColor.Click
        Dim dlgColor As New ColorDialog
        ' Opening the picker on the swatch's current colour means cancelling leaves it unchanged.
        dlgColor.Color = Me.picLineColor.BackColor
        If dlgColor.ShowDialog() = DialogResult.OK Then
            Me.picLineColor.BackColor = dlgColor.Color
        End If
    End Sub

    Private Sub butOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOk.Click
        ' Checks run in order and stop at the first non-numeric field, leaving the form open.
        If IsNumeric(cmboxLineGirdW.Text.Trim) = False Then
            MsgBox("网格宽度必须为数字", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If
        If IsNumeric(cmboxLineGirdH.Text.Trim) = False Then
            MsgBox("网格高度必须为数字", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If
        If IsNumeric(cmboxLineW.Text) = False Then
            MsgBox("网格线条宽度必须为数字", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If
        ' Assigning DialogResult closes a modal form and hands OK back to ShowDialog.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub butCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
