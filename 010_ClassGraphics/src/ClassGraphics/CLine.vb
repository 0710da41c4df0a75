' Models a straight line element that can be drawn, moved, rotated and scaled, keeping two
' endpoints and a GraphicsPath built from them. Each setter, constructor and transform rebuilds
' the path from the current endpoints, so GPath follows the stored coordinates. The exception is
' Draw, which leaves the path holding the offset segment it drew. The path is excluded from
' serialization, so a deserialized line has no path until CreateGrapPath or an endpoint change
' builds one.
#Region " 命名空间声明 "

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System
Imports System.Math

#End Region

Namespace ClassGraphics

#Region " 派生类 CLine "


<Serializable()> Public Class CLine
    Inherits CElement

#Region "定义变量"

    Private mStartP As PointF
    Private mEndP As PointF
    ''' <summary>
    ''' Derived from the endpoints and not serialized, so it is Nothing on a freshly deserialized
    ''' line.
    ''' </summary>
    <NonSerialized()> Private mLineGrapPath As GraphicsPath

#End Region

#Region "定义属性"

    Public Property StartP() As PointF
        Get
            Return mStartP
        End Get
        Set(ByVal Value As PointF)
            ' Setting either endpoint builds a fresh path from both current endpoints, so setting
            ' StartP and then EndP leaves a path of the final segment.
            mStartP = Value
            mLineGrapPath = New GraphicsPath()
            mLineGrapPath.AddLine(mStartP, mEndP)
        End Set
    End Property


    Public Property EndP() As PointF
        Get
            Return mEndP
        End Get
        Set(ByVal Value As PointF)
            mEndP = Value
            mLineGrapPath = New GraphicsPath()
            mLineGrapPath.AddLine(mStartP, mEndP)
        End Set
    End Property

    Public Overrides ReadOnly Property GPath() As GraphicsPath
        Get
            Return mLineGrapPath
        End Get
    End Property

#End Region

