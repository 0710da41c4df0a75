' A dialog that edits one numeric value: on load it shows CCreateSolidCir.mRadius in nudRadius, OK
' writes the chosen value back and closes, and btnNot closes without writing anything. The three
' TextBox1 handlers have empty bodies and no Handles clause.
Option Strict Off
Option Explicit On 
Namespace ClassGraphics
Public Class EditRadius

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Private Sub btnNot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNot.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The same value goes into both fields, so mRadius and mDistance are equal after every OK.
        CCreateSolidCir.mRadius = Me.nudRadius.Value
        CCreateSolidRect.mDistance = Me.nudRadius.Value
        Me.Close()
    End Sub

    Private Sub EditRadius_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        nudRadius.Value = CCreateSolidCir.mRadius
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
End Class
End Namespace
