' Drives a SectEditType control. ShowHookLib clears it and loads a library file into it, and the
' SetHookData overloads push named text values into it, each call ending with Refresh.
' SetCtlCompEdit should come first so the caller's control is used rather than the instance
' created here. Option Compare Text makes this file's string comparisons case-insensitive.
Option Compare Text
Public Class cls_HookLib
    Public lCompID As Long
    Public lSpanNo As Integer
    Public CurExeDir As String = System.Reflection.Assembly.GetExecutingAssembly().Location
    Public ctlHookEdit As New SectEditType
    ''' <summary>
    ''' When set, sLibDir is put directly in front of the library name, so it must end with a path
    ''' separator.
    ''' </summary>
    Public sLibDir As String = ""

    Public Sub SetCtlCompEdit(ByRef SectEditType As SectEditType)
        ctlHookEdit = SectEditType
    End Sub

    Public Sub ShowHookLib(ByVal sLibName As String)
        Dim strLibPath As String

        ' The control is cleared even when sLibName is Nothing, so a Nothing name only empties the
        ' view.
        ctlHookEdit.Clear()

        If sLibName Is Nothing Then
            Exit Sub
        Else
            If sLibDir.Length <= 0 Then
                ' The default location is the CompLib folder beside the assembly: name "X" gives
                ' <folder>\CompLib\X_7.CLIB.
                strLibPath = GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\CompLib\" & sLibName & "_7.CLIB"
            Else
                strLibPath = sLibDir & sLibName & "_7.CLIB"
            End If
        End If

        ' A name that is already an existing file is shown as given. Otherwise the built "_7.CLIB"
        ' path is used.
        If (Dir(sLibName) & "").Length <= 0 Then
            ctlHookEdit.ShowCompDebug(strLibPath)
        Else
            ctlHookEdit.ShowCompDebug(sLibName)
        End If
        ctlHookEdit.Refresh()
    End Sub

    Public Sub Clear()
        ctlHookEdit.Clear()
    End Sub


    ''' <summary>
    ''' Each key becomes the name and its value the text. Hashtable enumeration order is
    ''' unspecified, so the SetDyTextData calls come in no set order, and Refresh runs once after
    ''' all of them.
    ''' </summary>
    Public Sub SetHookData(ByVal arrDy As Hashtable)
        Dim sDyName As Object
        Dim sPath, szDy As String

        For Each sDyName In arrDy.Keys
            szDy = arrDy.Item(sDyName)
            sPath = CType(sDyName, String)
            ctlHookEdit.SetDyTextData(sPath, szDy)
        Next
        ctlHookEdit.Refresh()

    End Sub

    Public Sub SetHookData(ByVal DyName As String, ByVal dyData As String)
        ctlHookEdit.SetDyTextData(DyName, dyData)
        ctlHookEdit.Refresh()
    End Sub

    ''' <summary>
    ''' Splits at the last "\" or "/". iDir returns the part before it, and iFile returns the name
    ''' after it without its extension; with no separator the result is "".
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim i As Integer
        Dim sFileName As String
        Dim lIndex As Integer

        GetDirOrFile = ""
        i = Math.Max(InStrRev(sDirFile, "\"), InStrRev(sDirFile, "/"))
        If i <= 0 Then
            GetDirOrFile = ""
        Else
            If iType = DirOrFile.iDir Then
                GetDirOrFile = Mid(sDirFile, 1, i - 1)
            Else
                sFileName = Mid(sDirFile, i + 1, sDirFile.Length - i)

                lIndex = InStrRev(sDirFile, ".")
                If lIndex <= i Then
                    GetDirOrFile = sFileName
                Else
                    GetDirOrFile = Mid(sDirFile, i + 1, lIndex - i - 1)
                End If
            End If
        End If
    End Function


    Public Enum DirOrFile
        iDir = 1
        iFile = 2
    End Enum

End Class
