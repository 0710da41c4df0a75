Option Explicit On 
''' <summary>
''' Holds one steel bar library in memory: CLTInfos maps each bar code to its CLineTxtInfo, filled
''' by a loader and read back out by a writer. Two storage forms are handled: a single text file,
''' where CurLibDir is a file path, and a folder of .SLIB files with one per code, where CurLibDir
''' is a folder path. Every loader clears CLTInfos before filling it, so a load replaces the
''' previous library rather than merging with it.
''' </summary>
Public Class CSteelLib

    '钢筋线、字、角度信息链表

    Public CLTInfos As New Hashtable
    Public blnLoadSteelLib As Boolean = False
    Public blnWriteSteelLib As Boolean = False

    '钢筋库头规范信息	'STEELL.LIB SHANGHAI'
    Public SteelVer As String      '版本信息	2007
    ''' <summary>
    ''' Not stored in the text file; every loader derives it as SteelPicMaxX / SteelPicMaxY, e.g.
    ''' 8000 / 6000 gives about 1.333.
    ''' </summary>
    Public SteelScaleXY As Single   '钢筋图X/Y	  267/193  整数
    Public SteelPicMaxX As Integer '钢筋库X上限 267  整数
    Public SteelPicMaxY As Integer '钢筋库Y上限 193  整数

    Public SteelTextB As Integer   '钢筋库字宽  50   整数
    Public SteelTextH As Integer   '钢筋库字高  50   整数

    ''' <summary>
    ''' Number of records the text loader reads after the header; the text writer saves this field
    ''' unchanged, so it must equal CLTInfos.Count for the written file to read back.
    ''' </summary>
    Public StBarTypeNum As Long  '钢筋库类型数

    ''' <summary>
    ''' The text-file methods open this as a single file, while LoadSteelLib() and WriteSteelLib()
    ''' use it as the folder holding the .SLIB files.
    ''' </summary>
    Public CurLibDir As String '当前打开的钢筋库全路径文件名
    '单根钢筋的信息
    Public ArrSteelRouW As New ArrayList
    ''' <summary>
    ''' Chooses which part of a path GetDirOrFile returns.
    ''' </summary>
    Enum DirOrFile
        iDir = 1
        iFile = 2
    End Enum

    ''' <summary>
    ''' Written as the first item of every .SLIB file; the loaders split a string item on "=" and
    ''' stop reading a file at a Var item whose value is not "1.0".
    ''' </summary>
    Public strVar As String = "Var=1.0"
    ''' <summary>
    ''' Reads the text library at CurLibDir: seven header lines, then StBarTypeNum records, each
    ''' made of six fixed lines followed by six lines per line segment and three per text. It
    ''' returns silently when CurLibDir is Nothing or no file exists there. Errors are not caught:
    ''' the Finally only closes the reader and the file, so a bad file raises to the caller and
    ''' leaves CLTInfos holding the records read before the failure.
    ''' </summary>
    Public Sub OLDLoadSteelLib()
        Dim oneLine As CLine
        Dim oneText As CText
        Dim onelti As CLineTxtInfo
        Dim fs As System.IO.FileStream
        Dim sr As System.IO.StreamReader
        Dim L As Long
        Dim i As Long
        Dim sSt As String
        Dim iSt, [iN], iNT As Integer

        If CurLibDir Is Nothing Then Exit Sub

        If Dir(CurLibDir) = "" Then Exit Sub

        fs = New System.IO.FileStream(CurLibDir, IO.FileMode.Open, IO.FileAccess.Read)
        sr = New System.IO.StreamReader(fs)
        Try
        sr.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)

        'STEELL.LIB SHANGHAI'
        sSt = sr.ReadLine()
        ' The second header line must be an integer; it is appended to the title with three spaces
        ' to form SteelVer.
        iSt = CInt(sr.ReadLine())
        SteelVer = sSt & "   " & CStr(iSt)
        StBarTypeNum = CLng(sr.ReadLine())
        SteelPicMaxX = CInt(sr.ReadLine())
        SteelPicMaxY = CInt(sr.ReadLine())
        ' Both operands are Integers, but "/" does floating division, e.g. 267 / 193 gives about
        ' 1.383.
        SteelScaleXY = SteelPicMaxX / SteelPicMaxY
        SteelTextH = CInt(sr.ReadLine())
        SteelTextB = CInt(sr.ReadLine())

        CLTInfos.Clear()
        For L = 1 To Me.StBarTypeNum
            onelti = New CLineTxtInfo
            onelti.sCode = sr.ReadLine()
            ' Quoted strings are stored with one delimiter at each end; Mid from position 2 for
            ' Len - 2 characters drops both, e.g. 'L1' becomes L1, which is then trimmed and
            ' upper-cased. A line shorter than two characters makes the length negative, and Mid
            ' raises an error.
            onelti.sCode = UCase(Trim(Mid(onelti.sCode, 2, Len(onelti.sCode) - 2)))
            onelti.sUseCode = sr.ReadLine()
            onelti.sUseCode = UCase(Trim(Mid(onelti.sUseCode, 2, Len(onelti.sUseCode) - 2)))
            ' These two counts drive the inner loops, so they must match the number of segment and
            ' text groups that follow, or every later field is read out of step.
            onelti.iLineNo = CInt(sr.ReadLine())
            onelti.iTextNo = CInt(sr.ReadLine())

            onelti.sActFormula = sr.ReadLine()
            onelti.sActFormula = UCase(Trim(Mid(onelti.sActFormula, 2, Len(onelti.sActFormula) - 2)))
            onelti.sGeoFormula = sr.ReadLine()
            onelti.sGeoFormula = UCase(Trim(Mid(onelti.sGeoFormula, 2, Len(onelti.sGeoFormula) - 2)))

            onelti.CLines.Clear()
            ' Each segment is six lines in order: iFlag, iR, then X1, Y1, X2, Y2 of its two end
            ' points.
            For i = 1 To onelti.iLineNo
                oneLine = New CLine
                oneLine.iFlag = CInt(sr.ReadLine())
                oneLine.iR = CInt(sr.ReadLine())
                oneLine.lX1 = CLng(sr.ReadLine())
                oneLine.lY1 = CLng(sr.ReadLine())
                oneLine.lX2 = CLng(sr.ReadLine())
                oneLine.lY2 = CLng(sr.ReadLine())
                onelti.CLines.Add(oneLine)
                oneLine = Nothing
            Next i

            onelti.CTexts.Clear()
            ' Each text is three lines: the quoted string, then its X and Y.
            For i = 1 To onelti.iTextNo
                oneText = New CText
                oneText.sText = sr.ReadLine()
                oneText.sText = UCase(Trim(Mid(oneText.sText, 2, Len(oneText.sText) - 2)))
                oneText.lX = CLng(sr.ReadLine())
                oneText.lY = CLng(sr.ReadLine())
                onelti.CTexts.Add(oneText)
                oneText = Nothing
            Next i
            ' Keyed by the upper-cased code; Hashtable.Add raises an error when two records share
            ' a code, which ends the load at that record.
            Me.CLTInfos.Add(onelti.sCode, onelti)
            onelti = Nothing
        Next L
        Finally
            sr.Close()
            fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same text format as the parameterless version, but it takes the file path directly. Once the
    ''' file is found, it stores the path in CurLibDir before opening it, so CurLibDir changes even
    ''' if reading then fails.
    ''' </summary>
    Public Sub OLDLoadSteelLib(ByVal sLibFile As String)
        Dim oneLine As CLine
        Dim oneText As CText
        Dim onelti As CLineTxtInfo
        Dim fs As System.IO.FileStream
        Dim sr As System.IO.StreamReader
        Dim L As Long
        Dim i As Long
        Dim sSt As String
        Dim iSt, [iN], iNT As Integer

        If sLibFile Is Nothing Then Exit Sub

        If Dir(sLibFile) = "" Then Exit Sub

        CurLibDir = sLibFile

        fs = New System.IO.FileStream(sLibFile, IO.FileMode.Open, IO.FileAccess.Read)
        sr = New System.IO.StreamReader(fs)
        Try
        sr.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)

        'STEELL.LIB SHANGHAI'
        sSt = sr.ReadLine()
        iSt = CInt(sr.ReadLine())
        SteelVer = sSt & "   " & CStr(iSt)
        Me.StBarTypeNum = CLng(sr.ReadLine())
        Me.SteelPicMaxX = CInt(sr.ReadLine())
        Me.SteelPicMaxY = CInt(sr.ReadLine())
        Me.SteelScaleXY = Me.SteelPicMaxX / Me.SteelPicMaxY
        Me.SteelTextH = CInt(sr.ReadLine())
        Me.SteelTextB = CInt(sr.ReadLine())

        Me.CLTInfos.Clear()
        For L = 1 To Me.StBarTypeNum
            onelti = New CLineTxtInfo
            onelti.sCode = sr.ReadLine()
            onelti.sCode = UCase(Trim(Mid(onelti.sCode, 2, Len(onelti.sCode) - 2)))
            onelti.sUseCode = sr.ReadLine()
            onelti.sUseCode = UCase(Trim(Mid(onelti.sUseCode, 2, Len(onelti.sUseCode) - 2)))
            onelti.iLineNo = CInt(sr.ReadLine())
            onelti.iTextNo = CInt(sr.ReadLine())

            onelti.sActFormula = sr.ReadLine()
            onelti.sActFormula = UCase(Trim(Mid(onelti.sActFormula, 2, Len(onelti.sActFormula) - 2)))
            onelti.sGeoFormula = sr.ReadLine()
            onelti.sGeoFormula = UCase(Trim(Mid(onelti.sGeoFormula, 2, Len(onelti.sGeoFormula) - 2)))

            onelti.CLines.Clear()
            For i = 1 To onelti.iLineNo
                oneLine = New CLine
                oneLine.iFlag = CInt(sr.ReadLine())
                oneLine.iR = CInt(sr.ReadLine())
                oneLine.lX1 = CLng(sr.ReadLine())
                oneLine.lY1 = CLng(sr.ReadLine())
                oneLine.lX2 = CLng(sr.ReadLine())
                oneLine.lY2 = CLng(sr.ReadLine())
                onelti.CLines.Add(oneLine)
                oneLine = Nothing
            Next i

            onelti.CTexts.Clear()
            For i = 1 To onelti.iTextNo
                oneText = New CText
                oneText.sText = sr.ReadLine()
                oneText.sText = UCase(Trim(Mid(oneText.sText, 2, Len(oneText.sText) - 2)))
                oneText.lX = CLng(sr.ReadLine())
                oneText.lY = CLng(sr.ReadLine())
                onelti.CTexts.Add(oneText)
                oneText = Nothing
            Next i
            Me.CLTInfos.Add(onelti.sCode, onelti)
            onelti = Nothing
        Next L
        Finally
            sr.Close()
            fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the folder form: every file in sLibDir whose extension is .SLIB in any letter case is
    ''' deserialized with BinaryFormatter into an ArrayList of a version string followed by a
    ''' CLineTxtInfo, as WriteSteelLib produces. Entries are keyed by each object's own sCode, so a
    ''' later file with the same code replaces an earlier one, and the file name plays no part. Any
    ''' error shows a message box and stops the scan, leaving the entries already added in CLTInfos.
    ''' </summary>
    Public Sub LoadSteelLib(ByVal sLibDir As String)
        Dim fs As System.IO.FileStream
        Dim ltis As ArrayList
        Dim lti As CLineTxtInfo
        Dim strArr() As String
        Dim fInfo As System.IO.DirectoryInfo
        Dim fiInfo As System.IO.FileInfo
        Dim i As Integer
        Dim strVar As String
        Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Try
            fInfo = New System.IO.DirectoryInfo(sLibDir)
            ltis = New ArrayList

            Me.CLTInfos.Clear()
            ' Set before the scan, so it holds sLibDir even when the folder cannot be read.
            Me.CurLibDir = sLibDir

            ' The .SLIB files carry no header, so the picture limits are fixed here instead of
            ' read; SteelTextH and SteelTextB keep whatever values they had.
            SteelPicMaxX = 8000 : SteelPicMaxY = 6000 : SteelScaleXY = SteelPicMaxX / SteelPicMaxY '钢筋编辑器800x600画板,坐标x10
            For Each fiInfo In fInfo.GetFiles()
                If UCase(fiInfo.Extension) <> ".SLIB" Then Continue For
                '反串行化封装的文件
                fs = System.IO.File.OpenRead(fiInfo.FullName)
                fs.Seek(0, System.IO.SeekOrigin.Begin)
                formatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                formatter.Binder = New CLibBinder
                ' The root object must be an ArrayList; anything else raises an invalid cast
                ' error, which the Catch reports.
                ltis = formatter.Deserialize(fs)
                For i = 0 To ltis.Count - 1
                    If ltis.Item(i).GetType Is GetType(String) Then
                        strVar = ltis.Item(i)
                        ' The local strVar hides the class field of the same name. Only a string
                        ' whose text before the first "=" is "Var" counts as a version tag. Exit
                        ' For abandons the rest of this file, but any entries that came before the
                        ' tag have already been added.
                        If strVar.Split(New Char() {CChar("=")})(0) = "Var" Then
                            If strVar.Split(New Char() {CChar("=")})(1) <> "1.0" Then Exit For '不是这个文件的版本则退出本文件的读取
                        End If
                    End If
                    If ltis.Item(i).GetType Is GetType(CLineTxtInfo) Then
                        lti = ltis.Item(i)
                        ' Removing first lets a duplicate code replace the earlier entry instead
                        ' of raising Hashtable's duplicate-key error.
                        If Me.CLTInfos.Contains(lti.sCode) Then Me.CLTInfos.Remove(lti.sCode)
                        Me.CLTInfos.Add(lti.sCode, lti)
                        lti = Nothing
                    End If
                Next i
                ' Closed here only on the normal path; after an error, the Catch closes the stream
                ' opened last.
                fs.Close()
            Next fiInfo
        Catch ex As Exception
            MsgBox(Err.Description)
            If Not fs Is Nothing Then fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same folder scan as LoadSteelLib(sLibDir), but it uses CurLibDir and leaves it unchanged; a
    ''' Nothing or empty CurLibDir returns before CLTInfos is cleared.
    ''' </summary>
    Public Sub LoadSteelLib()
        Dim fs As System.IO.FileStream
        Dim ltis As ArrayList
        Dim lti As CLineTxtInfo
        Dim strArr() As String
        Dim fInfo As System.IO.DirectoryInfo
        Dim fiInfo As System.IO.FileInfo
        Dim i As Integer
        Dim strVar As String
        Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Try
            If Me.CurLibDir Is Nothing Then Exit Sub
            If Me.CurLibDir.Length <= 0 Then Exit Sub

            fInfo = New System.IO.DirectoryInfo(CurLibDir)
            ltis = New ArrayList

            Me.CLTInfos.Clear()
            SteelPicMaxX = 8000 : SteelPicMaxY = 6000 : SteelScaleXY = SteelPicMaxX / SteelPicMaxY '钢筋编辑器800x600画板,坐标x10
            For Each fiInfo In fInfo.GetFiles()
                If UCase(fiInfo.Extension) <> ".SLIB" Then Continue For
                '反串行化封装的文件
                fs = System.IO.File.OpenRead(fiInfo.FullName)
                fs.Seek(0, System.IO.SeekOrigin.Begin)
                formatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                formatter.Binder = New CLibBinder
                ltis = formatter.Deserialize(fs)
                For i = 0 To ltis.Count - 1
                    If ltis.Item(i).GetType Is GetType(String) Then
                        strVar = ltis.Item(i)
                        If strVar.Split(New Char() {CChar("=")})(0) = "Var" Then
                            If strVar.Split(New Char() {CChar("=")})(1) <> "1.0" Then Exit For '不是这个文件的版本则退出本文件的读取
                        End If
                    End If
                    If ltis.Item(i).GetType Is GetType(CLineTxtInfo) Then
                        lti = ltis.Item(i)
                        If Me.CLTInfos.Contains(lti.sCode) Then Me.CLTInfos.Remove(lti.sCode)
                        Me.CLTInfos.Add(lti.sCode, lti)
                        lti = Nothing
                    End If
                Next i
                fs.Close()
            Next fiInfo
        Catch ex As Exception
            MsgBox(Err.Description)
            If Not fs Is Nothing Then fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the folder form: each CLTInfos entry goes to its own file in the folder sLibFile,
    ''' named after its key with "." replaced by "_" plus .SLIB, e.g. key A.1 becomes A_1.SLIB.
    ''' File.Create replaces any existing file of that name. An error shows a message and stops the
    ''' loop, so files already written remain and later entries are not saved.
    ''' </summary>
    Public Sub WriteSteelLib(ByVal sLibFile As String)
        Dim ltikey, sSTCode, strFile As String
        Dim fs As System.IO.FileStream
        Dim lti As CLineTxtInfo
        Dim ltis As ArrayList
        Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Try
            lti = New CLineTxtInfo
            sSTCode = ""
            strFile = ""
            ltis = New ArrayList
            For Each ltikey In CLTInfos.Keys '循环访问每一个lti
                lti = CLTInfos.Item(ltikey)
                sSTCode = ltikey
                ' Copying the key into sCode means the loader, which keys by sCode, restores the
                ' same key even though the file name had its dots replaced.
                lti.sCode = ltikey
                sSTCode = sSTCode.Replace(".", "_")
                ' Keys that differ only in "." versus "_", such as A.1 and A_1, map to one file,
                ' and the one written later overwrites the earlier.
                strFile = System.IO.Path.Combine(sLibFile, sSTCode & ".SLIB")
                fs = System.IO.File.Create(strFile)
                fs.Seek(0, System.IO.SeekOrigin.Begin)
                '把lti对象序列化到文件中
                formatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The order matters: the loader expects the version string before the CLineTxtInfo
                ' and checks it against "1.0" before adding anything after it.
                ltis.Add(strVar)
                ltis.Add(lti)
                formatter.Serialize(fs, ltis)
                fs.Close()
                ' Cleared so that each file holds exactly these two items and none from earlier
                ' entries.
                ltis.Clear()
            Next ltikey
        Catch ex As Exception
            MsgBox(ex.Message)
            If Not fs Is Nothing Then fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same as WriteSteelLib(sLibFile), but it writes into the folder in CurLibDir and returns
    ''' without writing when that is Nothing or empty.
    ''' </summary>
    Public Sub WriteSteelLib()
        Dim ltikey, sSTCode, strFile As String
        Dim fs As System.IO.FileStream
        Dim lti As CLineTxtInfo
        Dim ltis As ArrayList
        Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Try
            If Me.CurLibDir Is Nothing Then Exit Sub
            If Me.CurLibDir.Length <= 0 Then Exit Sub

            sSTCode = ""
            strFile = ""
            ltis = New ArrayList
            For Each ltikey In CLTInfos.Keys '循环访问每一个lti
                lti = CLTInfos.Item(ltikey)
                sSTCode = ltikey
                lti.sCode = ltikey
                sSTCode = sSTCode.Replace(".", "_")
                strFile = System.IO.Path.Combine(CurLibDir, sSTCode & ".SLIB")
                fs = System.IO.File.Create(strFile)
                fs.Seek(0, System.IO.SeekOrigin.Begin)
                '把lti对象序列化到文件中
                formatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ltis.Add(strVar)
                ltis.Add(lti)
                formatter.Serialize(fs, ltis)
                fs.Close()
                ltis.Clear()
            Next ltikey
        Catch ex As Exception
            MsgBox(ex.Message)
            If Not fs Is Nothing Then fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the text form back to the existing file at CurLibDir in the layout OLDLoadSteelLib
    ''' reads, and returns silently when no file is there. Errors are not caught; the Finally only
    ''' closes the writer and the stream.
    ''' </summary>
    Public Sub oldWriteSteelLib()

        Dim oneLine As CLine
        Dim oneText As CText
        Dim onelti As CLineTxtInfo
        Dim fs As System.IO.FileStream
        Dim sw As System.IO.StreamWriter
        Dim L As Long
        Dim i As Long
        Dim Key As Object
        Dim sSt As String
        Dim sSTCode As String
        Dim iSt, [iN], iNT As Integer

        If CurLibDir Is Nothing Then Exit Sub
        If Dir(CurLibDir) = "" Then Exit Sub
        fs = New System.IO.FileStream(CurLibDir, IO.FileMode.Open, IO.FileAccess.Write)
        sw = New System.IO.StreamWriter(fs)
        Try
        sw.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)

        'STEELL.LIB SHANGHAI'
        sw.WriteLine("'STEELL.LIB SHANGHAI'")
        ' The second header line is always 2003 here; SteelVer is not written.
        sw.WriteLine("2003")
        ' The record count and each record's iLineNo and iTextNo come from the stored fields,
        ' while the loops below write what the collections actually hold, so the two must agree or
        ' the loader reads out of step.
        sw.WriteLine(Me.StBarTypeNum)
        sw.WriteLine(Me.SteelPicMaxX)
        sw.WriteLine(Me.SteelPicMaxY)
        ' Height before width, matching the order the text loaders read them.
        sw.WriteLine(Me.SteelTextH)
        sw.WriteLine(Me.SteelTextB)

        For Each Key In CLTInfos.Keys
            onelti = CLTInfos.Item(Key)
            ' Each string gets a quote at both ends, which the loader strips again with Mid.
            sw.WriteLine("'" & onelti.sCode & "'")
            sw.WriteLine("'" & onelti.sUseCode & "'")
            sw.WriteLine(onelti.iLineNo)
            sw.WriteLine(onelti.iTextNo)
            sw.WriteLine("'" & onelti.sActFormula & "'")
            sw.WriteLine("'" & onelti.sGeoFormula & "'")

            For Each oneLine In onelti.CLines
                sw.WriteLine(oneLine.iFlag)
                sw.WriteLine(oneLine.iR)
                sw.WriteLine(oneLine.lX1)
                sw.WriteLine(oneLine.lY1)
                sw.WriteLine(oneLine.lX2)
                sw.WriteLine(oneLine.lY2)
            Next oneLine
            For Each oneText In onelti.CTexts
                sw.WriteLine("'" & oneText.sText & "'")
                sw.WriteLine(oneText.lX)
                sw.WriteLine(oneText.lY)
            Next oneText
        Next Key
        Finally
            sw.Close()
            fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same as oldWriteSteelLib(), but it writes to sLibFile and leaves CurLibDir unchanged.
    ''' </summary>
    Public Sub oldWriteSteelLib(ByVal sLibFile As String)
        Dim oneLine As CLine
        Dim oneText As CText
        Dim onelti As CLineTxtInfo
        Dim fs As System.IO.FileStream
        Dim sw As System.IO.StreamWriter
        Dim L As Long
        Dim i As Long
        Dim Key As Object
        Dim sSt As String
        Dim sSTCode As String
        Dim iSt, [iN], iNT As Integer
        If sLibFile Is Nothing Then Exit Sub
        If Dir(sLibFile) = "" Then Exit Sub
        fs = New System.IO.FileStream(sLibFile, IO.FileMode.Open, IO.FileAccess.Write)
        sw = New System.IO.StreamWriter(fs)
        Try
        sw.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)

        'STEELL.LIB SHANGHAI'
        sw.WriteLine("'STEELL.LIB SHANGHAI'")
        sw.WriteLine("2003")
        sw.WriteLine(Me.StBarTypeNum)
        sw.WriteLine(Me.SteelPicMaxX)
        sw.WriteLine(Me.SteelPicMaxY)
        sw.WriteLine(Me.SteelTextH)
        sw.WriteLine(Me.SteelTextB)

        For Each Key In CLTInfos.Keys
            onelti = CLTInfos.Item(Key)
            sw.WriteLine("'" & onelti.sCode & "'")

            sw.WriteLine("'" & onelti.sUseCode & "'")
            sw.WriteLine(onelti.iLineNo)
            sw.WriteLine(onelti.iTextNo)
            sw.WriteLine("'" & onelti.sActFormula & "'")
            sw.WriteLine("'" & onelti.sGeoFormula & "'")

            For Each oneLine In onelti.CLines
                sw.WriteLine(oneLine.iFlag)
                sw.WriteLine(oneLine.iR)
                sw.WriteLine(oneLine.lX1)
                sw.WriteLine(oneLine.lY1)
                sw.WriteLine(oneLine.lX2)
                sw.WriteLine(oneLine.lY2)
            Next oneLine
            For Each oneText In onelti.CTexts
                sw.WriteLine("'" & oneText.sText & "'")
                sw.WriteLine(oneText.lX)
                sw.WriteLine(oneText.lY)
            Next oneText
        Next Key
        Finally
            sw.Close()
            fs.Close()
        End Try
    End Sub

    Public Sub WriteLoadRouW()
    End Sub

    Public Sub LoadRouW()
        ' Loading the table currently just rebuilds the built-in values.
        InitRouW()
    End Sub
    ''' <summary>
    ''' Rebuilds ArrSteelRouW with 17 CRouW entries, each pairing a diameter sngDia with a RouW
    ''' value, in ascending diameter from 4 to 40. Clear runs first, so repeated calls do not
    ''' duplicate entries.
    ''' </summary>
    Public Sub InitRouW()
        Dim oneRouW As New CRouW

        Me.ArrSteelRouW.Clear()

        ' Each statement creates a fresh CRouW before adding it, because the list stores
        ' references; reusing one object would make every entry show the last values set.
        oneRouW.sngDia = 4 : oneRouW.RouW = 0.1 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW : oneRouW.sngDia = 6 : oneRouW.RouW = 0.222 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing '取0.222
        oneRouW = New CRouW : oneRouW.sngDia = 6.5 : oneRouW.RouW = 0.26 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW : oneRouW.sngDia = 8 : oneRouW.RouW = 0.395 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW : oneRouW.sngDia = 8.2 : oneRouW.RouW = 0.432 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW : oneRouW.sngDia = 10 : oneRouW.RouW = 0.617 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW : oneRouW.sngDia = 12 : oneRouW.RouW = 0.888 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW : oneRouW.sngDia = 14 : oneRouW.RouW = 1.21 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW : oneRouW.sngDia = 16 : oneRouW.RouW = 1.58 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW : oneRouW.sngDia = 18 : oneRouW.RouW = 2.0 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW : oneRouW.sngDia = 20 : oneRouW.RouW = 2.47 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW : oneRouW.sngDia = 22 : oneRouW.RouW = 2.98 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW : oneRouW.sngDia = 25 : oneRouW.RouW = 3.85 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW : oneRouW.sngDia = 28 : oneRouW.RouW = 4.83 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW : oneRouW.sngDia = 32 : oneRouW.RouW = 6.31 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW : oneRouW.sngDia = 36 : oneRouW.RouW = 7.99 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW : oneRouW.sngDia = 40 : oneRouW.RouW = 9.87 : Me.ArrSteelRouW.Add(oneRouW) : oneRouW = Nothing
        oneRouW = New CRouW

    End Sub

    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim lSlash, lPoint As Integer
        Dim sResult As String = ""
        ' Forward slashes become backslashes only for this search. The one-character swap keeps
        ' positions, so lSlash indexes the original string, whose own slashes are returned
        ' unchanged. A path with no slash at all, such as a.slib, returns "" in both modes.
        lSlash = InStrRev(sDirFile.Replace("/", "\"), "\", , CompareMethod.Text)
        If lSlash <= 0 Then Return ""
        If iType = DirOrFile.iDir Then
            ' Directory part without the final slash, e.g. C:\lib\a.slib gives C:\lib.
            Return Mid(sDirFile, 1, lSlash - 1)
        Else
            sResult = Mid(sDirFile, lSlash + 1, sDirFile.Length - lSlash)
            ' Searches for the last dot, so a dot that appears only in a folder name, as in
            ' C:\lib.d\readme, falls before the slash and the whole name readme is returned.
            lPoint = InStrRev(sDirFile, ".", , CompareMethod.Text)
            If lPoint <= lSlash Then
                Return sResult
            Else
                ' Name up to the last dot: for C:\lib\a.slib, lSlash is 7 and lPoint is 9, so Mid
                ' takes one character, a; for a.tar.gz only .gz is removed.
                Return Mid(sDirFile, lSlash + 1, lPoint - lSlash - 1)
            End If
        End If
    End Function
End Class
