Imports ClassGraphics.ClassGraphics
Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    Private Sub Frm_BrowseSect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        beChange = 0

        clsHookLib.SetCtlCompEdit(Me.CtlCompEdit)       '调用设置构件库

        SetSectLibCFG()                                 '设置截面的配置
    End Sub

    Private Sub SetSectLibCFG()
        Me.cfgSectLib.Clear()
        Me.cfgSectLib.Cols.Count = 1
        Me.cfgSectLib.Cols.Fixed = 0
        Me.cfgSectLib.Rows.Fixed = 0
        Me.cfgSectLib.Rows.Count = 0
        Me.cfgSectLib.Cols(0).Width = cfgCellW
        Me.cfgSectLib.Cols(0).AllowEditing = False
        Me.cfgSectLib.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        Dim NewRow As C1.Win.C1FlexGrid.Row
        Dim arrSectName As clsSectNameInif       ' 为了临时保存 构件名称 和 构件信息的临时内存

        Dim iSpanNo As Integer
        Dim MaxSpanNo As Integer = cls_ParentWall.iSpanNos

        arrSectLib.Clear()                       ' 先清空
        Try

            For iSpanNo = MaxSpanNo To 1 Step -1
                Dim sCompPath As String        '现在要保存的构件库的名称
                Dim sSecKey As String          '构件库保存的截面名称
                sSecKey = clsWallInfor.clsWallSpans.Item(iSpanNo).sSectLibName
                If sSecKey.Length > 0 Then                               ' 判断是否存在
                    Dim img As New Bitmap(cfgCellW, cfgCellH)
                    Dim graph As Graphics = graph.FromImage(img)
                    Dim imgBig As New Bitmap(CtlCompEdit.Width \ 2, CtlCompEdit.Height)
                    Dim graphBig As Graphics = graphBig.FromImage(imgBig)

                    sCompPath = Application.StartupPath & "\CompLib\" & sSecKey & "_8.CLIB"
                    If GetCompLibData(sCompPath) = False Then Exit Sub
                    SetDynamicArrayData(clsWallInfor.clsWallSpans.Item(iSpanNo).arrDyData)   ' 设置构件库的动态参数
                    CShared.DrawAll(graphBig)
                    NewRow = Me.cfgSectLib.Rows.Add

                    arrSectName = New clsSectNameInif                              ' 添加一个内容
                    graph.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
                    graph.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
                    graph.DrawImage(imgBig, New Rectangle(0, 0, cfgCellW, cfgCellH), New Rectangle(0, 0, imgBig.Width, imgBig.Height), GraphicsUnit.Pixel)

                    arrSectName.image = img
                    arrSectName.sName = NewRow.Index
                    arrSectName.sFilePath = iSpanNo
                    arrSectLib.Add(arrSectName)
                    arrSectName = Nothing

                    Me.cfgSectLib.Rows(NewRow.Index).Height = cfgCellH
                    Me.cfgSectLib.Cols(0).Width = cfgCellW
                    Me.cfgSectLib.Rows(NewRow.Index).UserData = iSpanNo

                    NewRow = Me.cfgSectLib.Rows.Add

                    Me.cfgSectLib.SetData(NewRow.Index, 0, "第 " & iSpanNo & " 跨" & "截面类型")
                    Me.cfgSectLib.Rows(NewRow.Index).UserData = iSpanNo
                Else
                    NewRow = Me.cfgSectLib.Rows.Add
                    '格子的格式
                    Me.cfgSectLib.Rows(NewRow.Index).Height = cfgCellH
                    Me.cfgSectLib.Cols(0).Width = cfgCellW
                    Me.cfgSectLib.Rows(NewRow.Index).StyleNew.BackColor = Color.Black
                    '格子的保存数据
                    Me.cfgSectLib.Rows(NewRow.Index).UserData = iSpanNo

                    NewRow = Me.cfgSectLib.Rows.Add

                    Me.cfgSectLib.SetData(NewRow.Index, 0, "第 " & iSpanNo & " 跨" & "截面类型")
                    Me.cfgSectLib.Rows(NewRow.Index).UserData = iSpanNo
                End If
            Next

            For Each arrSectName In arrSectLib
                cfgSectLib.SetCellImage(Val(arrSectName.sName), 0, arrSectName.image)
            Next

            cfgSectLibClick()                                           '设置构件库

        Catch ex As Exception

        End Try
    End Sub


    Private Sub cfgSectLibClick(ByVal iSpanNo As Integer)


        Dim sSecKey As String
        sSecKey = clsWallInfor.clsWallSpans.Item(iSpanNo).sSectLibName
        Me.CtlCompEdit.Clear()
        If sSecKey.Length > 0 Then
            clsHookLib.ShowHookLib(clsWallInfor.clsWallSpans.Item(iSpanNo).sSectLibName)
            clsHookLib.SetHookData(clsWallInfor.clsWallSpans.Item(iSpanNo).arrDyData)
        End If
        Me.CtlCompEdit.Refresh()
    End Sub

    Private Sub cfgSectLibClick()

        Try
            Dim iSpanNo As Integer = Val(Me.cfgSectLib.Rows(Me.cfgSectLib.Row).UserData)


            Dim sSecKey As String
            sSecKey = clsWallInfor.clsWallSpans.Item(iSpanNo).sSectLibName
            Me.CtlCompEdit.Clear()
            If sSecKey.Length > 0 Then
                clsHookLib.ShowHookLib(clsWallInfor.clsWallSpans.Item(iSpanNo).sSectLibName)
                clsHookLib.SetHookData(clsWallInfor.clsWallSpans.Item(iSpanNo).arrDyData)
            End If
            SetSectLibSteel(iSpanNo)
            Me.CtlCompEdit.Refresh()
        Catch ex As Exception

        End Try

    End Sub

    Public Function SetDynamicArrayData(ByVal arrDyData As Hashtable)
        Dim arrDytxtName As ArrayList
        arrDytxtName = GetDynamicArrayList()
        Dim iNum As Integer
        For iNum = 0 To arrDytxtName.Count - 1
            Dim sName As String
            sName = CType(arrDytxtName.Item(iNum), CDynamicText).sName
            If arrDyData.Contains(sName) Then
                Dim sData As String = arrDyData(sName)
                CType(arrDytxtName.Item(iNum), CDynamicText).sDebugText = sData
            End If
        Next
    End Function

    Public Function GetDynamicArrayList() As ArrayList
        Dim arrDytxtName As New ArrayList
        Dim clsDytxt As CDynamicText
        Dim icou As Object
        For icou = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements.Item(icou).GetType Is GetType(CDynamicText) Then
                clsDytxt = New CDynamicText
                clsDytxt = CShared.NormalElements.Item(icou)
                arrDytxtName.Add(clsDytxt)
                clsDytxt = Nothing
            End If
        Next
        Return arrDytxtName
    End Function

    Private Function GetCompLibData(ByVal sCompPath As String) As Boolean
        Dim arrData As New ArrayList
        Dim bl As Boolean = False
        Dim fs As System.IO.FileStream
        Try
            If sCompPath Is Nothing Then
                Return False
            End If

            If Not IsInCompLibFolder(sCompPath) Then
                Return False
            End If

            If Dir(sCompPath, FileAttribute.Normal) = "" Then
                Return False
            End If

            fs = System.IO.File.OpenRead(sCompPath)
            fs.Seek(0, System.IO.SeekOrigin.Begin)
            Dim binFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            binFormatter.Binder = New SteelProject.CLibBinder
            arrData = binFormatter.Deserialize(fs)
            fs.Close()

            '定义一些状态
            Dim i As Integer = 0
            Dim num As Integer
            Dim obj As Object
            CShared.NormalElements.Clear()
            CShared.blnDrawState = True
            For num = 0 To arrData.Count - 1
                bl = False
                If arrData.Item(num).GetType Is GetType(CLine) Then
                    CreateLineGrapPath(arrData.Item(num))
                    bl = True
                End If

                If arrData.Item(num).GetType Is GetType(CCurve) Then
                    CreateCurveGrapPath(arrData.Item(num))
                    bl = True
                End If

                If arrData.Item(num).GetType Is GetType(CDynamicText) Then
                    CreateDynamicGrapPath(arrData.Item(num))
                    bl = True
                End If

                If arrData.Item(num).GetType Is GetType(CCircle) Then
                    CreateCircleGrapPath(arrData.Item(num))
                    bl = True
                End If

                If arrData.Item(num).GetType Is GetType(cArc) Then
                    CreateArcGrapPath(arrData.Item(num))
                    bl = True
                End If

                If arrData.Item(num).GetType Is GetType(CPolygon) Then
                    CreatePolygonGrapPath(arrData.Item(num))
                    bl = True
                End If
                If arrData.Item(num).GetType Is GetType(CRectangle) Then
                    CreateRectangleGrapPath(arrData.Item(num))
                    bl = True
                End If
                If arrData.Item(num).GetType Is GetType(CRoundRect) Then
                    CreateRoundRectGrapPath(arrData.Item(num))
                    bl = True
                End If
                If arrData.Item(num).GetType Is GetType(CSolidCir) Then
                    CreateSolidCirGrapPath(arrData.Item(num))
                    bl = True
                End If
                If arrData.Item(num).GetType Is GetType(CSolidRect) Then
                    CreateSolidRectGrapPath(arrData.Item(num))
                    bl = True
                End If
                If arrData.Item(num).GetType Is GetType(CStaticText) Then
                    CreateStaticTextGrapPath(arrData.Item(num))
                    bl = True
                End If

                ''''''''''''''新添加(得到结果后，把它添加到normalElements)''''''''''''''''''
                If bl Then
                    obj = New Object
                    obj = arrData.Item(num)
                    CShared.NormalElements.Add(obj)
                    obj = Nothing
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox("读取构件数据库时候发生未知错误,你检查构件库版本是否正确!", MsgBoxStyle.Critical, "错误")
            If Not fs Is Nothing Then fs.Close()
            Return False
        End Try
    End Function

    Private Function IsInCompLibFolder(ByVal sCompPath As String) As Boolean
        Try
            Dim sBase As String = System.IO.Path.GetFullPath(Application.StartupPath & "\CompLib\")
            Dim sFull As String = System.IO.Path.GetFullPath(sCompPath)
            Return sFull.Length > sBase.Length AndAlso _
                String.Compare(sFull, 0, sBase, 0, sBase.Length, True, System.Globalization.CultureInfo.InvariantCulture) = 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub CreateStaticTextGrapPath(ByRef clsStaticText As CStaticText)
        clsStaticText.CreateGrapPath()
    End Sub

    Private Sub CreateSolidRectGrapPath(ByRef clsSolidRect As CSolidRect)
        clsSolidRect.CreateGrapPath()
    End Sub

    Private Sub CreateSolidCirGrapPath(ByRef clsSolidCir As CSolidCir)
        clsSolidCir.CreateGrapPath()
    End Sub

    Private Sub CreateRoundRectGrapPath(ByRef clsRoundRect As CRoundRect)
        clsRoundRect.CreateGrapPath()
    End Sub

    Private Sub CreateRectangleGrapPath(ByRef clsRectangle As CRectangle)
        clsRectangle.CreateGrapPath()
    End Sub

    Private Sub CreatePolygonGrapPath(ByRef clsPolygon As CPolygon)
        clsPolygon.CreateGrapPath()
    End Sub

    Private Sub CreateArcGrapPath(ByRef clsArc As cArc)
        clsArc.CreateGrapPath()
    End Sub

    Private Sub CreateCircleGrapPath(ByRef clsCircle As CCircle)
        clsCircle.CreateGrapPath()
    End Sub

    Private Sub CreateDynamicGrapPath(ByRef clsDynamic As CDynamicText)
        clsDynamic.CreateGrapPath()
    End Sub
    Private Sub CreateCurveGrapPath(ByRef clsCurve As CCurve)
        clsCurve.CreateGrapPath()
    End Sub

    Private Sub CreateLineGrapPath(ByRef clsLine As CLine)
        clsLine.CreateGrapPath()
    End Sub

    Private Sub ctlCompEdit_DouClk_DrawBoard(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlCompEdit.DouClk_DrawBoard
        Dim iSelCurRow As Integer = Me.cfgSectLib.Row
        Dim iSpanNo As Integer = Val(Me.cfgSectLib.Rows(Me.cfgSectLib.Row).UserData)

        If iSpanNo > 0 Then
            If MsgBox("你真的要删除该跨截面类型?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示") = MsgBoxResult.No Then Exit Sub

            Me.clsWallInfor.clsWallSpans.Item(iSpanNo).sSectLibName = ""                 ' 设置跨的截面类型为空
            Me.clsWallInfor.clsWallSpans.Item(iSpanNo).arrDyData.Clear()                 ' 并且删除动态的数据

            If MsgBox("你是否需要删除该跨所有的箍筋数据?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示") = MsgBoxResult.Yes Then
                Me.clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteel.Clear()
                Me.clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelL.Clear()
                Me.clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelR.Clear()
                Me.clsWallInfor.clsWallSpans.Item(iSpanNo).clsLengwaysSteel.Clear()
                Me.clsWallInfor.clsWallSpans.Item(iSpanNo).clsLengwaysSteelT.Clear()
                Me.clsWallInfor.clsWallSpans.Item(iSpanNo).clsLengwaysSteelD.Clear()
            End If
            SetSectLibCFG()                                                              ' 重新设置构件库
        End If

        beChange = 1
        '清除双击状态
        Me.cfgSectLib.Row = iSelCurRow
        cfgSectLibClick()
    End Sub

    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub CtlCompEdit_MouseMove_DrawBoard(ByVal sender As System.Object) Handles CtlCompEdit.MouseMove_DrawBoard
        Try
            Dim iSpanNo As Integer = Val(Me.cfgSectLib.Rows(Me.cfgSectLib.Row).UserData)

            Me.Lab.Text = "当前选择第 " & iSpanNo & " 跨截面类型"
            Me.Lab.Text = Me.Lab.Text & " [双击删除该截面类型]"


        Catch ex As Exception

        End Try

    End Sub

    Private Sub CtlCompEdit_clk_clsDyTxtEnter(ByVal clsDyName As String, ByVal clsDyData As Object) Handles CtlCompEdit.clk_clsDyTxtEnter
        beChange = 1
        Dim iSpanNo As Integer = Val(Me.cfgSectLib.Rows(Me.cfgSectLib.Row).UserData)

        SetDytxtData(clsDyName, clsDyData, iSpanNo)
    End Sub


    Private Sub SetDytxtData(ByVal sDyName As String, ByVal sDyData As String, ByVal CurSpan As Integer)
        If CurSpan > 0 Then
            If Me.clsWallInfor.clsWallSpans.Item(CurSpan).arrDyData.Contains(sDyName) Then
                Me.clsWallInfor.clsWallSpans.Item(CurSpan).arrDyData(sDyName) = sDyData
            Else
                Me.clsWallInfor.clsWallSpans.Item(CurSpan).arrDyData.Add(sDyName, sDyData)
            End If
        End If

    End Sub

    Private Sub SetSectLibSteel(ByVal iSpanNo As Integer)

        '初始化
        Try

            '初始化各个sptButForm  这几行是对新加的
            Dim clsSteelType As cls_SteelType
            Call InitctlLengthwaysSteel()
            Call InitctlLevelSteel()

            Dim clsWallSpan As cls_WallSpan
            clsWallSpan = Me.clsWallInfor.clsWallSpans.Item(iSpanNo)
            '给各个sptButForm  设置Steel属性:就是显示钢筋

            Call ShowLevelCtlSteel(clsWallSpan.clsLevelSteel)
            Call ShowLevelLCtlSteel(clsWallSpan.clsLevelSteelL)
            Call ShowLevelRCtlSteel(clsWallSpan.clsLevelSteelR)
            Call ShowLengthwaysCtlSteel(clsWallSpan.clsLengwaysSteel)
            Call ShowLengthwaysCtlSteelT(clsWallSpan.clsLengwaysSteelT)
            Call ShowLengthwaysCtlSteelD(clsWallSpan.clsLengwaysSteelD)

        Catch ex As Exception

        End Try
    End Sub

End Class
