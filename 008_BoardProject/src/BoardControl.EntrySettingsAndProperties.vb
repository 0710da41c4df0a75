' Handles keyboard entry of lengths, angles and positions for the board control, loads and saves
' its display settings, and exposes its coordinate, scale and shape-list state. Pressing Enter in
' txtLen or txtPos reads the typed numbers. It also takes the cursor position on picDrawBoard and
' the scroll offsets, and hands all of these to the creator object for the tool held in
' iSelDrawType. Settings are kept in Board.INI beside the executable, one value per line, so
' ReadBoardPara and WriteBoardPara must keep the same line order. ClearTuYuans empties the four
' shape collections and returns the toolbar to the iNone state.
Imports System.Drawing

Partial Public Class BoardControl
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub clk_CountSteelEventHandler(ByVal sender As Object)

    Private Sub txtLen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLen.KeyDown
        Dim iLen As Single

        If e.KeyCode = Keys.Enter Then
            ' Val stops at the first character it cannot read, so "12.5mm" gives 12.5 and text
            ' with no leading number gives 0. The box is then rewritten with two decimals, so 12.5
            ' shows as 12.50.
            iLen = Val(txtLen.Text.Trim) & ""
            txtLen.Text = iLen.ToString("0.00")
            txtJD.Focus()
            Dim pntStartDraw As PointF
            Dim pnt As Point
            ' The cursor position is taken in picDrawBoard client pixels and goes through
            ' ClientToGraphics before it reaches the creator.
            pnt = Me.picDrawBoard.PointToClient(Cursor.Position)
            pntStartDraw.X = pnt.X
            pntStartDraw.Y = pnt.Y
            ' Scroll offsets are divided by sngScale, so a HBar.Value of 100 at sngScale 2 becomes
            ' 50.
            Dim tmpSglHVaule As Single = HBar.Value / sngScale
            Dim tmpSglVVaule As Single = VBar.Value / sngScale
            Dim tmpLen As Single
            Dim tmpJD As Single
            tmpLen = Val(txtLen.Text).ToString("0.00")
            tmpJD = Val(txtJD.Text).ToString("0.00")
            ' Only the iYuan tool, through clsCreateCircle, takes a typed length and angle here.
            ' With any other tool, Enter in txtLen only reformats the text and moves focus to
            ' txtJD.
            Select Case iSelDrawType
                Case iHuaTuType.iYuan
                    pntStartDraw = clsCreateCircle.InputLineLen(picDrawBoard, tmpLen, tmpJD, ClientToGraphics(pntStartDraw), tmpSglHVaule, tmpSglVVaule, sngScale)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' All three entry boxes share this handler. Selecting the whole text on focus means the next
    ''' keystrokes replace the shown value instead of adding to it.
    ''' </summary>
    Private Sub txtLen_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLen.Enter, txtJD.Enter, txtPos.Enter
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub txtPos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPos.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim pntStartDraw As PointF
            Dim pnt As Point
            pnt = Me.picDrawBoard.PointToClient(Cursor.Position)

            pntStartDraw.X = pnt.X
            pntStartDraw.Y = pnt.Y
            Dim tmpSglHVaule As Single = HBar.Value / sngScale
            Dim tmpSglVVaule As Single = VBar.Value / sngScale
            Dim tmpTotalLen As Single
            Dim tmpPos As Single
            tmpTotalLen = Val(txtLen.Text).ToString("0.00")
            tmpPos = Val(txtPos.Text).ToString("0.00")

            ' Each tool routes to its own creator's InputLinePos, and iZhiXianZhouWang and
            ' iArcZhouWang share clsCreateZW. For a tool not listed, Enter only moves focus.
            Select Case iSelDrawType
                Case iHuaTuType.iZhiXian
                    pntStartDraw = clsCreateLine.InputLinePos(picDrawBoard, tmpPos, ClientToGraphics(pntStartDraw), tmpSglHVaule, tmpSglVVaule, sngScale)
                Case iHuaTuType.iXianZu
                    pntStartDraw = clsCreatePolygon.InputLinePos(picDrawBoard, tmpPos, ClientToGraphics(pntStartDraw), tmpSglHVaule, tmpSglVVaule, sngScale)

                Case iHuaTuType.iJuXing
                    pntStartDraw = clsCreateRectangle.InputLinePos(picDrawBoard, tmpPos, ClientToGraphics(pntStartDraw), tmpSglHVaule, tmpSglVVaule, sngScale)
                Case iHuaTuType.iHuXian
                    pntStartDraw = clsCreateArc.InputLinePos(picDrawBoard, tmpPos, ClientToGraphics(pntStartDraw), tmpSglHVaule, tmpSglVVaule, sngScale)
                Case iHuaTuType.iHuXian2Dian
                    pntStartDraw = clsCreateArc2.InputLinePos(picDrawBoard, tmpPos, ClientToGraphics(pntStartDraw), tmpSglHVaule, tmpSglVVaule, sngScale)
                Case iHuaTuType.iHuXian3Dian
                    pntStartDraw = clsCreateArc3.InputLinePos(picDrawBoard, tmpPos, ClientToGraphics(pntStartDraw), tmpSglHVaule, tmpSglVVaule, sngScale)

                Case iHuaTuType.iYuan
                    pntStartDraw = clsCreateCircle.InputLinePos(picDrawBoard, tmpPos, ClientToGraphics(pntStartDraw), tmpSglHVaule, tmpSglVVaule, sngScale)
                Case iHuaTuType.iZhiXianZhouWang, iHuaTuType.iArcZhouWang
                    pntStartDraw = clsCreateZW.InputLinePos(picDrawBoard, tmpPos, ClientToGraphics(pntStartDraw), tmpSglHVaule, tmpSglVVaule, sngScale)
            End Select
            ' Focus goes back to the control so that later key and mouse input reaches the board
            ' instead of txtPos.
            Me.Focus()
        End If
    End Sub

