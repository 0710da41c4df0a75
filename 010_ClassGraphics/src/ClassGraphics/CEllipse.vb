' Keeps an ellipse as two corner points of its bounding box and a GraphicsPath built from them.
' Any change to the points (constructors, Move, Rotate, Scale, CreateGrapPath) rebuilds the path
' from the whole-number box given by pointLT and pointRB. Draw rebuilds the path shifted by its x
' and y offsets and strokes it. Fill fills whatever path was built last, so after Draw it fills
' the shifted path.
Imports System.Windows.Forms.Control
Imports System.Drawing.Drawing2D
Imports System.Drawing.Point
Imports System.Math
Imports ClassGraphics.ClassGraphics

Namespace ClassGraphics
''' <summary>
''' °üÀ¨ÔÚmscldgridÓÚÄÚ³Ì³ÌÐò´úÂëÖÐ
''' </summary>
<Serializable()> Public Class CEllipse
    Inherits CElement
    ' ¹ØÓÚÓÃGraphicsPath.AddEllipseº¯Êý
    ' µ÷ÓÃGraphics.DrawPathº¯Êý»ñµÃÓ²¼þ¼ÓËÙÐÎ×´¹Ì»¯º¯Êý
    <NonSerialized()> Private mEllipseGrapPath As New GraphicsPath
    ''' <summary>
    ''' Corners may be given in any order; pointLT and pointRB sort them out.
    ''' </summary>
    Public mStartP As PointF
    Public mEndP As PointF

    Public Overrides ReadOnly Property GPath() As System.Drawing.Drawing2D.GraphicsPath
        Get
            Return mEllipseGrapPath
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
    ''' ÓÉpStartÖÁpEndµÄ¾ØÐÎ»¯³ÉÉÏÏÂËÄ¸ö×óÓÒ½Ó½üµÄµã
    ''' </summary>
    Public ReadOnly Property pointLT() As Point
        Get
            ' The min and max of the two corners are rounded to whole numbers; for example, start
            ' (30.6, 10) and end (5, 40.2) give LT (5, 10) and RB (31, 40), a 26 by 30 box.
            Dim p As New Point(CInt(Min(mStartP.X, mEndP.X)), CInt(Min(mStartP.Y, mEndP.Y)))
            Return p
        End Get
    End Property
    Public ReadOnly Property pointRB() As Point
        Get
            Dim p As New Point(CInt(Max(mStartP.X, mEndP.X)), CInt(Max(mStartP.Y, mEndP.Y)))
            Return p
        End Get
    End Property

    Sub New()
        ' ³õÊ¼»¯Êý¾Ý
        mStartP.X = 0.0F
        mStartP.Y = 0.0F
        mEndP = mStartP
        ' Both corners sit at the origin, so the ellipse starts as an empty 0 by 0 box.
        Dim rect As Rectangle = _
            New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mEllipseGrapPath.AddEllipse(rect)
    End Sub

    Sub New(ByVal pStart As PointF, ByVal pEnd As PointF)
        mStartP = pStart
        mEndP = pEnd
        Dim rect As Rectangle = _
            New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mEllipseGrapPath.AddEllipse(rect)
    End Sub

    ''' <summary>
    ''' Takes the same corner points as the given rectangle element, so the ellipse fits inside that
    ''' rectangle's box.
    ''' </summary>
    Sub New(ByVal arectangle As CRectangle)
        ' Ê¹ÓÃº¯Êýarectangle.GetGraphPathÀ´´´½¨
        mStartP = arectangle.StartP
        mEndP = arectangle.EndP
        Dim rect As Rectangle = _
            New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mEllipseGrapPath.AddEllipse(rect)
    End Sub

    ''' <summary>
    ''' Rebuilds the path from the points, for example after deserialization, since the path field
    ''' is not serialized.
    ''' </summary>
    Public Sub CreateGrapPath()
        mEllipseGrapPath = New GraphicsPath
        mEllipseGrapPath.AddEllipse(New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y))
    End Sub

    Public Overrides Sub Draw(ByRef g As Graphics, ByVal gDrawMode As GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        ' Items 0, 1 and 2 of the array give the pen color, width and dash style for this draw
        ' mode.
        Dim DrawAttri() As Object = DrawSetting(gDrawMode)
        Dim aColor As System.Drawing.Color = DrawAttri(0)
        Dim aWidth As Integer = DrawAttri(1)
        Dim aDashStyle As DashStyle = DrawAttri(2)

        Dim tempPen As New Pen(aColor, aWidth)
        ' The box is moved up and left by x and y; its width and height stay the same.
        Dim rect As Rectangle = _
            New Rectangle(pointLT.X - x, pointLT.Y - y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        tempPen.DashStyle = aDashStyle
        ' The stored path is replaced by the shifted one, which Fill and GPath then use.
        mEllipseGrapPath = New GraphicsPath
        mEllipseGrapPath.AddEllipse(rect)
        g.DrawPath(tempPen, mEllipseGrapPath)
        tempPen.Dispose()
    End Sub

    Public Overrides Sub Fill(ByRef g As Graphics)
        ' Any fill mode other than Hatch or Solid paints nothing.
        Select Case Me.FillMode
            Case GraphicFillMode.Hatch
                Dim hB As New HatchBrush(FillStyle, ForeColor, BackColor)
                g.FillPath(hB, mEllipseGrapPath)
                hB.Dispose()
            Case GraphicFillMode.Solid
                Dim sB As New SolidBrush(FillColor)
                g.FillPath(sB, mEllipseGrapPath)
                sB.Dispose()
        End Select
    End Sub

    Public Overrides Sub Move(ByRef g As Graphics, ByVal basePos As System.Drawing.PointF, ByVal desPos As System.Drawing.PointF)
        ' ÒÆ¶¯¾ØÐÎµÄ¶¥µã£¬mEllipseGrapPathÒ²¸Ä±ä
        Dim dx As Single = desPos.X - basePos.X
        Dim dy As Single = desPos.Y - basePos.Y
        ' Both corners move by the same amount; moving from (10, 10) to (15, 7) adds 5 to X and
        ' subtracts 3 from Y.
        mStartP.X = mStartP.X + dx
        mStartP.Y = mStartP.Y + dy
        mEndP.X = mEndP.X + dx
        mEndP.Y = mEndP.Y + dy
        mEllipseGrapPath = New GraphicsPath
        Dim rect As Rectangle = _
            New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mEllipseGrapPath.AddEllipse(rect)
    End Sub

    Public Overrides Sub Rotate(ByRef g As Graphics, ByVal basePos As System.Drawing.PointF, ByVal aAngle As Single)
        ' ×ÔÉíÐý×ª£¬mEllipseGrapPath¸Ä±ä
        ' ¶¥µã±ä»¯ºó¼ÆËãmEllipseGrapPath
        mStartP = CShared.pRotate(basePos, mStartP, aAngle)
        mEndP = CShared.pRotate(basePos, mEndP, aAngle)
        ' Only the two corners are rotated, so the new ellipse is still upright, inside the box
        ' around the rotated corners.
        mEllipseGrapPath = New GraphicsPath
        Dim rect As Rectangle = _
            New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mEllipseGrapPath.AddEllipse(rect)
    End Sub

    Public Overrides Sub Scale(ByRef g As Graphics, ByVal scalex As Single, ByVal scaley As Single)
        ' ÉèÖÃ¶¥µã×ø±ê£¬ÖØÐÂ¼ÆËãpathµã
        mStartP.X = mStartP.X * scalex
        ' Scaling is about the origin (0, 0), not about the ellipse's center; a negative factor
        ' swaps the corners, which Min and Max handle.
        mStartP.Y = mStartP.Y * scaley
        mEndP.X = mEndP.X * scalex
        mEndP.Y = mEndP.Y * scaley

        mEllipseGrapPath = New GraphicsPath
        Dim rect As Rectangle = _
                New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mEllipseGrapPath.AddEllipse(rect)
    End Sub

End Class
End Namespace
