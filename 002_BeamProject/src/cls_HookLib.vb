Public Class cls_HookLib
    Public lCompID As Long
    Public lSpanNo As Integer

    ''' <summary>
    ''' CurExeDir is the full path of the running assembly file. ShowHookLib takes its folder
    ''' through GetDirOrFile.
    ''' </summary>
    Public CurExeDir As String = Reflection.Assembly.GetExecutingAssembly.Location
    Public ctlHookEdit As New CompEditControl.ctlCompEdit
    Enum DirOrFile
        iFile = 2
        iDir = 1
    End Enum
    ''' <summary>
    ''' This replaces the default control, so later calls draw into the caller's control.
    ''' </summary>
    Public Sub SetCtlCompEdit(ByRef ctlCompEdit As CompEditControl.ctlCompEdit)
        ctlHookEdit = ctlCompEdit
    End Sub
    ''' <summary>
    ''' The control is cleared first, so a Nothing or empty name leaves it blank. A name that is not an
    ''' existing file becomes "&lt;exe folder&gt;\CompLib\&lt;name&gt;_7.CLIB". An existing path is
    ''' shown as given.
    ''' </summary>
    Public Sub ShowHookLib(ByVal sLibName As String)
        ctlHookEdit.Clear()
        If sLibName Is Nothing OrElse sLibName.Length = 0 Then Exit Sub
        Dim sFullname As String = GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\CompLib\" & sLibName & "_7.CLIB"
        If Dir(sLibName).Length <= 0 Then
            ctlHookEdit.ShowCompDebug(sFullname)
        Else
            ctlHookEdit.ShowCompDebug(sLibName)
        End If
        ctlHookEdit.Refresh()
    End Sub
    Public Sub Clear()
        ctlHookEdit.Clear()
    End Sub
    ''' <summary>
    ''' Each key and value is sent as a name and text pair, and the control refreshes once at the
    ''' end.
    ''' </summary>
    Public Sub SetHookData(ByVal arrDy As Hashtable)
        Dim k As Object
        Dim sDyName As String
        Dim sDyData As String
        For Each k In arrDy.Keys
            sDyData = arrDy.Item(k)
            sDyName = CStr(k)
            ctlHookEdit.SetDyTextData(sDyName, sDyData)
        Next
        ctlHookEdit.Refresh()
    End Sub
    Public Sub SetHookData(ByVal DyName As String, ByVal dyData As String)
        ctlHookEdit.SetDyTextData(DyName, dyData)
        ctlHookEdit.Refresh()
    End Sub
    ''' <summary>
    ''' Splits the same way as in cls_CountPara: the folder before the last backslash or slash, or the file
    ''' name without extension.
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim sRef As String = ""
        Dim i As Integer = Math.Max(InStrRev(sDirFile, "\", -1, CompareMethod.Text), InStrRev(sDirFile, "/"))
        If i <= 0 Then Return ""
        If iType = DirOrFile.iDir Then
            Return Mid(sDirFile, 1, i - 1)
        Else
            sRef = Mid(sDirFile, i + 1, sDirFile.Length - i)
            Dim i1 As Integer = InStrRev(sDirFile, ".", -1, CompareMethod.Text)
            If i1 <= i Then Return sRef
            Return Mid(sDirFile, i + 1, i1 - i - 1)
        End If
    End Function


End Class