#Region "进行初试"

    Sub New()
        mLineGrapPath = New GraphicsPath()
        Me.mEndP = New PointF(0, 0)
        Me.mStartP = Me.mEndP
        mLineGrapPath.AddLine(mStartP, mEndP)
    End Sub

    Sub New(ByVal pBegin As PointF, ByVal pEnd As PointF)
        mLineGrapPath = New GraphicsPath()
        Me.mStartP = pBegin
        Me.mEndP = pEnd
        mLineGrapPath.AddLine(mStartP, mEndP)
    End Sub

    ''' <summary>
    ''' Copies the source's endpoints into a new, separate path; the two lines share no path.
    ''' </summary>
    Sub New(ByVal Cline As CLine)
        mLineGrapPath = New GraphicsPath()
        Me.mStartP = Cline.mStartP
        Me.mEndP = Cline.EndP
        mLineGrapPath.AddLine(mStartP, mEndP)
    End Sub

#End Region

#Region "定义方法"

    ''' <summary>
    ''' Rebuilds the path from the stored endpoints; calling it after deserialization, or after
    ''' Draw, makes GPath match the stored segment again.
    ''' </summary>
    Public Sub CreateGrapPath()
        mLineGrapPath = New GraphicsPath()
        mLineGrapPath.AddLine(mStartP, mEndP)
    End Sub

    ''' <summary>
    ''' 画线
    ''' </summary>
    ''' <param name="g">GDI绘画板</param>
    ''' <remarks></remarks>
    Public Overrides Sub Draw(ByRef g As Graphics, ByVal gDrawMode As GraphicDrawMode, ByVal x As Long, _
                            ByVal y As Long)
        Dim p1 As PointF = New PointF(mStartP.X - x, mStartP.Y - y)
        Dim p2 As PointF = New PointF(mEndP.X - x, mEndP.Y - y)

        Dim thisLineColor As Color = New Color()
        Dim thisLineWidth As Integer
        Dim thisLineStyle As DashStyle
        Dim penSetting As Object() = New Object(2) {}

        '得到Pen的设置
        penSetting = DrawSetting(gDrawMode)
        thisLineColor = CType(penSetting(0), Color)
        thisLineWidth = CInt(penSetting(1))
        thisLineStyle = CType(CInt(penSetting(2)), DashStyle)

        Dim pen As Pen = New Pen(thisLineColor, thisLineWidth)
        ' The path now holds the screen-shifted segment, e.g. a start of (30, 40) with x = 10 and
        ' y = 5 becomes (20, 35); the stroke itself is drawn by DrawLine, not from the path.
        mLineGrapPath = New GraphicsPath()

        mLineGrapPath.AddLine(p1, p2)
        pen.DashStyle = thisLineStyle
        g.DrawLine(pen, p1, p2)
        pen.Dispose()
    End Sub

    ''' <summary>
    ''' 填充
    ''' </summary>
    ''' <param name="g">GDI绘画板</param>
    ''' <remarks></remarks>
    Public Overrides Sub Fill(ByRef g As Graphics)

    End Sub

    ''' <summary>
    ''' 移动图形
    ''' </summary>
    ''' <param name="g">GDI绘画板</param>
    ''' <param name="basePos">原始位置</param>
    ''' <param name="desPos">目的位置</param>
    ''' <remarks></remarks>
    Public Overrides Sub Move(ByRef g As Graphics, ByVal basePos As PointF, ByVal desPos As PointF)
        ' The shift is the vector from basePos to desPos. A base of (10, 10) and a destination of
        ' (15, 7) give (+5, -3), so a start at (0, 0) moves to (5, -3). Both endpoints move alike,
        ' keeping the line's length and direction.
        Dim moveX As Single = desPos.X - basePos.X
        Dim moveY As Single = desPos.Y - basePos.Y

        Me.mStartP.X += moveX
        Me.mStartP.Y += moveY
        Me.mEndP.X += moveX
        Me.mEndP.Y += moveY

        mLineGrapPath = New GraphicsPath()
        mLineGrapPath.AddLine(mStartP, mEndP)
    End Sub

    ''' <summary>
    ''' 旋转图形
    ''' </summary>
    ''' <param name="g">GDI绘画板</param>
    ''' <param name="basePos">原始位置</param>
    ''' <param name="aAngle">旋转的角度</param>
    ''' <remarks></remarks>
    Public Overrides Sub Rotate(ByRef g As Graphics, ByVal basePos As PointF, ByVal aAngle As Single)
        ' Both endpoints are turned about the same basePos by the same angle through pRotate, and
        ' the path is rebuilt from the results.
        Me.mStartP = pRotate(basePos, Me.mStartP, aAngle)
        Me.mEndP = pRotate(basePos, Me.mEndP, aAngle)
        mLineGrapPath = New GraphicsPath()
        mLineGrapPath.AddLine(mStartP, mEndP)
    End Sub

    ''' <summary>
    ''' 缩放图形
    ''' </summary>
    ''' <param name="g">GDI绘画板</param>
    ''' <param name="scaleX">相对X比例</param>
    ''' <param name="scaleY">相对Y比例</param>
    ''' <remarks></remarks>
    Public Overrides Sub Scale(ByRef g As Graphics, ByVal scaleX As Single, ByVal scaleY As Single)
        ' Scaling multiplies the raw coordinates, so it works about the origin (0, 0), not the
        ' line's middle. With a factor of 1.2, (10, 20) becomes (12, 24), so the line moves as
        ' well as grows.
        Me.mStartP.X *= scaleX
        Me.mStartP.Y *= scaleY
        Me.mEndP.X *= scaleX
        Me.mEndP.Y *= scaleY
        mLineGrapPath = New GraphicsPath()
        mLineGrapPath.AddLine(mStartP, mEndP)
    End Sub

#End Region

End Class



#End Region
End Namespace
