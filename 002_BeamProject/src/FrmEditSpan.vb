Option Strict Off
Option Explicit On
''' <summary>
''' The span dialog behind add, insert, copy and delete span: a prompt and one or two number
''' boxes. With no second label only TextBox1 shows. The caller reads TextBox1/TextBox2 after OK.
''' 003 and 012 call the same dialog as Frm_EditSpan.
''' </summary>
Public Class FrmEditSpan
    Inherits System.Windows.Forms.Form
    Public TextBox1 As New TextBox
    Public TextBox2 As New TextBox
    Private LabPrompt As New Label
    Private Label1 As New Label
    Private Label2 As New Label
    Private ButOK As New Button
    Private ButCancel As New Button

    Public Sub New(ByVal sPrompt As String, ByVal sLabel1 As String, Optional ByVal sLabel2 As String = "")
        MyBase.New()
        Text = "跨编辑"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        ClientSize = New Size(300, 150)
        LabPrompt.SetBounds(10, 10, 280, 36) : LabPrompt.Text = sPrompt
        Label1.SetBounds(10, 55, 80, 20) : Label1.Text = sLabel1
        TextBox1.SetBounds(95, 52, 190, 20)
        Label2.SetBounds(10, 85, 80, 20) : Label2.Text = sLabel2
        TextBox2.SetBounds(95, 82, 190, 20)
        Label2.Visible = sLabel2.Length > 0 : TextBox2.Visible = Label2.Visible
        ButOK.SetBounds(120, 115, 80, 25) : ButOK.Text = "确定" : ButOK.DialogResult = DialogResult.OK
        ButCancel.SetBounds(210, 115, 80, 25) : ButCancel.Text = "取消" : ButCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {LabPrompt, Label1, TextBox1, Label2, TextBox2, ButOK, ButCancel})
        AcceptButton = ButOK : CancelButton = ButCancel
    End Sub
End Class
