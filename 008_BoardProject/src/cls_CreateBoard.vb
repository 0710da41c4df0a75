' Implements a mouse tool that assigns the depth typed in frmBoardDeep's combo box to POLYEHOME
' objects: either the one under a click, or all of those found in a dragged rectangle. A click
' where OnPolygonHome finds a polygon sets it at once. A click where it finds none starts a
' rubber-band rectangle, which MouseMove draws and the next click applies. m_step carries this
' state between the mouse handlers, and RButtonDown cancels it.
Option Strict Off
Option Explicit On 
Imports System.Math
Imports System.Drawing
<Serializable()> Public Class cls_CreateBoard
    Inherits cls_Base

    Private m_step As Integer       '记录按下鼠标左键的次数

    Dim mStartP As PointF

    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)

        '执行完全部过程将m_step置0

        m_step += 1
        If m_step = 1 Then

            ' The start corner is stored even when a polygon is hit, but m_step is then reset, so
            ' the corner is only used when the click finds no polygon and m_step stays 1.
            mStartP = aPos

            Dim aJiChu As POLYEHOME
            aJiChu = OnPolygonHome(aPos)
            If aJiChu Is Nothing Then Exit Sub
            ' Val reads the leading number of the combo text, so text like 250mm gives 250 and
            ' non-numeric text gives 0.
            aJiChu.iBanDeep = Val(frmBoardDeep.cmbDeep.Text)
            m_step = 0
        Else

            Dim rect As RectangleF
            Dim clsRect As cls_Rectangle
            clsRect = New cls_Rectangle(mStartP, aPos, False)
            CType(clsRect.arrLines.Item(0), LINESEG).DrawMode = GraphicDrawMode.SelRect
            clsRect.Draw(g, SelShowMode.AllYiZhi, X, Y)

            rect.X = clsRect.pointLT.X
            rect.Y = clsRect.pointLT.Y
            rect.Width = clsRect.pointRB.X - clsRect.pointLT.X
            rect.Height = clsRect.pointRB.Y - clsRect.pointLT.Y
            Dim aJiChuList As ArrayList
            aJiChuList = OnPolygonHome(rect)
            ' An empty rectangle ends the selection without changes, so a new click starts over.
            If aJiChuList.Count <= 0 Then m_step = 0 : Exit Sub
            Dim clsjc As POLYEHOME
            For Each clsjc In aJiChuList
                clsjc.iBanDeep = Val(frmBoardDeep.cmbDeep.Text)
            Next
            clsRect = Nothing


            m_step = 0
        End If


    End Sub

    Public Sub RButtonDown(ByRef picDrawBoard As System.Windows.Forms.PictureBox)

        m_step = 0


        ' Repainting the picture box removes the rubber band and the highlights drawn directly on
        ' g.
        picDrawBoard.Refresh()

    End Sub


    Public Sub MouseMove(ByRef picDrawBoard As System.Windows.Forms.PictureBox, _
                         ByRef g As Graphics, _
                         ByVal aPos As PointF, _
                         ByVal X As Integer, _
                         ByVal Y As Integer, _
                         ByVal sngScale As Single)

        ' Refreshing first makes each move start from a clean picture, so only the current
        ' rectangle and highlights remain visible.
        picDrawBoard.Refresh()
        If m_step = 1 Then

            Dim rect As RectangleF
            Dim clsRect As cls_Rectangle
            clsRect = New cls_Rectangle(mStartP, aPos, False)
            CType(clsRect.arrLines.Item(0), LINESEG).DrawMode = GraphicDrawMode.SelRect
            clsRect.Draw(g, SelShowMode.AllYiZhi, X, Y)

            rect.X = clsRect.pointLT.X
            rect.Y = clsRect.pointLT.Y
            rect.Width = clsRect.pointRB.X - clsRect.pointLT.X
            rect.Height = clsRect.pointRB.Y - clsRect.pointLT.Y
            Dim aJiChuList As ArrayList
            aJiChuList = OnPolygonHome(rect)
            Dim clsjc As POLYEHOME
            For Each clsjc In aJiChuList
                clsjc.DrawTemp(g, SelShowMode.AllYiZhi, X, Y)
            Next
            clsRect = Nothing
        Else
            Dim aJiChu As POLYEHOME
            aJiChu = OnPolygonHome(aPos)
            If aJiChu Is Nothing Then Exit Sub
            aJiChu.DrawTemp(g, SelShowMode.AllYiZhi, X, Y)

        End If
    End Sub

    Public Sub New()

    End Sub

    Public Sub ShowBoardDeep(ByVal p As Point)

        frmBoardDeep.Location = p
        frmBoardDeep.Show()

    End Sub
End Class
