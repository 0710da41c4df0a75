' Implements two Windows Forms dialogs: one for the stool-bar settings, and a second form that
' only hides itself on close. Values go from the controls into a cls_MaDengJin only when
' SetMaDengJinData is called. That method uses the layout-range radio buttons and parses the cmbGJ
' text, such as "A10-1000", into grade, diameter and spacing. Set iShowMode before the form first
' loads, because Load reads it once to fix the layout. Both forms hide on close, so one instance
' keeps its entered values between uses.
Imports C1.Win.C1Command
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Public Class Frm_MaDengJin

	Public Sub New()
		MyBase.New()

		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()

		'在 InitializeComponent() 调用之后添加任何初始化
	End Sub

    ''' <summary>
    ''' Set True only by OK and False by Cancel, so callers can read it after the dialog ends.
    ''' </summary>
    Public rbtn As Boolean = False

    '=======================
    Public iShowMode As Integer = 1 '1-马凳总信息输入
    ''' <summary>
    ''' Mode 1 enables the group, hides the buttons and sizes the form 30 pixels below the group.
    ''' Mode 2 locks the group and adds room for the buttons. Any other mode leaves the designer
    ''' layout.
    ''' </summary>
    Private Sub Frm_MaDengJin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If iShowMode = 1 Then
            Me.grpFW.Enabled = True
            Me.Height = Me.grpFW.Location.Y + Me.grpFW.Height + 30
            Me.btnOK.Hide()
            Me.btnCancel.Hide()
        ElseIf iShowMode = 2 Then
            Me.grpFW.Enabled = False
            Me.Height = Me.grpFW.Location.Y + Me.grpFW.Height + Me.btnOK.Height + 30
            Me.btnOK.Show()
            Me.btnCancel.Show()
        End If
    End Sub

    '=======================
    '设置布置范围
    Public Sub SetBuZhiFanWei(ByVal iFW As Integer)
        ' Any value other than 1, such as 5 or -1, selects rbtFW0.
        If iFW = 0 Then
            Me.rbtFW0.Checked = True
        ElseIf iFW = 1 Then
            Me.rbtFW1.Checked = True
        Else
            Me.rbtFW0.Checked = True
        End If
    End Sub
    Public Function GetBuZhiFanWei() As Integer
        ' With neither button checked, range 0 is reported, matching SetBuZhiFanWei's default.
        If Me.rbtFW0.Checked = True Then
            Return 0
        ElseIf Me.rbtFW1.Checked = True Then
            Return 1
        Else
            Return 0
        End If
    End Function
    '设置马凳信息-----------
    Public Sub SetMaDengJinData(ByRef clsMDJ As cls_MaDengJin)
        clsMDJ.iBuZhiFanWei = GetBuZhiFanWei()
        ' Without a dash the spacing is left unchanged. For "A10-1000", Val("1000") gives 1000.
        If Me.cmbGJ.Text.Split("-"c).Length > 1 Then
            clsMDJ.iJMDis = CInt(Val(Me.cmbGJ.Text.Split("-"c)(1)))
        End If
        clsMDJ.iGrade = GetGangJinGrade(Me.cmbGJ.Text)
        clsMDJ.sngDia = GetGangJinDiameter(Me.cmbGJ.Text)
        ' Val turns non-numeric text into 0, and CInt rounds, so "12.6" becomes 13.
        clsMDJ.iKuaLiLen = CInt(Val(Me.txtKuaLiLen.Text))
        clsMDJ.iZhiChenLen = CInt(Val(Me.txtChenJiaLen.Text))
    End Sub

    '获取钢筋等级
    Public Function GetGangJinGrade(ByVal strGJ As String) As Integer
        Dim strDji As String
        ' A leading digit means no grade letter, so "10-1000" gives 0. An empty string is not
        ' numeric, so it falls through and gets 1.
        strDji = Mid(strGJ, 1, 1)
        If IsNumeric(strDji) = True Then
            Return 0
        End If
        '转成整数
        Return GetGradeInteger(strDji)
    End Function
    Public Function GetGradeInteger(ByVal sGrade As String) As Integer
        Select Case sGrade
            Case "A", "a"
                Return 1
            Case "B", "b"
                Return 2
            Case "C", "c"
                Return 3
            Case "D", "d"
                Return 4
            Case Else
                ' Unknown letters are counted as grade 1, the same as A.
                Return 1
        End Select
    End Function


    Private Sub Frm_MaDengJin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The close is cancelled and the form is hidden, so the same instance and its entered
        ' values stay in use for the next show. A modal close goes on, which hides it too.
        e.Cancel = Not Me.Modal
        Me.Hide()

    End Sub

    Public Function GetGangJinDiameter(ByVal strGJ As String) As Single
        Dim strDji As String
        Dim i As Integer
        Dim iStart As Integer
        strGJ = strGJ.Trim()
        ' Without a grade letter the diameter starts at position 1, so "10-1000" gives i = 3 and
        ' "10".
        iStart = If(IsNumeric(Mid(strGJ, 1, 1)), 1, 2)
        i = InStr(strGJ, "-", CompareMethod.Text)
        If i > 0 Then
            ' The grade letter, when given, takes one character, so the diameter starts at position 2 and runs
            ' up to the dash. For "A10-1000", i = 4, giving "10"; for "A6.5-1000", i = 5, giving
            ' "6.5".
            strDji = Mid(strGJ, iStart, i - iStart)
            ' Text that is not numeric, such as "AX-1000", gives diameter 0 instead of raising an
            ' error.
            If IsNumeric(strDji) = False Then
                Return 0.0F
            End If
            Return CType(strDji, Single)
        Else
            ' Without a dash the rest of the text is taken, so "B12" gives 12.
            strDji = Mid(strGJ, iStart, strGJ.Length - iStart + 1)
            If IsNumeric(strDji) = False Then
                Return 0.0F
            End If
            Return CType(strDji, Single)
        End If
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        rbtn = True
        ' Setting DialogResult on a modal form starts its close, which the Closing handler turns
        ' into a hide.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        rbtn = False
        DialogResult = DialogResult.Cancel
    End Sub
End Class

#Region " 窗体 "
Partial Public Class Frm_OpGBZX

	Public Sub New()
		MyBase.New()

		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()

		'在 InitializeComponent() 调用之后添加任何初始化
	End Sub

    Private Sub Frm_OpGBZX_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The close is cancelled every time, so this instance is hidden and used again.
        e.Cancel = True
        Me.Hide()

    End Sub
End Class
#End Region
