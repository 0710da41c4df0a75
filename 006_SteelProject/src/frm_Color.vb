' A color-settings form that edits five colors of a CSteelClass through swatch controls, using
' each swatch's BackColor as the working value. The constructor that takes a CSteelClass copies
' the object's colors into the swatches. Clicking a swatch lets the user pick a new color, and
' Button3 resets all five to fixed defaults. Nothing reaches the object until the caller invokes
' GetColorBox, which copies the swatches back.
Option Strict Off
Option Explicit On
Public Class frm_Color
    Inherits System.Windows.Forms.Form
#Region "Windows 窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub
#End Region
    ''' <summary>
    ''' Chains to the parameterless constructor first so that InitializeComponent creates the swatch
    ''' controls before SetColorBox assigns their colors.
    ''' </summary>
    Public Sub New(ByRef clsSteel As CSteelClass)
        Me.New()
        SetColorBox(clsSteel)
    End Sub
    Private Sub SetColorBox(ByRef clsSteel As CSteelClass)
        clrBoxSteelLine.BackColor = clsSteel.colorSteelLine
        clrBoxAssistLine.BackColor = clsSteel.colorAssistLine
        clrBoxEditText.BackColor = clsSteel.colorEditText
        clrBoxCodeText.BackColor = clsSteel.colorCodeText
        clrBoxBack.BackColor = clsSteel.colorBack
    End Sub
    ''' <summary>
    ''' Overwrites all five colors on clsSteel, including ones the user left unchanged, so unchanged
    ''' swatches simply write back their loaded values.
    ''' </summary>
    Public Sub GetColorBox(ByRef clsSteel As CSteelClass)
        clsSteel.colorSteelLine = clrBoxSteelLine.BackColor
        clsSteel.colorAssistLine = clrBoxAssistLine.BackColor
        clsSteel.colorEditText = clrBoxEditText.BackColor
        clsSteel.colorCodeText = clrBoxCodeText.BackColor
        clsSteel.colorBack = clrBoxBack.BackColor
    End Sub
    ''' <summary>
    ''' Changes only the swatches, so a reset has no effect on the CSteelClass until GetColorBox
    ''' runs.
    ''' </summary>
    Private Sub InitColorBox()
        clrBoxSteelLine.BackColor = Color.Red
        clrBoxAssistLine.BackColor = Color.Green
        clrBoxEditText.BackColor = Color.GreenYellow
        clrBoxCodeText.BackColor = Color.AntiqueWhite
        clrBoxBack.BackColor = Color.Black
    End Sub

    ''' <summary>
    ''' Seeding frm.Color makes the dialog open on the swatch's current color. Any result other than
    ''' OK, such as Cancel, leaves the swatch as it was. The four handlers below repeat this pattern
    ''' for their own swatch.
    ''' </summary>
    Private Sub clrBoxSteelLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clrBoxSteelLine.Click
        Dim frm As New ColorDialog
        frm.Color = clrBoxSteelLine.BackColor
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            clrBoxSteelLine.BackColor = frm.Color
        End If
    End Sub

    Private Sub clrBoxAssistLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clrBoxAssistLine.Click
        Dim frm As New ColorDialog
        frm.Color = clrBoxAssistLine.BackColor
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            clrBoxAssistLine.BackColor = frm.Color
        End If
    End Sub

    Private Sub clrBoxEditText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clrBoxEditText.Click
        Dim frm As New ColorDialog
        frm.Color = clrBoxEditText.BackColor
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            clrBoxEditText.BackColor = frm.Color
        End If
    End Sub

    Private Sub clrBoxCodeText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clrBoxCodeText.Click
        Dim frm As New ColorDialog
        frm.Color = clrBoxCodeText.BackColor
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            clrBoxCodeText.BackColor = frm.Color
        End If
    End Sub

    Private Sub clrBoxBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clrBoxBack.Click
        Dim frm As New ColorDialog
        frm.Color = clrBoxBack.BackColor
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            clrBoxBack.BackColor = frm.Color
        End If
    End Sub

    ''' <summary>
    ''' Restores the default palette in the swatches only.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call InitColorBox()
    End Sub
End Class
