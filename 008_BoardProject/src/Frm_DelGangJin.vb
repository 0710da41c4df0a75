' Keeps shared display switches on cls_Base in step with this form's check boxes. Each box writes
' its state into a shared Boolean flag and into the Pushed state of a matching toolbar button,
' then repaints cls_Base.DrawBoard. The select-all box forces those flags and buttons on, ticks
' every box and disables gp. Unchecking it only re-enables gp and leaves each box as it was.
' Closing hides the form so its check states persist, and showing it again rewrites the shared
' state from the boxes.
Option Strict Off
Option Explicit On 
Public Class Frm_DelGangJin
    Inherits System.Windows.Forms.Form

    Private clsB As New cls_Base

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Setting the flags and buttons before ticking the boxes means they already hold True when
    ''' each box's own handler fires. Those handlers repeat the same values and repaint again, but
    ''' only for boxes whose state actually changes.
    ''' </summary>
    Private Sub ckDelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckDelAll.CheckedChanged
        If ckDelAll.Checked = True Then
            cls_Base.bShowBuBanJin = True
            cls_Base.tbShowBBJ.Pushed = True
            cls_Base.bShowMaDenJin = True
            cls_Base.tbShowMDJ.Pushed = True
            cls_Base.bShowZhiZhuoJin = True
            cls_Base.tbShowZZJ.Pushed = True

            ckDelBuBanJin.Checked = True
            ckDelZhiZhuoJin.Checked = True
            ckDelFenBuJin.Checked = True
            ckDelMaDengJin.Checked = True

            gp.Enabled = False
        Else
            ' The four boxes stay ticked and the flags stay on until the user clears them one by
            ' one.
            gp.Enabled = True
        End If
        ' Runs in both branches, so toggling select-all always repaints even when nothing else
        ' changed.
        cls_Base.DrawBoard.Refresh()
    End Sub

    Private Sub Frm_DelGangJin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '防止程序退出
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub ckDelBuBanJin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckDelBuBanJin.CheckedChanged
        ' The guard skips the whole update, including the repaint, while the toolbar button or the
        ' board is still Nothing, for example if Checked changes before those shared members are
        ' assigned.
        If (Not cls_Base.tbShowBBJ Is Nothing And Not cls_Base.DrawBoard Is Nothing) Then
            If ckDelBuBanJin.Checked = True Then
                cls_Base.bShowBuBanJin = True
                cls_Base.tbShowBBJ.Pushed = True
            Else
                cls_Base.bShowBuBanJin = False
                cls_Base.tbShowBBJ.Pushed = False
            End If
            cls_Base.DrawBoard.Refresh()
        End If
    End Sub

    Private Sub ckDelZhiZhuoJin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckDelZhiZhuoJin.CheckedChanged
        If (Not cls_Base.tbShowZZJ Is Nothing And Not cls_Base.DrawBoard Is Nothing) Then
            If ckDelZhiZhuoJin.Checked = True Then
                cls_Base.bShowZhiZhuoJin = True
                cls_Base.tbShowZZJ.Pushed = True
            Else
                cls_Base.bShowZhiZhuoJin = False
                cls_Base.tbShowZZJ.Pushed = False
            End If
            cls_Base.DrawBoard.Refresh()
        End If
    End Sub

    Private Sub ckDelMaDengJin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckDelMaDengJin.CheckedChanged
        If (Not cls_Base.tbShowMDJ Is Nothing And Not cls_Base.DrawBoard Is Nothing) Then
            If ckDelMaDengJin.Checked = True Then
                cls_Base.bShowMaDenJin = True
                cls_Base.tbShowMDJ.Pushed = True
            Else
                cls_Base.bShowMaDenJin = False
                cls_Base.tbShowMDJ.Pushed = False
            End If
            cls_Base.DrawBoard.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Fires on both show and hide, but only acts on show. It copies each box into its flag and
    ''' button, so any flag changed elsewhere while the form was hidden is overwritten by the boxes.
    ''' For example, if bShowMaDenJin was set to True meanwhile but ckDelMaDengJin is unticked, it
    ''' returns to False.
    ''' </summary>
    Private Sub Frm_DelGangJin_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible = True Then
            If ckDelBuBanJin.Checked = True Then
                cls_Base.bShowBuBanJin = True
                cls_Base.tbShowBBJ.Pushed = True
            Else
                cls_Base.bShowBuBanJin = False
                cls_Base.tbShowBBJ.Pushed = False
            End If
            If ckDelMaDengJin.Checked = True Then
                cls_Base.bShowMaDenJin = True
                cls_Base.tbShowMDJ.Pushed = True
            Else
                cls_Base.bShowMaDenJin = False
                cls_Base.tbShowMDJ.Pushed = False
            End If
            If ckDelZhiZhuoJin.Checked = True Then
                cls_Base.bShowZhiZhuoJin = True
                cls_Base.tbShowZZJ.Pushed = True
            Else
                cls_Base.bShowZhiZhuoJin = False
                cls_Base.tbShowZZJ.Pushed = False
            End If
            cls_Base.DrawBoard.Refresh()
        End If
    End Sub
End Class
