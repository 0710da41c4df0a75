' Holds one rebar shape and draws it. It copies the line and label geometry for a shape code out
' of CSteelLib.CLTInfos, keeps the bar's L values in lLs, and multiplies the unit weights by the
' bar count. Setting SteelsCode reloads the geometry and clears L1 to L9; SetSteelInfoData then
' also calls GetSteelParaInfo. DrawSteelPic draws into a logical space centred on the origin and
' rebuilds rectTextPost in pixels. The FindClickL overloads need those rectangles, so a draw must
' come before any hit test; they place an edit TextBox over an L label and write its text back
' into lLs.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing

''' <summary>
''' Label positions and line data live in a logical space whose extent depends on the picture's
''' aspect ratio; pixel and logical coordinates must be converted the same way in DrawSteelPic and
''' SaveNewLPos.
''' </summary>
Public Class CSteelClass
    Inherits CSteelParentClass

    Public lID As Int64
    Public iUnitNo As Int32 = 1
    ''' <summary>
    ''' Count of bars; the total weights are the unit weight multiplied by this value.
    ''' </summary>
    Public lTotalNo As Int64 = 1
    Public sngGeoTotalWeight As Single = 0 '几何总重量(吨)----已考虑数量
    Public sngActTotalWeight As Single = 0 '实际总重量(吨)----已考虑数量
    Public iSaveData As Int32 = 0 '是否己存储
    Public iInputType As Int32 = 0 '输入类型 0表示直接代入公式,1表示逐项输入
    ''' <summary>
    ''' Changed only through the SteelsCode setter, which accepts a code only if CLTInfos contains
    ''' it or the value is empty.
    ''' </summary>
    Private sCode As String '几何图形代码。属性，通过SteelsCode、CLTInfos钢筋图形代码库进行赋值
    Public sUseCode As String '应用中的图形代码
    ''' <summary>
    ''' Refilled from the library entry on each GetDrawLineTextData call; a line with iFlag 1, 2, 11
    ''' or 12 gets its colour from the matching clrLine field.
    ''' </summary>
    Public CLines As New ArrayList    '线段集合。通过函数GetDrawLineTextData来进行赋值。主意线段的实际坐标要根据L的值来计算。
    ''' <summary>
    ''' Holds new CText objects copied from the library entry, so moving a label here does not
    ''' change the library unless SaveNewLPos writes it back.
    ''' </summary>
    Public CTexts As New ArrayList    '线段对应的字符集合。
    ''' <summary>
    ''' Taken from the library entry's iTextNo; it is the upper bound for iCurOpL when the editor
    ''' commits text.
    ''' </summary>
    Public iLTxtNo As Int32 = 0   '实际钢筋中L文本框的数目。
    ''' <summary>
    ''' 1-based: value n refers to rectTextPost(n - 1) and to the lLs key GetLString(n).
    ''' </summary>
    Private iCurOpL As Int32 = 0 '用于记录文本操作L文本框的位置，无数据时，赋值为零。
    '颜色
    Public clrLine1 As Color = Color.Red   '取color不能用GetSysStyleColor
    ''' <summary>
    ''' Lines with iFlag 1 and 2 use pen width 2 with these colours; flags 11 and 12 use
    ''' clrLine11/clrLine12 with pen width 1.
    ''' </summary>
    Public clrLine2 As Color = Color.Red
    Public clrLine11 As Color = Color.Green
    Public clrLine12 As Color = Color.Green
    Public clrText As Color = Color.GreenYellow
    Public clrCodeText As Color = Color.AntiqueWhite
    Public clrBKColor As Color = Color.Black
    '颜色设置窗体frm_Color所用的名称
    Public Property colorSteelLine() As Color
        Get
            Return clrLine1
        End Get
        Set(ByVal value As Color)
            clrLine1 = value : clrLine2 = value
        End Set
    End Property
    ''' <summary>
    ''' Sets both assist-line colours (iFlag 11 and 12) together.
    ''' </summary>
    Public Property colorAssistLine() As Color
        Get
            Return clrLine11
        End Get
        Set(ByVal value As Color)
            clrLine11 = value : clrLine12 = value
        End Set
    End Property
    Public Property colorEditText() As Color
        Get
            Return clrText
        End Get
        Set(ByVal value As Color)
            clrText = value
        End Set
    End Property
    Public Property colorCodeText() As Color
        Get
            Return clrCodeText
        End Get
        Set(ByVal value As Color)
            clrCodeText = value
        End Set
    End Property
    Public Property colorBack() As Color
        Get
            Return clrBKColor
        End Get
        Set(ByVal value As Color)
            clrBKColor = value
        End Set
    End Property

    ''' <summary>
    ''' With value 1, labels keep their template text and the shape code is drawn in the corner;
    ''' otherwise a label whose L value is nonzero shows that number.
    ''' </summary>
    Public bytDrawPicType As Byte = 1   '绘制图形的种类。0表示图,1表示添加名称、直径、数量、长度等的图。
    ''' <summary>
    ''' One pixel rectangle per CText, in CTexts order; cleared and rebuilt on each DrawSteelPic
    ''' call.
    ''' </summary>
    Private rectTextPost As New ArrayList()  'Text文本框的位置的集合。通过DrawSteelPic函数进行赋值。

    '应用中的图形的实际宽度和高度
    Public sngPicHeight As Single '几何图形的实际宽度和高度
    ''' <summary>
    ''' Read only by the DrawSteelPic overload that takes no size arguments; both must be nonzero
    ''' before that call.
    ''' </summary>
    Public sngPicWidth As Single

    '利用CSteelLib信息 '见CSteelParentClass中基本属性

    Public Sub SetSteelInfoData(ByVal strCode As String, ByVal bytStelPicType As Byte, _
    ByVal lTotalNum As Int32, ByVal intGrade As Int32, ByVal sngDia As Single)
        SteelsCode = strCode
        SteelGrade = intGrade
        lTotalNo = lTotalNum
        sngDiameter = sngDia
        bytDrawPicType = bytStelPicType

        GetDrawLineTextData()
        InitParameter()
        GetSteelParaInfo()
    End Sub

    ''' <summary>
    ''' Same sequence as the other overload, but bytDrawPicType keeps its current value.
    ''' </summary>
    Public Sub SetSteelInfoData(ByVal strCode As String, ByVal lTotalNum As Int32, _
         ByVal intGrade As Int32, ByVal sngDia As Single)
        SteelsCode = strCode
        SteelGrade = intGrade
        lTotalNo = lTotalNum
        sngDiameter = sngDia

        GetDrawLineTextData()
        InitParameter()
        GetSteelParaInfo()
    End Sub

    ''' <summary>
    ''' First commits the text box content to the L being edited, then moves the box to the label
    ''' under (x, y). It returns the 1-based label number, or 0 when no rectangle contains the
    ''' point, and that 0 also ends the edit.
    ''' </summary>
    Public Function FindClickL(ByVal SetLTxt As System.Windows.Forms.TextBox, _
     ByVal x As Single, ByVal y As Single) As Int32
        Dim iOpNum As Int32 = 1, rec As Rectangle
        '添加了一个参数即为鼠标点击的点，用于定位L编辑框的位置

        If iCurOpL > 0 And iCurOpL <= iLTxtNo Then
            '如果没有钢筋数据,则iCurOpL为零

            If IsNumeric(Trim(SetLTxt.Text)) = False And Len(Trim(SetLTxt.Text)) > 0 Then
                MsgBox("数据输入有误,出现非法字符!请检查", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                Return (iCurOpL)
            Else
                If Len(Trim(SetLTxt.Text)) > 0 Then
                    Me.lLs.Item(GetLString(iCurOpL)) = Trim(SetLTxt.Text)
                Else
                    ' A blank box stores 0 for that L.
                    Me.lLs.Item(GetLString(iCurOpL)) = 0
                End If
            End If
        End If

        ' Rectangles are tested in label order, so where two overlap the lower-numbered label
        ' wins.
        For Each rec In rectTextPost
            If rec.Contains(x, y) Then
                SetLTxt.Left = rec.X
                SetLTxt.Top = rec.Y
                FindClickL = iOpNum
                iCurOpL = iOpNum
                Exit Function
            End If
            iOpNum = iOpNum + 1
        Next rec
        ' Reached only when no rectangle matched; the function's default return value of 0 clears
        ' the current label.
        iCurOpL = FindClickL
    End Function

    ''' <summary>
    ''' Selects label i directly without committing the box text. An i outside 1 to
    ''' rectTextPost.Count returns 0 and clears the current label.
    ''' </summary>
    Public Function FindClickL(ByVal SetLTxt As System.Windows.Forms.TextBox, ByVal i As Int32) As Int32
        Dim iOpNum As Int32 = 1, rec As Rectangle
        FindClickL = 0

        For Each rec In rectTextPost
            If i = iOpNum Then
                SetLTxt.Left = rec.X
                SetLTxt.Top = rec.Y
                FindClickL = i
                iCurOpL = i
                Exit Function
            End If
            iOpNum = iOpNum + 1
        Next rec
        iCurOpL = FindClickL
    End Function

    ''' <summary>
    ''' Commits the box text, then advances to the next label: rectTextPost is zero-based, so index
    ''' iCurOpL is the label after the current one. Example: editing L2 with iLTxtNo = 4 moves the
    ''' box to rectTextPost(2) and returns 3. At L4 it returns 0, and from 0 it goes to label 1.
    ''' Exceptions are swallowed.
    ''' </summary>
    Public Function FindClickL(ByVal SetLTxt As System.Windows.Forms.TextBox) As Int32
        Try
            If iCurOpL > 0 And iCurOpL <= iLTxtNo Then
                If IsNumeric(Trim(SetLTxt.Text)) = False And Len(Trim(SetLTxt.Text)) > 0 Then
                    MsgBox("数据输入有误,出现非法字符!请检查", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                    Return (iCurOpL)
                Else
                    If Len(Trim(SetLTxt.Text)) > 0 Then
                        Me.lLs.Item(GetLString(iCurOpL)) = Trim(SetLTxt.Text)
                    Else
                        Me.lLs.Item(GetLString(iCurOpL)) = 0
                    End If
                End If
            End If

            FindClickL = 1

            ' Stops when the current label is the last counted L or the last drawn rectangle.
            If iCurOpL >= iLTxtNo Or iCurOpL >= rectTextPost.Count Then
                FindClickL = 0
            Else
                ' With Option Strict Off, these members are resolved at run time on the boxed
                ' Rectangle.
                SetLTxt.Left = rectTextPost(iCurOpL).x
                SetLTxt.Top = rectTextPost(iCurOpL).y
                FindClickL = iCurOpL + 1
            End If

            iCurOpL = FindClickL
        Catch eq As Exception
        End Try
    End Function

    ''' <summary>
    ''' A pure hit test that returns the 1-based label under the point, or 0. It changes no state
    ''' and does not move the text box.
    ''' </summary>
    Public Function FindClickL(ByVal X As Single, ByVal Y As Single) As Int32
        Dim iOpNum As Int32 = 1, rec As Rectangle

        FindClickL = 0

        For Each rec In rectTextPost
            If rec.Contains(X, Y) Then
                FindClickL = iOpNum
                Exit Function
            End If
            iOpNum = iOpNum + 1
        Next rec
    End Function

    ''' <summary>
    ''' Turns pixel point (X, Y) for 1-based label L back into logical coordinates. It divides by
    ''' the pixels-per-unit scale and subtracts half the logical extent, undoing the scale and
    ''' translate in DrawSteelPic. Example: PicWidth 400 and a logical width of 2000 give a scale of
    ''' 0.2, so X = 200 maps to 200 / 0.2 - 1000 = 0, the centre.
    ''' </summary>
    Public Sub SaveNewLPos(ByVal L As Int32, ByVal X As Single, ByVal Y As Single, ByVal PicWidth As Single, ByVal PicHeight As Single)
        'L对应的CTexts集合中文本的位置
        Dim dAspectRatio As Single 'dAspectRatio是原始比例
        Dim sngPHeight As Single
        Dim sngPWidth As Single

        ' Must use the same ratio and branch as DrawSteelPic, otherwise saved positions drift from
        ' where the labels are drawn.
        dAspectRatio = (PicWidth / PicHeight) / CSteelLib.SteelScaleXY

        ' A wide picture (ratio at least 1) keeps the height at SteelPicMaxY and stretches the
        ' width. Example: ratio 2 gives a width of 2 times SteelPicMaxX. A tall picture keeps the
        ' width and stretches the height instead.
        If dAspectRatio >= 1 Then
            sngPHeight = CSteelLib.SteelPicMaxY  '以高度的标准为准，计算其宽度
            sngPWidth = dAspectRatio * CSteelLib.SteelPicMaxX '获取原始的实际宽度。
        Else
            sngPHeight = CSteelLib.SteelPicMaxY / dAspectRatio
            sngPWidth = CSteelLib.SteelPicMaxX
        End If

        '存储新的L的位置,对象左上角的坐标
        CType(CTexts(L - 1), CText).lX = X / (PicWidth / sngPWidth) - sngPWidth / 2
        CType(CTexts(L - 1), CText).lY = Y / (PicHeight / sngPHeight) - sngPHeight / 2
        ' Also written into the library entry, so later loads of this shape code get the new
        ' position.
        CType(CSteelLib.CLTInfos.Item(sCode).CTexts(L - 1), CText).lX = X / (PicWidth / sngPWidth) - sngPWidth / 2
        CType(CSteelLib.CLTInfos.Item(sCode).CTexts(L - 1), CText).lY = Y / (PicHeight / sngPHeight) - sngPHeight / 2
    End Sub

    ''' <summary>
    ''' Example: a unit weight of 0.5 with lTotalNo 10 gives 5. The result is also cached in
    ''' sngGeoTotalWeight.
    ''' </summary>
    Public Function GetGeoTotalWeight() As Single
        sngGeoTotalWeight = sngGeoWeight * lTotalNo
        Return (sngGeoWeight * lTotalNo)
    End Function

    ''' <summary>
    ''' Same calculation with the actual unit weight, cached in sngActTotalWeight.
    ''' </summary>
    Public Function GetActTotalWeight() As Single
        sngActTotalWeight = sngActWeight * lTotalNo
        Return (sngActWeight * lTotalNo)
    End Function


    '--------------------------------------------------------------------
    Private Sub GetDrawLineTextData()
        ' Loads formulas, label count, lines and labels for sCode from the library entry.
        Dim c As New CLineTxtInfo
        Dim lineT As New CLine  '线
        Dim txtItem As CText
        Dim i As Int32

        ' An unknown code leaves the previous lines, labels and formulas in place.
        If CSteelLib.CLTInfos.Contains(sCode) = False Then
            Exit Sub
        End If

        c = CSteelLib.CLTInfos.Item(sCode)
        If c Is Nothing = False Then
            Me.sGeoFormula = c.sGeoFormula
            Me.sActFormula = c.sActFormula
            iLTxtNo = c.iTextNo
        End If

        If c Is Nothing = False Then
            ' Cleared first so that reloading does not add the lines twice.
            Me.CLines.Clear()
            For Each lineT In c.CLines
                ' Lines with any other flag keep the colour they already carry.
                Select Case lineT.iFlag
                    Case 1
                        lineT.lLinColor = clrLine1
                    Case 2
                        lineT.lLinColor = clrLine2
                    Case 11
                        lineT.lLinColor = clrLine11
                    Case 12
                        lineT.lLinColor = clrLine12
                End Select
                Me.CLines.Add(lineT)
            Next lineT
            lineT = Nothing
        End If

        If c Is Nothing = False Then
            ' Each label is rebuilt as a new CText with the current text colour.
            Me.CTexts.Clear()
            For i = 0 To c.CTexts.Count - 1
                txtItem = New CText
                txtItem.lX = CType(c.CTexts.Item(i), CText).lX
                txtItem.lY = CType(c.CTexts.Item(i), CText).lY
                txtItem.sText = CType(c.CTexts.Item(i), CText).sText
                txtItem.lTxtColor = clrText
                Me.CTexts.Add(txtItem)
                txtItem = Nothing
            Next i
            c = Nothing
        End If


    End Sub

    ''' <summary>
    ''' On an accepted value, reloads geometry and clears L1 to L9. On an unknown code, shows an
    ''' error and keeps the old code. An empty value skips the library check.
    ''' </summary>
    Property SteelsCode() As String
        Get
            SteelsCode = sCode
        End Get
        Set(ByVal Value As String)
            If CSteelLib.CLTInfos.Contains(Value) = True Or Value = "" Then
                sCode = Value
                GetDrawLineTextData()
                InitParameter()
            Else
                MsgBox("在钢筋库中没有找到" & Value & "钢筋编号", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
            End If
        End Set
    End Property

    '--------------------------------------------------------------------
    Public Sub InitParameter()
        ' Always clears the nine keys L1 to L9, whatever iLTxtNo is.
        Me.lLs.Item("L1") = 0
        Me.lLs.Item("L2") = 0
        Me.lLs.Item("L3") = 0
        Me.lLs.Item("L4") = 0
        Me.lLs.Item("L5") = 0
        Me.lLs.Item("L6") = 0
        Me.lLs.Item("L7") = 0
        Me.lLs.Item("L8") = 0
        Me.lLs.Item("L9") = 0

    End Sub

    ''' <summary>
    ''' Clears and clips to the picture, then sets up a logical space centred on the origin. Next it
    ''' draws the lines, then the labels, recording each label's pixel rectangle for hit testing,
    ''' and finally draws the shape code when bytDrawPicType is 1.
    ''' </summary>
    Public Sub DrawSteelPic(ByVal Graphics As System.Drawing.Graphics, ByVal PicWidth As Int64, ByVal PicHeight As Int64)
        Dim BrushText As Brush
        Dim objRect As RectangleF

        Dim cL As CLine
        Dim cT As CText
        Dim fontText As Font

        Dim sngStartX As Single, sngStartY As Single
        Dim sngEndX As Single, sngEndY As Single
        Dim iArcR As Int32
        Dim sngHW As Single = 600 '字体的最大值
        Dim sngMW As Single = 200 '字体的最小值
        Dim sngTW As Single = 400 '字体的大小
        Dim pLine As Pen, iType As Int32
        Dim sText As String
        Dim i As Int32
        Dim sngPWidth As Single, sngPHeight As Single
        Dim sngAspectRatio As Single, rectTextCur As Rectangle

        ' Example: a 600 by 300 picture with SteelScaleXY 1 gives ratio 2, so the wide branch
        ' below is taken.
        sngAspectRatio = (PicWidth / PicHeight) / CSteelLib.SteelScaleXY
        objRect = New RectangleF(0, 0, PicWidth, PicHeight)
        '即将有绘制的地方改写区域
        Graphics.SetClip(objRect)
        Graphics.Clear(clrBKColor)
        Dim sngTRatio As Single  '为缩放因子



        If sngAspectRatio >= 1 Then
            sngPHeight = CSteelLib.SteelPicMaxY  '以高度的标准为准，计算其宽度
            sngPWidth = sngAspectRatio * CSteelLib.SteelPicMaxX '获取原始的实际宽度。
            sngTRatio = PicHeight / sngPHeight
        Else
            sngPHeight = (CSteelLib.SteelPicMaxY / sngAspectRatio)
            sngPWidth = CSteelLib.SteelPicMaxX
            sngTRatio = PicWidth / sngPWidth
        End If

        ' With the default prepend order, the translate is applied to points first, so logical x =
        ' 0 lands at (0 + sngPWidth / 2) * PicWidth / sngPWidth = PicWidth / 2, the pixel centre.
        Graphics.ScaleTransform(PicWidth / sngPWidth, PicHeight / sngPHeight)
        Graphics.PageUnit = GraphicsUnit.Pixel
        Graphics.TranslateTransform((sngPWidth / 2), (sngPHeight / 2))

        '绘制线
        For Each cL In CLines
            sngStartX = (cL.lX1)
            sngStartY = (cL.lY1)
            sngEndX = (cL.lX2)
            sngEndY = (cL.lY2)
            iArcR = (cL.iR)
            iType = (cL.iFlag)

            '设置画笔的颜色
            If iType = 1 Or iType = 2 Then
                ' A width of 2 * logical-units-per-pixel becomes 2 pixels after scaling, whatever
                ' the picture size.
                pLine = New Pen(CType(IIf(iType = 2, clrLine2, clrLine1), Color), 2 * sngPWidth / PicWidth)
            Else
                pLine = New Pen(CType(IIf(iType = 12, clrLine12, clrLine11), Color), 1 * sngPWidth / PicWidth)
            End If

            '绘制线
            If iType = 1 Or iType = 11 Then '直线
                ' For arcs, (X1, Y1) is the bounding box corner, iR is both its width and height,
                ' and X2 and Y2 are the start and sweep angles in degrees.
                Graphics.DrawLine(pLine, sngStartX, sngStartY, sngEndX, sngEndY)
            Else '弧线
                Graphics.DrawArc(pLine, sngStartX, sngStartY, iArcR, iArcR, sngEndX, sngEndY)
            End If

            pLine.Dispose()
        Next
        cL = Nothing

        '绘制文字
        rectTextPost.Clear()

        ' The font size is logical units per pixel times 10, clamped to 200 to 600. Example: a
        ' logical width of 4000 over 400 pixels gives 100, which is raised to 200.
        sngTW = (sngPWidth / PicWidth) * 10

        '控制字体的大小
        If sngTW > sngHW Then
            sngTW = sngHW
        ElseIf sngTW < sngMW Then
            sngTW = sngMW
        End If

        '把文字显示在编辑区域
        i = 1
        For Each cT In CTexts
            sngStartX = (cT.lX)
            sngStartY = (cT.lY)
            ' Label i shows L(i) only in the plain picture type and only when that value is
            ' nonzero.
            If bytDrawPicType = 1 Or GetLData(i) = 0 Then
                sText = Trim(cT.sText)
            Else
                sText = Trim(CStr(GetLData(i)))
            End If
            fontText = New Font("宋体", sngTW, FontStyle.Regular)
            BrushText = New SolidBrush(clrText)
            Graphics.DrawString(sText, fontText, BrushText, sngStartX, sngStartY)

            '初始化每一个矩形的文本框的
            rectTextCur = New Rectangle((sngStartX + sngPWidth / 2) * (PicWidth / sngPWidth), (sngStartY + sngPHeight / 2) * (PicHeight / sngPHeight), fontText.Height * Len(sText) * (PicWidth / sngPWidth) / 2, (PicHeight / sngPHeight) * fontText.Height)
            rectTextPost.Add(rectTextCur)
            rectTextCur = Nothing
            fontText.Dispose()
            BrushText.Dispose()
            i = i + 1
        Next cT
        cT = Nothing

        '写数字或钢筋代码
        If bytDrawPicType = 1 Then
            ' Drawn at logical (-w/2, -h/2), which is pixel (0, 0), the top-left corner.
            sText = sCode
            BrushText = New SolidBrush(clrCodeText)
            fontText = New Font("宋体", 500, FontStyle.Bold)
            Graphics.DrawString(sText, fontText, BrushText, -sngPWidth / 2, -sngPHeight / 2)
            fontText.Dispose()
            BrushText.Dispose()

        End If

    End Sub

    '-------------------------Overload-----------------------------------
    Public Sub DrawSteelPic(ByVal Graphics As System.Drawing.Graphics, ByVal BKColor As Color, _
    ByVal PicWidth As Int64, ByVal PicHeight As Int64)

        ' Same drawing as the overload above, except that the background is cleared with the
        ' BKColor argument instead of clrBKColor.
        Dim BrushText As Brush
        Dim objRect As RectangleF

        Dim cL As CLine
        Dim cT As CText
        Dim fontText As Font

        Dim sngStartX As Single, sngStartY As Single
        Dim sngEndX As Single, sngEndY As Single
        Dim iArcR As Int32
        Dim sngHW As Single = 600 '字体的最大值
        Dim sngMW As Single = 200 '字体的最小值
        Dim sngTW As Single = 400 '字体的大小
        Dim pLine As Pen, iType As Int32
        Dim sText As String
        Dim i As Int32
        Dim sngPWidth As Single, sngPHeight As Single
        Dim sngAspectRatio As Single, rectTextCur As Rectangle

        sngAspectRatio = (PicWidth / PicHeight) / CSteelLib.SteelScaleXY
        objRect = New RectangleF(0, 0, PicWidth, PicHeight)
        '即将有绘制的地方改写区域
        Graphics.SetClip(objRect)
        Graphics.Clear(BKColor)
        Dim sngTRatio As Single

        If sngAspectRatio >= 1 Then
            sngPHeight = CSteelLib.SteelPicMaxY  '以高度的标准为准，计算其宽度
            sngPWidth = sngAspectRatio * CSteelLib.SteelPicMaxX '获取原始的实际宽度。
            sngTRatio = PicHeight / sngPHeight
        Else
            sngPHeight = (CSteelLib.SteelPicMaxY / sngAspectRatio)
            sngPWidth = CSteelLib.SteelPicMaxX
            sngTRatio = PicWidth / sngPWidth
        End If

        Graphics.ScaleTransform(PicWidth / sngPWidth, PicHeight / sngPHeight)
        Graphics.PageUnit = GraphicsUnit.Pixel
        Graphics.TranslateTransform((sngPWidth / 2), (sngPHeight / 2))

        '绘制线
        For Each cL In CLines
            sngStartX = (cL.lX1)
            sngStartY = (cL.lY1)
            sngEndX = (cL.lX2)
            sngEndY = (cL.lY2)
            iArcR = (cL.iR)
            iType = (cL.iFlag)

            '设置画笔的颜色
            If iType = 1 Or iType = 2 Then
                pLine = New Pen(CType(IIf(iType = 2, clrLine2, clrLine1), Color), 2 * sngPWidth / PicWidth)
            Else
                pLine = New Pen(CType(IIf(iType = 12, clrLine12, clrLine11), Color), 1 * sngPWidth / PicWidth)
            End If

            '绘制线
            If iType = 1 Or iType = 11 Then '直线
                Graphics.DrawLine(pLine, sngStartX, sngStartY, sngEndX, sngEndY)
            Else '弧线
                Graphics.DrawArc(pLine, sngStartX, sngStartY, iArcR, iArcR, sngEndX, sngEndY)
            End If

            pLine.Dispose()
        Next
        cL = Nothing

        '绘制文字
        rectTextPost.Clear()

        sngTW = (sngPWidth / PicWidth) * 10

        '控制字体的大小
        If sngTW > sngHW Then
            sngTW = sngHW
        ElseIf sngTW < sngMW Then
            sngTW = sngMW
        End If

        '把文字显示在编辑区域
        i = 1
        For Each cT In CTexts
            sngStartX = (cT.lX)
            sngStartY = (cT.lY)
            If bytDrawPicType = 1 Or GetLData(i) = 0 Then
                sText = Trim(cT.sText)
            Else
                sText = Trim(CStr(GetLData(i)))
            End If
            fontText = New Font("宋体", sngTW, FontStyle.Regular)
            BrushText = New SolidBrush(clrText)
            Graphics.DrawString(sText, fontText, BrushText, sngStartX, sngStartY)

            '初始化每一个矩形的文本框的
            rectTextCur = New Rectangle((sngStartX + sngPWidth / 2) * (PicWidth / sngPWidth), (sngStartY + sngPHeight / 2) * (PicHeight / sngPHeight), fontText.Height * Len(sText) * (PicWidth / sngPWidth) / 2, (PicHeight / sngPHeight) * fontText.Height)
            rectTextPost.Add(rectTextCur)
            rectTextCur = Nothing
            fontText.Dispose()
            BrushText.Dispose()
            i = i + 1
        Next cT
        cT = Nothing

        '写数字或钢筋代码
        If bytDrawPicType = 1 Then
            sText = sCode
            BrushText = New SolidBrush(clrCodeText)
            fontText = New Font("宋体", 500, FontStyle.Bold)
            Graphics.DrawString(sText, fontText, BrushText, -sngPWidth / 2, -sngPHeight / 2)
            fontText.Dispose()
            BrushText.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Uses sngPicWidth and sngPicHeight as the pixel size and sets no clip region; otherwise the
    ''' steps match the sized overloads.
    ''' </summary>
    Public Sub DrawSteelPic(ByVal Graphics As System.Drawing.Graphics)
        Dim BrushText As Brush
        Dim cL As CLine
        Dim cT As CText
        Dim fontText As Font

        Dim sngStartX As Single, sngStartY As Single
        Dim sngEndX As Single, sngEndY As Single
        Dim iArcR As Int32
        Dim sngHW As Single = 600 '字体的最大值
        Dim sngMW As Single = 200 '字体的最小值
        Dim sngTW As Single = 400 '字体的大小
        Dim pLine As Pen, iType As Int32
        Dim sText As String
        Dim i As Int32
        Dim sngPWidth As Single, sngPHeight As Single
        Dim sngAspectRatio As Single, rectTextCur As Rectangle


        Graphics.Clear(clrBKColor)


        sngAspectRatio = (sngPicWidth / sngPicHeight) / CSteelLib.SteelScaleXY

        Dim sngTRatio As Single

        If sngAspectRatio >= 1 Then
            sngPHeight = CSteelLib.SteelPicMaxY  '以高度的标准为准，计算其宽度
            sngPWidth = sngAspectRatio * CSteelLib.SteelPicMaxX '获取原始的实际宽度。
            sngTRatio = sngPicHeight / sngPHeight
        Else
            sngPHeight = (CSteelLib.SteelPicMaxY / sngAspectRatio)
            sngPWidth = CSteelLib.SteelPicMaxX
            sngTRatio = sngPicWidth / sngPWidth
        End If

        Graphics.ScaleTransform(sngPicWidth / sngPWidth, sngPicHeight / sngPHeight)
        Graphics.PageUnit = GraphicsUnit.Pixel
        Graphics.TranslateTransform((sngPWidth / 2), (sngPHeight / 2))


        '绘制线
        For Each cL In Me.CLines
            sngStartX = (cL.lX1)
            sngStartY = (cL.lY1)
            sngEndX = (cL.lX2)
            sngEndY = (cL.lY2)
            iArcR = (cL.iR)
            iType = (cL.iFlag)

            '设置画笔的颜色
            If iType = 1 Or iType = 2 Then
                pLine = New Pen(CType(IIf(iType = 2, clrLine2, clrLine1), Color), 2 * sngPWidth / sngPicWidth)
            Else
                pLine = New Pen(CType(IIf(iType = 12, clrLine12, clrLine11), Color), 1 * sngPWidth / sngPicWidth)
            End If

            '绘制线
            If iType = 1 Or iType = 11 Then '直线
                Graphics.DrawLine(pLine, sngStartX, sngStartY, sngEndX, sngEndY)
            Else '弧线
                Graphics.DrawArc(pLine, sngStartX, sngStartY, iArcR, iArcR, sngEndX, sngEndY)
            End If

            pLine.Dispose()
        Next
        cL = Nothing

        '绘制文字
        rectTextPost.Clear()

        sngTW = (sngPWidth / sngPicWidth) * 10

        '控制字体的大小
        If sngTW > sngHW Then
            sngTW = sngHW
        ElseIf sngTW < sngMW Then
            sngTW = sngMW
        End If

        '把文字显示在编辑区域
        i = 1
        For Each cT In CTexts
            sngStartX = (cT.lX)
            sngStartY = (cT.lY)
            If bytDrawPicType = 1 Or GetLData(i) = 0 Then
                sText = Trim(cT.sText)
            Else
                sText = Trim(CStr(GetLData(i)))
            End If
            fontText = New Font("宋体", sngTW, FontStyle.Regular)
            BrushText = New SolidBrush(clrText)
            Graphics.DrawString(sText, fontText, BrushText, sngStartX, sngStartY)

            '初始化每一个矩形的文本框的
            rectTextCur = New Rectangle((sngStartX + sngPWidth / 2) * (sngPicWidth / sngPWidth), (sngStartY + sngPHeight / 2) * (sngPicHeight / sngPHeight), fontText.Height * Len(sText) * (sngPicWidth / sngPWidth) / 2, (sngPicHeight / sngPHeight) * fontText.Height)
            rectTextPost.Add(rectTextCur)
            rectTextCur = Nothing
            fontText.Dispose()
            BrushText.Dispose()
            i = i + 1
        Next cT
        cT = Nothing

        If bytDrawPicType = 1 Then
            sText = sCode
            BrushText = New SolidBrush(clrCodeText)
            fontText = New Font("宋体", 500, FontStyle.Bold)
            Graphics.DrawString(sText, fontText, BrushText, -sngPWidth / 2, -sngPHeight / 2)
            fontText.Dispose()
            BrushText.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Converts degrees to radians; for example, 90 gives Pi / 2.
    ''' </summary>
    Private Function AngleToPi(ByVal Angle As Int32) As Single
        AngleToPi = Pi * Angle / 180
    End Function

    ''' <summary>
    ''' Type1 1 maps the angle as itself, its negative or 360 minus it, for Flag 1, 2 and 3. Type1 2
    ''' maps it as its negative, itself or 180 minus it, for the same flags. Any other Type1 or Flag
    ''' returns 0.
    ''' </summary>
    Private Function ChangeXY0(ByVal XY0 As Int32, ByVal Flag As Int32, ByVal Type1 As Int32) _
    As Int32
        If Type1 = 1 Then
            'X0
            If Flag = 1 Then
                ChangeXY0 = XY0
            ElseIf Flag = 2 Then
                ChangeXY0 = -XY0
            ElseIf Flag = 3 Then
                ChangeXY0 = 360 - XY0
            End If
        ElseIf Type1 = 2 Then
            'Y0
            If Flag = 1 Then
                ChangeXY0 = -XY0
            ElseIf Flag = 2 Then
                ChangeXY0 = XY0
            ElseIf Flag = 3 Then
                ChangeXY0 = 180 - XY0
                ' Example: Type1 2, Flag 3 and XY0 270 give -90, which becomes 270.
                If ChangeXY0 < 0 Then ChangeXY0 = 360 + ChangeXY0
            End If
        End If
    End Function

    Public Sub New()
        MyBase.New()
    End Sub

End Class

''' <summary>
''' Label template with coordinates in the centred logical drawing space.
''' </summary>
<Serializable()> _
Public Class CText
    Public lX As Int64
    Public lY As Int64
    Public sText As String
    Public lTxtColor As Color = Color.Green
End Class
