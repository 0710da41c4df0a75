' Keeps a polygon element as an array of vertices plus a GraphicsPath built from them; Fill and
' GPath use that path. Move, Rotate and Scale change the vertices in place and then rebuild the
' path. Draw rebuilds the path from vertices shifted by the scroll offsets, so after a draw the
' path holds screen coordinates instead of element coordinates. The path is marked NonSerialized,
' so CreateGrapPath has to rebuild it after deserialization before Draw, Fill or GPath use it.
Option Strict Off
Option Explicit On 
Imports ClassGraphics.ClassGraphics.CShared
Imports System.Math
Imports System.Drawing.Drawing2D
Namespace ClassGraphics
<Serializable()> Public Class CPolygon
    Inherits CElement
    Private mFormPoint() As System.Drawing.PointF
    <NonSerialized()> Private mPolygonGrapPath As GraphicsPath = New GraphicsPath
    Public Overrides ReadOnly Property GPath() As GraphicsPath
        Get
            GPath = mPolygonGrapPath
        End Get
    End Property
    Public Property FormPoint() As System.Drawing.PointF()
        Get
            FormPoint = mFormPoint
        End Get
        Set(ByVal Value As System.Drawing.PointF())
            mFormPoint = Value
        End Set
    End Property
    Public Sub New(ByVal FormP() As System.Drawing.PointF)
        mFormPoint = FormP
        mPolygonGrapPath.AddPolygon(FormP)
    End Sub
    Public Sub CreateGrapPath()
        Me.mPolygonGrapPath = New GraphicsPath
        mPolygonGrapPath.AddPolygon(mFormPoint)
    End Sub

    Public Overrides Sub Draw(ByRef g As System.Drawing.Graphics, ByVal gDrawMode As GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim aPen As Pen
        Dim aDrawPoint() As PointF
        Dim i As Integer
        Dim aColor As Color
        Dim aDash As DashStyle
        Dim aWidth As Integer
        ' Thiết lập nét vẽ hình,màu dựa vào lineMode
        Dim aSetting() As Object = Me.DrawSetting(gDrawMode)
        aColor = CType(aSetting(0), Color)
        aWidth = CInt(aSetting(1))
        aDash = CType(aSetting(2), DashStyle)

        aPen = New Pen(aColor, aWidth)
        ' The drawn outline uses every vertex except the last stored one, shifted left and up by x
        ' and y. For example, vertex (120,80) with x=20 and y=10 is drawn at (100,70).
        ReDim aDrawPoint(mFormPoint.GetUpperBound(0) - 1)
        aPen.DashStyle = aDash
        For i = 0 To mFormPoint.GetUpperBound(0) - 1
            aDrawPoint(i).X = mFormPoint(i).X - x
            aDrawPoint(i).Y = mFormPoint(i).Y - y
        Next
        ' The old path is disposed before it is replaced. Fill later paints this screen-space
        ' path.
        Me.mPolygonGrapPath.Dispose()
        Me.mPolygonGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        mPolygonGrapPath.AddPolygon(aDrawPoint)
        g.DrawPath(aPen, mPolygonGrapPath)
        aPen.Dispose()
    End Sub
    Public Overrides Sub Fill(ByRef g As Graphics)
        ' Fill paints the path left by the last Draw or transform. A FillMode other than Hatch or
        ' Solid paints nothing.
        Select Case Me.FillMode
            Case GraphicFillMode.Hatch
                Dim aBrush1 As HatchBrush = New HatchBrush(Me.FillStyle, Me.ForeColor, Me.BackColor)
                g.FillPath(aBrush1, mPolygonGrapPath)
                aBrush1.Dispose()
            Case GraphicFillMode.Solid
                Dim aBrush2 As SolidBrush = New SolidBrush(Me.FillColor)
                g.FillPath(aBrush2, mPolygonGrapPath)
                aBrush2.Dispose()
        End Select
    End Sub
    Public Overrides Sub Move(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal desPos As System.Drawing.PointF)
        Dim i As Integer
        Dim ox As Single
        Dim oy As Single
        ' Every vertex gets the same offset. For example, base (10,10) and destination (25,5) add
        ' (15,-5) to each point.
        ox = desPos.X - basePos.X
        oy = desPos.Y - basePos.Y
        For i = 0 To mFormPoint.GetUpperBound(0)
            mFormPoint(i).X = mFormPoint(i).X + ox
            mFormPoint(i).Y = mFormPoint(i).Y + oy
        Next i
        Me.mPolygonGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        mPolygonGrapPath.AddPolygon(mFormPoint)
    End Sub
    Public Overrides Sub Rotate(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal aAngle As Single)
        Dim i As Integer
        For i = 0 To mFormPoint.GetUpperBound(0)
            mFormPoint(i) = CShared.pRotate(basePos, mFormPoint(i), aAngle)
        Next i
        ' The path is rebuilt after the loop so it matches the rotated vertices.
        Me.mPolygonGrapPath = New GraphicsPath
        mPolygonGrapPath.AddPolygon(mFormPoint)
    End Sub
    Public Overrides Sub Scale(ByRef g As Graphics, ByVal scalex As Single, ByVal scaley As Single)
        Dim i As Integer
        For i = 0 To mFormPoint.GetUpperBound(0)
            ' Scaling is about the origin (0,0), not about the shape, so the shape also moves. For
            ' example, (10,20) scaled by 2 and 3 becomes (20,60).
            mFormPoint(i).X *= scalex
            mFormPoint(i).Y *= scaley
        Next
        Me.mPolygonGrapPath = New GraphicsPath
        mPolygonGrapPath.AddPolygon(mFormPoint)
    End Sub
End Class
End Namespace
