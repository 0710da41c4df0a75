' Places openings in slabs from mouse input. With cbkAllHollow unchecked, a click snapped to a
' drawing element adds a rectangular hollow to clsHollows, built from the size, rotation and
' offset typed in frmRectHollow. With it checked, a click inside a slab adds a polygon hollow over
' that slab's whole outline to clsTuYuans. MouseMove draws the same hollow as a preview without
' storing it.
Option Strict Off
Option Explicit On

Imports BoardProject.Mdu_Data
<Serializable()> Public Class cls_CreateRectHollow
    Inherits cls_Base

    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)

        Dim sngHollowW As Single, sngHollowH As Single, sngHollowAngle As Single
        Dim p_Dis As PointF
        Dim sngOffsetX, sngOffsetY As Single

        If frmRectHollow.cbkAllHollow.Checked = False Then
            ' Nothing happens unless the click snaps to an element.
            If OnTuYuanPointF(aPos, sngScale) Is Nothing Then Exit Sub


            ' Val reads the leading number and gives 0 for empty or non-numeric text, so a blank
            ' box yields a zero size or offset.
            sngHollowW = Val(frmRectHollow.txtHollowW.Text)
            sngHollowH = Val(frmRectHollow.txtHollowH.Text)
            sngHollowAngle = Val(frmRectHollow.txtRotate.Text)

            sngOffsetX = Val(frmRectHollow.txtDx.Text)
            sngOffsetY = Val(frmRectHollow.txtDy.Text)
            Dim p_dix As Single
            Dim p_diy As Single
            ' Typed offsets are multiplied by sngBiLiChi to get drawing units: offsets 100 and 0
            ' move the point 100 times sngBiLiChi along X only.
            p_dix = sngOffsetX * sngBiLiChi
            p_diy = sngOffsetY * sngBiLiChi

            p_Dis.X = aPos.X + p_dix
            p_Dis.Y = aPos.Y + p_diy
            Dim clsHollows1 As cls_RectHollow

            ' The hollow receives both the snapped point and the offset point, plus the raw typed
            ' offsets.
            clsHollows1 = New cls_RectHollow(aPos, p_Dis, sngHollowW, sngHollowH, (sngHollowAngle), (sngOffsetX), (sngOffsetY))


            clsHollows1.Draw(g, SelShowMode.AllYiZhi, X, Y)

            clsHollows.AddHollows(clsHollows1)

        Else
            Dim clsPolyHome As POLYEHOME
            clsPolyHome = OnPolygonHome(aPos)
            If clsPolyHome Is Nothing Then Exit Sub
            Dim clsPolyHollow As cls_PolygonHollow
            ' The hollow takes the slab's own edge list as its outline.
            clsPolyHollow = New cls_PolygonHollow(clsPolyHome.arrObj)
            clsTuYuans.arrTuYuans.Add(clsPolyHollow)

        End If

    End Sub

    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)

        Dim sngHollowW As Single, sngHollowH As Single, sngHollowAngle As Single
        Dim p_Dis As PointF
        Dim sngOffsetX, sngOffsetY As Single

        picDrawBoard.Refresh()

        If frmRectHollow.cbkAllHollow.Checked = False Then
            If OnTuYuanPointF(aPos, sngScale) Is Nothing Then Exit Sub
            ' Marks the snap point before the preview hollow is drawn.
            FillOnPointRect(g, aPos, X, Y, sngScale)

            sngHollowW = Val(frmRectHollow.txtHollowW.Text)
            sngHollowH = Val(frmRectHollow.txtHollowH.Text)
            sngHollowAngle = Val(frmRectHollow.txtRotate.Text)
            sngOffsetX = Val(frmRectHollow.txtDx.Text)
            sngOffsetY = Val(frmRectHollow.txtDy.Text)
            Dim p_dix As Single, p_diy As Single

            p_dix = sngOffsetX * sngBiLiChi
            p_diy = sngOffsetY * sngBiLiChi
            p_Dis.X = aPos.X + p_dix
            p_Dis.Y = aPos.Y + p_diy
            ' Local preview object that hides the shared clsHollows collection by name; it is
            ' drawn and then dropped.
            Dim clsHollows As cls_RectHollow

            clsHollows = New cls_RectHollow(aPos, p_Dis, (sngHollowW), (sngHollowH), (sngHollowAngle), (sngOffsetX), (sngOffsetY))

            clsHollows.Draw(g, SelShowMode.AllYiZhi, X, Y)
        Else
            Dim POLYPome As POLYEHOME
            POLYPome = OnPolygonHome(aPos)
            If POLYPome Is Nothing Then Exit Sub
            Dim clsPolyHollow As cls_PolygonHollow
            clsPolyHollow = New cls_PolygonHollow(POLYPome.arrObj)

            clsPolyHollow.Draw(g, SelShowMode.AllYiZhi, X, Y)
        End If

    End Sub

    Public Sub ShowFrmRectHollow(ByVal P As Point)

        frmRectHollow.Location = P
        frmRectHollow.Show()

    End Sub



End Class
