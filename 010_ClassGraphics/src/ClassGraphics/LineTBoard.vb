' A panel that shows sample boxes for line widths and dash styles and lets the user pick one of
' each. OnResize rebuilds the box list through init and stacks the boxes in one column: the
' preview box ShowSelLine first, then every width box, then every style box. OnPaint draws the
' preview and any box inside the clip area. OnMouseUp finds the box under the pointer, copies its
' width or style into the preview, keeps one current pick per kind and raises SelectStyleEnd with
' the combined pair. clsLineBox holds each box's rectangle and draws a sample line across its
' middle.
Option Explicit On
Imports System.Drawing.Drawing2D
Namespace ClassGraphics
Public Class LineTBoard

#Region "事件"
    Public Delegate Sub SelectAutoApeakEventHandler(ByVal sender As Object, ByVal blnAutoApeak As Boolean)
    ''' <summary>
    ''' Raised by ToolBarLine_ButtonClick with True when the button tagged 20 becomes pushed, and
    ''' False when it is released.
    ''' </summary>
    Public Event SelectAutoApeak As SelectAutoApeakEventHandler
    Public Delegate Sub SelectAutocatchEventHandler(ByVal sender As Object, ByVal blnAutocatch As Boolean)
    Public Event SelectAutocatch As SelectAutocatchEventHandler '自动捕捉事件
    '绘图仪代码
    Public Enum SelectLinePic As Integer
        Mouse = 0
        DrawLine = 1
        DrawRect = 2
        DrawRoundRect = 3
        DrawCir = 4
        DrawEllipse = 5
        DrawArc = 6
        DrawPolygon = 7
        DrawCurve = 8
        DrawdynamicTxt = 9
        DrawStaticTxt = 10
        DrawSolidEllipse = 11
        DrawSolidRect = 12
        DrawCopy = 13
        DrawMove = 14
        DrawRotate = 15
        DrawMirror = 16
        DrawDel = 17
    End Enum
    Public Delegate Sub SelectDrawPenEndEventHandler(ByVal sender As Object, ByVal DrawPen As SelectLinePic)
    ''' <summary>
    ''' Raised for any toolbar tag other than 19 or 20, with the tag cast to SelectLinePic.
    ''' </summary>
    Public Event SelectDrawPenEnd As SelectDrawPenEndEventHandler

    Public Delegate Sub SelectLineEndEventHandler(ByVal sender As Object, ByVal iLine As Integer)
    Public Event SelectLineEnd As SelectLineEndEventHandler

    Public Delegate Sub SelectStyleEndEventHandler(ByVal sender As Object, ByVal Size As Integer, ByVal Style As DashStyle)
    ''' <summary>
    ''' Raised after each left-click pick, with the width and dash style that the preview box now
    ''' holds.
    ''' </summary>
    Public Event SelectStyleEnd As SelectStyleEndEventHandler


#End Region

    ''' <summary>
    ''' Holds clsLineBox items; init clears and refills it on every resize, so boxes added from
    ''' outside do not survive a resize.
    ''' </summary>
    Public LineBoxs As New ArrayList
    Public RectSize As New Size(40, 10)
    Public boxSpacing As Integer = 2

    ''' <summary>
    ''' The last-picked width box and style box, kept so that the previous pick of the same kind can
    ''' be reset to None when a new one is chosen.
    ''' </summary>
    Private CurSelSize As clsLineBox
    Private CurSelStyle As clsLineBox
    ''' <summary>
    ''' The preview is not stored in LineBoxs, so GetLineBoxAt never returns it; it starts as a
    ''' solid line of width 1.
    ''' </summary>
    Public ShowSelLine As New clsLineBox(DashStyle.Solid, 1)

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

    ''' <summary>
    ''' The preview is always drawn, but list boxes only when they meet the clip area, so
    ''' Invalidate(ShowSelLine.rectRectangle) repaints little beyond the preview.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Me.ShowSelLine.Draw(e.Graphics, Me.BackColor)
        Dim linObj As clsLineBox
        For Each linObj In Me.LineBoxs
            If e.ClipRectangle.IntersectsWith(linObj.rectRectangle) Then
                linObj.Draw(e.Graphics, Me.BackColor)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Returns the first box whose rectangle holds the point, or Nothing on a miss; rectangles stay
    ''' empty until OnResize sets them.
    ''' </summary>
    Public Function GetLineBoxAt(ByVal x As Integer, ByVal y As Integer) As clsLineBox
        Dim linObj As clsLineBox
        For Each linObj In Me.LineBoxs
            If linObj.rectRectangle.Contains(x, y) Then
                Return linObj
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' The argument type selects the overload: Integer literals make width boxes, and DashStyle
    ''' values make style boxes.
    ''' </summary>
    Public Function AddLine(ByVal newLineSize As Integer) As clsLineBox
        Dim NewLineBox As New clsLineBox(newLineSize)
        Me.LineBoxs.Add(NewLineBox)
        Return NewLineBox
    End Function
    Public Function AddLine(ByVal newLineStyle As DashStyle) As clsLineBox
        Dim NewLine As New clsLineBox(newLineStyle)
        Me.LineBoxs.Add(NewLine)
        Return NewLine
    End Function

    ''' <summary>
    ''' Layout trace with the defaults: the preview sits at y=20; the width boxes start at
    ''' 20+10+2+5=37 and step by 12 up to 109; the next y is 121, plus a 5 px gap gives 126, so the
    ''' style boxes sit at 126, 138 and so on.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        Dim blnAutoArrange As Boolean = False
        Dim linObj As clsLineBox
        Dim startPosX As Integer = 10
        Dim startPosY As Integer = 20
        ' Rebuilding drops the old boxes, together with any LineStat they carried.
        init()
        ShowSelLine.SetPosition(startPosX, startPosY, Me.RectSize)
        startPosY += RectSize.Height + Me.boxSpacing + 5

        For Each linObj In Me.LineBoxs
            ' Two passes put the width boxes above the style boxes whatever their order in the
            ' list.
            If linObj.LineShowType = clsLineBox.LineType.Size Then
                linObj.SetPosition(startPosX, startPosY, Me.RectSize)
                startPosY += RectSize.Height + Me.boxSpacing
            End If
        Next
        startPosY += 5
        For Each linObj In Me.LineBoxs
            If linObj.LineShowType = clsLineBox.LineType.Style Then
                linObj.SetPosition(startPosX, startPosY, Me.RectSize)
                startPosY += RectSize.Height + Me.boxSpacing
            End If
        Next

        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Seven widths from 1 to 7 and five dash styles, in the order they will appear.
    ''' </summary>
    Private Sub init()
        Me.LineBoxs.Clear()
        AddLine(1)
        AddLine(2)
        AddLine(3)
        AddLine(4)
        AddLine(5)
        AddLine(6)
        AddLine(7)

        AddLine(DashStyle.Solid)
        AddLine(DashStyle.Dash)
        AddLine(DashStyle.DashDotDot)
        AddLine(DashStyle.DashDot)
        AddLine(DashStyle.Dot)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim linObj As clsLineBox = GetLineBoxAt(e.X, e.Y)
        ' Only a left button on a width or style box counts; a SizeStyle box or empty space does
        ' nothing.
        If linObj IsNot Nothing AndAlso (e.Button = System.Windows.Forms.MouseButtons.Left And Not linObj.LineShowType = clsLineBox.LineType.SizeStyle) Then
            If linObj.LineShowType = clsLineBox.LineType.Size Then
                ' Only the matching property is copied, so the preview keeps the latest pick from
                ' each column: width 3 followed by Dash gives a preview of width 3 dashed.
                Me.ShowSelLine.LineSize = linObj.LineSize
            ElseIf linObj.LineShowType = clsLineBox.LineType.Style Then
                Me.ShowSelLine.LineStyle = linObj.LineStyle
            End If
            linObj.LineStat = clsLineBox.LineStatType.SeleStat
            ' Only the preview area is invalidated.
            Me.Invalidate(Me.ShowSelLine.rectRectangle)
            If linObj.LineShowType = clsLineBox.LineType.Size Then
                If CurSelSize IsNot Nothing Then
                    CurSelSize.LineStat = clsLineBox.LineStatType.None
                End If
                CurSelSize = linObj
            End If
            If linObj.LineShowType = clsLineBox.LineType.Style Then
                If CurSelStyle IsNot Nothing Then
                    CurSelStyle.LineStat = clsLineBox.LineStatType.None
                End If
                CurSelStyle = linObj
            End If
            RaiseEvent SelectStyleEnd(Me, ShowSelLine.LineSize, ShowSelLine.LineStyle)
        End If
    End Sub
#Region "权宜"
    ''' <summary>
    ''' Tags 19 and 20 toggle the button and report its new pushed state through their own events;
    ''' any other tag toggles the button and is passed on as a SelectLinePic.
    ''' </summary>
    Private Sub ToolBarLine_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        Dim blnAutoArrange As Boolean = False
        If e.Button.Tag = 19 Then
            e.Button.Pushed = Not e.Button.Pushed
            If e.Button.Pushed Then
                blnAutoArrange = True
            End If
            RaiseEvent SelectAutocatch(Me, blnAutoArrange)
        ElseIf e.Button.Tag = 20 Then
            e.Button.Pushed = Not e.Button.Pushed
            If e.Button.Pushed Then
                blnAutoArrange = True
            End If
            RaiseEvent SelectAutoApeak(Me, blnAutoArrange)
        Else
            e.Button.Pushed = Not e.Button.Pushed
            RaiseEvent SelectDrawPenEnd(Me, CType(e.Button.Tag, LineTBoard.SelectLinePic))

        End If

    End Sub

#End Region
End Class
End Namespace
Namespace ClassGraphics
''' <summary>
''' One sample box: a rectangle, a width or dash style, and a LineShowType telling which of these
''' Draw applies.
''' </summary>
Public Class clsLineBox
    Public clrLineColor As Color = Color.Black
    Public rectRectangle As New Rectangle
    Public StaP As Point
    Public EndP As Point
    ''' <summary>
    ''' Style boxes keep this default of 2, so their dash samples are drawn 2 pixels wide.
    ''' </summary>
    Public LineSize As Integer = 2
    Public LineStyle As DashStyle
    Public LineShowType As LineType
    Public LineStat As LineStatType

    Public Sub New(ByVal iLineSize As Integer)
        Me.LineSize = iLineSize
        LineShowType = LineType.Size
    End Sub
    Public Sub New(ByVal LinStyle As DashStyle)
        LineStyle = LinStyle
        LineShowType = LineType.Style
    End Sub
    Public Sub New(ByVal LinStyle As DashStyle, ByVal iLineSize As Integer)
        Me.LineSize = iLineSize
        Me.LineStyle = LinStyle
        LineShowType = LineType.SizeStyle
    End Sub

    Public Sub SetPosition(ByVal x As Integer, ByVal y As Integer, ByVal boxSize As Size)
        rectRectangle = New Rectangle(x, y, boxSize.Width, boxSize.Height)
    End Sub

    ''' <summary>
    ''' The border is drawn in the background colour, and the line runs across the vertical middle;
    ''' for a rectangle (10,37,40,10) it goes from (10,42) to (50,42).
    ''' </summary>
    Public Sub Draw(ByVal graphics As Graphics, ByVal BackColor As Color)
        ' The pen width comes from LineSize here already, so the later width assignments only
        ' restate it.
        Dim Pent As New Pen(clrLineColor, Me.LineSize)
        Dim pen As New Pen(BackColor)
        graphics.DrawRectangle(pen, rectRectangle)
        StaP.X = rectRectangle.X
        StaP.Y = CType(rectRectangle.Y + rectRectangle.Height / 2, Integer)
        EndP.X = StaP.X + rectRectangle.Width
        EndP.Y = StaP.Y

        If Me.LineShowType = LineType.Size Then
            Pent.Width = Me.LineSize
            graphics.DrawLine(Pent, StaP, EndP)
        ElseIf Me.LineShowType = LineType.Style Then
            Pent.DashStyle = Me.LineStyle
            graphics.DrawLine(Pent, StaP, EndP)
        ElseIf Me.LineShowType = LineType.SizeStyle Then
            Pent.Width = Me.LineSize
            Pent.DashStyle = Me.LineStyle
            graphics.DrawLine(Pent, StaP, EndP)
        End If

    End Sub

    Public Enum LineStatType As Integer
        None = 0
        SeleStat = 1
        ShowSel = 2
    End Enum
    ''' <summary>
    ''' The values start at 1, so the default 0 matches no branch in Draw; every constructor sets a
    ''' value.
    ''' </summary>
    Public Enum LineType As Integer
        Size = 1
        Style = 2
        SizeStyle = 3
    End Enum
End Class

End Namespace
