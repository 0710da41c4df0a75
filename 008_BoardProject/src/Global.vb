' Holds the program's shared state: module-level collections, one instance of each dialog form,
' drawing constants, and the current view scale and origin. The separate serializable DrawPara
' class carries fields with the same names and defaults as the scale and origin globals.
Imports System.Drawing.Drawing2D
Module Mdu_Data
    Public arrTempPolygon As New ArrayList
    Public clsTuYuans As New cls_TuYuans
    Public clsHomes As New cls_PolyeHomes
    Public clsHollows As New cls_Hollows

    Public arrBuBanJinPara As New Hashtable
    Public arrZhiZhuoJinPara As New Hashtable
    Public arrGangJin As New ArrayList

    Public frmZhiZhuo As New Frm_ZhiZhuoDeep
    Public frmOpGBZX As New Frm_OpGBZX
    Public frmRectHollow As New Frm_RectHollow
    Public frmCircleHollow As New Frm_CircleHollow

    Public clsCreateHome As New cls_CreateHome
    Public frmBuBanJin As New Frm_BuBanJin
    Public frmZhiZuoJin As New Frm_ZhiZuoJin

    Public frmMaDengJin As New Frm_MaDengJin
    Public frmDelGangJin As New Frm_DelGangJin
    Public frmBoardDeep As New Frm_BoardDeep
    Public frmDelComp As New Frm_DelComp

    Public frmZhouXian As New Frm_ZhouWang
    Public frmArcZhouXian As New Frm_ArcZhouWang

End Module

Module Mdu_Const
    Public Const sgPC As Double = 0.0001
    ''' <summary>
    ''' Degrees-to-radians factor (pi/180). The arcAngle constant below is its inverse (180/pi), so
    ''' multiplying by one and then the other returns the starting value.
    ''' </summary>
    Public Const arcPI As Double = 0.017453292519943295
    Public Const arcAngle As Double = 57.29577951308232
    Public Const WaiBiBeiShu As Double = 1.5

    Public sngBiLiChi As Double = 1 / 30
    Public sngOrgX As Single = 0
    Public sngOrgY As Single = 0
    Public sngScale As Single = 1

    ''' <summary>
    ''' Replaces any existing transform with a matrix built from the arguments, then prepends a
    ''' uniform scale of the global sngScale, so points are scaled before the translation. For
    ''' example, m11=1, m22=-1, the other two matrix arguments 0, OrgX=100, OrgY=0 and sngScale=2
    ''' send (10,5) to (120,-10).
    ''' </summary>
    Public Sub SetGraphicsLabelOrg(ByRef Grap As Graphics, ByVal m11 As Integer, ByVal m21 As Integer, ByVal m12 As Integer, ByVal m22 As Integer, ByVal OrgX As Single, ByVal OrgY As Single)
        Dim matrix1 As New Matrix(m11, m21, m12, m22, OrgX, OrgY)
        Grap.Transform = matrix1
        Grap.ScaleTransform(sngScale, sngScale)
    End Sub
End Module

<Serializable()> _
Public Class DrawPara
    Public sngBiLiChi As Double = 1 / 30
    Public strBiLiChi As String = ""
    Public sngOrgX As Single = 0
    Public sngOrgY As Single = 0
    Public sngScale As Single = 1

    Public Sub New()

    End Sub

End Class
