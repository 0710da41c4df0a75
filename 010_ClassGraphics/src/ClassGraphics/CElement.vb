' Abstract base for the board's drawable elements. Each subclass supplies a GraphicsPath and the
' draw, fill, move, rotate and scale operations. This class keeps the line and fill settings and
' derives per-mode pen settings and hit tests from them. A new element copies the current pen and
' fill settings from cGraphics. DrawSetting turns a GraphicDrawMode into colour, width and dash
' style for a subclass's Draw. Pick tests a board point against a subclass's path in view
' coordinates, which is how Draw leaves it.
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Namespace ClassGraphics
<Serializable()> Public MustInherit Class CElement
    '-----------------------公有主要接口------------------------------
    Public MustOverride ReadOnly Property GPath() As System.Drawing.Drawing2D.GraphicsPath
    ''' <summary>
    ''' x and y are the scroll offsets subtracted from board coordinates when drawing.
    ''' </summary>
    Public MustOverride Sub Draw(ByRef g As System.Drawing.Graphics, ByVal gDrawMode As GraphicDrawMode, ByVal x As Long, ByVal y As Long)
    Public MustOverride Sub Fill(ByRef g As System.Drawing.Graphics)
    Public MustOverride Sub Move(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal desPos As System.Drawing.PointF)
    Public MustOverride Sub Rotate(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal aAngle As System.Single)
    Public MustOverride Sub Scale(ByRef g As System.Drawing.Graphics, ByVal scalex As Single, ByVal scaley As Single)
    '------------------------Property与枚举--------------------------------------------------------
    Public Enum GraphicDrawMode
        ''' <summary>
        ''' Chooses which settings DrawSetting returns.
        ''' </summary>
        Normal = 1 ' 普通
        Selected = 2 '选中
        Delete = 3 '删除
        Drag = 4  '橡皮条
    End Enum
    Public Enum GraphicFillMode
        None = 0
        Solid = 1
        Hatch = 2
    End Enum
    Private mLineColor As Color
    Private mLineStyle As Drawing2D.DashStyle
    Private mLineWidth As Integer
    Private mFillStyle As Drawing2D.HatchStyle
    Private mFillMode As GraphicFillMode
    Private mForeColor As Color = Color.Yellow
    ''' <summary>
    ''' BackColor starts black; CDynamicText fills its back rectangle with it on every Draw.
    ''' </summary>
    Private mBackColor As Color = Color.Black
    Private mFillColor As Color = Color.Yellow
    Private mSelectStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
    Private iChange As Integer = 1
    Private blnAutocatch As Boolean = False
    Private blnAutoApeak As Boolean = False


    Public Property LineColor() As Color
        Get
            LineColor = mLineColor
        End Get
        Set(ByVal Value As Color)
            mLineColor = Value
        End Set
    End Property
    Public Property LineStyle() As Drawing2D.DashStyle
        Get
            LineStyle = mLineStyle
        End Get
        Set(ByVal Value As Drawing2D.DashStyle)
            mLineStyle = Value
        End Set
    End Property
    Public Property LineWidth() As Integer
        Get
            LineWidth = mLineWidth
        End Get
        Set(ByVal Value As Integer)
            ' Zero or negative widths are ignored and the old width is kept.
            If Value > 0 Then mLineWidth = Value
        End Set
    End Property
    Public Property ForeColor() As Color
        Get
            ForeColor = mForeColor
        End Get
        Set(ByVal Value As Color)
            mForeColor = Value
        End Set
    End Property
    Public Property BackColor() As Color
        Get
            BackColor = mBackColor
        End Get
        Set(ByVal Value As Color)
            mBackColor = Value
        End Set
    End Property
    Public Property FillStyle() As HatchStyle
        Get
            FillStyle = mFillStyle
        End Get
        Set(ByVal Value As HatchStyle)
            mFillStyle = Value
        End Set
    End Property

    Public Property FillColor() As Color
        Get
            FillColor = mFillColor
        End Get
        Set(ByVal Value As Color)
            mFillColor = Value
        End Set
    End Property
    Public Property FillMode() As GraphicFillMode
        Get
            FillMode = mFillMode
        End Get
        Set(ByVal Value As GraphicFillMode)
            mFillMode = Value
        End Set
    End Property
    Public Property SelectStyle() As Drawing2D.DashStyle
        Get
            SelectStyle = mSelectStyle
        End Get
        Set(ByVal Value As Drawing2D.DashStyle)
            mSelectStyle = Value
        End Set
    End Property
    Public ReadOnly Property SelectColor() As Color
        Get
            ' Not on a Byte gives 255 minus the value. The complements of R, G and B become red,
            ' green and blue of an opaque colour, e.g. opaque red (A255,R255,G0,B0) gives
            ' (0,255,255).
            Return Color.FromArgb(Not mLineColor.R, Not mLineColor.G, Not mLineColor.B)
        End Get
    End Property

    Public Sub New()
        ' Values are copied when the element is made, so later changes to cGraphics leave existing
        ' elements as they are.
        mLineColor = cGraphics.PenColor
        mLineWidth = cGraphics.PenSize
        mLineStyle = cGraphics.PenStyle
        mFillMode = cGraphics.FillMode
        mFillStyle = cGraphics.FillStyle
        mFillColor = cGraphics.FillColor
    End Sub

    ''' <summary>
    ''' aObj supplies the path tested; aColor only colours the test pen.
    ''' </summary>
    Public Overridable Function Pick(ByVal aPos As PointF, ByVal aColor As Color, ByVal aObj As CElement) As Boolean
        Dim bln As Boolean = False
        Dim aPos1, aPos2, aPos3, aPos4, aPos5, aPos6, aPos7, aPos8 As PointF
        ' Board point to view point, matching the coordinates Draw leaves in GPath: board
        ' (300,120) with scroll (100,0) becomes (200,120).
        aPos.X = aPos.X - HScrollBar1.Value
        aPos.Y = aPos.Y - VScrollBar1.Value

        aPos1 = New PointF(aPos.X + 1, aPos.Y)
        aPos2 = New PointF(aPos.X - 1, aPos.Y)
        aPos3 = New PointF(aPos.X, aPos.Y + 1)
        aPos4 = New PointF(aPos.X, aPos.Y - 1)
        aPos5 = New PointF(aPos.X + 1, aPos.Y + 1)
        aPos6 = New PointF(aPos.X - 1, aPos.Y + 1)
        aPos7 = New PointF(aPos.X + 1, aPos.Y - 1)
        aPos8 = New PointF(aPos.X - 1, aPos.Y - 1)


        ' Pen(Color) is 1 px wide. Testing the 8 neighbours as well gives roughly a 3x3 pixel
        ' tolerance. OrElse stops at the first hit.
        Using aPen As New Pen(aColor)
            If aObj.GPath.IsOutlineVisible(aPos, aPen) OrElse aObj.GPath.IsOutlineVisible(aPos1, aPen) _
            OrElse aObj.GPath.IsOutlineVisible(aPos2, aPen) OrElse aObj.GPath.IsOutlineVisible(aPos3, aPen) _
            OrElse aObj.GPath.IsOutlineVisible(aPos4, aPen) OrElse aObj.GPath.IsOutlineVisible(aPos5, aPen) _
            OrElse aObj.GPath.IsOutlineVisible(aPos6, aPen) OrElse aObj.GPath.IsOutlineVisible(aPos7, aPen) _
            OrElse aObj.GPath.IsOutlineVisible(aPos8, aPen) Then
                Pick = True
                Exit Function
            End If
        End Using

        Pick = False
    End Function

    Public Function DrawSetting(ByVal gDrawMode As GraphicDrawMode) As Object
        ' arr(0) holds the colour, arr(1) the width and arr(2) the dash style; a mode outside the
        ' four cases leaves all three Nothing.
        Dim arr(2) As Object
        Select Case gDrawMode
            Case Is = GraphicDrawMode.Normal
                arr(0) = mLineColor
                arr(1) = mLineWidth
                arr(2) = mLineStyle
            Case Is = GraphicDrawMode.Selected
                ' Selected differs from Normal only in colour, the complement given by
                ' SelectColor.
                arr(0) = SelectColor
                arr(1) = mLineWidth
                arr(2) = mLineStyle
            Case Is = GraphicDrawMode.Drag
                ' Drag uses the same settings as Normal.
                arr(0) = mLineColor
                arr(1) = mLineWidth
                arr(2) = mLineStyle
            Case Is = GraphicDrawMode.Delete
                arr(0) = mLineColor
                ' Delete draws 1 px dotted in the line colour, whatever the element's own width
                ' and style.
                arr(1) = 1
                arr(2) = DashStyle.Dot
        End Select
        DrawSetting = arr
    End Function
   
End Class
End Namespace
