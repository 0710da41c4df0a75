' A rounded-rectangle drawing element that stores two opposite corner points and a corner radius
' and builds a GraphicsPath from them. Draw, Move, Rotate and Scale change the points or the
' offset, discard the old path, set the radius to one eighth of the shorter side, and call AddPath
' to trace the outline again. Fill paints whichever path was built last, so its output follows the
' most recent Draw or transform. The path is not serialized, so a deserialized instance has no
' path until CreateGrapPath or Draw builds one.
Imports System.Drawing.Drawing2D

Namespace ClassGraphics
<Serializable()> Public Class CRoundRect
    Inherits CElement

    ''' <summary>
    ''' The path is never edited in place: each rebuild assigns a fresh GraphicsPath before AddPath
    ''' appends to it, because appending to the old one would stack outlines.
    ''' </summary>
    <NonSerialized()> Private mRoundRectGrapPath As New GraphicsPath
    Private mStartP As PointF
    Private mEndP As PointF
    Private mRoundRadius As Integer

    Public Overrides ReadOnly Property GPath() As GraphicsPath
        Get
            Return mRoundRectGrapPath
        End Get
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
    ''' Normalizes the corners whatever way they were dragged, e.g. start (50,10) and end (10,40)
    ''' give LT (10,10) and RB (50,40); Single coordinates are rounded to whole pixels here.
    ''' </summary>
    Public ReadOnly Property pointLT() As Point
        Get
            Return New Point(Math.Min(mStartP.X, mEndP.X), Math.Min(mStartP.Y, mEndP.Y))
        End Get
    End Property
    Public ReadOnly Property pointRB() As Point
        Get
            Return New Point(Math.Max(mStartP.X, mEndP.X), Math.Max(mStartP.Y, mEndP.Y))
        End Get
    End Property
    Public Property RoundRadius() As Integer
        Get
            Return mRoundRadius
        End Get
        Set(ByVal Value As Integer)
            mRoundRadius = Value
        End Set
    End Property

    Public Sub New(ByVal pStart As PointF, ByVal pEnd As PointF)
        mStartP = pStart
        mEndP = pEnd
        ' This default lasts only until the first Draw, Move, Rotate or Scale replaces it with the
        ' size-based radius.
        mRoundRadius = 10
        Call AddPath()
    End Sub
    Public Sub New(ByVal pStart As PointF, ByVal pEnd As PointF, ByVal pRadius As Integer)
        mStartP = pStart
        mEndP = pEnd
        mRoundRadius = pRadius
        Call AddPath()
    End Sub
    ''' <summary>
    ''' Rebuilds using the stored radius as it is, without recomputing it.
    ''' </summary>
    Public Sub CreateGrapPath()
        mRoundRectGrapPath = New GraphicsPath
        Call AddPath()
    End Sub

    Public Overrides Sub Draw(ByRef g As Graphics, ByVal gDrawMode As GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim _Color As Color
        Dim _Penwidth As Integer
        Dim _Penstyle As Drawing2D.DashStyle
        Dim setting() As Object
        Dim pen1 As Pen

        ' The returned array is read by position: colour, pen width, then dash style.
        setting = DrawSetting(gDrawMode)

        _Color = setting(0)
        _Penwidth = setting(1)
        _Penstyle = setting(2)
        pen1 = New Pen(_Color, _Penwidth)
        pen1.DashStyle = _Penstyle

        mRoundRectGrapPath = New GraphicsPath
        ' Radius is the shorter side divided by 8, e.g. corners (10,10) and (90,50) give sides 80
        ' and 40, so 40/8 = 5; a non-whole quotient such as 36/8 = 4.5 is rounded when stored as
        ' an Integer.
        mRoundRadius = Calculate(mStartP, mEndP) / 8

        ' The offset is applied only to the path, so the stored corners keep their original
        ' coordinates.
        Call AddPath(x, y)

        g.DrawPath(pen1, mRoundRectGrapPath)
        pen1.Dispose()
    End Sub

    Public Overrides Sub Fill(ByRef g As Graphics)
        ' Fill modes other than Hatch and Solid paint nothing.
        Select Case FillMode
            Case GraphicFillMode.Hatch
                Dim HBrush As HatchBrush = New HatchBrush(FillStyle, ForeColor, BackColor)
                g.FillPath(HBrush, mRoundRectGrapPath)
                HBrush.Dispose()
            Case GraphicFillMode.Solid
                Dim SBrush As SolidBrush = New SolidBrush(FillColor)
                g.FillPath(SBrush, mRoundRectGrapPath)
                SBrush.Dispose()
        End Select

    End Sub

    Public Overrides Sub Move(ByRef g As Graphics, ByVal basePos As PointF, ByVal desPos As PointF)
        Dim lMoveX As Single = desPos.X - basePos.X
        Dim lMoveY As Single = desPos.Y - basePos.Y

        mStartP.X = mStartP.X + lMoveX
        mStartP.Y = mStartP.Y + lMoveY

        mEndP.X = mEndP.X + lMoveX
        mEndP.Y = mEndP.Y + lMoveY

        mRoundRectGrapPath = New GraphicsPath
        mRoundRadius = Calculate(mStartP, mEndP) / 8

        Call AddPath()
    End Sub

    Public Overrides Sub Rotate(ByRef g As Graphics, ByVal basePos As PointF, ByVal aAngle As Single)
        ' Only the two corners are rotated; AddPath then takes their min/max, so the result is an
        ' upright rectangle spanning the rotated corners, not a tilted one.
        mStartP = CShared.pRotate(basePos, mStartP, aAngle)
        mEndP = CShared.pRotate(basePos, mEndP, aAngle)

        mRoundRectGrapPath = New GraphicsPath
        mRoundRadius = Calculate(mStartP, mEndP) / 8

        Call AddPath()
    End Sub

    Public Overrides Sub Scale(ByRef g As Graphics, ByVal scalex As Single, ByVal scaley As Single)
        ' Scaling multiplies raw coordinates, so it is about the origin (0,0), not about the
        ' shape's own corner or centre.
        mStartP.X = mStartP.X * scalex
        mStartP.Y = mStartP.Y * scaley
        mEndP.X = mEndP.X * scalex
        mEndP.Y = mEndP.Y * scaley

        mRoundRectGrapPath = New GraphicsPath
        mRoundRadius = Calculate(mStartP, mEndP) / 8

        Call AddPath()
    End Sub

    ''' <summary>
    ''' Traces the outline starting with the top edge, adding a quarter arc at each corner between
    ''' edges: top-right starts at 270 degrees, bottom-right at 0, bottom-left at 90, top-left at
    ''' 180, each sweeping 90. When the radius is 0 the arcs are skipped and the edge lines meet at
    ''' sharp corners.
    ''' </summary>
    Private Sub AddPath()

        With mRoundRectGrapPath
            .AddLine(New Point(pointLT.X + mRoundRadius, pointLT.Y), New Point(pointRB.X - mRoundRadius, pointLT.Y))
            If mRoundRadius > 0 Then
                .AddArc(pointRB.X - 2 * mRoundRadius, pointLT.Y, 2 * mRoundRadius, 2 * mRoundRadius, 270, 90)
            End If

            .AddLine(New Point(pointRB.X, pointLT.Y + mRoundRadius), New Point(pointRB.X, pointRB.Y - mRoundRadius))
            If mRoundRadius > 0 Then
                .AddArc(pointRB.X - 2 * mRoundRadius, pointRB.Y - 2 * mRoundRadius, 2 * mRoundRadius, 2 * mRoundRadius, 0, 90)
            End If

            .AddLine(New Point(pointRB.X - mRoundRadius, pointRB.Y), New Point(pointLT.X + mRoundRadius, pointRB.Y))
            If mRoundRadius > 0 Then
                .AddArc(pointLT.X, pointRB.Y - 2 * mRoundRadius, 2 * mRoundRadius, 2 * mRoundRadius, 90, 90)
            End If

            .AddLine(New Point(pointLT.X, pointLT.Y + mRoundRadius), New Point(pointLT.X, pointRB.Y - mRoundRadius))
            If mRoundRadius > 0 Then
                .AddArc(pointLT.X, pointLT.Y, 2 * mRoundRadius, 2 * mRoundRadius, 180, 90)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same outline as the parameterless AddPath, with x and y subtracted from every coordinate so
    ''' the shape is drawn shifted by that offset.
    ''' </summary>
    Private Sub AddPath(ByVal x As Long, ByVal y As Long)

        With mRoundRectGrapPath
            .AddLine(New Point(pointLT.X - x + mRoundRadius, pointLT.Y - y), New Point(pointRB.X - x - mRoundRadius, pointLT.Y - y))
            If mRoundRadius > 0 Then
                .AddArc(pointRB.X - x - 2 * mRoundRadius, pointLT.Y - y, 2 * mRoundRadius, 2 * mRoundRadius, 270, 90)
            End If

            .AddLine(New Point(pointRB.X - x, pointLT.Y - y + mRoundRadius), New Point(pointRB.X - x, pointRB.Y - y - mRoundRadius))
            If mRoundRadius > 0 Then
                .AddArc(pointRB.X - x - 2 * mRoundRadius, pointRB.Y - y - 2 * mRoundRadius, 2 * mRoundRadius, 2 * mRoundRadius, 0, 90)
            End If

            .AddLine(New Point(pointRB.X - x - mRoundRadius, pointRB.Y - y), New Point(pointLT.X - x + mRoundRadius, pointRB.Y - y))
            If mRoundRadius > 0 Then
                .AddArc(pointLT.X - x, pointRB.Y - y - 2 * mRoundRadius, 2 * mRoundRadius, 2 * mRoundRadius, 90, 90)
            End If

            .AddLine(New Point(pointLT.X - x, pointLT.Y - y + mRoundRadius), New Point(pointLT.X - x, pointRB.Y - y - mRoundRadius))
            If mRoundRadius > 0 Then
                .AddArc(pointLT.X - x, pointLT.Y - y, 2 * mRoundRadius, 2 * mRoundRadius, 180, 90)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns the shorter of the width and height; each absolute difference is rounded to an
    ''' Integer before the comparison.
    ''' </summary>
    Private Function Calculate(ByVal p1 As PointF, ByVal p2 As PointF) As Integer
        Dim mCal1 As Integer
        Dim mCal2 As Integer

        mCal1 = Math.Abs(p1.X - p2.X)
        mCal2 = Math.Abs(p1.Y - p2.Y)

        Calculate = Math.Min(mCal1, mCal2)

    End Function
End Class
End Namespace
