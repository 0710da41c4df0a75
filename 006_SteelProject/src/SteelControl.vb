' A Windows Forms user control that draws a steel-bar picture held in CSteel and lets the user
' edit its length labels in place. Painting renders into an off-screen bitmap, copies it to the
' control and can also save it as a BMP file. Clicks, Enter presses in SetLTxt and GetLEditFocus
' choose which length is being edited. Recalculation runs through AxScriptControl1 and copies
' CSteel's lengths, lap counts and weights into this control's public fields.
Option Strict Off
Option Explicit On 

Public Class SteelControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' CSteel owns the lines, texts and length values, and every member below reads or updates it.
    ''' </summary>
    Public CSteel As New CSteelClass()   '钢筋
    Public sngGeoTotalWeight As Single = 0        '计算后钢筋总重量(构件计算)
    Public sngActTotalWeight As Single = 0        '计算后钢筋总重量(材料计算)
    Public sngActWeight As Single = 0 '实际重量
    Public sngGeoWeight As Single = 0 '几何重量
    Public iActConnectN As Integer = 0 '实际工作长度搭接接头的总个数
    Public iActConnectLen As Integer = 0 '实际工作长度搭接长度
    Public iGeoConnectN As Integer = 0 '几何长度搭接接头的总个数
    Public iGeoConnectLen As Integer = 0  '几何长度搭接长度
    Public lGeoLength As Long = 0 '几何长度
    Public lActLength As Long = 0 '实际长度
    Public sPicFilePath As String '图形文件的保存路径
    Public blnSavePic As Boolean = True
    ''' <summary>
    ''' These flags are Shared, so they apply to every instance. While blnMoveL is on, clicks open
    ''' no editor and left-button drags move lengths instead. blnWriteSteel is set by a drag and is
    ''' never cleared here.
    ''' </summary>
    Public Shared blnMoveL As Boolean = False '是否可以移动L
    Public Shared blnWriteSteel As Boolean = False '钢筋库写入标志
    Public Event CtlMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event LDataEditStart(ByVal Sender As Object, ByVal PreEditL As Integer, ByVal CurEdItL As Integer)
    Public Event LDataEditEnd(ByVal Sender As Object)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        CForebearClass.CSteelLib.LoadRouW()
    End Sub

    '重绘图形
    Protected Overrides Sub OnPaint(ByVal pe As System.Windows.Forms.PaintEventArgs)
        ' The bitmap takes the control's current size. The picture is finished off-screen and then
        ' copied to the screen with a single DrawImage call.
        Dim B As New Bitmap(MyBase.Width, MyBase.Height, pe.Graphics)
        Dim G As Graphics = Graphics.FromImage(B)
        Try
            CSteel.DrawSteelPic(G)
            pe.Graphics.DrawImage(B, 0, 0) '绘制到控件上
            ' The bitmap is written only when a path is set, the drawing type is 2 and a save is
            ' pending. Clearing the flag first stops repeated paints from rewriting the file, or
            ' from showing a failed save's message again, until a resize or key press sets it again.
            If Len(Trim(sPicFilePath)) > 0 And CSteel.bytDrawPicType = 2 And blnSavePic Then
                blnSavePic = False
                B.Save(sPicFilePath, System.Drawing.Imaging.ImageFormat.Bmp)
            End If
            B.Dispose()
        Catch ex As Exception
            ' A failure while drawing or saving produces one message box, which also points to the
            ' picture path as a possible cause.
            MsgBox(ex.Message & " 或 图形文件路径设置错误.", MsgBoxStyle.Critical, "错误")
        End Try
    End Sub

    ''' <summary>
    ''' Draws onto a caller's Graphics, with no bitmap and no file save.
    ''' </summary>
    Public Sub UserOnPaint(ByVal UserGraphic As Graphics)
        CSteel.DrawSteelPic(UserGraphic)
    End Sub

    Public Sub UserOnPaint(ByVal UserGraphic As Graphics, ByVal Width As Single, ByVal Height As Single)
        ' CLng rounds half to even, so a width of 120.5 is passed as 120 and 121.5 as 122.
        CSteel.DrawSteelPic(UserGraphic, CLng(Width), CLng(Height))
    End Sub

    Public Sub UserOnPaint(ByVal UserGraphic As Graphics, ByVal BKColor As System.Drawing.Color, ByVal Width As Single, ByVal Height As Single)
        CSteel.DrawSteelPic(UserGraphic, BKColor, CLng(Width), CLng(Height))
    End Sub

    '鼠标单击事件（设置编辑框）
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Editing works only for drawing type 2 with move mode off. A nonzero result from
        ' FindClickL fills SetLTxt from lLs (keyed by GetLString), then shows, focuses and selects
        ' it. A result of zero hides the box.
        If blnMoveL Then Exit Sub
        If Not CSteel.bytDrawPicType = 2 Then Exit Sub
        Dim iLine As Integer = CSteel.FindClickL(SetLTxt, e.X, e.Y)
        If iLine <> 0 Then
            SetLTxt.Text = CType(CSteel.lLs.Item(CSteel.GetLString(iLine)), String)
            SetLTxt.Visible = True
            SetLTxt.Focus()
            SetLTxt.Select(0, Len(SetLTxt.Text))
        Else
            SetLTxt.Visible = False
        End If
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Does the same as a click, but takes the length by number. It skips the blnMoveL check and
    ''' does not repaint.
    ''' </summary>
    Public Sub GetLEditFocus(ByVal iEditL As Integer)
        If Not CSteel.bytDrawPicType = 2 Then Exit Sub
        If CSteel.FindClickL(SetLTxt, iEditL) <> 0 Then
            SetLTxt.Text = CType(CSteel.lLs.Item(CSteel.GetLString(iEditL)), String)
            SetLTxt.Visible = True
            SetLTxt.Focus()
            SetLTxt.Select(0, Len(SetLTxt.Text))
        Else
            SetLTxt.Visible = False
        End If
    End Sub

    '处理KeyPress事件
    Private Sub SetLTxt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SetLTxt.KeyPress
        Dim iLine As Integer
        If Not CSteel.bytDrawPicType = 2 Then Exit Sub

        ' The weights are recalculated in both branches. LDataEditStart reports iLine - 1 as the
        ' previous length and iLine as the current one, so a result of 3 gives listeners 2 and 3.
        ' A result of zero hides the box and raises LDataEditEnd.
        If e.KeyChar = ControlChars.Cr Then '回车键
            iLine = CSteel.FindClickL(SetLTxt)
            If iLine <> 0 Then
                SetLTxt.Text = CType(CSteel.lLs.Item(CSteel.GetLString(iLine)), String)
                SetLTxt.Visible = True
                SetLTxt.Focus()
                SetLTxt.Select(0, Len(Trim(SetLTxt.Text)))
                CountSteelData()
                RaiseEvent LDataEditStart(Me, iLine - 1, iLine)
            Else
                CountSteelData()
                SetLTxt.Visible = False
                RaiseEvent LDataEditEnd(Me)
            End If
        End If
        ' When the drawing type is 2, every key press, not just Enter, re-arms the picture save
        ' and repaints the control.
        blnSavePic = True
        Me.Invalidate()
    End Sub

    '获取钢筋几何总质量
    Public Function GetSteelGeoWeight() As Single
        ' If anything in the calculation or the copying fails, all five geometric fields are set
        ' to 0 and the function returns 0.
        Try
            '构件长度总长度
            CSteel.GeoCountSteelData(AxScriptControl1)
            Me.lGeoLength = Me.CSteel.lGeoLength
            '构件长度搭接总长度
            Me.iGeoConnectLen = Me.CSteel.iGeoConnectLen
            '构件搭接数量
            Me.iGeoConnectN = Me.CSteel.iGeoConnectN
            '构件总重
            Me.sngGeoWeight = Me.CSteel.sngGeoWeight


            Me.sngGeoTotalWeight = Me.CSteel.GetGeoTotalWeight
            GetSteelGeoWeight = Me.sngGeoTotalWeight
        Catch ex As Exception
            Me.lGeoLength = 0
            Me.iGeoConnectLen = 0
            Me.iGeoConnectN = 0
            Me.sngGeoWeight = 0
            Me.sngGeoTotalWeight = 0
            GetSteelGeoWeight = 0
        End Try
    End Function

    ''' <summary>
    ''' This is the material-length version of GetSteelGeoWeight and follows the same pattern: on
    ''' any failure its five fields become 0.
    ''' </summary>
    Public Function GetSteelActWeight() As Single
        Try
            '材料长度总长度
            CSteel.ActCountSteelData(AxScriptControl1)
            Me.lActLength = Me.CSteel.lActLength
            '材料长度搭接总长度(米)
            Me.iActConnectLen = Me.CSteel.iActConnectLen
            '材料搭接数量(个数)
            Me.iActConnectN = Me.CSteel.iActConnectN
            '材料总重
            Me.sngActWeight = Me.CSteel.sngActWeight

            Me.sngActTotalWeight = Me.CSteel.GetActTotalWeight
            GetSteelActWeight = Me.sngActTotalWeight
        Catch ex As Exception
            Me.lActLength = 0
            Me.iActConnectLen = 0
            Me.iActConnectN = 0
            Me.sngActWeight = 0
            Me.sngActTotalWeight = 0
            GetSteelActWeight = 0
        End Try
    End Function

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    '鼠标移动时光标形状改变
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim iLine As Integer
        ' A drag is handled only when a length lies under the pointer, move mode is on and the
        ' left button is held. The stored position is the pointer minus 5 pixels on each axis, so
        ' (100, 60) becomes (95, 55). Any other movement raises CtlMouseMove.
        iLine = CSteel.FindClickL(e.X, e.Y)
        If iLine <> 0 And blnMoveL And e.Button = Windows.Forms.MouseButtons.Left Then
            Cursor.Current = Cursors.SizeAll
            CSteel.SaveNewLPos(iLine, e.X - 5, e.Y - 5, MyBase.Width, MyBase.Height)
            blnWriteSteel = True
            Me.Invalidate()
        Else
            Cursor.Current = Cursors.Default
            RaiseEvent CtlMouseMove(Me, e)
        End If

    End Sub

    ''' <summary>
    ''' Fills the material fields first and the geometric fields second. Each call replaces its own
    ''' fields or zeroes them.
    ''' </summary>
    Public Sub CountSteelData()
        GetSteelActWeight()
        GetSteelGeoWeight()
    End Sub

    ''' <summary>
    ''' Leaving the box only hides it. A typed value is recalculated only by Enter.
    ''' </summary>
    Private Sub SetLTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetLTxt.LostFocus
        SetLTxt.Visible = False
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        ' Re-arms the bitmap save and gives CSteel the new size to draw at.
        Me.blnSavePic = True
        CSteel.sngPicHeight = Me.Height
        CSteel.sngPicWidth = Me.Width
    End Sub


    ''' <summary>
    ''' Empties the lines, texts and code, but leaves the public weight fields as they are and does
    ''' not repaint.
    ''' </summary>
    Public Sub Clear()
        CSteel.InitParameter()
        CSteel.CLines.Clear()
        CSteel.CTexts.Clear()
        CSteel.SteelsCode = ""
    End Sub

    ''' <summary>
    ''' Checks the code against the shared steel library and reports a missing code in a message
    ''' box.
    ''' </summary>
    Public Function blnCheckSteelCode(ByVal sCode As String) As Boolean
        If Not CForebearClass.CSteelLib.CLTInfos.Contains(sCode) Then
            MsgBox("在钢筋库中没有找到 " & sCode & " 钢筋编号", MsgBoxStyle.Critical, "错误")
            Return False
        Else
            Return True
        End If
    End Function

    Public Function GetEditTxtCount(ByVal sCode As String) As Integer
        Dim CLTInfo As CLineTxtInfo = CType(CForebearClass.CSteelLib.CLTInfos.Item(sCode), CLineTxtInfo)
        ' A lookup that yields Nothing counts as zero texts.
        If Not CLTInfo Is Nothing Then GetEditTxtCount = CLTInfo.CTexts.Count Else GetEditTxtCount = 0
    End Function


    Public Function GetEditTxtCount() As Integer
        If Not CSteel.CTexts Is Nothing Then
            Return CSteel.CTexts.Count
        End If
        Return 0
    End Function

    Public Function GetLineCount() As Integer
        If Not CSteel.CLines Is Nothing Then
            Return CSteel.CLines.Count
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Only invalidates the control, so the repaint waits for the next paint message instead of
    ''' being forced at once.
    ''' </summary>
    Public Overrides Sub Refresh()
        Me.Invalidate()
    End Sub

End Class
