' Same corner-based section element as the first kind, differing only in its label text and in
' drawing that label flush with the left edge. The two corners are stored and normalized through
' pointLT and pointRB into a positive-size rectangle. Draw strokes the rectangle, hatches it and
' writes the label, replacing the stored path with the scroll-shifted rectangle. Fill, Rotate and
' Scale are empty, so Move is the only transform that has an effect.
Imports System.Runtime.Serialization.Formatters.Binary

Namespace ClassGraphics
<Serializable()> Public Class CSectRectangleB
    Inherits CElement

    Private mStartP As PointF
    Private mEndP As PointF
    ''' <summary>
    ''' Label text for this kind; it is serialized with the element.
    ''' </summary>
    Private sTxt As String = "截  面  选  择 (类  型  不  一  致)"
    ''' <summary>
    ''' Not serialized. A loaded instance needs CreateGrapPath or Draw before GPath returns a path.
    ''' </summary>
    <NonSerialized()> Private mRectangleGrapPath As New Drawing2D.GraphicsPath

    Public Overrides ReadOnly Property GPath() As System.Drawing.Drawing2D.GraphicsPath
        Get
            Return mRectangleGrapPath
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


    Public ReadOnly Property pointLT() As Point
        Get
            ' With start (460,230) and end (8,10), pointLT is (8,10) and pointRB is (460,230),
            ' giving a 452 by 220 rectangle.
            pointLT = New Point(Math.Min(mStartP.X, mEndP.X), Math.Min(mStartP.Y, mEndP.Y))
        End Get
    End Property

    Public ReadOnly Property pointRB() As Point
        Get
            pointRB = New Point(Math.Max(mStartP.X, mEndP.X), Math.Max(mStartP.Y, mEndP.Y))
        End Get
    End Property

    Public Sub New()
        Dim arectangle As Rectangle
        mStartP.X = 0
        mStartP.Y = 0
        mEndP = mStartP
        arectangle = New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mRectangleGrapPath.AddRectangle(arectangle)
    End Sub

    Public Sub New(ByVal pStart As PointF, ByVal pEnd As PointF)
        Dim arectangle As Rectangle
        mStartP = pStart
        mEndP = pEnd
        arectangle = New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mRectangleGrapPath.AddRectangle(arectangle)
    End Sub

    Public Sub New(ByVal arectangle As CRectangle)
        Dim arec As Rectangle
        mStartP = arectangle.StartP
        mEndP = arectangle.EndP
        arec = New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mRectangleGrapPath.AddRectangle(arec)
    End Sub

    ''' <summary>
    ''' When the field is Nothing a fresh path is made. Otherwise the rectangle is added alongside
    ''' whatever the path already holds.
    ''' </summary>
    Public Sub CreateGrapPath()
        If (mRectangleGrapPath Is Nothing) Then
            mRectangleGrapPath = New Drawing2D.GraphicsPath
        End If
        Dim arectangle As Rectangle
        arectangle = New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mRectangleGrapPath.AddRectangle(arectangle)
    End Sub

    Public Overrides Sub Draw(ByRef g As System.Drawing.Graphics, ByVal aDrawMode As GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim aPen As Pen
        Dim aColor As Color
        Dim aWidth As Integer
        Dim aStyle As Drawing2D.DashStyle
        Dim oArr() As Object = CType(DrawSetting(aDrawMode), Object())
        Dim aSectionRec As Rectangle
        aColor = CType(oArr(0), Color)
        aWidth = CType(oArr(1), Int32)
        aStyle = CType(oArr(2), Drawing2D.DashStyle)
        aPen = New Pen(aColor, aWidth)
        ' The scroll offsets move only the drawn position. For example, x=100 turns a left edge of
        ' 150 into 50.
        aSectionRec = New Rectangle(pointLT.X - x, pointLT.Y - y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        aPen.DashStyle = aStyle
        ' Disposes the old path because a new one is created on each repaint.
        If mRectangleGrapPath IsNot Nothing Then mRectangleGrapPath.Dispose()
        mRectangleGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        mRectangleGrapPath.AddRectangle(aSectionRec)
        g.DrawPath(aPen, mRectangleGrapPath)
        Dim aFill As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, Color.Yellow, Color.Black)
        g.FillPath(aFill, mRectangleGrapPath)
        Dim aFont As New Font("宋体", 20, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim aBrush As New SolidBrush(Color.Red)
        ' Unlike the first kind, the text starts at the left edge itself, 9 units above the
        ' vertical middle.
        g.DrawString(sTxt, aFont, aBrush, aSectionRec.X, aSectionRec.Y + aSectionRec.Height / 2 - 9)
        aBrush.Dispose()
        aFont.Dispose()
        aFill.Dispose()
        aPen.Dispose()
    End Sub

    ''' <summary>
    ''' Empty because the hatch fill is already painted by Draw.
    ''' </summary>
    Public Overrides Sub Fill(ByRef g As System.Drawing.Graphics)
    End Sub

    Public Overrides Sub Move(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal desPos As System.Drawing.PointF)
        Dim offsetx As Single
        Dim offsety As Single
        offsetx = desPos.X - basePos.X
        offsety = desPos.Y - basePos.Y
        ' Both corners shift by the drag vector, so the 452 by 220 size of a placed section is
        ' preserved.
        mStartP.X += offsetx
        mStartP.Y += offsety
        mEndP.X += offsetx
        mEndP.Y += offsety
        Dim arectangle As Rectangle
        mRectangleGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        arectangle = New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mRectangleGrapPath.AddRectangle(arectangle)
    End Sub

    ''' <summary>
    ''' Ignored, so the element never rotates.
    ''' </summary>
    Public Overrides Sub Rotate(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal aAngle As Single)
    End Sub

    Public Overrides Sub Scale(ByRef g As System.Drawing.Graphics, ByVal scalex As Single, ByVal scaley As Single)
    End Sub
End Class
End Namespace
