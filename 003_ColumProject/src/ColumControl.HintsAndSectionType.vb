' Gives each input box of ColumControl a hover hint and manages the column's stirrup (hook)
' section library and stirrup data. Most handlers pass a fixed sentence to DrawPromptTxt, and
' several also set Panel1's background to an ImageList1 picture that can depend on the span's
' iDownNodeType. The remaining members carry data through the CtlCompEdit section editor: a
' library is chosen, its dynamic text values are stored in each span's arrDyData, column-wide
' settings are passed to the editor, CountSteelData runs, and SetHookData turns the editor's
' arrSteelExpData into cls_SteelHookType entries on the spans. CurSelSpanID sets the scope
' throughout: a positive value means that one span, and zero or less means every span of the
' column. Members that change span data set byeChange to 1, and two string helpers normalise lap
' text and check anchor length text.
Imports System.Data.SqlClient

Imports SteelProject.SteelControl
Imports CompEditControl.clsDyTxtConvert
Imports CompEditControl.ctlCompEdit
Imports CompEditControl
Imports ClassGraphics.ClassGraphics

Partial Public Class ColumControl
    Inherits System.Windows.Forms.UserControl

    '-------------------------------------------------------------------------------------
    'Name :    Private Sub txtDownDaJieDis_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtDownDaJieDis_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDownDaJieDis.MouseMove
        ' Hint for the lap distance from the slab at the lower end of the column's longitudinal
        ' bars, in mm. Only the prompt text changes here, and the diagram in Panel1 keeps whatever
        ' the last hovered box put there.
        DrawPromptTxt("输入层柱下端纵筋搭接距板的距离,单位 mm ")

    End Sub
    '-------------------------------------------------------------------------------------
    'Name :    Private Sub ComBoxTNode_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub ComBoxTNode_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ComBoxTNode.MouseMove
        ' Hint for the upper node type combo box. No picture is set, so Panel1 keeps its current
        ' image.
        DrawPromptTxt("选择层柱上端节点类型")

    End Sub
    '-------------------------------------------------------------------------------------
    'Name :    Private Sub ComBoxDNode_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub ComBoxDNode_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ComBoxDNode.MouseMove
        ' Hint for the lower node type combo box. Like the upper one, it leaves Panel1 alone.
        DrawPromptTxt("选择层柱下端节点类型")

    End Sub
    '-------------------------------------------------------------------------------------
    'Name :    Private Sub ComBoxDJNum_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub ComBoxDJNum_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ComBoxDJNum.MouseMove
        ' Hint for how many times the longitudinal bars are lapped in this column level.
        DrawPromptTxt("选择层柱纵筋的搭接次数")

    End Sub
    '-------------------------------------------------------------------------------------
    'Name :Private Sub txtBSteel_MouseMove(ByVal sender as System.Object,  ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtBSteel_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBSteel.MouseMove
        ' The hint shows the bar text format: count, grade letter, then diameter. 8B20 is read as
        ' eight grade-two bars of diameter 20 spread over both B faces.
        DrawPromptTxt("输入柱中B边全部纵向钢筋，如 8B20 表示 在两个B边一共有8根等级为二直径20的纵筋")
    End Sub
    '-------------------------------------------------------------------------------------
    'Name :Private Sub txtHSteel_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtHSteel_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtHSteel.MouseMove
        ' Same format as the B face box, applied to the two H faces.
        DrawPromptTxt("输入柱中H边全部纵向钢筋，如 8B20 表示 在两个H边一共有8根等级为二直径20的纵筋")
    End Sub
    '-------------------------------------------------------------------------------------
    'Name :  Private Sub txtOtherSteel_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtOtherSteel_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtOtherSteel.MouseMove
        ' Hint for longitudinal bars that belong to neither face group, using the same
        ' count-grade-diameter format.
        DrawPromptTxt("输入柱中其它一些纵向钢筋，如 4B20 表示 在柱中还有4根等级为二直径20的其它纵筋")
    End Sub
    '-------------------------------------------------------------------------------------
    'Name :  Private Sub txtCornerSteel_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtCornerSteel_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCornerSteel.MouseMove
        ' Hint for the corner bars. The example 4B20 is four grade-two bars of diameter 20 at the
        ' corners.
        DrawPromptTxt("输入柱角部的纵向钢筋，如 4B20 表示 在柱中角部一共有4根等级为二直径20的角部纵筋")
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub txtTDuanSteel_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtTDuanSteel_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTDuanSteel.MouseMove
        ' Hint for bars that are lapped below and cut off and anchored at the top of this level.
        DrawPromptTxt("输入柱中只有在下层搭接而在上层锚固的纵向钢筋，如 4B20 表示 在柱的纵筋中一共有4根等级为二直径20钢筋在该层上部截断锚固")
        ' Image 1 shows the top-anchored case. Nothing in this file puts the previous image back
        ' when the mouse leaves, so the picture reflects the last box hovered.
        Me.Panel1.BackgroundImage = ImageList1.Images(1)
    End Sub
    '-------------------------------------------------------------------------------------
    'Name :  Private Sub txtBDuanSteel_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtBDuanSteel_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBDuanSteel.MouseMove
        ' Hint for bars that are lapped above and cut off and anchored at the bottom of this
        ' level.
        DrawPromptTxt("输入柱中只有在上层搭接而在下层锚固不搭接的纵向钢筋，如 4B20 表示 在柱的纵筋中一共有4根等级为二直径20钢筋在该层下部截断锚固")
        ' The bottom-anchored picture depends on the lower node type of the span looked up with
        ' key 1: type 5 shows image 3, type 8 shows image 4, type 9 shows image 5, and any other
        ' type shows image 0. For example, iDownNodeType 8 gives image 4. The span is fetched and
        ' cast again for each test.
        If DirectCast(clsColumInfor.clsColumSpans(1), cls_ColumSpan).iDownNodeType = 5 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(3)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(1), cls_ColumSpan).iDownNodeType = 8 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(4)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(1), cls_ColumSpan).iDownNodeType = 9 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(5)
        Else
            Me.Panel1.BackgroundImage = ImageList1.Images(0)
        End If
    End Sub
    '-------------------------------------------------------------------------------------
    'Name :  Private Sub txtADuanSteel_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtADuanSteel_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtADuanSteel.MouseMove
        ' Hint for bars cut off and anchored at both the top and the bottom of this level.
        DrawPromptTxt("输入柱中在上层锚固和下层锚固的纵向钢筋，如 4B20 表示 在柱的纵筋中一共有4根等级为二直径20钢筋在该层上下部都截断锚固")
        ' Image 2 is the both-ends-anchored picture. It does not depend on the node type.
        Me.Panel1.BackgroundImage = ImageList1.Images(2)
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub txtMaoGu_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtMaoGu_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMaoGu.MouseMove
        ' Hint for edge column bars that are anchored inside the support.
        DrawPromptTxt("输入边柱中在支座内锚固的纵向钢筋，如 4B20")
        ' Image 6 is the base picture for this anchored group. The next handler uses it as its
        ' fallback.
        Me.Panel1.BackgroundImage = ImageList1.Images(6)
    End Sub
    '-------------------------------------------------------------------------------------
    'Name :  Private Sub txtMaoGuBMaoGu_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtMaoGuBMaoGu_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMaoGuBMaoGu.MouseMove
        ' Hint for edge column bars that are anchored in the upper support and not lapped at the
        ' lower end.
        DrawPromptTxt("输入边柱中在上端支座内锚固而在下端不搭接的纵向钢筋，如 2B20")
        ' This handler reads the span at key cls_ParentColum.iSpanNos, not key 1. It follows the
        ' same pattern as the three handlers after it: node types 5 or 8 give the group's base
        ' image plus 1, types 9, 2 or 3 give base plus 2, and any other type falls back to the
        ' base image. With base 6, type 8 shows image 7, type 3 shows image 8, and type 0 shows
        ' image 6.
        If DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 5 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(7)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 8 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(7)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 9 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(8)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 2 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(8)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 3 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(8)
        Else
            Me.Panel1.BackgroundImage = ImageList1.Images(6)
        End If
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub txtMaoGuAppend_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtMaoGuAppend_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMaoGuYanChang.MouseMove
        ' This handler is attached to txtMaoGuYanChang through its Handles clause, whatever its
        ' own name says. The Handles clause decides which control fires it.
        DrawPromptTxt("输入边柱中在支座内锚固并延长的纵向钢筋，如 4B20")
        ' Image 9 is the base picture for anchored-and-extended bars, and the next handler falls
        ' back to it.
        Me.Panel1.BackgroundImage = ImageList1.Images(9)
    End Sub
    '-------------------------------------------------------------------------------------
    'Name :  Private Sub txtMaoGuBMaoGuAppend_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtMaoGuBMaoGuAppend_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMaoGuYanChangBMaoGu.MouseMove
        ' Hint for anchored-and-extended bars that are not lapped at the lower end.
        DrawPromptTxt("输入边柱中在上端支座内锚固并延长而在下端不搭接的纵向钢筋，如 2B20")
        ' Same mapping as the plain anchored group, with base 9: types 5 or 8 show image 10, types
        ' 9, 2 or 3 show image 11, and any other type shows image 9.
        If DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 5 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(10)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 8 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(10)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 9 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(11)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 2 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(11)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 3 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(11)
        Else
            Me.Panel1.BackgroundImage = ImageList1.Images(9)
        End If
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub txtWanGou_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtWanGou_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtXiangXiaWZ.MouseMove
        ' Attached to txtXiangXiaWZ through Handles. Hint for edge column bars bent downward at
        ' the top end.
        DrawPromptTxt("输入边柱中在上端向下弯折的纵向钢筋，如 4B20")
        ' Image 12 is the base picture for the downward-bent group.
        Me.Panel1.BackgroundImage = ImageList1.Images(12)
    End Sub
    '-------------------------------------------------------------------------------------
    'Name :  Private Sub txtWanGouBMaoGu_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtWanGouBMaoGu_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtXiangXiaBMaoGuWZ.MouseMove

        ' Hint for downward-bent bars that are not lapped at the lower end.
        DrawPromptTxt("输入边柱中在上端向下弯折而在下端不搭接的纵向钢筋，如 2B20")
        ' Base 12 under the shared mapping: types 5 or 8 show image 13, types 9, 2 or 3 show image
        ' 14, and any other type shows image 12.
        If DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 5 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(13)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 8 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(13)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 9 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(14)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 2 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(14)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 3 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(14)
        Else
            Me.Panel1.BackgroundImage = ImageList1.Images(12)
        End If
    End Sub
    '-------------------------------------------------------------------------------------
    'Name :   Private Sub txtQiTa_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtQiTa_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMaoGuQiTa.MouseMove
        ' Attached to txtMaoGuQiTa. Hint for the remaining edge column bars.
        DrawPromptTxt("输入边柱中其它的纵向钢筋，如 4B20")
        ' Image 15 is the base picture for the "other bars" group.
        Me.Panel1.BackgroundImage = ImageList1.Images(15)
    End Sub

    '-------------------------------------------------------------------------------------
    'Name :   Private Sub txtQiTaBMaoGu_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtQiTaBMaoGu_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMaoGuQiTaBMaoGu.MouseMove
        ' Hint for the "other bars" that are not lapped at the lower end.
        DrawPromptTxt("输入边柱中其它筋中在下端不搭接的纵向钢筋，如 2B20")
        ' Base 15 under the shared mapping: types 5 or 8 show image 16, types 9, 2 or 3 show image
        ' 17, and any other type shows image 15.
        If DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 5 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(16)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 8 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(16)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 9 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(17)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 2 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(17)
        ElseIf DirectCast(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iDownNodeType = 3 Then
            Me.Panel1.BackgroundImage = ImageList1.Images(17)
        Else
            Me.Panel1.BackgroundImage = ImageList1.Images(15)
        End If
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub txtTopAnchorLen_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtTopAnchorLen_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTopAnchorLen.MouseMove
        ' The hint offers two forms, a multiple of the bar diameter such as 15*D or a plain length
        ' such as 400. blnCheckAnchorFormat below accepts both forms.
        DrawPromptTxt("输入柱顶端的纵向钢筋水平锚固的长度，如 15*D(直径) 或 400  ")
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub txtDownAnchorLen_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub txtDownAnchorLen_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBaseAnchorLen.MouseMove
        ' Attached to txtBaseAnchorLen. Same two forms as the top anchor length, applied to the
        ' foundation end.
        DrawPromptTxt("输入柱底端基础的纵向钢筋水平锚固的长度，如 15*D(直径) 或 400  ")
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub TBoxHookSteel_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub TBoxHookSteel_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TBoxHookSteel1.MouseMove, TBoxHookSteel2.MouseMove
        ' One handler serves both TBoxHookSteel1 and TBoxHookSteel2 through its Handles list. The
        ' example A10-100/200 is read as grade one, diameter 10, closer spacing 100 and normal
        ' spacing 200.
        DrawPromptTxt("输入梁箍筋，格式为A10-100/200：等级一 直径10 加密间距100 非加密间距200")
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub HK1NumTxt_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub HK1NumTxt_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HK1NumTxt.MouseMove
        ' Format for the stirrup style box: a count and a bar code, separated by a comma or a
        ' plus. 3,3001 means three of bar code 3001.
        DrawPromptTxt("输入梁箍筋样式，格式为3,3001 或 3+3001：根数3 钢筋编号3001")
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub HK2NumTxt_MouseMove(ByVal sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub HK2NumTxt_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HK2NumTxt.MouseMove
        ' Same hint text as HK1NumTxt, for the second stirrup style box.
        DrawPromptTxt("输入梁箍筋样式，格式为3,3001 或 3+3001：根数3 钢筋编号3001")
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub HkSteelControl2_CtlMouseMove(ByVal Sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub HkSteelControl2_CtlMouseMove(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HkSteelControl2.CtlMouseMove
        ' Only shows the hint. No double-click handling happens in this handler.
        DrawPromptTxt("双击删除该箍筋样式")
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub HkSteelControl1_CtlMouseMove(ByVal Sender as System.Object, ByVal e as System.Windows.Forms.MouseEventArgs)
    '入口参数：
    '出口参数：
    '功能：显示提示
    '-------------------------------------------------------------------------------------
    Private Sub HkSteelControl1_CtlMouseMove(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HkSteelControl1.CtlMouseMove
        ' Hint for the first stirrup style control, with the same wording as the second.
        DrawPromptTxt("双击删除该箍筋样式")
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub ButSelHookLib_Click(ByVal sender as System.Object, ByVal e as System.EventArgs) _
    'Handles ButSelHookLib.Click
    '入口参数：
    '出口参数：
    '功能：选择箍筋样式
    '-------------------------------------------------------------------------------------
    Private Sub ButSelHookLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSelHookLib.Click
        ' Forwards to the parameterless overload below, which holds the logic and needs no event
        ' arguments.
        ButSelHookLib_Click()
    End Sub
    ''' <summary>
    ''' Shows the section library picker. On OK it loads the chosen library file into CtlCompEdit
    ''' and records the library name on the current span or on every span. On Cancel it leaves all
    ''' data alone and only redisplays the stirrup information.
    ''' </summary>
    Private Sub ButSelHookLib_Click()

        Dim FrmSelSectLib As New Frm_SelColumSectLib
        ' Typed as Object because it is the loop variable for the untyped Keys of clsColumSpans.
        Dim key As Object

        If FrmSelSectLib.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim sFilePathName As String
            ' The library file name is the directory, then "\CompLib\", then the chosen name with
            ' "_7.CLIB" appended. For example, a library named Rect resolves to
            ' ...\CompLib\Rect_7.CLib.
            sFilePathName = FrmSelSectLib.GetDirOrFile(Me.sCurExeDir, Frm_SelColumSectLib.DirOrFile.iDir) & "\CompLib\" & FrmSelSectLib.sSelSectLibName & "_7" & ".CLIB"

            ' The editor receives the full library path before any span's sHookLibName is updated.
            Me.CtlCompEdit.ShowCompDebug(sFilePathName)
            ' A positive CurSelSpanID limits the change to that span. Zero or less applies it to
            ' the whole column, the same scope rule SetDytxtData uses.
            If CurSelSpanID > 0 Then
                ' The empty Then branch means re-picking the library the span already uses keeps
                ' its arrDyData. Only a real change of name clears the stored dynamic values, so
                ' values keyed by the old library's names are not carried over.
                If DirectCast(Me.clsColumInfor.clsColumSpans.Item(CurSelSpanID), cls_ColumSpan).sHookLibName = FrmSelSectLib.sSelSectLibName Then
                Else
                    DirectCast(Me.clsColumInfor.clsColumSpans.Item(CurSelSpanID), cls_ColumSpan).sHookLibName = FrmSelSectLib.sSelSectLibName
                    DirectCast(Me.clsColumInfor.clsColumSpans.Item(CurSelSpanID), cls_ColumSpan).arrDyData.Clear()
                End If
            Else
                ' Whole-column case: each span is compared on its own. For example, with spans 1
                ' and 2 on library Rect and span 3 on Circ, picking Rect clears the arrDyData of
                ' span 3 only.
                For Each key In Me.clsColumInfor.clsColumSpans.Keys
                    If DirectCast(Me.clsColumInfor.clsColumSpans.Item(key), cls_ColumSpan).sHookLibName = FrmSelSectLib.sSelSectLibName Then
                    Else
                        DirectCast(Me.clsColumInfor.clsColumSpans.Item(key), cls_ColumSpan).sHookLibName = FrmSelSectLib.sSelSectLibName
                        DirectCast(Me.clsColumInfor.clsColumSpans.Item(key), cls_ColumSpan).arrDyData.Clear()
                    End If
                Next
            End If
            ' Marked as changed only on the OK path, even when no span's name actually differed.
            byeChange = 1
        Else
            ' Cancel path: no span data is touched, and the stirrup display for the current scope
            ' is refreshed.
            Me.SetHookInFor(CurSelSpanID, 1)
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. Edited dynamic text values are stored first. The column's cover depth,
    ''' concrete number and the two flags are then passed to the editor. CountSteelData fills
    ''' arrSteelExpData, which SetHookData reads next, and SetHookInFor redisplays the result. This
    ''' body is identical to ButCountHook_Click.
    ''' </summary>
    Private Sub ctlCompEdit_clk_CountSteel(ByVal sender As Object) Handles CtlCompEdit.clk_CountSteel
        Call Me.SetAllDytxtData()
        Me.CtlCompEdit.SetSYSBaoHuCeng(cls_ParentColum.iComBaoHuCengDeep)
        Me.CtlCompEdit.SetSYSHuNiTu(cls_ParentColum.byeComHunNiTuNo)
        Me.CtlCompEdit.SetSYSKDisturb(cls_ParentColum.blnkDisturb)
        Me.CtlCompEdit.SetSYSKCoat(cls_ParentColum.blnKCoat)
        Me.CtlCompEdit.CountSteelData()
        Me.SetHookData()
        ' Runs even when SetHookData returned early because the user declined to overwrite. The
        ' display is still refreshed and byeChange is still set.
        Call Me.SetHookInFor(CurSelSpanID, 1)
        byeChange = 1
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub ButCountHook_Click(ByVal sender as System.Object, ByVal e as System.EventArgs) _
    'Handles ButCountHook.Click
    '入口参数：
    '出口参数：
    '功能：点击计算箍筋
    '-------------------------------------------------------------------------------------
    Private Sub ButCountHook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCountHook.Click
        ' Button version of the editor's count event, with the same five steps in the same order.
        Call Me.SetAllDytxtData()
        Me.CtlCompEdit.SetSYSBaoHuCeng(cls_ParentColum.iComBaoHuCengDeep)
        Me.CtlCompEdit.SetSYSHuNiTu(cls_ParentColum.byeComHunNiTuNo)
        Me.CtlCompEdit.SetSYSKDisturb(cls_ParentColum.blnkDisturb)
        Me.CtlCompEdit.SetSYSKCoat(cls_ParentColum.blnKCoat)
        Me.CtlCompEdit.CountSteelData()
        ' Must follow CountSteelData, because SetHookData reads the arrSteelExpData that the count
        ' produces.
        Me.SetHookData()
        Call Me.SetHookInFor(CurSelSpanID, 1)
        ' Set whether or not the user allowed SetHookData to overwrite existing stirrups.
        byeChange = 1
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub SetHookData()
    '入口参数：
    '出口参数：
    '功能：为柱设置箍筋信息
    '-------------------------------------------------------------------------------------
    Private Sub SetHookData()
        ' Builds one cls_SteelHookType for every clsSteelData in every expression of
        ' CtlCompEdit.arrSteelExpData. Grade, diameter and closer spacing come from the computed
        ' data when they are positive and otherwise from the span's own stirrup defaults. The
        ' normal spacing has no span fallback and becomes 0, and the nine lengths L1 to L9 are
        ' copied as given. Existing stirrups are replaced only after the user confirms.
        Dim clsExpData As clsSteelExpData
        Dim clsSteelData As clsSteelData
        Dim clsSteelHook As cls_SteelHookType
        Dim i As Integer, j As Integer
        Dim obj As Object
        Dim response As MsgBoxResult

        '是当前跨
        If CurSelSpanID > 0 Then
            '如果已经设置过箍筋
            If DirectCast(Me.clsColumInfor.clsColumSpans.Item(CurSelSpanID), cls_ColumSpan).clsHook.Count >= 1 Then

                ' The question is asked only when the span already has at least one stirrup. No
                ' leaves every stirrup untouched, and Yes clears them all before the new ones are
                ' added. A span with no stirrups gets no question.
                response = MsgBox("你确定从新计算，并且覆盖当前跨箍筋数据？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "提示")
                If response = MsgBoxResult.No Then
                    Exit Sub
                Else
                    DirectCast(Me.clsColumInfor.clsColumSpans.Item(CurSelSpanID), cls_ColumSpan).clsHook.Clear()
                End If
            End If

            ' Outer loop over expressions, inner loop over their steel entries, giving one stirrup
            ' per entry. If arrSteelExpData is empty, the span ends up with no stirrups once the
            ' old ones have been cleared.
            For i = 0 To Me.CtlCompEdit.arrSteelExpData.Count - 1
                clsExpData = Me.CtlCompEdit.arrSteelExpData.Item(i)
                For j = 0 To clsExpData.arrSteelData.Count - 1
                    clsSteelData = clsExpData.arrSteelData.Item(j)
                    ' A fresh object for every entry, so each stirrup handed to SetHookSteel is a
                    ' distinct instance.
                    clsSteelHook = New cls_SteelHookType
                    clsSteelHook.iHookNum = clsSteelData.iSteelNum
                    clsSteelHook.sSteelCode = clsSteelData.sSteelCode
                    ' The text count is looked up in HkSteelControl1 by the entry's steel code.
                    clsSteelHook.iTextNum = Me.HkSteelControl1.GetEditTxtCount(clsSteelHook.sSteelCode)
                    '如果外部没有设置  就取柱设置里面的
                    If clsSteelData.iSteelGrade > 0 Then
                        clsSteelHook.iGrade = clsSteelData.iSteelGrade
                    Else
                        clsSteelHook.iGrade = DirectCast(Me.clsColumInfor.clsColumSpans.Item(CurSelSpanID), cls_ColumSpan).iHookGrade
                    End If
                    If clsSteelData.sngSteelDia > 0 Then
                        clsSteelHook.sngDiameter = clsSteelData.sngSteelDia
                    Else
                        clsSteelHook.sngDiameter = DirectCast(Me.clsColumInfor.clsColumSpans.Item(CurSelSpanID), cls_ColumSpan).sngHookDiameter
                    End If
                    ' The closer spacing falls back to the span's lHookJMDis, but the normal
                    ' spacing (iSteelJ1) falls back to 0. For example, iSteelJ 0 and iSteelJ1 200
                    ' on a span with lHookJMDis 100 give iJMDis 100 and iDis 200.
                    If clsSteelData.iSteelJ > 0 Then
                        clsSteelHook.iJMDis = clsSteelData.iSteelJ
                    Else
                        clsSteelHook.iJMDis = DirectCast(Me.clsColumInfor.clsColumSpans.Item(CurSelSpanID), cls_ColumSpan).lHookJMDis
                    End If
                    If clsSteelData.iSteelJ1 > 0 Then
                        clsSteelHook.iDis = clsSteelData.iSteelJ1
                    Else
                        clsSteelHook.iDis = 0
                    End If
                    ' The nine lengths are stored under the keys L1 to L9 without any fallback, so
                    ' zero lengths pass through unchanged.
                    clsSteelHook.lLs.Item("L1") = clsSteelData.lngL1
                    clsSteelHook.lLs.Item("L2") = clsSteelData.lngL2
                    clsSteelHook.lLs.Item("L3") = clsSteelData.lngL3
                    clsSteelHook.lLs.Item("L4") = clsSteelData.lngL4
                    clsSteelHook.lLs.Item("L5") = clsSteelData.lngL5
                    clsSteelHook.lLs.Item("L6") = clsSteelData.lngL6
                    clsSteelHook.lLs.Item("L7") = clsSteelData.lngL7
                    clsSteelHook.lLs.Item("L8") = clsSteelData.lngL8
                    clsSteelHook.lLs.Item("L9") = clsSteelData.lngL9
                    DirectCast(Me.clsColumInfor.clsColumSpans.Item(CurSelSpanID), cls_ColumSpan).SetHookSteel(clsSteelHook)
                    clsSteelHook = Nothing
                Next
            Next
        Else
            ' Makes sure the whole-column overwrite question is asked at most once. The first span
            ' that has stirrups triggers it, and after a Yes the later spans are cleared without
            ' asking again.
            Dim bDeleteHook As Boolean = False

            For Each obj In Me.clsColumInfor.clsColumSpans.Keys
                ' No on the question leaves nothing lost. Every span visited before it had no
                ' stirrups, otherwise it would have raised the question itself, so clearing those
                ' spans removed nothing.
                If DirectCast(Me.clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).clsHook.Count >= 1 And bDeleteHook = False Then
                    response = MsgBox("你确定从新计算，并且覆盖当前全跨箍筋数据？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "提示")
                    If response = MsgBoxResult.No Then
                        Exit Sub
                    Else
                        bDeleteHook = True
                    End If
                End If
                ' Runs for every span once the user has agreed, or when no span had any stirrups
                ' at all.
                DirectCast(Me.clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).clsHook.Clear()
            Next

            ' In the whole-column case each entry first becomes a template holding the
            ' span-independent values. The span-dependent fields are filled in per span below.
            For i = 0 To Me.CtlCompEdit.arrSteelExpData.Count - 1
                clsExpData = Me.CtlCompEdit.arrSteelExpData.Item(i)
                For j = 0 To clsExpData.arrSteelData.Count - 1
                    clsSteelData = clsExpData.arrSteelData.Item(j)
                    clsSteelHook = New cls_SteelHookType
                    clsSteelHook.iHookNum = clsSteelData.iSteelNum
                    clsSteelHook.sSteelCode = clsSteelData.sSteelCode
                    clsSteelHook.iTextNum = Me.HkSteelControl1.GetEditTxtCount(clsSteelHook.sSteelCode)
                    clsSteelHook.lLs.Item("L1") = clsSteelData.lngL1
                    clsSteelHook.lLs.Item("L2") = clsSteelData.lngL2
                    clsSteelHook.lLs.Item("L3") = clsSteelData.lngL3
                    clsSteelHook.lLs.Item("L4") = clsSteelData.lngL4
                    clsSteelHook.lLs.Item("L5") = clsSteelData.lngL5
                    clsSteelHook.lLs.Item("L6") = clsSteelData.lngL6
                    clsSteelHook.lLs.Item("L7") = clsSteelData.lngL7
                    clsSteelHook.lLs.Item("L8") = clsSteelData.lngL8
                    clsSteelHook.lLs.Item("L9") = clsSteelData.lngL9
                    ' Each span gets its own copy of the hook, with grade, diameter and spacing
                    ' resolved against that span, because the fallback values differ from span to
                    ' span.
                    For Each obj In Me.clsColumInfor.clsColumSpans.Keys
                        ' Same zero-or-less fallback rules as the single-span branch, but resolved
                        ' against the span being visited. One entry can therefore get a different
                        ' grade, diameter or closer spacing on each span.
                        If clsSteelData.iSteelGrade > 0 Then
                            clsSteelHook.iGrade = clsSteelData.iSteelGrade
                        Else
                            clsSteelHook.iGrade = DirectCast(Me.clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).iHookGrade
                        End If
                        If clsSteelData.sngSteelDia > 0 Then
                            clsSteelHook.sngDiameter = clsSteelData.sngSteelDia
                        Else
                            clsSteelHook.sngDiameter = DirectCast(Me.clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).sngHookDiameter
                        End If
                        If clsSteelData.iSteelJ > 0 Then
                            clsSteelHook.iJMDis = clsSteelData.iSteelJ
                        Else
                            clsSteelHook.iJMDis = DirectCast(Me.clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).lHookJMDis
                        End If
                        If clsSteelData.iSteelJ1 > 0 Then
                            clsSteelHook.iDis = clsSteelData.iSteelJ1
                        Else
                            clsSteelHook.iDis = 0
                        End If
                        ' A new clsSpanHook is created for each span and passed to the template's
                        ' CopySteelHookType, and only clsSpanHook is stored. The template itself
                        ' is never handed to a span, so overwriting its fields for the next span
                        ' does not disturb spans already done.
                        Dim clsSpanHook As New cls_SteelHookType
                        clsSteelHook.CopySteelHookType(clsSpanHook)
                        DirectCast(Me.clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).SetHookSteel(clsSpanHook)
                    Next
                    ' The template is dropped only after every span has received its copy.
                    clsSteelHook = Nothing
                Next
            Next
        End If
    End Sub

    '-------------------------------------------------------------------------------------
    'Name : Private Sub SetAllDytxtData()
    '入口参数：
    '出口参数：
    '功能：
    '-------------------------------------------------------------------------------------
    Private Sub SetAllDytxtData()
        ' Copies the editor's dynamic text values into span data, but only when
        ' CtlCompEdit.blnChang is True. When nothing changed in the editor, nothing is written and
        ' byeChange is left as it was.
        Dim arrList As ArrayList
        Dim i As Integer
        Dim sName As String
        Dim cl As CDynamicText
        If Me.CtlCompEdit.blnChang Then
            arrList = Me.CtlCompEdit.GetDynamicArrayList
            ' For each dynamic text item, its sName becomes the key and its sDebugText the value,
            ' written to the current span or to all spans through SetDytxtData.
            For i = 0 To arrList.Count - 1
                cl = arrList.Item(i)
                sName = cl.sName
                Me.SetDytxtData(sName, cl.sDebugText, CurSelSpanID)
            Next
        End If
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub ctlCompEdit_clk_clsDyTxtEnter(ByVal clsDyName As String, ByVal clsDyData As Object) _
    'Handles CtlCompEdit.clk_clsDyTxtEnter
    '入口参数：
    '出口参数：
    '功能：
    '-------------------------------------------------------------------------------------
    Private Sub ctlCompEdit_clk_clsDyTxtEnter(ByVal clsDyName As String, ByVal clsDyData As Object) Handles CtlCompEdit.clk_clsDyTxtEnter
        ' Stores a single dynamic text value as soon as the editor reports it was entered, using
        ' the same current-span or all-span scope.
        Me.SetDytxtData(clsDyName, clsDyData, CurSelSpanID)
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub ctlCompEdit_DouClk_DrawBoard(ByVal sender as System.Object, ByVal e as System.EventArgs)
    '入口参数：
    '出口参数：
    '功能：
    '-------------------------------------------------------------------------------------
    Private Sub ctlCompEdit_DouClk_DrawBoard(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlCompEdit.DouClk_DrawBoard
        ' Runs on a double-click on the editor's drawing board and removes the section type with
        ' two separate questions. The first question clears the library name and dynamic values.
        ' The second optionally clears the stirrups as well.
        Dim response As MsgBoxResult
        Dim obj As Object

        If Me.CurSelSpanID > 0 Then
            response = MsgBox("你真的要删除该跨截面类型?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示")
            ' A No here ends the handler before anything is cleared.
            If response = MsgBoxResult.No Then
                Exit Sub
            Else
                ' An empty sHookLibName means no library is assigned. Picking any named library
                ' afterwards therefore counts as a change in ButSelHookLib_Click.
                DirectCast(Me.clsColumInfor.clsColumSpans.Item(CurSelSpanID), cls_ColumSpan).sHookLibName = ""
                DirectCast(Me.clsColumInfor.clsColumSpans.Item(CurSelSpanID), cls_ColumSpan).arrDyData.Clear()
            End If

            ' Reached only after the section type was cleared. Answering No keeps the stirrups
            ' even though the span no longer has a library name.
            response = MsgBox("你是否需要删除该跨所有的箍筋数据?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示")
            If response = MsgBoxResult.Yes Then
                DirectCast(Me.clsColumInfor.clsColumSpans.Item(CurSelSpanID), cls_ColumSpan).clsHook.Clear()
            End If
        Else
            ' Whole-column version of the same two questions, applied to every span in Keys.
            response = MsgBox("你真的要删除全柱段截面类型?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示")
            If response = MsgBoxResult.No Then
                Exit Sub
            Else
                For Each obj In Me.clsColumInfor.clsColumSpans.Keys
                    DirectCast(Me.clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).sHookLibName = ""
                    DirectCast(Me.clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).arrDyData.Clear()
                Next

            End If

            ' The stirrups of every span are cleared only on Yes. No leaves them in place with the
            ' library names already removed.
            response = MsgBox("你是否需要删除全柱段所有的箍筋数据?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示")
            If response = MsgBoxResult.Yes Then

                For Each obj In Me.clsColumInfor.clsColumSpans.Keys
                    DirectCast(Me.clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).clsHook.Clear()
                Next

            End If
        End If
        ' Reached only when the first question was answered Yes, in either branch.
        byeChange = 1
        Me.SetHookInFor(CurSelSpanID, 1)
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub SetDytxtData(ByVal sDyName As String, ByVal sDyData As String, ByVal CurSpan As Integer)
    '入口参数：
    '出口参数：
    '功能：将值赋给动态文字
    '-------------------------------------------------------------------------------------
    Private Sub SetDytxtData(ByVal sDyName As String, ByVal sDyData As String, ByVal CurSpan As Integer)
        ' Upserts one named dynamic value. With CurSpan zero or less it writes to the spans looked
        ' up with the numbers 1 through Count, and otherwise only to CurSpan. Unlike the other
        ' all-span loops in this file, Item is called with those numbers rather than by
        ' enumerating Keys.
        Dim i As Object
        If CurSpan <= 0 Then
            For i = 1 To Me.clsColumInfor.clsColumSpans.Count
                ' Contains then set, otherwise Add, so each name appears once per span. For
                ' example, an existing entry holding 400 becomes 500 when 500 is written under the
                ' same name.
                If DirectCast(Me.clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).arrDyData.Contains(sDyName) Then
                    DirectCast(Me.clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).arrDyData.Item(sDyName) = sDyData
                Else
                    DirectCast(Me.clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).arrDyData.Add(sDyName, sDyData)
                End If
            Next
        Else
            If DirectCast(Me.clsColumInfor.clsColumSpans.Item(CurSpan), cls_ColumSpan).arrDyData.Contains(sDyName) Then
                DirectCast(Me.clsColumInfor.clsColumSpans.Item(CurSpan), cls_ColumSpan).arrDyData.Item(sDyName) = sDyData
            Else
                DirectCast(Me.clsColumInfor.clsColumSpans.Item(CurSpan), cls_ColumSpan).arrDyData.Add(sDyName, sDyData)
            End If
        End If
        ' Set on every call, even when the stored value was already equal to sDyData.
        byeChange = 1
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub ButBrowse_Click(ByVal sender as System.Object,  ByVal e as System.EventArgs)
    '入口参数：
    '出口参数：
    '功能：浏览查看单个构件
    '-------------------------------------------------------------------------------------
    Private Sub ButBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButBrowse.Click
        ' Opens the section browser modally with this control's column data.
        Dim FrmBrowseSect As New Frm_BrowseSect()
        FrmBrowseSect.clsColumInfor = Me.clsColumInfor
        FrmBrowseSect.ShowDialog()
        ' The form signals edits through beChange equal to 1, which is carried over to this
        ' control's byeChange.
        If FrmBrowseSect.beChange = 1 Then
            byeChange = 1
        End If
        ' Refurbish runs whether or not the browser reported a change.
        Me.Refurbish()
    End Sub
    '-------------------------------------------------------------------------------------
    'Name : Private Sub ctlCompEdit_MouseMove_DrawBoard(ByVal sender as System.Object) _
    'Handles CtlCompEdit.MouseMove_DrawBoard
    '入口参数：
    '出口参数：
    '功能：
    '-------------------------------------------------------------------------------------
    Private Sub ctlCompEdit_MouseMove_DrawBoard(ByVal sender As Object) Handles CtlCompEdit.MouseMove_DrawBoard
        ' This hint matches the double-click action handled in ctlCompEdit_DouClk_DrawBoard above.
        DrawPromptTxt("双击删除该截面类型！")
    End Sub

    '-------------------------------------------------------------------------------------
    'Name : Private Sub ctlCompEdit_clk_ChangeDataGroup(ByVal sender as System.Object) _
    'Handles CtlCompEdit.clk_ChangeDataGroup
    '入口参数：
    '出口参数：
    '功能：
    '-------------------------------------------------------------------------------------
    Private Sub ctlCompEdit_clk_ChangeDataGroup(ByVal sender As Object) Handles CtlCompEdit.clk_ChangeDataGroup
        ' When the editor switches data group, any edited dynamic values are stored first.
        ' SetAllDytxtData does nothing if blnChang is False.
        Call Me.SetAllDytxtData()
    End Sub
    '-------------------------------------------------------------------------------------
    'Name :  Public Function getDaJieFormat(ByVal sDaJie As String) As String
    '入口参数：
    '出口参数：
    '功能：返回搭接格式 LaE，La
    '-------------------------------------------------------------------------------------
    Public Function GetDaJieFormat(ByVal sDaJie As String) As String
        ' Input is upper-cased and trimmed, then LAE becomes Lae before LA becomes La. If LA were
        ' replaced first, LAE would turn into LaE and the longer token would be missed. For
        ' example, " 1.2lae " becomes "1.2LAE" and then "1.2Lae", and "34la" becomes "34La".
        sDaJie = sDaJie.ToUpper.Trim
        sDaJie = sDaJie.Replace("LAE", "Lae")
        sDaJie = sDaJie.Replace("LA", "La")
        Return sDaJie
    End Function
    '-------------------------------------------------------------------------------------
    'Name :  Public Function blnCheckAnchorFormat(ByVal sLen As String) As Boolean
    '入口参数：
    '出口参数：
    '功能：检查锚固格式是否正确 格式为 15*D
    '-------------------------------------------------------------------------------------
    Public Function blnCheckAnchorFormat(ByVal sLen As String) As Boolean
        ' Accepts a plain number, a number followed by *D, *LAE or *LA, or the bare tokens LAE, LA
        ' or D. Any exception, such as a Nothing argument failing at Trim, returns False.
        Try
            sLen = sLen.Trim.ToUpper
            ' A plain length such as 400 passes here without any suffix handling.
            If IsNumeric(sLen.Trim) Then
                Return True
            Else
                Dim sDaJie As String
                ' *D is removed before *LAE and *LAE before *LA, so a *LAE suffix is not left
                ' behind as a stray E. For example, "15*d" becomes "15*D" and then "15", which is
                ' numeric, and "1.2*LAE" becomes "1.2".
                sDaJie = sLen.Replace("*D", "")
                sDaJie = sDaJie.Replace("*LAE", "")
                sDaJie = sDaJie.Replace("*LA", "")
                ' Text that is not numeric after the suffixes are removed still passes when it is
                ' exactly LAE, LA or D.
                If IsNumeric(sDaJie) Or sDaJie = "LAE" Or sDaJie = "LA" Or sDaJie = "D" Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' A click on the control's own background moves focus to PromptLabel, so no input box keeps
    ''' the focus.
    ''' </summary>
    Private Sub ColumControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' PromptLabel receives focus only through this click handler in this file.
        Me.PromptLabel.Focus()
    End Sub
End Class
