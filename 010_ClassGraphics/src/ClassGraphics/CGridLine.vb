' Holds one grid line segment and draws it as a dashed stroke shifted by a scroll offset. Its
' color, dash style and width are shared by every instance, while each instance owns its own
' GraphicsPath. The constructors seed that path with the segment, and Draw replaces it with the
' shifted copy.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Math

Namespace ClassGraphics
Public Class CGridLine

    Public mStartP As PointF
    Public mEndP As PointF
    Public arrXYPos As New ArrayList()
    ''' <summary>
    ''' These three fields are Shared, so changing one restyles every grid line on its next draw,
    ''' not just this one.
    ''' </summary>
    Public Shared mLineColor As Color
    Private mGirdGrapPath As New GraphicsPath
    Public Shared mLineStyle As DashStyle = DashStyle.DashDot
    Public Shared mLineWidth As Integer = 2

    ReadOnly Property GPath() As GraphicsPath
        Get
            Return mGirdGrapPath
        End Get
    End Property

    Sub New()
        Me.mEndP = New PointF(0, 0)
        Me.mStartP = Me.mEndP
        Me.mGirdGrapPath.AddLine(mStartP, mEndP)
    End Sub

    Sub New(ByVal pBegin As PointF, ByVal pEnd As PointF)
        Me.mStartP = pBegin
        Me.mEndP = pEnd
        Me.mGirdGrapPath.AddLine(mStartP, mEndP)
    End Sub

    ''' <summary>
    ''' Copies only the two endpoints; the new line builds a path of its own rather than sharing the
    ''' source's.
    ''' </summary>
    Sub New(ByVal Cline As CGridLine)
        Me.mStartP = Cline.mStartP
        Me.mEndP = Cline.mEndP
        Me.mGirdGrapPath.AddLine(mStartP, mEndP)
    End Sub

    ''' <summary>
    ''' 创建路径
    ''' </summary>
    ''' <remarks></remarks>
    Sub CreateGrapPath()
        If mGirdGrapPath Is Nothing Then
            mGirdGrapPath = New GraphicsPath()
        End If
        ' The path is cleared first, so it holds only the current segment instead of adding
        ' to the one built by the constructor.
        mGirdGrapPath.Reset()
        mGirdGrapPath.AddLine(mStartP, mEndP)
    End Sub

    ''' <summary>
    ''' 画线
    ''' </summary>
    ''' <param name="g"></param>
    ''' <param name="x"></param>
    ''' <param name="y"></param>
    ''' <remarks></remarks>
    Sub Draw(ByRef g As Graphics, ByVal x As Long, ByVal y As Long)

        ' Subtracting the offset maps stored coordinates to screen ones, e.g. a start of (100, 50)
        ' with x = 20 and y = 10 is drawn at (80, 40).
        Dim p1 As PointF = New PointF(mStartP.X - x, mStartP.Y - y)
        Dim p2 As PointF = New PointF(mEndP.X - x, mEndP.Y - y)
        Dim pen As Pen = New Pen(mLineColor, mLineWidth)
        pen.DashStyle = mLineStyle
        ' From here on GPath returns the shifted segment last drawn, not the stored endpoints,
        ' until CreateGrapPath rebuilds it.
        mGirdGrapPath.Reset()
        mGirdGrapPath.AddLine(p1, p2)
        g.DrawPath(pen, mGirdGrapPath)
        pen.Dispose()
    End Sub

End Class

End Namespace
