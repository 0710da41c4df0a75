''' <summary>
''' Maintains a list of support thickness entries, each either "thickness" or
''' "thickness,eccentricity", and lets the user pick one to fill the two text boxes. OnLoad fills
''' the list from ZZDeep.INI beside the executable, falling back to a built-in default list if the
''' file cannot be read. Every add, delete or visibility change writes the list back to the same
''' file. GetZZDeep and GetPianXin are what callers read, and the checkbox overrides both with fixed
''' values.
''' </summary>
Public Class Frm_ZhiZhuoDeep

    Dim arrSectDeep As New ArrayList
    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Closing is cancelled and the form only hidden, so the same instance and its list survive;
    ''' hiding also raises OnVisibleChanged, which saves the list.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
        Me.Hide()
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        ' The list is filled before the base OnLoad runs, so Load event handlers already see the
        ' entries.
        ReadFile()
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' Val takes the leading number of each part, so "300,50" fills 300 and 50, while a plain "300"
    ''' gives 300 and clears the eccentricity box.
    ''' </summary>
    Private Sub ltbDeep_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ltbDeep.SelectedIndexChanged

        Dim tmpStr As String
        tmpStr = ltbDeep.SelectedItem

        If (tmpStr.LastIndexOf(",") >= 0) Then
            txtZhiZhouDeep.Text = Val(tmpStr.Split(",")(0))
            txtPianXing.Text = Val(tmpStr.Split(",")(1))
        Else
            txtZhiZhouDeep.Text = Val(tmpStr)
            txtPianXing.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Default thickness values, used only when ReadFile fails.
    ''' </summary>
    Private Sub InforDeep()
        ltbDeep.Items.Clear()
        ltbDeep.Items.Add(100)
        ltbDeep.Items.Add(150)
        ltbDeep.Items.Add(200)
        ltbDeep.Items.Add(250)
        ltbDeep.Items.Add(300)
        ltbDeep.Items.Add(400)
        ltbDeep.Items.Add(500)
        ltbDeep.Items.Add(1000)
    End Sub

    Private Sub conDelZZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conDelZZ.Click

        Try
            ltbDeep.Items.Remove(ltbDeep.SelectedItem)
        Catch ex As Exception

        End Try

        ' The list is saved even when nothing was removed.
        Call WriteFile()
    End Sub

    ''' <summary>
    ''' Shared by two buttons. For "300,50" the entry "300,50" is added, for "300,0" only 300, and a
    ''' thickness of zero or less adds nothing.
    ''' </summary>
    Private Sub conAddZZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conAddZZ.Click, btAdd.Click

        Dim lngZhiZhoudeep As Integer
        Dim lngPianXing As Integer
        Dim tmpStr As String
        tmpStr = InputBox("输入支座厚度与偏心距,中间用','分开", "输入", "300,50") & ""

        If (tmpStr.Length <= 0) Then
            Exit Sub
        ElseIf (tmpStr.LastIndexOf(",") >= 0) Then
            Try
                lngZhiZhoudeep = Val(tmpStr.Split(",")(0))
                lngPianXing = Val(tmpStr.Split(",")(1))
            Catch ex As OverflowException
                Exit Sub
            End Try

            If (lngZhiZhoudeep > 0) _
            Then
                If (lngPianXing > 0) Then
                    arrSectDeep.Add(CStr(lngZhiZhoudeep) & "," & CStr(lngPianXing))
                    ltbDeep.Items.Add(CStr(lngZhiZhoudeep) & "," & CStr(lngPianXing))
                Else
                    arrSectDeep.Add(lngZhiZhoudeep)
                    ltbDeep.Items.Add(lngZhiZhoudeep)
                End If
            End If
        Else
            Try
                lngZhiZhoudeep = Val(tmpStr)
            Catch ex As OverflowException
                Exit Sub
            End Try

            If (lngZhiZhoudeep > 0) Then

                arrSectDeep.Add(lngZhiZhoudeep)
                ltbDeep.Items.Add(lngZhiZhoudeep)

            End If
        End If

        Call WriteFile()

    End Sub

    ''' <summary>
    ''' The file's first line holds the entry count, followed by one entry per line, the same layout
    ''' WriteFile produces.
    ''' </summary>
    Private Sub ReadFile()
        Try
            Dim I As Integer
            ltbDeep.Items.Clear()
            Using objfs As New IO.FileStream(Application.StartupPath & "\ZZDeep.INI", IO.FileMode.Open, IO.FileAccess.Read)
            Dim sr As New IO.StreamReader(objfs)
            sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            Dim xieDeepCnt As Integer
            xieDeepCnt = CInt(Val(sr.ReadLine))
            For I = 1 To xieDeepCnt
                ltbDeep.Items.Add(sr.ReadLine)
            Next

            sr.Close()
            objfs.Close()
            End Using
        Catch ex As Exception

            Call InforDeep()
        End Try

    End Sub

    Private Sub WriteFile()

        Try
            ' Errors while writing are swallowed, so a failed save leaves the list unchanged on
            ' screen.
            Dim objfs As New IO.FileStream(Application.StartupPath & "\ZZDeep.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            Dim sw As New IO.StreamWriter(objfs)

            sw.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            sw.WriteLine(ltbDeep.Items.Count)


            Dim tmpStr As String
            For Each tmpStr In ltbDeep.Items
                sw.WriteLine(tmpStr)
            Next
            sw.Close()
            objfs.Close()
        Catch ex As Exception

        End Try

    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnVisibleChanged(e)
        Call WriteFile()
    End Sub

    Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
        Try
            ltbDeep.Items.Remove(ltbDeep.SelectedItem)
        Catch ex As Exception

        End Try

        Call WriteFile()
    End Sub

    ''' <summary>
    ''' Checking the box disables the manual input group, and the getters then return fixed values.
    ''' </summary>
    Private Sub ckXuanTiaoZZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckXuanTiaoZZ.CheckedChanged
        GroupBox1.Enabled = Not ckXuanTiaoZZ.Checked
        If (ckXuanTiaoZZ.Checked) Then
        End If
    End Sub

    Function GetZZDeep() As Integer
        If (ckXuanTiaoZZ.Checked) Then
            ' A fixed thickness of 10, paired with an eccentricity of 0 from GetPianXin.
            Return 10
        Else
            ' Empty or non-numeric text gives 0.
            Return Val(txtZhiZhouDeep.Text)
        End If
    End Function
    Function GetPianXin() As Integer
        If (ckXuanTiaoZZ.Checked) Then
            Return 0
        Else
            Return Val(txtPianXing.Text)
        End If
    End Function
End Class
