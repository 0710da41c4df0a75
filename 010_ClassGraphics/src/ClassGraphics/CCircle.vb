' Models a circle by its center and one point on its circumference, and keeps a GraphicsPath of
' the ellipse that callers reach through GPath. The radius is always derived from those two
' points. Every constructor and transform sets the points first and then rebuilds the path, so the
' path follows the latest geometry. Draw rebuilds the path shifted by the scroll offsets before
' stroking it, and Fill paints whichever path was built last, so Fill lands on the drawn outline
' only when it follows Draw.
Imports System.Runtime.Serialization.Formatters.Binary

Namespace ClassGraphics
<Serializable()> Public Class CCircle
    Inherits CElement

    ''' <summary>
    ''' Center of the circle. Together with mPointCir it is the only stored geometry, so
    ''' serialization keeps just these two points.
    ''' </summary>
    Private mPointCenter As PointF
    Private mPointCir As PointF
    ''' <summary>
    ''' Not serialized, so a deserialized circle has no path until CreateGrapPath or Draw builds
    ''' one. The initializer runs only for constructed instances.
    ''' </summary>
    <NonSerialized()> Private mCircleGrapPath As New Drawing2D.GraphicsPath

    Public Overrides ReadOnly Property GPath() As System.Drawing.Drawing2D.GraphicsPath
        Get
            Return mCircleGrapPath
        End Get
    End Property
    Public Property Center() As PointF
        Get
            Return mPointCenter
        End Get
        Set(ByVal Value As PointF)
            mPointCenter = Value
        End Set
    End Property

    Public ReadOnly Property Radius() As Single
        Get
            ' Recomputed on every read from the two points, so moving either point changes the
            ' radius. For example, center (10,20) with a radius of 5 gives the bounding rectangle
            ' (5,15,10,10) used by the path builders below.
            Radius = CShared.DistPtoP(mPointCenter, mPointCir)
        End Get
    End Property

    Public Property PointCir() As PointF
        Get
            Return mPointCir
        End Get
        Set(ByVal Value As PointF)
            mPointCir = Value
        End Set
    End Property

    Public Sub New()
        Dim aCircle As Rectangle
        ' The circumference point equals the center, so Radius is 0 and the path holds a zero-size
        ' ellipse.
        mPointCenter.X = 0
        mPointCenter.Y = 0
        mPointCir = mPointCenter
        ' The Single coordinates are narrowed into the Integer fields of Rectangle, so the ellipse
        ' is snapped to whole units.
        aCircle = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mCircleGrapPath.AddEllipse(aCircle)
    End Sub

    Public Sub New(ByVal pCenter As PointF, ByVal pCircle As PointF)
        Dim aCircle As Rectangle
        mPointCenter = pCenter
        mPointCir = pCircle
        aCircle = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mCircleGrapPath.AddEllipse(aCircle)
    End Sub

    Public Sub New(ByVal aCircle As CCircle)
        Dim rCircle As Rectangle
        ' Only the two defining points are taken from the source, and the new instance builds its
        ' own path.
        mPointCenter = aCircle.Center
        mPointCir = aCircle.PointCir
        rCircle = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mCircleGrapPath.AddEllipse(rCircle)
    End Sub

    Public Sub CreateGrapPath()
        ' Restores the path after deserialization left the field empty. When a path already
        ' exists, the ellipse is added to it rather than replacing it.
        If (mCircleGrapPath Is Nothing) Then
            mCircleGrapPath = New Drawing2D.GraphicsPath
        End If
        Dim aCircle As Rectangle
        aCircle = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mCircleGrapPath.AddEllipse(aCircle)
    End Sub

    Public Overrides Sub Draw(ByRef g As System.Drawing.Graphics, ByVal aDrawMode As GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim aPen As Pen
        Dim aColor As Color
        Dim aWidth As Integer
        Dim aStyle As Drawing2D.DashStyle
        ' DrawSetting must return an object array with the pen color, width and dash style at
        ' indexes 0, 1 and 2 for this mode.
        Dim oArr() As Object = CType(DrawSetting(aDrawMode), Object())
        Dim aCircle As Rectangle
        aColor = CType(oArr(0), Color)
        aWidth = CType(oArr(1), Int32)
        aStyle = CType(oArr(2), Drawing2D.DashStyle)
        aPen = New Pen(aColor, aWidth)
        ' x and y are the scroll offsets. For example, center (100,50), radius 10, x=30 and y=0
        ' give the rectangle (60,40,20,20).
        aCircle = New Rectangle(mPointCenter.X - x - Radius, mPointCenter.Y - y - Radius, 2 * Radius, 2 * Radius)
        aPen.DashStyle = aStyle
        ' The stored path is replaced by this scroll-shifted ellipse, so GPath and Fill use the
        ' view position until a transform rebuilds it in unshifted coordinates.
        mCircleGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        mCircleGrapPath.AddEllipse(aCircle)
        g.DrawPath(aPen, mCircleGrapPath)
        aPen.Dispose()
    End Sub

    Public Overrides Sub Fill(ByRef g As System.Drawing.Graphics)
        ' Only the Hatch and Solid modes paint anything; any other FillMode leaves the interior
        ' untouched.
        Select Case FillMode
            Case CElement.GraphicFillMode.Hatch
                Dim aFill As New Drawing2D.HatchBrush(FillStyle, ForeColor, BackColor)
                g.FillPath(aFill, mCircleGrapPath)
                aFill.Dispose()
            Case CElement.GraphicFillMode.Solid
                Dim aFill As New SolidBrush(FillColor)
                g.FillPath(aFill, mCircleGrapPath)
                aFill.Dispose()
        End Select
    End Sub

    Public Overrides Sub Move(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal desPos As System.Drawing.PointF)
        Dim offsetx As Single
        Dim offsety As Single
        Dim aCircle As Rectangle
        ' The shift is the drag vector. For example, a base of (5,5) and a destination of (8,3)
        ' move both points by (3,-2), which keeps the radius.
        offsetx = desPos.X - basePos.X
        offsety = desPos.Y - basePos.Y
        mPointCenter.X += offsetx
        mPointCenter.Y += offsety
        mPointCir.X += offsetx
        mPointCir.Y += offsety
        mCircleGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        aCircle = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mCircleGrapPath.AddEllipse(aCircle)
    End Sub

    Public Overrides Sub Rotate(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal aAngle As Single)
        ' Both defining points go through CShared.pRotate about basePos, so the center moves and
        ' the size follows the rotated pair.
        mPointCenter = CShared.pRotate(basePos, mPointCenter, aAngle)
        mPointCir = CShared.pRotate(basePos, mPointCir, aAngle)
        mCircleGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        Dim aCircle As Rectangle
        aCircle = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mCircleGrapPath.AddEllipse(aCircle)
    End Sub

    Public Overrides Sub Scale(ByRef g As System.Drawing.Graphics, ByVal sx As Single, ByVal sy As Single)
        ' Scaling is about the origin, not about the center. Center (10,0) with circumference
        ' point (20,0), sx=2 and sy=1 becomes (20,0) and (40,0), which moves the circle as well as
        ' resizing it.
        mPointCenter.X = mPointCenter.X * sx
        mPointCenter.Y = mPointCenter.Y * sy
        mPointCir.X = mPointCir.X * sx
        mPointCir.Y = mPointCir.Y * sy
        mCircleGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        Dim aCircle As Rectangle
        aCircle = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mCircleGrapPath.AddEllipse(aCircle)
    End Sub
End Class
End Namespace
