' Draws a cardinal spline through a stored array of board points and keeps a GraphicsPath of it
' for hit testing by CElement.Pick. Move, Rotate and Scale change the points and rebuild the path
' in board coordinates. Draw rebuilds the path from the points shifted by the scroll offsets, so
' GPath holds view coordinates after each Draw. The path is not serialized, so after loading,
' CreateGrapPath must run before Draw, which disposes the current path.
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports ClassGraphics.ClassGraphics.CElement
Namespace ClassGraphics
<Serializable()> Public Class CCurve
    Inherits CElement
    ''' <summary>
    ''' Nothing after deserialization, because of NonSerialized and because field initializers do
    ''' not run then.
    ''' </summary>
    <NonSerialized()> Private mCurveGrapPath As New Drawing2D.GraphicsPath
    Private mFormPoint() As PointF
    Public Overrides ReadOnly Property GPath() As System.Drawing.Drawing2D.GraphicsPath
        Get
            GPath = mCurveGrapPath
        End Get
    End Property
    ''' <summary>
    ''' Hands out and takes the array itself, so edits through it change the points but not the path
    ''' until a rebuild.
    ''' </summary>
    Public Property FormPoint() As PointF()
        Get
            FormPoint = mFormPoint
        End Get

        Set(ByVal Value() As PointF)
            mFormPoint = Value
        End Set
    End Property
    Sub New(ByVal FormP() As PointF)
        mFormPoint = FormP
        ' The segment count is the upper bound less one, at tension 0.5: five points (upper bound
        ' 4) give 3 segments, drawn from point 0 to point 3.
        mCurveGrapPath.AddCurve(FormP, 0, FormP.GetUpperBound(0) - 1, 0.5)
    End Sub
    Public Sub CreateGrapPath()
        mCurveGrapPath = New GraphicsPath
        mCurveGrapPath.AddCurve(mFormPoint, 0, mFormPoint.GetUpperBound(0) - 1, 0.5)
    End Sub

    Public Overrides Sub Draw(ByRef g As System.Drawing.Graphics, ByVal gDrawMode As CElement.GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim p As Pen
        Dim newP() As PointF
        Dim i As Integer
        Dim aColor As Color
        Dim aSize As Integer
        Dim aStyle As DashStyle
        Dim PSetting() As Object
        PSetting = DrawSetting(gDrawMode)
        aColor = CType(PSetting(0), Color)
        aSize = PSetting(1)
        aStyle = PSetting(2)
        p = New Pen(aColor, aSize)
        ReDim newP(mFormPoint.GetUpperBound(0))
        p.DashStyle = aStyle
        For i = 0 To mFormPoint.GetUpperBound(0)
            ' Shift each point into view coordinates, e.g. (250,80) with scroll (100,20) becomes
            ' (150,60).
            newP(i).X = mFormPoint(i).X - x
            newP(i).Y = mFormPoint(i).Y - y
        Next
        ' The previous path is disposed and replaced, so GPath matches what was just drawn.
        mCurveGrapPath.Dispose()
        mCurveGrapPath = New GraphicsPath
        mCurveGrapPath.AddCurve(newP, 0, newP.GetUpperBound(0) - 1, 0.5)
        g.DrawPath(p, mCurveGrapPath)
        p.Dispose()
    End Sub

    Public Overrides Sub Fill(ByRef g As System.Drawing.Graphics)

    End Sub
    Public Overrides Sub Move(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal desPos As System.Drawing.PointF)
        Dim i As Integer
        ' Translation by the drag vector: base (10,10) to destination (25,5) adds 15 to X and -5
        ' to Y of every point.
        Dim deltaX As Single = desPos.X - basePos.X
        Dim deltaY As Single = desPos.Y - basePos.Y
        For i = 0 To mFormPoint.GetUpperBound(0)
            mFormPoint(i).X = mFormPoint(i).X + deltaX
            mFormPoint(i).Y = mFormPoint(i).Y + deltaY
        Next
        mCurveGrapPath = New GraphicsPath
        mCurveGrapPath.AddCurve(mFormPoint, 0, mFormPoint.GetUpperBound(0) - 1, 0.5)
    End Sub

    Public Overrides Sub Rotate(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal aAngle As System.Single)
        Dim i As Integer
        For i = 0 To mFormPoint.GetUpperBound(0)
            ' Each point is mapped around basePos by aAngle through pRotate, then the path is
            ' rebuilt.
            mFormPoint(i) = pRotate(basePos, mFormPoint(i), aAngle)
        Next
        mCurveGrapPath = New GraphicsPath
        mCurveGrapPath.AddCurve(mFormPoint, 0, mFormPoint.GetUpperBound(0) - 1, 0.5)
    End Sub

    Public Overrides Sub Scale(ByRef g As System.Drawing.Graphics, ByVal scalex As Single, ByVal scaley As Single)
        Dim i As Integer
        For i = 0 To mFormPoint.GetUpperBound(0)
            ' Scaling is about the board origin, not about the curve: (10,20) with factors 2 and 1
            ' becomes (20,20).
            mFormPoint(i).X = mFormPoint(i).X * scalex
            mFormPoint(i).Y = mFormPoint(i).Y * scaley
        Next
        mCurveGrapPath = New GraphicsPath
        mCurveGrapPath.AddCurve(mFormPoint, 0, mFormPoint.GetUpperBound(0) - 1, 0.5)
    End Sub
End Class
End Namespace