#Region "初始化数据"

    ''' <summary>
    ''' Reads thirteen lines in a fixed order: two Boolean flags, two numbers, then red, green and
    ''' blue for the board, line and auxiliary line colours. The empty Catch swallows any failure,
    ''' such as text CBool cannot convert or a channel outside 0 to 255 that Color.FromArgb rejects.
    ''' Values read before the failure are kept, and later settings keep their previous values.
    ''' </summary>
    Private Function ReadBoardPara() As Boolean
        Try
            Dim tmpBasePara As New cls_Base
            Dim line As String = ""

            Using fs As System.IO.FileStream = New System.IO.FileStream(Application.StartupPath & "\Board.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Read)

            Using sr As System.IO.StreamReader = New System.IO.StreamReader(fs)

            sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)

            ' CBool accepts the "True" or "False" text that WriteLine produces for these Boolean
            ' fields.
            cls_Base.bShowGangJinLab = CBool(sr.ReadLine())
            cls_Base.bCountHome = CBool(sr.ReadLine())
            cls_Base.sgHollowMianJi = Val(sr.ReadLine())
            cls_Base.sgMixCountDis = Val(sr.ReadLine())

            Dim tmpR As Double
            Dim tmpG As Double
            Dim tmpB As Double
            ' Val returns 0 for a blank or non-numeric line, so such a channel reads as 0.
            tmpR = Val(sr.ReadLine())
            tmpG = Val(sr.ReadLine())
            tmpB = Val(sr.ReadLine())
            cls_Base.clrBoardColor = Color.FromArgb(tmpR, tmpG, tmpB)

            tmpR = Val(sr.ReadLine())
            tmpG = Val(sr.ReadLine())
            tmpB = Val(sr.ReadLine())
            cls_Base.clrLineColor = Color.FromArgb(tmpR, tmpG, tmpB)

            tmpR = Val(sr.ReadLine())
            tmpG = Val(sr.ReadLine())
            tmpB = Val(sr.ReadLine())
            cls_Base.clsAuxLineColor = Color.FromArgb(tmpR, tmpG, tmpB)

            sr.Close()
            fs.Close()
            End Using
            End Using

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Writes the same thirteen values in the order ReadBoardPara expects. Booleans are written as
    ''' True or False, and each colour as three integer channels. The empty Catch swallows any
    ''' error.
    ''' </summary>
    Private Function WriteBoardPara() As Boolean
        Try
            Dim tmpBasePara As New cls_Base
            Dim fs As System.IO.FileStream = New System.IO.FileStream(Application.StartupPath & "\Board.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)      '创建写入文件 
            Dim sr As System.IO.StreamWriter = New System.IO.StreamWriter(fs)
            sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)

            sr.WriteLine(cls_Base.bShowGangJinLab)
            sr.WriteLine(cls_Base.bCountHome)
            sr.WriteLine(cls_Base.sgHollowMianJi)
            sr.WriteLine(cls_Base.sgMixCountDis)
            sr.WriteLine(CInt(cls_Base.clrBoardColor.R))
            sr.WriteLine(CInt(cls_Base.clrBoardColor.G))
            sr.WriteLine(CInt(cls_Base.clrBoardColor.B))
            sr.WriteLine(CInt(cls_Base.clrLineColor.R))
            sr.WriteLine(CInt(cls_Base.clrLineColor.G))
            sr.WriteLine(CInt(cls_Base.clrLineColor.B))
            sr.WriteLine(CInt(cls_Base.clsAuxLineColor.R))
            sr.WriteLine(CInt(cls_Base.clsAuxLineColor.G))
            sr.WriteLine(CInt(cls_Base.clsAuxLineColor.B))
            sr.Close()
            fs.Close()
        Catch ex As Exception

        End Try
    End Function

#End Region

#Region "坐标"

    ''' <summary>
    ''' These are plain accessors over the origin and scale fields. Setting one only stores the
    ''' value and does not trigger a redraw.
    ''' </summary>
    Public Property sgOrgX() As Single
        Get
            Return sngOrgX
        End Get
        Set(ByVal Value As Single)
            sngOrgX = Value
        End Set
    End Property

    Public Property sgOrgY() As Single
        Get
            Return sngOrgY
        End Get
        Set(ByVal Value As Single)
            sngOrgY = Value
        End Set
    End Property

    Public Property sgScale() As Single
        Get
            Return sngScale
        End Get
        Set(ByVal Value As Single)
            sngScale = Value
        End Set
    End Property

#End Region

#Region "绘制工具栏的当前工具属性"

    ''' <summary>
    ''' These are the tool identifiers held in iSelDrawType. The values are implicit, starting at 0
    ''' and rising in declaration order as the trailing comments show, so inserting a member
    ''' renumbers every member after it.
    ''' </summary>
    Public Enum iHuaTuType
        iNone = 0       '0
        iZhiXianZhouWang    '1
        iArcZhouWang    '2
        iZhiXian        '3
        iYuan           '4
        iJuXing         '5
        iXianZu         '6
        iHuXian2Dian    '7
        iHuXian3Dian    '8
        iHuXian        '9
        iMove           '10
        iDelZhouXian    '11
        iZhiZhuo        '12
        iBoard          '13
        iJuXingDongKou  '14
        iYuanXingDongKou    '15
        iDelBZ          '16
        iBuBanJing      '17
        iZhiZuoJing     '18
        iFenBuJing      '19
        iMaDenJing      '20
        iDelGangJin     '21
        iShowSelData    '22
        iGangJinXiaoHe  '23
    End Enum
