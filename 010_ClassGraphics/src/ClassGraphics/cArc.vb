' Defines a serializable arc stored as a center, a start point that fixes the radius, and an end
' point that supplies only the end angle. Radius and the begin and end angles in degrees are
' recomputed from these points on every read. Each constructor, transform and Draw rebuilds the
' GraphicsPath with the same bounding square and sweep. The path is left out of serialization, so
' a deserialized arc has none until CreateGrapPath, Draw, Move, Rotate or Scale builds it.
Namespace ClassGraphics
<Serializable()> Public Class cArc
    Inherits CElement

#Region "Varables"
    ''' <summary>
    ''' These public fields are also reachable through Center, StartP and EndP; writing to them, or
    ''' to the properties, does not rebuild the path.
    ''' </summary>
    Public mPointCenter As PointF
    Public mStartP As PointF
    Public mEndP As PointF
    ''' <summary>
    ''' NonSerialized leaves this field Nothing after deserialization, so GPath returns Nothing
    ''' until one of the rebuilding methods runs.
    ''' </summary>
    <NonSerialized()> Private mArcGrapPath As System.Drawing.Drawing2D.GraphicsPath
#End Region

#Region "Properties"
    Public Overrides ReadOnly Property GPath() As System.Drawing.Drawing2D.GraphicsPath
        Get
            Return mArcGrapPath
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
    Public Property StartP() As PointF
        Get
            Return mStartP
        End Get
        Set(ByVal Value As PointF)
            mStartP = Value
        End Set
    End Property
    Public Property EndP() As PointF
        Get
            Return mEndP
        End Get
        Set(ByVal Value As PointF)
            mEndP = Value
        End Set
    End Property
    ''' <summary>
    ''' Taken from the start point only. The end point is not required to lie at this distance.
    ''' </summary>
    Public ReadOnly Property Radius() As Single
        Get
            Return CShared.DistPtoP(mPointCenter, mStartP)
        End Get
    End Property
    ''' <summary>
    ''' Multiplying by 180/π turns the GetAngle result from radians into degrees, the unit AddArc
    ''' expects.
    ''' </summary>
    Public ReadOnly Property AngleBegin() As Single
        Get
            Dim aAngle As Single
            aAngle = CShared.GetAngle(mPointCenter, mStartP)
            Return aAngle * 180 / Math.PI
        End Get
    End Property
    Public ReadOnly Property AngleEnd() As Single
        Get
            Dim aAngleEnd As Single
            aAngleEnd = CShared.GetAngle(mPointCenter, mEndP)
            aAngleEnd = aAngleEnd * 180 / Math.PI
            ' Adding 360 whenever the end is not past the begin keeps the sweep AngleEnd minus
            ' AngleBegin positive. A begin of 300 and an end of 30 give an end of 390, a 90 degree
            ' sweep, and equal angles give a full 360 degree circle.
            If aAngleEnd <= AngleBegin Then
                aAngleEnd = 360 + aAngleEnd
            End If
            Return aAngleEnd
        End Get
    End Property
#End Region

#Region "Constructors"
    ''' <summary>
    ''' With all three points at the origin, the radius is 0 and both angles come from the same
    ''' points, so the path holds a 360 degree sweep on a 0 by 0 rectangle.
    ''' </summary>
    Public Sub New()           'create Generation Construction
        mArcGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        Dim aR As Rectangle
        mPointCenter.X = 0
        mPointCenter.Y = 0
        mStartP = mPointCenter
        mEndP = mPointCenter
        aR = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        'arc
        mArcGrapPath.AddArc(aR, AngleBegin, AngleEnd - AngleBegin)
    End Sub
    Public Sub New(ByVal pCenter As PointF, ByVal pStart As PointF, ByVal pEnd As PointF) 'create whith ...
        mArcGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        mPointCenter = pCenter
        mStartP = pStart
        Dim aAngle As Single
        ' Only the direction of pEnd is used. The end point is placed at that angle on the circle
        ' through the start point, so any pEnd along the same ray from the center yields the same
        ' mEndP.
        aAngle = CShared.GetAngle(mPointCenter, pEnd)
        'End Point
        mEndP.X = Radius * Math.Cos(aAngle) + mPointCenter.X
        mEndP.Y = Radius * Math.Sin(aAngle) + mPointCenter.Y

        Dim aR As Rectangle
        aR = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mArcGrapPath.AddArc(aR, AngleBegin, AngleEnd - AngleBegin)

    End Sub
    ''' <summary>
    ''' Copies the three points and builds a new path of its own rather than sharing the source's
    ''' path.
    ''' </summary>
    Public Sub New(ByVal aArc As cArc) 'Create clone object
        mArcGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        With aArc
            mPointCenter = .Center
            mStartP = .StartP
            mEndP = .EndP
        End With
        Dim aR As Rectangle
        aR = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mArcGrapPath.AddArc(aR, AngleBegin, AngleEnd - AngleBegin)
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Rebuilds the path without drawing, for example after deserialization or after setting the
    ''' points directly.
    ''' </summary>
    Public Sub CreateGrapPath()
        mArcGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        Dim aR As New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mArcGrapPath.AddArc(aR, AngleBegin, AngleEnd - AngleBegin)
    End Sub

    Public Overrides Sub Draw(ByRef g As System.Drawing.Graphics, ByVal aDrawMode As ClassGraphics.CElement.GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim aColor As Color = New Color
        Dim aPenSize As Integer
        Dim aDrawStyle As Drawing2D.DashStyle
        Dim aDraw() As Object = DrawSetting(aDrawMode)
        aColor = aDraw(0)
        aPenSize = aDraw(1)
        aDrawStyle = aDraw(2)
        Dim aPen As New Pen(aColor, aPenSize)
        Dim aR As Rectangle
        Dim aRadiusMax As Single
        aRadiusMax = Radius
        aPen.DashStyle = aDrawStyle

        ' Subtracting x and y shifts the arc for drawing. The path stored here stays in those
        ' offset coordinates until a transform rebuilds it unshifted.
        aR = New Rectangle(mPointCenter.X - x - Radius, mPointCenter.Y - y - Radius, 2 * Radius, 2 * Radius)
        mArcGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        mArcGrapPath.AddArc(aR, AngleBegin, AngleEnd - AngleBegin) 'aArc
        g.DrawPath(aPen, mArcGrapPath)
        aPen.Dispose()
    End Sub
    ''' <summary>
    ''' Left empty, so filling an arc paints nothing.
    ''' </summary>
    Public Overrides Sub Fill(ByRef g As System.Drawing.Graphics)

    End Sub
    ''' <summary>
    ''' The same offset is applied to all three points, so the radius and both angles stay the same.
    ''' For example, base (0,0) and destination (5,-2) move a center at (10,10) to (15,8).
    ''' </summary>
    Public Overrides Sub Move(ByRef g As System.Drawing.Graphics, ByVal basePos As PointF, ByVal desPos As PointF)
        Dim aDx As Single
        Dim aDy As Single
        aDx = desPos.X - basePos.X
        aDy = desPos.Y - basePos.Y
        Dim aR As Rectangle
        mPointCenter.X = mPointCenter.X + aDx
        mPointCenter.Y = mPointCenter.Y + aDy
        mStartP.X = mStartP.X + aDx
        mStartP.Y = mStartP.Y + aDy
        mEndP.X = mEndP.X + aDx
        mEndP.Y = mEndP.Y + aDy
        mArcGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        aR = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mArcGrapPath.AddArc(aR, AngleBegin, AngleEnd - AngleBegin)
    End Sub
    ''' <summary>
    ''' All three points are rotated by aAngle about basePos before the path is rebuilt from them.
    ''' </summary>
    Public Overrides Sub Rotate(ByRef g As System.Drawing.Graphics, ByVal basePos As PointF, ByVal aAngle As Single)
        mPointCenter = CShared.pRotate(basePos, mPointCenter, aAngle)
        mStartP = CShared.pRotate(basePos, mStartP, aAngle)
        mEndP = CShared.pRotate(basePos, mEndP, aAngle)
        mArcGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        Dim aR As Rectangle
        aR = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mArcGrapPath.AddArc(aR, AngleBegin, AngleEnd - AngleBegin)

    End Sub
    ''' <summary>
    ''' Scaling is about the origin. Because the radius comes from the start point alone, uneven
    ''' factors can move the end off that circle, and only its direction still counts. For example,
    ''' center (0,0), start (4,0) and end (0,4) with factors 2 and 1 give a radius of 8 while the
    ''' end point stays at (0,4).
    ''' </summary>
    Public Overrides Sub Scale(ByRef g As System.Drawing.Graphics, ByVal scalex As Single, ByVal scaley As Single)
        mPointCenter.X = mPointCenter.X * scalex
        mPointCenter.Y = mPointCenter.Y * scaley
        mStartP.X = mStartP.X * scalex
        mStartP.Y = mStartP.Y * scaley
        mEndP.X = mEndP.X * scalex
        mEndP.Y = mEndP.Y * scaley
        mArcGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        Dim aR As Rectangle
        aR = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mArcGrapPath.AddArc(aR, AngleBegin, AngleEnd - AngleBegin)
    End Sub
#End Region

End Class
End Namespace
