' Defines three drawable elements built on CElement: a filled circle, a filled axis-aligned square
' and a text label. Each element keeps its geometry in plain fields and a GraphicsPath cache
' derived from those fields. Every transform (Move, Rotate, Scale) first updates the fields and
' then rebuilds the cache. The shapes' Draw also rebuilds the cache, shifted by the scroll offset,
' so what GPath and Fill see depends on which of these ran last. The cached paths are
' NonSerialized, so after deserialization CreateGrapPath must run to rebuild them, and for text
' the font family, before they are used.
Option Strict Off
Option Explicit On
Imports System.Drawing.Drawing2D
Namespace ClassGraphics
''' <summary>
''' A circle given by center and radius. The fields are the source of truth and the path is rebuilt
''' from them after each transform, but the Center and Radius setters do not rebuild it, so call
''' CreateGrapPath after setting them.
''' </summary>
<Serializable()> Public Class CSolidCir
    Inherits CElement

    ' 圆心的坐标
    Private mPointCenter As PointF
    ' 圆的半径
    Private mRadius As Single
    ' 圆的路径表示
    <NonSerialized()> Private mSolidCirGrapPath As New GraphicsPath


    ''' <summary>
    ''' Returns the cached path. It is Nothing on a deserialized instance until CreateGrapPath runs,
    ''' and it is scroll-shifted if Draw was the last call to rebuild it.
    ''' </summary>
    Public Overrides ReadOnly Property GPath() As System.Drawing.Drawing2D.GraphicsPath
        Get
            Return mSolidCirGrapPath
        End Get
    End Property

    ' 圆心坐标的属性
    Property Center() As PointF
        Get
            Return mPointCenter
        End Get
        Set(ByVal Value As PointF)
            mPointCenter = Value
        End Set
    End Property

    ' 半径的属性
    Property Radius() As Single
        Get
            Return mRadius
        End Get
        Set(ByVal Value As Single)
            mRadius = Value
        End Set
    End Property

    ' 创建圆
    Sub New(ByVal pCenter As PointF)
        Dim rect As Rectangle
        mPointCenter = pCenter
        mRadius = 5
        ' The bounding box starts at the center minus the radius and has side 2·radius. With
        ' Option Strict Off the Single values are rounded into Rectangle's Integer fields, e.g.
        ' center (10.6, 20) and radius 5 give X = 6, Y = 15, width and height 10.
        rect = New Rectangle(mPointCenter.X - mRadius, mPointCenter.Y - mRadius, 2 * mRadius, 2 * mRadius)

        mSolidCirGrapPath.AddEllipse(rect)
    End Sub

    Sub New(ByVal pCenter As PointF, ByVal sRadius As Single)
        Dim rect As Rectangle
        mPointCenter = pCenter
        mRadius = sRadius
        rect = New Rectangle(mPointCenter.X - mRadius, mPointCenter.Y - mRadius, 2 * mRadius, 2 * mRadius)

        mSolidCirGrapPath.AddEllipse(rect)
    End Sub

    ''' <summary>
    ''' Copy constructor: it takes only the center and radius from the source and builds its own
    ''' path, so the two circles share no GraphicsPath.
    ''' </summary>
    Sub New(ByVal aCir As CSolidCir)
        Dim rect As Rectangle
        mPointCenter = aCir.Center
        mRadius = aCir.Radius
        rect = New Rectangle(mPointCenter.X - mRadius, mPointCenter.Y - mRadius, 2 * mRadius, 2 * mRadius)

        mSolidCirGrapPath.AddEllipse(rect)
    End Sub
    ''' <summary>
    ''' Rebuilds the path from the fields with no scroll offset. It is needed after deserialization,
    ''' where the NonSerialized path field is left Nothing, and after using the property setters.
    ''' </summary>
    Public Sub CreateGrapPath()
        mSolidCirGrapPath = New GraphicsPath
        mSolidCirGrapPath.AddEllipse(New Rectangle(mPointCenter.X - mRadius, mPointCenter.Y - mRadius, 2 * mRadius, 2 * mRadius))
    End Sub

    ' 绘制空心圆
    Public Overrides Sub Draw(ByRef g As Graphics, ByVal aDrawMode As GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim cColor As Color
        Dim sDashStyle As DashStyle
        Dim sSize As Integer
        Dim ret() As Object

        ' DrawSetting's result is read by position: index 0 as the pen color, 1 as the width and 2
        ' as the dash style. The conversions from Object rely on Option Strict Off.
        ret = DrawSetting(aDrawMode)
        cColor = ret(0)
        sSize = ret(1)
        sDashStyle = ret(2)

        Dim aPen As New Pen(cColor, sSize)
        aPen.DashStyle = sDashStyle

        ' The cache is replaced by a path shifted left and up by the scroll offset (x, y), so
        ' GPath and Fill work in on-screen coordinates until the next Move, Rotate, Scale or
        ' CreateGrapPath. For example, center (100, 50), radius 5 and offset (30, 0) give the box
        ' (65, 45, 10, 10).
        mSolidCirGrapPath.Dispose()
        mSolidCirGrapPath = New GraphicsPath
        Dim rect As New Rectangle(mPointCenter.X - x - mRadius, mPointCenter.Y - y - mRadius, 2 * mRadius, 2 * mRadius)

        mSolidCirGrapPath.AddEllipse(rect)

        g.DrawPath(aPen, mSolidCirGrapPath)
        aPen.Dispose()
    End Sub

    ' 绘制实心圆
    Public Overrides Sub Fill(ByRef g As System.Drawing.Graphics)
        ' Fills whatever the cache currently holds, so calling it after Draw fills at the drawn,
        ' scroll-shifted position.
        Dim aSolidBrush As New SolidBrush(FillColor)
        g.FillPath(aSolidBrush, mSolidCirGrapPath)
        aSolidBrush.Dispose()
    End Sub

    ' 移动圆
    Public Overrides Sub Move(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal desPos As System.Drawing.PointF)
        ' Only the offset between the two points matters: base (0, 0) to destination (3, 4) moves
        ' the center by (3, 4), as does base (10, 10) to (13, 14).
        Dim deltaX As Single = desPos.X - basePos.X
        Dim detalY As Single = desPos.Y - basePos.Y

        mPointCenter.X = mPointCenter.X + deltaX
        mPointCenter.Y = mPointCenter.Y + detalY

        ' The path is rebuilt without the scroll offset that Draw applies.
        mSolidCirGrapPath = New GraphicsPath

        Dim rect As New Rectangle(mPointCenter.X - mRadius, mPointCenter.Y - mRadius, 2 * mRadius, 2 * mRadius)

        mSolidCirGrapPath.AddEllipse(rect)
    End Sub

    ' 旋转圆
    Public Overrides Sub Rotate(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal aAngle As Single)
        ' Only the center is rotated about basePos. The radius is unchanged, so the circle keeps
        ' its size.
        mPointCenter = pRotate(basePos, mPointCenter, aAngle)

        mSolidCirGrapPath = New GraphicsPath
        Dim rect As New Rectangle(mPointCenter.X - mRadius, mPointCenter.Y - mRadius, 2 * mRadius, 2 * mRadius)
        mSolidCirGrapPath.AddEllipse(rect)
    End Sub

    ' 缩放圆
    Public Overrides Sub Scale(ByRef g As System.Drawing.Graphics, ByVal sx As Single, ByVal sy As Single)
        ' The center scales about the origin on each axis, while the radius uses sx only, so the
        ' shape stays a circle: center (10, 10) and radius 5 with sx 2, sy 3 become center (20,
        ' 30) and radius 10.
        mPointCenter.X = mPointCenter.X * sx
        mPointCenter.Y = mPointCenter.Y * sy
        mRadius = mRadius * sx

        mSolidCirGrapPath = New GraphicsPath
        Dim rect As New Rectangle(mPointCenter.X - mRadius, mPointCenter.Y - mRadius, 2 * mRadius, 2 * mRadius)
        mSolidCirGrapPath.AddEllipse(rect)
    End Sub
End Class

''' <summary>
''' An axis-aligned square given by its center and half side length, handled like CSolidCir.
''' Transforms update the fields and then rebuild the cache, while the setters do not rebuild it.
''' </summary>
<Serializable()> Public Class CSolidRect
    Inherits CElement

    ' 矩形的中心
    Private mCenter As PointF
    ' 矩形的半边长
    Private mDistance As Single
    ' 矩形的路径表示
    <NonSerialized()> Private mSolidRectGrapPath As New GraphicsPath

    Public Overrides ReadOnly Property GPath() As System.Drawing.Drawing2D.GraphicsPath
        Get
            Return mSolidRectGrapPath
        End Get
    End Property

    ' 矩形中心的属性
    Property Center() As PointF
        Get
            Return mCenter
        End Get
        Set(ByVal Value As PointF)
            mCenter = Value
        End Set
    End Property

    ' 半边长的属性
    Property Distance() As Single
        Get
            Return mDistance
        End Get
        Set(ByVal Value As Single)
            mDistance = Value
        End Set
    End Property

    Sub New(ByVal pCenter As PointF)
        Dim rect As Rectangle
        mCenter = pCenter
        mDistance = 5
        rect = New Rectangle(mCenter.X - mDistance, mCenter.Y - mDistance, 2 * mDistance, 2 * mDistance)

        mSolidRectGrapPath.AddRectangle(rect)
    End Sub

    Sub New(ByVal pCenter As PointF, ByVal sDistance As Single)
        Dim rect As Rectangle
        mCenter = pCenter
        mDistance = sDistance
        rect = New Rectangle(mCenter.X - mDistance, mCenter.Y - mDistance, 2 * mDistance, 2 * mDistance)

        mSolidRectGrapPath.AddRectangle(rect)
    End Sub

    ''' <summary>
    ''' Copies only the center and half side, then builds an independent path.
    ''' </summary>
    Sub New(ByVal Arect As CSolidRect)
        Dim rect As Rectangle
        mCenter = Arect.Center
        mDistance = Arect.Distance
        rect = New Rectangle(mCenter.X - mDistance, mCenter.Y - mDistance, 2 * mDistance, 2 * mDistance)

        mSolidRectGrapPath.AddRectangle(rect)
    End Sub

    ''' <summary>
    ''' Rebuilds the unshifted square from the fields. It is required after deserialization and
    ''' after using the property setters.
    ''' </summary>
    Public Sub CreateGrapPath()
        mSolidRectGrapPath = New GraphicsPath
        mSolidRectGrapPath.AddRectangle(New Rectangle(mCenter.X - mDistance, mCenter.Y - mDistance, 2 * mDistance, 2 * mDistance))
    End Sub

    ' 绘制矩形
    Public Overrides Sub Draw(ByRef g As Graphics, ByVal aDrawMode As GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim cColor As Color
        Dim sDashStyle As DashStyle
        Dim sSize As Integer
        Dim ret() As Object

        ret = DrawSetting(aDrawMode)
        cColor = ret(0)
        sSize = ret(1)
        sDashStyle = ret(2)

        Dim aPen As New Pen(cColor, sSize)
        aPen.DashStyle = sDashStyle
        ' As with the circle, the cache becomes the scroll-shifted square, e.g. center (40, 40),
        ' half side 5 and offset (0, 20) give (35, 15, 10, 10).
        mSolidRectGrapPath.Dispose()
        mSolidRectGrapPath = New GraphicsPath
        Dim rect As New Rectangle(mCenter.X - x - mDistance, mCenter.Y - y - mDistance, 2 * mDistance, 2 * mDistance)
        mSolidRectGrapPath.AddRectangle(rect)
        g.DrawPath(aPen, mSolidRectGrapPath)
        aPen.Dispose()

    End Sub

    ''' <summary>
    ''' Fills the cached path, which is scroll-shifted if Draw ran last.
    ''' </summary>
    Public Overrides Sub Fill(ByRef g As System.Drawing.Graphics)
        Dim aSolidBrush As New SolidBrush(FillColor)
        g.FillPath(aSolidBrush, mSolidRectGrapPath)
        aSolidBrush.Dispose()
    End Sub

    ' 移动矩形
    Public Overrides Sub Move(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal desPos As System.Drawing.PointF)
        Dim deltaX As Single = desPos.X - basePos.X
        Dim detalY As Single = desPos.Y - basePos.Y

        mCenter.X = mCenter.X + deltaX
        mCenter.Y = mCenter.Y + detalY


        mSolidRectGrapPath = New GraphicsPath
        Dim rect As New Rectangle(mCenter.X - mDistance, mCenter.Y - mDistance, 2 * mDistance, 2 * mDistance)

        mSolidRectGrapPath.AddRectangle(rect)
    End Sub

    ' 旋转实心矩形
    Public Overrides Sub Rotate(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal aAngle As Single)
        ' Only the center moves around basePos, so the square keeps its size and stays parallel to
        ' the axes.
        mCenter = pRotate(basePos, mCenter, aAngle)

        mSolidRectGrapPath = New GraphicsPath

        Dim rect As New Rectangle(mCenter.X - mDistance, mCenter.Y - mDistance, 2 * mDistance, 2 * mDistance)
        mSolidRectGrapPath.AddRectangle(rect)
    End Sub

    ' 缩放实心矩形
    Public Overrides Sub Scale(ByRef g As System.Drawing.Graphics, ByVal scalex As Single, ByVal scaley As Single)
        ' The center scales per axis about the origin, but the half side uses scalex only, so the
        ' shape remains a square.
        mCenter.X = mCenter.X * scalex
        mCenter.Y = mCenter.Y * scaley
        mDistance = mDistance * scalex

        mSolidRectGrapPath = New GraphicsPath
        Dim rect As New Rectangle(mCenter.X - mDistance, mCenter.Y - mDistance, 2 * mDistance, 2 * mDistance)
        mSolidRectGrapPath.AddRectangle(rect)

    End Sub
End Class

''' <summary>
''' A text label whose path is the glyph outline of its string. The path serves hit testing and
''' bounds, while Draw renders the string directly with a font.
''' </summary>
<Serializable()> Public Class CStaticText
    Inherits CElement

    ' 左上角坐标
    Private mPosition As PointF
    ' 内容
    Private mContent As String
    ' 字体
    <NonSerialized()> Private mFontName As FontFamily
    ' FontFamily can't be serialized: its name is kept for CreateGrapPath.
    Private mFontFamilyName As String
    ' 样式
    Private mStyle As FontStyle
    ' 尺寸
    Private mSize As Single
    ' 文字的路径
    <NonSerialized()> Private mStaticTextGrapPath As New GraphicsPath

    ''' <summary>
    ''' Raised by PickTwo, passing the label itself, when a point falls inside its bounds.
    ''' </summary>
    <NonSerialized()> Public Event GetFocus(ByRef sender As Object)

    Public Overrides ReadOnly Property GPath() As System.Drawing.Drawing2D.GraphicsPath
        Get
            Return mStaticTextGrapPath
        End Get
    End Property

    ' 位置属性
    Property Position() As PointF
        Get
            Return mPosition
        End Get
        Set(ByVal Value As PointF)
            mPosition = Value
        End Set
    End Property

    ' 内容属性
    Property Content() As String
        Get
            Return mContent
        End Get
        Set(ByVal Value As String)
            mContent = Value
        End Set
    End Property

    ' 字体属性
    Property FontName() As FontFamily
        Get
            Return mFontName
        End Get
        Set(ByVal Value As FontFamily)
            mFontName = Value
        End Set
    End Property

    ' 样式属性
    Property Style() As FontStyle
        Get
            Return mStyle
        End Get
        Set(ByVal Value As FontStyle)
            mStyle = Value
        End Set
    End Property

    ' 尺寸属性
    Property Size() As Single
        Get
            Return mSize
        End Get
        Set(ByVal Value As Single)
            mSize = Value
        End Set
    End Property

    ' 背景矩形
    Public ReadOnly Property BackRect() As Rectangle
        Get
            ' Integer rectangle from the bounds of the cached glyph path. Setting Content, Size,
            ' Style or FontName does not update it until the path is rebuilt, and a deserialized
            ' instance needs CreateGrapPath first.
            Return New Rectangle(mStaticTextGrapPath.GetBounds.X, mStaticTextGrapPath.GetBounds.Y, mStaticTextGrapPath.GetBounds.Width, mStaticTextGrapPath.GetBounds.Height)
        End Get
    End Property

    ''' <summary>
    ''' Default label: a single space of size 20 at the origin in regular style.
    ''' </summary>
    Sub New()
        mContent = " "
        mSize = 20
        mFontName = New FontFamily("宋体")
        With Me
            .mPosition = New PointF(0, 0)
            mStyle = FontStyle.Regular
            ' 将字符串添加到路径中
            Dim sf As New StringFormat(StringFormatFlags.NoWrap)
            ' NoWrap keeps the outline on one line, matching the NoWrap format Draw uses.
            mStaticTextGrapPath.AddString(mContent, mFontName, mStyle, mSize, mPosition, sf)
        End With
    End Sub

    Sub New(ByVal str As String, ByVal aPos As PointF)
        mSize = 15
        mFontName = New FontFamily("宋体")
        mStyle = FontStyle.Regular
        mContent = str
        mPosition = aPos

        ' 将字符串添加到路径中
        Dim sf As New StringFormat(StringFormatFlags.NoWrap)
        mStaticTextGrapPath.AddString(mContent, mFontName, mStyle, mSize, mPosition, sf)
    End Sub

    Sub New(ByVal str As String, ByVal f As FontFamily, ByVal size As Single, ByVal aPos As PointF, ByVal sty As FontStyle)
        mContent = str
        mFontName = f
        mSize = size
        mPosition = aPos
        mStyle = sty

        Dim sf As New StringFormat(StringFormatFlags.NoWrap)
        mStaticTextGrapPath.AddString(mContent, mFontName, mStyle, mSize, mPosition, sf)
    End Sub

    ''' <summary>
    ''' FontFamily is a reference type, so the copy shares the source's FontFamily object, while
    ''' each label builds its own path.
    ''' </summary>
    Sub New(ByVal text As CStaticText)
        With text
            mContent = .Content
            mFontName = .FontName
            mPosition = .Position
            mSize = .Size
            mStyle = .Style
        End With

        ' 将字符串添加到路径中
        Dim sf As New StringFormat(StringFormatFlags.NoWrap)
        mStaticTextGrapPath.AddString(mContent, mFontName, mStyle, mSize, mPosition, sf)
    End Sub

    ''' <summary>
    ''' Runs just before serialization so that the family name is saved even though the FontFamily
    ''' field is not.
    ''' </summary>
    <System.Runtime.Serialization.OnSerializing()> Private Sub KeepFontName(ByVal context As System.Runtime.Serialization.StreamingContext)
        mFontFamilyName = mFontName.Name
    End Sub

    Public Sub CreateGrapPath()
        ' After deserialization mFontName is Nothing, so it is recreated from the saved name;
        ' otherwise the existing family is reused.
        If mFontName Is Nothing Then mFontName = New FontFamily(mFontFamilyName)
        mStaticTextGrapPath = New GraphicsPath
        mStaticTextGrapPath.AddString(mContent, mFontName, mStyle, mSize, mPosition, New StringFormat(StringFormatFlags.NoWrap))
    End Sub

    ''' <summary>
    ''' Renders the string with a brush in the mode's color at Position shifted by the scroll
    ''' offset. Unlike the shapes, it leaves the cached path at the unshifted position.
    ''' </summary>
    Public Overrides Sub Draw(ByRef g As System.Drawing.Graphics, ByVal aDrawMode As GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim cColor As Color
        Dim sDashStyle As DashStyle
        Dim sSize As Integer
        Dim ret() As Object

        ret = DrawSetting(aDrawMode)
        cColor = ret(0)
        sSize = ret(1)
        sDashStyle = ret(2)

        Dim aPen As New Pen(cColor, sSize)
        Dim aSolidBrush As New SolidBrush(cColor)

        Dim sf As New StringFormat(StringFormatFlags.NoWrap)
        ' The font size is interpreted in pixels for rendering.
        Dim aFont As New Font(mFontName, mSize, mStyle, GraphicsUnit.Pixel)
        g.DrawString(mContent, aFont, aSolidBrush, mPosition.X - x, mPosition.Y - y, sf)
        aFont.Dispose()
        sf.Dispose()
        aSolidBrush.Dispose()
        aPen.Dispose()

    End Sub

    Public Overrides Sub Fill(ByRef g As System.Drawing.Graphics)

    End Sub

    ' 移动文字
    Public Overrides Sub Move(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal desPos As System.Drawing.PointF)
        Dim deltaX As Single = desPos.X - basePos.X
        Dim detalY As Single = desPos.Y - basePos.Y

        mPosition.X = mPosition.X + deltaX
        mPosition.Y = mPosition.Y + detalY

        ' Draws the label in Selected mode at its new position, using the shared scroll bar values
        ' as the offset. The path is then rebuilt at the unshifted position for later hit tests.
        Call Draw(g, GraphicDrawMode.Selected, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)

        Dim sf As New StringFormat(StringFormatFlags.NoWrap)
        mStaticTextGrapPath = New GraphicsPath
        mStaticTextGrapPath.AddString(mContent, mFontName, mStyle, mSize, mPosition, sf)
    End Sub

    ' 旋转文字
    Public Overrides Sub Rotate(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal aAngle As Single)

    End Sub

    ' 判断是否选中
    Public Function PickTwo(ByVal apos As PointF) As Boolean

        ' Tests against the axis-aligned bounds of the glyph path, so points between letters also
        ' count. On a hit, GetFocus fires before True is returned.
        Dim aRegion As New Region(BackRect)
        If aRegion.IsVisible(apos) = True Then
            ' 激发GetFocus事件
            RaiseEvent GetFocus(Me)

            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Outline hit test on aObj's path, not necessarily this label's. aPos and its eight neighbours
    ''' one unit away are each tested with a width-1 pen of aColor, e.g. aPos (10, 10) checks every
    ''' point from (9, 9) to (11, 11).
    ''' </summary>
    Public Overrides Function Pick(ByVal aPos As PointF, ByVal aColor As System.Drawing.Color, ByVal aObj As CElement) As Boolean
        Dim far As Boolean = False
        Dim newPoint1 As New PointF(aPos.X + 1, aPos.Y)
        Dim newPoint2 As New PointF(aPos.X - 1, aPos.Y)
        Dim newPoint3 As New PointF(aPos.X, aPos.Y + 1)
        Dim newPoint4 As New PointF(aPos.X, aPos.Y - 1)
        Dim newPoint5 As New PointF(aPos.X + 1, aPos.Y + 1)
        Dim newPoint6 As New PointF(aPos.X - 1, aPos.Y + 1)
        Dim newPoint7 As New PointF(aPos.X + 1, aPos.Y - 1)
        Dim newPoint8 As New PointF(aPos.X - 1, aPos.Y - 1)
        Using aPen As New Pen(aColor)
            ' VB's Or does not short-circuit, so all nine outline tests are evaluated even after
            ' an early hit.
            If aObj.GPath.IsOutlineVisible(aPos, aPen) Or aObj.GPath.IsOutlineVisible(newPoint1, aPen) Or aObj.GPath.IsOutlineVisible(newPoint2, aPen) Or aObj.GPath.IsOutlineVisible(newPoint3, aPen) Or aObj.GPath.IsOutlineVisible(newPoint4, aPen) Or aObj.GPath.IsOutlineVisible(newPoint5, aPen) Or aObj.GPath.IsOutlineVisible(newPoint6, aPen) Or aObj.GPath.IsOutlineVisible(newPoint7, aPen) Or aObj.GPath.IsOutlineVisible(newPoint8, aPen) Then
                Return True
            End If
        End Using

        Return False
    End Function

    ' 对文字进行缩放
    Public Overrides Sub Scale(ByRef g As System.Drawing.Graphics, ByVal sx As Single, ByVal sy As Single)

    End Sub
End Class
End Namespace