#End Region

#Region "窗体数据"

    ''' <summary>
    ''' Empties the shape list, the homes list, the hollows and arrGangJin, then resets the tool to
    ''' iNone. Of the four toolbar buttons it sets, only tbarNone is left pushed.
    ''' </summary>
    Public Sub ClearTuYuans()
        '清空窗体数据
        clsTuYuans.arrTuYuans.Clear()
        clsHomes.arrPolyeHome.Clear()           'arrPolyeHome
        clsHollows.Hollows.Clear()
        arrGangJin.Clear()
        InforPara()
        iSelDrawType = iHuaTuType.iNone    '选择无状态
        HideAllFrm() '隐藏窗口内控件
        tbarNone.Pushed = True
        tbarMove.Pushed = False
        tbarShowLab.Pushed = False
        tbarGangJinXiaoHe.Pushed = False
        labTS.Text = "当前为空操作"
    End Sub

    Public Property strBiLiChi() As String
        Get
            Return cmboxBiLiChi.Text
        End Get
        Set(ByVal Value As String)
            cmboxBiLiChi.Text = Value
        End Set
    End Property

    Public Property sgBiLiChi() As Single
        Get
            Return sngBiLiChi
        End Get
        Set(ByVal Value As Single)
            sngBiLiChi = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter reads clsTuYuans.arrTuYuans, while the setter assigns clsTuYuans.TuYuans.
    ''' </summary>
    Public Property arrTuYuans() As ArrayList
        Get
            Return clsTuYuans.arrTuYuans
        End Get
        Set(ByVal Value As ArrayList)
            clsTuYuans.TuYuans = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns and replaces the arrGangJin field itself, so callers hold the same ArrayList
    ''' instance the control uses.
    ''' </summary>
    Public Property arrGangJins() As ArrayList
        Get
            Return arrGangJin
        End Get
        Set(ByVal Value As ArrayList)
            arrGangJin = Value
        End Set
    End Property

    Public Property arrHomes() As ArrayList
        Get
            Return clsHomes.PolyeHome
        End Get
        Set(ByVal Value As ArrayList)
            clsHomes.PolyeHome = Value
        End Set
    End Property

    Public Property arrHollows() As ArrayList
        Get
            Return clsHollows.arrHollows
        End Get
        Set(ByVal Value As ArrayList)
            clsHollows.Hollows = Value
        End Set
    End Property

#End Region

End Class
