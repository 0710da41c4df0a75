Option Strict Off
Option Explicit On
Imports System.Drawing
Imports System.Windows.Forms

Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Collections

Partial Public Class BoardControl
    Inherits System.Windows.Forms.UserControl



  Private Sub BoardControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    VBar.Maximum = 5000
    HBar.Maximum = 5000
    VBar.Minimum = 1
    HBar.Minimum = 1
    InforPara()
    cmboxBiLiChi.SelectedIndex = 2
    iSelDrawType = iHuaTuType.iNone

    ReadBoardPara()
  End Sub


  Public Property iSelDrawType() As iHuaTuType
    Get
      Return SelDrawType
    End Get
    Set(ByVal Value As iHuaTuType)
      SelDrawType = Value
      Call SetCursor()
    End Set
  End Property

  Private Sub C1_ZhiXianZhouWang_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_ZhiXianZhouWang.Click
    iSelDrawType = iHuaTuType.iZhiXianZhouWang
    labTS.Text = "当前为增加直线轴网操作"
    Call HideAllFrm()
    Call PushedBtn()
    clsCreateZW.ShowZhouWang()
    picDrawBoard.Refresh()
    picDrawBoard.Focus()
  End Sub

  Private Sub C1_ArcZhouWang_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_ArcZhouWang.Click
    iSelDrawType = iHuaTuType.iArcZhouWang
    labTS.Text = "当前为增加弧型轴网操作"
    Call HideAllFrm()
    Call PushedBtn()
    clsCreateZW.ShowArcZhouWang()
    picDrawBoard.Refresh()
    picDrawBoard.Focus()
  End Sub

  Private Sub C1_ZhiXian_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_ZhiXian.Click
    iSelDrawType = iHuaTuType.iZhiXian
    Call HideAllFrm()
    Call PushedBtn()
    labTS.Text = "当前为增加直线操作"
  End Sub

  Private Sub C1_XianZu_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_XianZu.Click
    iSelDrawType = iHuaTuType.iXianZu
    Call HideAllFrm()
    Call PushedBtn()
    labTS.Text = "当前为增加多直线操作"
  End Sub
  Private Sub C1_JuXing_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_JuXing.Click
    iSelDrawType = iHuaTuType.iJuXing
    Call HideAllFrm()
    Call PushedBtn()
    labTS.Text = "当前为增加矩形操作"
  End Sub
  Private Sub C1_Yuan_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_Yuan.Click
    iSelDrawType = iHuaTuType.iYuan
    Call HideAllFrm()
    Call PushedBtn()
    labTS.Text = "当前为增加圆操作"
  End Sub
  Private Sub C1_HuXian_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_HuXian.Click
    iSelDrawType = iHuaTuType.iHuXian
    Call HideAllFrm()
    Call PushedBtn()
    labTS.Text = "当前为增加弧线操作"
  End Sub
  Private Sub C1_HuXian2Dian_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_HuXian2Dian.Click
    iSelDrawType = iHuaTuType.iHuXian2Dian
    Call HideAllFrm()
    Call PushedBtn()
    labTS.Text = "当前为增加两点弧操作"
  End Sub
  Private Sub C1_HuXian3Dian_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_HuXian3Dian.Click
    iSelDrawType = iHuaTuType.iHuXian3Dian
    Call HideAllFrm()
    Call PushedBtn()
    labTS.Text = "当前为增加三点弧操作"
  End Sub

  Private Sub C1_BZ_BoardZhiZhuo_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_BZ_BoardZhiZhuo.Click

    Dim p0 As Point
    p0 = picDrawBoard.PointToScreen(New Point(0, 25))
    Call HideAllFrm()
    Call PushedBtn()
    clsCreateZZ.ShowZhiZhuoFrm(p0)
    clsCreateZZ.ShowZhiZhuoFrm(p0)
    iSelDrawType = iHuaTuType.iZhiZhuo
    labTS.Text = "当前为布置板支座操作"

  End Sub
  Private Sub C1_DelZhouXian_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_DelZhouXian.Click
    Dim p0 As Point
    p0 = picDrawBoard.PointToScreen(New Point(0, 25))
    Call HideAllFrm()
    Call PushedBtn()
    clsDelZhouXian.ShowFrmOpGBZX(p0)
    clsDelZhouXian.ShowFrmOpGBZX(p0)
    iSelDrawType = iHuaTuType.iDelZhouXian
    labTS.Text = "当前为删除轴线操作"
  End Sub

  Private Sub C1_BZ_Del_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_BZ_Del.Click
    Dim p0 As Point
    p0 = picDrawBoard.PointToScreen(New Point(0, 25))
    Call HideAllFrm()
    Call PushedBtn()
    clsDelAux.ShowFrmDelComp(p0)
    clsDelAux.ShowFrmDelComp(p0)
    iSelDrawType = iHuaTuType.iDelBZ
    labTS.Text = "当前为删除布置构件操作"
  End Sub

  Private Sub C1_BZ_JuXingDongKou_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_BZ_JuXingDongKou.Click
    Dim p0 As Point
    p0 = picDrawBoard.PointToScreen(New Point(0, 25))
    Call HideAllFrm()
    Call PushedBtn()
    clsCreateRectHollow.ShowFrmRectHollow(p0)
    clsCreateRectHollow.ShowFrmRectHollow(p0)
    iSelDrawType = iHuaTuType.iJuXingDongKou
    labTS.Text = "当前为增加矩形洞口操作"
  End Sub

  Private Sub C1_BZ_YuanXingDongKou_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_BZ_YuanXingDongKou.Click
    Dim p0 As Point
    p0 = picDrawBoard.PointToScreen(New Point(0, 25))
    Call HideAllFrm()
    Call PushedBtn()
    clsCreateCirlceHollow.ShowFrmCrilceHollow(p0)
    clsCreateCirlceHollow.ShowFrmCrilceHollow(p0)
    iSelDrawType = iHuaTuType.iYuanXingDongKou
    labTS.Text = "当前为增加圆形洞口操作"
  End Sub


  Private Sub C1_GJ_BuBanJing_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_GJ_BuBanJing.Click
    Dim p0 As Point
    p0 = picDrawBoard.PointToScreen(New Point(0, 25))
    Call HideAllFrm()
    Call PushedAllBtn()
    Dim clsBase As New cls_Base
    tbarShowBuBanJin.Pushed = True '设置布板筋信息可以显示
    cls_Base.bShowBuBanJin = True
    clsCreateBuBanJin.ShowFrmBuBanJin(p0)
    clsCreateBuBanJin.ShowFrmBuBanJin(p0)
    iSelDrawType = iHuaTuType.iBuBanJing
    labTS.Text = "当前为布板筋操作"
  End Sub

  Private Sub C1_GJ_ZhiZuoJing_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_GJ_ZhiZuoJing.Click
    Dim p0 As Point
    p0 = picDrawBoard.PointToScreen(New Point(0, 25))
    Call HideAllFrm()
    Call PushedAllBtn()
    Dim clsBase As New cls_Base
    tbarShowZhiZhuoJin.Pushed = True '设置支座筋信息可以显示
    cls_Base.bShowZhiZhuoJin = True
    clsCreateZhiZuoJin.ShowFrmZhiZuoJin(p0)
    clsCreateZhiZuoJin.ShowFrmZhiZuoJin(p0)
    iSelDrawType = iHuaTuType.iZhiZuoJing
    labTS.Text = "当前为支座筋操作"
  End Sub

  Private Sub C1_GJ_MaDenJing_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_GJ_MaDenJing.Click
    Dim p0 As Point
    p0 = picDrawBoard.PointToScreen(New Point(0, 25))
    Call HideAllFrm()
    Call PushedAllBtn()
    Dim clsBase As New cls_Base
    tbarShowMaDenJin.Pushed = True '设置马凳筋信息可以显示
    cls_Base.bShowMaDenJin = True
    clsCreateMaDengJin.ShowFrmMaDenJin(p0)
    clsCreateMaDengJin.ShowFrmMaDenJin(p0)
    iSelDrawType = iHuaTuType.iMaDenJing
    labTS.Text = "当前为马凳筋操作"
  End Sub
  Private Sub C1_GJ_iFenBuJing_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_GJ_FenBuJing.Click

    iSelDrawType = iHuaTuType.iFenBuJing
    Call HideAllFrm()
    Call PushedAllBtn()
  End Sub


  Private Sub C1_DelGangJin_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_DelGangJin.Click
    Dim p0 As Point
    p0 = picDrawBoard.PointToScreen(New Point(0, 25))
    Call HideAllFrm()
    Call PushedAllBtn()
    clsDelGangJin.ShowFrmDelGangJin(p0)
    clsDelGangJin.ShowFrmDelGangJin(p0)
    iSelDrawType = iHuaTuType.iDelGangJin
    labTS.Text = "当前为删除钢筋操作"
  End Sub

  Private Sub C1_BZ_Board_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1_BZ_Board.Click
    Dim p0 As Point
    p0 = picDrawBoard.PointToScreen(New Point(0, 25))

    Call HideAllFrm()
    Call PushedBtn()
    Dim clsBase As New cls_Base
    tbarShowBoard.Pushed = True '设置文字信息显示
    cls_Base.bShowBoardLab = True
    clsCreateBoard.ShowBoardDeep(p0)
    clsCreateBoard.ShowBoardDeep(p0)
    iSelDrawType = iHuaTuType.iBoard
    labTS.Text = "当前为布置板操作"
  End Sub

  Private Sub ToolBarOp_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarOp.ButtonClick
    Dim Wait As New Frm_Wait
    Dim clsBase As cls_Base
    Try
      clsBase = New cls_Base
      With labTS
        Select Case e.Button.Tag

          Case "tbarSuoXiao"
            Call ZoomXY(-0.1!)
            .Text = "当前为图形缩放操作"
          Case "tbarFangDa"
            Call ZoomXY(0.1!)
            .Text = "当前为图形缩放操作"
          Case "tbarFill"
            Call InforPara()
            .Text = "当前为图形恢复操作"
          Case "tbarNone"
            iSelDrawType = iHuaTuType.iNone
            Call HideAllFrm()
            tbarNone.Pushed = True
            tbarMove.Pushed = False
            tbarShowLab.Pushed = False
            tbarGangJinXiaoHe.Pushed = False
            .Text = "当前为空操作"
          Case "tbarMove"
            tbarMove.Pushed = Not tbarMove.Pushed
            Call HideAllFrm()
            If tbarMove.Pushed Then '需设置为移动
              iSelDrawType = iHuaTuType.iMove
              tbarMove.Pushed = True
              tbarShowLab.Pushed = False
              tbarNone.Pushed = False
              tbarGangJinXiaoHe.Pushed = False
              .Text = "当前为图形移动操作"
            Else
              iSelDrawType = iHuaTuType.iNone
              tbarNone.Pushed = True
              tbarMove.Pushed = False
              tbarShowLab.Pushed = False
              tbarGangJinXiaoHe.Pushed = False
              .Text = "当前为空操作"
            End If
          Case "tbarshowlab"
            tbarShowLab.Pushed = Not tbarShowLab.Pushed
            Call HideAllFrm()
            If tbarShowLab.Pushed Then
              iSelDrawType = iHuaTuType.iShowSelData
              tbarShowLab.Pushed = True
              tbarMove.Pushed = False
              tbarNone.Pushed = False
              tbarGangJinXiaoHe.Pushed = False
              .Text = "当前为选择显示信息操作"
            Else
              iSelDrawType = iHuaTuType.iNone
              tbarNone.Pushed = True
              tbarMove.Pushed = False
              tbarShowLab.Pushed = False
              tbarGangJinXiaoHe.Pushed = False
              .Text = "当前为空操作"
            End If

          Case "tbargangjinxiaohe"
            tbarGangJinXiaoHe.Pushed = Not tbarGangJinXiaoHe.Pushed
            Call HideAllFrm()
            If tbarGangJinXiaoHe.Pushed Then
              '选择钢筋时，需要用户左键选择需要校核的钢筋
              .Text = "单击左键选择需要校核的钢筋"

              iSelDrawType = iHuaTuType.iGangJinXiaoHe


              tbarGangJinXiaoHe.Pushed = True
              tbarShowLab.Pushed = False
              tbarMove.Pushed = False
              tbarNone.Pushed = False
            Else
              iSelDrawType = iHuaTuType.iNone
              tbarNone.Pushed = True
              tbarMove.Pushed = False
              tbarShowLab.Pushed = False
              tbarGangJinXiaoHe.Pushed = False
              .Text = "当前为空操作"
              clsGangJinXiaoHe.RButtonDown(picDrawBoard)
            End If


          Case "tbarshowboard"
            tbarShowBoard.Pushed = Not tbarShowBoard.Pushed
            cls_Base.bShowBoardLab = tbarShowBoard.Pushed
          Case "tbarshowzhizhuojin"
            tbarShowZhiZhuoJin.Pushed = Not tbarShowZhiZhuoJin.Pushed
            cls_Base.bShowZhiZhuoJin = tbarShowZhiZhuoJin.Pushed
          Case "tbarshowmadenjin"
            tbarShowMaDenJin.Pushed = Not tbarShowMaDenJin.Pushed
            cls_Base.bShowMaDenJin = tbarShowMaDenJin.Pushed
          Case "tbarshowbubanjin"
            tbarShowBuBanJin.Pushed = Not tbarShowBuBanJin.Pushed
            cls_Base.bShowBuBanJin = tbarShowBuBanJin.Pushed
          Case "tbarcounthome"

            Wait.labWait.Text = "请稍候,正在计算楼板区域..."
            Wait.Show()
            Application.DoEvents()
            clsCreateHome.ReCreateHome()
            cls_Base.byeChange = 1

          Case "tbarcanshuset"
            Call HideAllFrm()
            Dim cls_Can As New Frm_CanShuSet
            cls_Can.ShowDialog()

          Case "countgj"
            RaiseEvent clk_CountSteel(Me)

          Case "tbarout"
            OutData()
          Case "tbarinput"
            InputData()
        End Select
      End With
      picDrawBoard.Refresh()
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
    Wait.Hide()
    Wait.Dispose()
    Wait = Nothing
  End Sub

  Private Sub OutData()
    Dim m_list As New ArrayList
    Dim tmplineseg As LINESEG
    Dim Var As String = "Var=1.0"
    Dim tmpArcSeg As ARCSEG
    Dim fmfstream As FileStream
    Dim fname As String
    Dim fmt As BinaryFormatter
        Dim fobdj As Object
        Try
            fname = ""
            Dim sdlg As New SaveFileDialog
            sdlg.Filter = "Board Files(*.BLib)|*.BLib"
            If sdlg.ShowDialog() = DialogResult.OK Then
                fname = sdlg.FileName
            Else
                Exit Sub
            End If
            If fname.Length <= 0 Then Exit Sub
            Dim dp As New DrawPara
            dp.sngBiLiChi = sngBiLiChi
            dp.sngOrgX = sngOrgX
            dp.sngOrgY = sngOrgY
            dp.sngScale = sngScale
            dp.strBiLiChi = cmboxBiLiChi.Text
            m_list.Add(dp)
            m_list.Add(clsTuYuans)
            m_list.Add(arrGangJin)
            m_list.Add(clsHollows)
            m_list.Add(clsHomes)
            fmfstream = System.IO.File.Create(fname)
            fmfstream.Seek(0, 0)
            fmt = New BinaryFormatter
            fmt.Serialize(fmfstream, m_list)
            fmfstream.Close()
            fmfstream = Nothing
        Catch ex As Exception
            MsgBox(Err.Description)
        Finally
            If Not fmfstream Is Nothing Then fmfstream.Close()
        End Try
    End Sub

    Private Sub InputData()
        Dim m_list As New ArrayList
        Dim tmplineseg As LINESEG
        Dim Var As String = "Var=1.0"
        Dim tmpArcSeg As ARCSEG
        Dim fmfstream As FileStream
        Dim fname As String
        Dim fmt As BinaryFormatter
        Try
            fname = ""
            Dim sdlg As New OpenFileDialog
            sdlg.Filter = "Board Files(*.BLib)|*.BLib"
            If sdlg.ShowDialog() = DialogResult.OK Then
                fname = sdlg.FileName
            Else
                Exit Sub
            End If
            If fname.Length <= 0 Then Exit Sub
            If clsTuYuans.arrTuYuans.Count >= 1 Then
                If MsgBox("你确定需要覆盖当前板的模型数据?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "导入模型") = MsgBoxResult.No Then Exit Sub
            End If

            fmfstream = System.IO.File.OpenRead(fname)
            fmfstream.Seek(0, 0)
            fmt = New BinaryFormatter
            fmt.Binder = New CLibBinder
            m_list = fmt.Deserialize(fmfstream)
            fmfstream.Close()
            ClearTuYuans()
            Dim fobdj As Object
            For Each fobdj In m_list

                If fobdj.GetType() Is GetType(ArrayList) Then
                    arrGangJin = fobdj
                ElseIf fobdj.GetType() Is GetType(cls_TuYuans) Then
                    clsTuYuans = fobdj
                ElseIf fobdj.GetType() Is GetType(cls_Hollows) Then
                    clsHollows = fobdj
                ElseIf fobdj.GetType() Is GetType(cls_PolyeHomes) Then
                    clsHomes = fobdj
                ElseIf fobdj.GetType() Is GetType(DrawPara) Then
                    Dim dp As DrawPara
                    dp = fobdj
                    Mdu_Const.sngBiLiChi = dp.sngBiLiChi
                    Mdu_Const.sngOrgX = dp.sngOrgX
                    Mdu_Const.sngOrgY = dp.sngOrgY
                    Mdu_Const.sngScale = dp.sngScale
                    cmboxBiLiChi.Text = dp.strBiLiChi
                End If
            Next
            cls_Base.byeChange = 1
        Catch ex As Exception
            MsgBox(Err.Description)
        Finally
            If Not fmfstream Is Nothing Then fmfstream.Close()
        End Try
    End Sub


    Public Sub CountBoardSteel()
        Dim Wait As New Frm_Wait
        Try
            Wait.labWait.Text = "请稍候,正在抽取钢筋..."
            Wait.Show()
            Application.DoEvents()
            Dim obj As Object
            For Each obj In arrGangJin
                If obj.GetType Is GetType(cls_BuBanJin) Then
                    CType(obj, cls_BuBanJin).CountGangJin()
                ElseIf obj.GetType Is GetType(cls_ZhiZuoJin) Then
                    CType(obj, cls_ZhiZuoJin).CountGangJin()
                End If
            Next obj
            For Each obj In arrGangJin
                If obj.GetType Is GetType(cls_ZhiZuoJin) Then
                    CType(obj, cls_ZhiZuoJin).CountFenBuJin()
                End If
            Next obj


            clsTuYuans.SetAllTuYuanDrawMode(cls_Base.GraphicDrawMode.Normal)

            Wait.Hide()
            Wait.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Wait.Dispose()
        End Try

    End Sub
End Class
