' Keeps an axis-aligned rectangle element as two corner points, which may be stored in any order.
' pointLT and pointRB turn them into integer top-left and bottom-right points, and every path
' built here comes from those two. The constructors, Move, Rotate, Scale and CreateGrapPath build
' the GraphicsPath in element coordinates, while Draw rebuilds it shifted by the scroll offsets,
' so Fill paints whichever path was built last. The path is not serialized, so CreateGrapPath has
' to rebuild it after deserialization.
Option Strict Off
Option Explicit On
Imports ClassGraphics.ClassGraphics.CShared
Imports System.Math
Imports System.Drawing.Drawing2D
Namespace ClassGraphics
<Serializable()> Public Class CRectangle
    Inherits CElement
    Private mStartP, mEndP As PointF
    <NonSerialized()> Private mRectangleGrapPath As GraphicsPath = New GraphicsPath
    Public Overrides ReadOnly Property GPath() As GraphicsPath
        Get
            Return mRectangleGrapPath
        End Get
    End Property
    Public Property StartP() As PointF
        Get
            StartP = mStartP
        End Get
        Set(ByVal Value As PointF)
            mStartP = Value
        End Set
    End Property
    Public Property EndP() As PointF
        Get
            EndP = mEndP
        End Get
        Set(ByVal Value As PointF)
            mEndP = Value
        End Set
    End Property
    ''' <summary>
    ''' Each coordinate is the smaller one, rounded by CInt. For example, start (30.6,10) and end
    ''' (5,40.5) give LT (5,10) and RB (31,40), because CInt rounds 40.5 to the even 40.
    ''' </summary>
    Public ReadOnly Property pointLT() As Point
        Get
            Return New Point(CInt(Min(mStartP.X, mEndP.X)), CInt(Min(mStartP.Y, mEndP.Y)))
        End Get
    End Property
    Public ReadOnly Property pointRB() As Point
        Get
            Return New Point(CInt(Max(mStartP.X, mEndP.X)), CInt(Max(mStartP.Y, mEndP.Y)))
        End Get
    End Property
    ''' <summary>
    ''' Both corners sit at the origin, so the path starts as a zero-size rectangle.
    ''' </summary>
    Public Sub New()
        mStartP.X = 0
        mStartP.Y = 0
        mEndP = mStartP
        Dim aRect As Rectangle

        aRect = New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mRectangleGrapPath.AddRectangle(aRect)
    End Sub
    Public Sub New(ByVal pStart As PointF, ByVal pEnd As PointF)
        mStartP = pStart
        mEndP = pEnd
        Dim aRect As Rectangle

        aRect = New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mRectangleGrapPath.AddRectangle(aRect)
    End Sub
    ''' <summary>
    ''' Only the two corners are copied. Base-class settings stay as the implicit parameterless
    ''' CElement constructor leaves them.
    ''' </summary>
    Public Sub New(ByVal arectangle As CRectangle)
        mStartP = arectangle.StartP
        mEndP = arectangle.EndP
        Dim aRect As Rectangle

        aRect = New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mRectangleGrapPath.AddRectangle(aRect)
    End Sub
    Public Sub CreateGrapPath()
        Me.mRectangleGrapPath = New GraphicsPath
        mRectangleGrapPath.AddRectangle(New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y))
    End Sub

    Public Overrides Sub Draw(ByRef g As Graphics, ByVal aDrawMode As GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim aPen As Pen
        Dim aColor As Color
        Dim aDash As DashStyle
        Dim aWidth As Integer
        Dim aSetting() As Object = Me.DrawSetting(aDrawMode)
        aColor = CType(aSetting(0), Color)
        aWidth = CInt(aSetting(1))
        aDash = CType(aSetting(2), DashStyle)
        ' Thiết lập nét vẽ hình,màu dựa vào lineMode
        aPen = New Pen(aColor, aWidth)
        aPen.DashStyle = aDash
        Dim rPt As Rectangle
        ' Only the position moves by the scroll offsets; width and height stay the same. For
        ' example, LT (50,40) and RB (80,60) with x=10 and y=5 draw a 30 by 20 rectangle at
        ' (40,35).
        rPt = New Rectangle(CInt(pointLT.X - x), CInt(pointLT.Y - y), pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mRectangleGrapPath.Dispose()
        Me.mRectangleGrapPath = New GraphicsPath
        mRectangleGrapPath.AddRectangle(rPt)
        g.DrawPath(aPen, mRectangleGrapPath)
        aPen.Dispose()
    End Sub
    Public Overrides Sub Fill(ByRef g As Graphics)
        Select Case Me.FillMode
            Case GraphicFillMode.Hatch
                Dim aBrush1 As HatchBrush = New HatchBrush(Me.FillStyle, Me.ForeColor, Me.BackColor)
                g.FillPath(aBrush1, mRectangleGrapPath)
                aBrush1.Dispose()
            Case GraphicFillMode.Solid
                Dim aBrush2 As SolidBrush = New SolidBrush(Me.FillColor)
                g.FillPath(aBrush2, mRectangleGrapPath)
                aBrush2.Dispose()
        End Select
    End Sub
    Public Overrides Sub Move(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal desPos As System.Drawing.PointF)
        Dim ox As Single
        Dim oy As Single
        Dim rPt As Rectangle
        ' Xác định độ dịch chuyển tọa độ
        ox = desPos.X - basePos.X
        ' Both corners get the same offset, so the size stays the same.
        oy = desPos.Y - basePos.Y
        ' Chuyển toa độ theo hai trục như nhau
        mStartP.X = mStartP.X + ox
        mStartP.Y = mStartP.Y + oy
        mEndP.X = mEndP.X + ox
        mEndP.Y = mEndP.Y + oy
        Me.mRectangleGrapPath = New GraphicsPath
        rPt = New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mRectangleGrapPath.AddRectangle(rPt)
    End Sub
    Public Overrides Sub Rotate(ByRef g As Graphics, ByVal basePos As PointF, ByVal aAngle As Single)
        ' The two rotated corners become the new corners and are normalized again by pointLT and
        ' pointRB. The result is therefore always axis-aligned, and its width and height follow
        ' whatever points pRotate returns.
        mStartP = CShared.pRotate(basePos, mStartP, aAngle)
        mEndP = CShared.pRotate(basePos, mEndP, aAngle)
        Me.mRectangleGrapPath = New GraphicsPath
        Dim rPt As Rectangle
        rPt = New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y)
        mRectangleGrapPath.AddRectangle(rPt)
    End Sub
    Public Overrides Sub Scale(ByRef g As Graphics, ByVal scalex As Single, ByVal scaley As Single)
        ' Scaling is about the origin, so the corners move as well as the size changing. For
        ' example, corners (10,10) and (20,30) scaled by 2 become (20,20) and (40,60).
        mStartP.X *= scalex
        mStartP.Y *= scaley
        mEndP.X *= scalex
        mEndP.Y *= scaley
        Me.mRectangleGrapPath = New GraphicsPath
        mRectangleGrapPath.AddRectangle(New Rectangle(pointLT.X, pointLT.Y, pointRB.X - pointLT.X, pointRB.Y - pointLT.Y))
    End Sub
End Class
End Namespace
