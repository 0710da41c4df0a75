''' <summary>
''' Holds two tables of CMaoGuData rows in ArrayLists and answers range lookups against them. Each
''' row gives an iMaoGu value for one band of iGrade, Dia, iHNT, iKangZheng (first table only) and
''' PuTongGJ. A Get function loads its table on first use: from an eleven-lines-per-record text file
''' in the executing assembly's directory, or from the hard-coded rows of the matching Init routine
''' when that file is absent. A Write routine saves a table to the same file and then empties it, so
''' the next lookup reads the saved file back. Both lists are public and shared by every method
''' here, and Load skips any list that already holds rows, so Clear or Init must run before a reload
''' can change what lookups see.
''' </summary>
<Serializable()> Public Class cls_MaoGu

    ''' <summary>
    ''' Holds the full path of the executing assembly, file name included, not just its folder.
    ''' Every file path here passes it through GetDirOrFile with iDir to strip the file name, so
    ''' LAE03G101.INI and LA03G101.INI are always looked for in the assembly's own directory.
    ''' </summary>
    Dim CurExeDir As String = System.Reflection.Assembly.GetExecutingAssembly().Location
    ''' <summary>
    ''' Rows searched by Get03G101Lae, filled by Load03G101LaeData or Init03G101LaeData and emptied
    ''' by Clear and Write03G101LaeData. An empty list is the only sign that the table is not
    ''' loaded, so every reader treats Count 0 as a request to load.
    ''' </summary>
    Public arr03G101Lae As New ArrayList
    ''' <summary>
    ''' Rows searched by Get03G101La, under the same empty-means-unloaded rule as arr03G101Lae. Its
    ''' hard-coded rows never assign the iKangZheng bounds, and no lookup compares them for this
    ''' table.
    ''' </summary>
    Public arr03G101La As New ArrayList


    ''' <summary>
    ''' Scans arr03G101Lae in list order and returns the iMaoGu of the first row whose bounds
    ''' contain every argument, or 0 when none does; with no As clause the result is typed Object.
    ''' Example with the hard-coded rows: (2, 20, 30, 1, 1) passes iGrade 2, Dia 20 within 0..25,
    ''' iHNT 30 within 30..34, iKangZheng 1 within 0..2 and PuTongGJ 1, which is the row with iRow 5
    ''' and iCol 8, so it returns 34. The same call with PuTongGJ 0 lands on iRow 7, iCol 8 and
    ''' returns 43.
    ''' </summary>
    Public Function Get03G101Lae(ByVal iGrade As Integer, ByVal Dia As Single, ByVal iHNT As Integer, ByVal iKangZheng As Integer, ByVal PuTongGJ As Integer)
        ' Lazy load, so callers need not call LoadMaoGu first. If the file names zero records the
        ' list stays empty after loading, and every later call reopens and rereads the file.
        If arr03G101Lae.Count <= 0 Then
            Load03G101LaeData()
        End If
        Dim ojb As CMaoGuData
        ' The first match wins. The hard-coded rows never overlap within one iGrade and iPuTongGJ
        ' value, but rows read from an edited file can, and then the earlier row in the file
        ' decides the result.
        For Each ojb In arr03G101Lae
            ' For iGrade 1 the PuTongGJ argument is not compared at all, so any value, including
            ' 0, reaches the grade 1 rows, which carry iPuTongGJ 1. Every other grade needs an
            ' exact iPuTongGJ match.
            If iGrade = 1 Then
                ' Every bound is inclusive at both ends: iHNT 25 and iHNT 29 both fall in the
                ' 25..29 band, and iKangZheng 2 and 3 fall in different bands.
                If iGrade = ojb.iGrade And iHNT <= ojb.iTopHNT And iHNT >= ojb.iDownHNT And Dia <= ojb.iTopDia And Dia >= ojb.iDownDia And iKangZheng <= ojb.iTopKangZheng And iKangZheng >= ojb.iDownKangZheng Then
                    ' Returns as soon as one row matches, so the rows after it are never examined.
                    Return ojb.iMaoGu
                End If
            Else
                ' Same range tests as the grade 1 branch plus an exact PuTongGJ test. With the
                ' hard-coded rows, 1 selects the iRow 5, 6, 9 and 10 groups and 0 selects iRow 7,
                ' 8, 11 and 12; any other value matches no grade 2 to 4 row.
                If iGrade = ojb.iGrade And iHNT <= ojb.iTopHNT And iHNT >= ojb.iDownHNT And Dia <= ojb.iTopDia And Dia >= ojb.iDownDia And iKangZheng <= ojb.iTopKangZheng And iKangZheng >= ojb.iDownKangZheng And PuTongGJ = ojb.iPuTongGJ Then
                    Return ojb.iMaoGu
                End If
            End If
        Next
        ' Reached when no row matched. That happens when iGrade is outside 1 to 4, when iHNT, Dia
        ' or iKangZheng lies above 100 or below 0, or when PuTongGJ is not 0 or 1 for grades 2 to
        ' 4. A caller cannot tell this 0 apart from a row whose iMaoGu is 0.
        Return 0
    End Function
    ''' <summary>
    ''' Same first-match scan as Get03G101Lae, over arr03G101La and with no iKangZheng test; it
    ''' returns the row's iMaoGu typed Object, or 0. Example with the hard-coded rows: (3, 28, 25,
    ''' 0) passes iGrade 3, Dia 28 within 26..100, iHNT 25 within 25..29 and PuTongGJ 0, matches
    ''' iRow 23, iCol 6 and returns 55. The call (1, 20, 40, 0) still reaches grade 1 row iRow 19,
    ''' iCol 11 despite PuTongGJ 0 and returns 20.
    ''' </summary>
    Public Function Get03G101La(ByVal iGrade As Integer, ByVal Dia As Single, ByVal iHNT As Integer, ByVal PuTongGJ As Integer)
        ' The two tables load independently, so one can be in memory while the other still has to
        ' be read from its file.
        If arr03G101La.Count <= 0 Then
            Load03G101LaData()
        End If
        Dim ojb As CMaoGuData
        ' Rows are tried in list order, which is file order after a load or the order of the Add
        ' calls in Init03G101LaData.
        For Each ojb In arr03G101La
            ' As in Get03G101Lae, grade 1 skips the PuTongGJ test: the default grade 1 rows carry
            ' only iPuTongGJ 1, so a grade 1 lookup with PuTongGJ 0 would otherwise return 0.
            If iGrade = ojb.iGrade And iHNT <= ojb.iTopHNT And iHNT >= ojb.iDownHNT And Dia <= ojb.iTopDia And Dia >= ojb.iDownDia And (iGrade = 1 Or PuTongGJ = ojb.iPuTongGJ) Then
                Return ojb.iMaoGu
            End If
        Next
        ' No row matched: iGrade outside 1 to 4, Dia or iHNT outside 0..100, or for grades 2 to 4
        ' a PuTongGJ other than 0 or 1.
        Return 0
    End Function

    ''' <summary>
    ''' Empties both lists in memory and leaves both files untouched. The next Get or Load call
    ''' refills each list from its file, or from the Init rows when the file is absent. Call this
    ''' before LoadMaoGu after the files have changed, because Load skips a list that already holds
    ''' rows.
    ''' </summary>
    Public Sub Clear()
        arr03G101Lae.Clear()
        arr03G101La.Clear()
    End Sub

    ''' <summary>
    ''' Replaces both lists with the hard-coded rows and discards any loaded rows. The files stay as
    ''' they are until WriteMaoGu runs, so calling WriteMaoGu right after this is what resets the
    ''' files to these rows.
    ''' </summary>
    Public Sub InitMaoGu()
        Init03G101LaeData()
        Init03G101LaData()
    End Sub

    ''' <summary>
    ''' Loads each list that is currently empty and keeps any list that already holds rows, so a
    ''' changed file is not reread unless Clear or a Write emptied the list first.
    ''' </summary>
    Public Sub LoadMaoGu()
        ' The Lae table loads first; each load succeeds or falls back to the Init rows on its own.
        Load03G101LaeData()
        Load03G101LaData()
    End Sub

    ''' <summary>
    ''' Saves both tables, Lae first. Each Write empties its list afterwards, so both lists are
    ''' empty when this returns and the next lookups read back exactly what was saved.
    ''' </summary>
    Public Sub WriteMaoGu()
        ' No exception is caught here, so a failure while writing LAE03G101.INI propagates before
        ' LA03G101.INI is touched.
        Write03G101LaeData()
        Write03G101LaData()
    End Sub

    ''' <summary>
    ''' Writes arr03G101Lae to LAE03G101.INI as plain text: the record count on the first line, then
    ''' eleven lines per record. Load03G101LaeData reads the fields back in exactly this order.
    ''' Changing the order in only one of the two methods shifts every later field into the wrong
    ''' member.
    ''' </summary>
    Public Sub Write03G101LaeData()
        ' Loading an empty table first means an unloaded table is saved as its file contents, or
        ' as the defaults when the file is absent, rather than as a zero count.
        If arr03G101Lae.Count <= 0 Then Load03G101LaeData()

        ' OpenOrCreate creates the file when it is absent and otherwise writes over it from the
        ' first byte. Load reads only as many records as the first line names, so any text past
        ' the last written record is never read.
        Dim FStream As New IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\LAE03G101.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
        Dim SWriter As New IO.StreamWriter(FStream)

        Dim I As Integer

        ' Starts writing at byte 0 so that the count line is the first line of the file, where
        ' Load expects it.
        SWriter.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        ' The count tells the loader how many eleven-line records follow; the hard-coded table
        ' gives 130 here.
        SWriter.WriteLine(arr03G101Lae.Count)
        Dim ojb As CMaoGuData
        ' Count is 0 only when the file named no records; then only the count line is written and
        ' the loop body never runs.
        For I = 0 To arr03G101Lae.Count - 1
            ' Each entry is cast to CMaoGuData; an entry of another type in the list would raise
            ' InvalidCastException here, part-way through the file.
            ojb = CType(arr03G101Lae.Item(I), CMaoGuData)
            ' The order is iRow, iCol, iMaoGu, iGrade, then the bound pairs, then iPuTongGJ.
            ' Load03G101LaeData assigns fields in the same sequence.
            SWriter.WriteLine(ojb.iRow)
            SWriter.WriteLine(ojb.iCol)
            SWriter.WriteLine(ojb.iMaoGu)
            SWriter.WriteLine(ojb.iGrade)

            ' Each bound pair is written top value first and bottom value second, in the order
            ' Dia, iHNT, iKangZheng, matching the loader.
            SWriter.WriteLine(ojb.iTopDia)
            SWriter.WriteLine(ojb.iDownDia)
            SWriter.WriteLine(ojb.iTopHNT)
            SWriter.WriteLine(ojb.iDownHNT)
            SWriter.WriteLine(ojb.iTopKangZheng)
            SWriter.WriteLine(ojb.iDownKangZheng)
            ' iPuTongGJ closes the record. The next record's iRow follows on the very next line,
            ' with no separator between records.
            SWriter.WriteLine(ojb.iPuTongGJ)
        Next

        ' The list is emptied after saving, so the next Get03G101Lae reloads from the file just
        ' written.
        arr03G101Lae.Clear()
        ' Closing the writer flushes its buffer; until this Close runs, the text above is not
        ' guaranteed to be in the file.
        SWriter.Close()
        FStream.Close()
    End Sub
    ''' <summary>
    ''' Same file format and sequence as Write03G101LaeData, applied to arr03G101La and
    ''' LA03G101.INI. The iKangZheng bounds are written for every row even though Get03G101La never
    ''' reads them, which keeps one record layout for both files.
    ''' </summary>
    Public Sub Write03G101LaData()
        ' Loading an empty table first means an unloaded table is saved as its file contents, or
        ' as the defaults when the file is absent, rather than as a zero count.
        If arr03G101La.Count <= 0 Then Load03G101LaData()
        ' Same directory as the Lae file; only the file name differs.
        Dim FStream As New IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\LA03G101.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
        Dim SWriter As New IO.StreamWriter(FStream)

        Dim I As Integer

        SWriter.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        ' The hard-coded table gives a count of 70 here.
        SWriter.WriteLine(arr03G101La.Count)
        Dim ojb As CMaoGuData
        For I = 0 To arr03G101La.Count - 1
            ' The cast and field order match the Lae writer line for line, so either file can be
            ' read by the same eleven-field loop.
            ojb = CType(arr03G101La.Item(I), CMaoGuData)
            SWriter.WriteLine(ojb.iRow)
            SWriter.WriteLine(ojb.iCol)
            SWriter.WriteLine(ojb.iMaoGu)
            SWriter.WriteLine(ojb.iGrade)

            ' iTopKangZheng and iDownKangZheng below hold whatever the row's object carries, since
            ' Init03G101LaData never assigns them.
            SWriter.WriteLine(ojb.iTopDia)
            SWriter.WriteLine(ojb.iDownDia)
            SWriter.WriteLine(ojb.iTopHNT)
            SWriter.WriteLine(ojb.iDownHNT)
            SWriter.WriteLine(ojb.iTopKangZheng)
            SWriter.WriteLine(ojb.iDownKangZheng)
            SWriter.WriteLine(ojb.iPuTongGJ)
        Next

        ' Emptied after saving, like arr03G101Lae, so the next Get03G101La rereads LA03G101.INI.
        arr03G101La.Clear()
        SWriter.Close()
        FStream.Close()
    End Sub
    ''' <summary>
    ''' Fills arr03G101Lae from LAE03G101.INI, or from Init03G101LaeData when that file does not
    ''' exist. It returns at once when the list already holds rows, so repeated calls from
    ''' Get03G101Lae cost only the Count check. A file changed on disk is not seen until Clear or
    ''' Write03G101LaeData has emptied the list.
    ''' </summary>
    Public Sub Load03G101LaeData()
        If arr03G101Lae.Count > 0 Then Exit Sub

        ' Dir returns an empty string when no file matches the path. In that case the hard-coded
        ' rows are built in memory only; nothing is written to disk here.
        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\LAE03G101.INI") = "" Then
            Init03G101LaeData()
            Exit Sub
        End If
        ' FileMode.Open requires the file to exist, which the Dir test has just checked; the file
        ' is opened read-only.
        Dim FStream As New IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\LAE03G101.INI", IO.FileMode.Open, IO.FileAccess.Read)
        Dim SReader As New IO.StreamReader(FStream)
        Dim ojb As CMaoGuData
        Dim I, RecCount As Integer

        SReader.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        ' The first line holds the record count. CInt raises InvalidCastException on text that is
        ' not a number, so a hand-edited file with a bad count fails here before any row is added.
        RecCount = CInt(SReader.ReadLine)
        ' Runs exactly RecCount times and reads eleven lines per pass. A count of 0 adds nothing,
        ' so Get03G101Lae calls this again on its next lookup.
        For I = 1 To RecCount

            ' A new object for each record, so every list entry is a separate instance.
            ojb = New CMaoGuData
            ' Each CInt consumes the next line, in the order Write03G101LaeData wrote the fields;
            ' a record with a line missing shifts all later fields.
            ojb.iRow = CInt(SReader.ReadLine)
            ojb.iCol = CInt(SReader.ReadLine)
            ojb.iMaoGu = CInt(SReader.ReadLine)
            ojb.iGrade = CInt(SReader.ReadLine)

            ' The bound pairs come top first, bottom second: Dia, then iHNT, then iKangZheng.
            ojb.iTopDia = CInt(SReader.ReadLine)
            ojb.iDownDia = CInt(SReader.ReadLine)
            ojb.iTopHNT = CInt(SReader.ReadLine)
            ojb.iDownHNT = CInt(SReader.ReadLine)
            ojb.iTopKangZheng = CInt(SReader.ReadLine)
            ojb.iDownKangZheng = CInt(SReader.ReadLine)
            ' iPuTongGJ is the eleventh and last line of a record; the next pass starts on the
            ' following record's iRow.
            ojb.iPuTongGJ = CInt(SReader.ReadLine)

            ' Rows are appended in file order, which sets the order in which Get03G101Lae tries
            ' them.
            arr03G101Lae.Add(ojb)
            ' Clears only the local variable; the list keeps its reference to the row.
            ojb = Nothing
        Next
        SReader.Close()
        FStream.Close()
    End Sub
    ''' <summary>
    ''' Same procedure as Load03G101LaeData, for arr03G101La and LA03G101.INI: it returns when the
    ''' list already holds rows and falls back to Init03G101LaData when the file is absent.
    ''' </summary>
    Public Sub Load03G101LaData()
        If arr03G101La.Count > 0 Then Exit Sub

        ' An empty string from Dir means the file is absent, and the hard-coded rows are built in
        ' memory only.
        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\LA03G101.INI") = "" Then
            Init03G101LaData()
            Exit Sub
        End If
        Dim FStream As New IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\LA03G101.INI", IO.FileMode.Open, IO.FileAccess.Read)
        Dim SReader As New IO.StreamReader(FStream)
        Dim ojb As CMaoGuData
        Dim I, RecCount As Integer

        SReader.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        ' CInt fails on a first line that is not a number, just as in the Lae loader.
        RecCount = CInt(SReader.ReadLine)
        ' Reads eleven lines per record, including both iKangZheng lines, even though Get03G101La
        ' never compares those fields.
        For I = 1 To RecCount

            ojb = New CMaoGuData
            ojb.iRow = CInt(SReader.ReadLine)
            ojb.iCol = CInt(SReader.ReadLine)
            ojb.iMaoGu = CInt(SReader.ReadLine)
            ojb.iGrade = CInt(SReader.ReadLine)

            ojb.iTopDia = CInt(SReader.ReadLine)
            ojb.iDownDia = CInt(SReader.ReadLine)
            ojb.iTopHNT = CInt(SReader.ReadLine)
            ojb.iDownHNT = CInt(SReader.ReadLine)
            ojb.iTopKangZheng = CInt(SReader.ReadLine)
            ojb.iDownKangZheng = CInt(SReader.ReadLine)
            ojb.iPuTongGJ = CInt(SReader.ReadLine)

            ' File order becomes scan order for Get03G101La.
            arr03G101La.Add(ojb)
            ojb = Nothing
        Next
        SReader.Close()
        FStream.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds arr03G101Lae from 130 hard-coded rows, in groups of ten that share an iRow and an
    ''' iGrade from 1 to 4. Within a group the iHNT bands 0..24, 25..29, 30..34, 35..39 and 40..100
    ''' each appear twice: first with iKangZheng 0..2, then with 3..100. Grade 1 has one group
    ''' covering Dia 0..100. Grades 2, 3 and 4 have four groups each, split by Dia at 25/26 and by
    ''' iPuTongGJ 1/0.
    ''' </summary>
    Public Sub Init03G101LaeData()
        ' Clearing first makes this a full replacement: on a loaded list it discards the loaded
        ' rows instead of appending duplicates after them.
        arr03G101Lae.Clear()
        ' The first row uses the object created by this Dim, and every later row starts with New
        ' after ojb = Nothing. Without the New, Add would store the same object again, and every
        ' entry would end up holding the last values assigned.
        Dim ojb As New CMaoGuData
        '抗震等级一

        '二.Cφ≤25
        ojb.iRow = 4
        ' Grade 1 group, iRow 4. iCol 4 to 13 step through the five iHNT bands, each band once
        ' with iKangZheng 0..2 and once with 3..100.
        ojb.iCol = 4
        ojb.iMaoGu = 36
        ojb.iGrade = 1
        ' With iTopDia 100 and iDownDia 0, any Dia from 0 to 100 passes, so Dia does not choose
        ' between grade 1 rows.
        ojb.iTopDia = 100
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ' iKangZheng 0..2. The next row covers 3..100 for the same iHNT band, so every integer
        ' from 0 to 100 falls in exactly one of the two.
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 4
        ' The iKangZheng 3..100 partner of iCol 4: iHNT 20 with iKangZheng 3 lands here and
        ' returns 33, where iKangZheng 2 returns 36.
        ojb.iCol = 5
        ojb.iMaoGu = 33
        ojb.iGrade = 1
        ojb.iTopDia = 100
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 4
        ojb.iCol = 6
        ojb.iMaoGu = 31
        ojb.iGrade = 1
        ojb.iTopDia = 100
        ojb.iDownDia = 0
        ' iHNT 25..29 band: iHNT 25 with iKangZheng 2 matches this row and returns 31.
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 4
        ojb.iCol = 7
        ojb.iMaoGu = 28
        ojb.iGrade = 1
        ojb.iTopDia = 100
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 4
        ojb.iCol = 8
        ojb.iMaoGu = 27
        ojb.iGrade = 1
        ojb.iTopDia = 100
        ojb.iDownDia = 0
        ' iHNT 30..34 band; the two iKangZheng rows give 27 and 25.
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 4
        ojb.iCol = 9
        ojb.iMaoGu = 25
        ojb.iGrade = 1
        ojb.iTopDia = 100
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 4
        ojb.iCol = 10
        ojb.iMaoGu = 25
        ojb.iGrade = 1
        ojb.iTopDia = 100
        ojb.iDownDia = 0
        ' iHNT 35..39 band; its iKangZheng 0..2 value, 25, equals that of the 30..34 band's 3..100
        ' row.
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 4
        ojb.iCol = 11
        ojb.iMaoGu = 23
        ojb.iGrade = 1
        ojb.iTopDia = 100
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 4
        ojb.iCol = 12
        ojb.iMaoGu = 23
        ojb.iGrade = 1
        ojb.iTopDia = 100
        ojb.iDownDia = 0
        ' Top iHNT band 40..100. Since iTopHNT is 100, an iHNT above 100 matches no grade 1 row
        ' and the lookup returns 0.
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 4
        ojb.iCol = 13
        ojb.iMaoGu = 21
        ojb.iGrade = 1
        ojb.iTopDia = 100
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        '三.C=28
        ojb = New CMaoGuData
        ' Grade 2, iRow 5: Dia 0..25 with iPuTongGJ 1. The four grade 2 groups, iRow 5 to 8,
        ' differ only in the Dia split and the iPuTongGJ value, so a grade 2 call needs both Dia
        ' and PuTongGJ to pick its group.
        ojb.iRow = 5
        ojb.iCol = 4
        ojb.iMaoGu = 44
        ojb.iGrade = 2
        ' iTopDia 25 here and iDownDia 26 in iRow 6 split Dia into 0..25 and 26..100 for every
        ' grade above 1.
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 5
        ojb.iCol = 5
        ' iKangZheng 3..100 partner of iCol 4: (2, 10, 20, 3, 1) returns 41.
        ojb.iMaoGu = 41
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 5
        ojb.iCol = 6
        ojb.iMaoGu = 38
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 5
        ojb.iCol = 7
        ojb.iMaoGu = 35
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 5
        ojb.iCol = 8
        ojb.iMaoGu = 34
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ' iHNT 30..34 band, Dia 0..25: the row reached by the (2, 20, 30, 1, 1) example, giving
        ' 34.
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 5
        ojb.iCol = 9
        ojb.iMaoGu = 31
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 5
        ojb.iCol = 10
        ojb.iMaoGu = 31
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 5
        ojb.iCol = 11
        ojb.iMaoGu = 29
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 5
        ojb.iCol = 12
        ojb.iMaoGu = 29
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 5
        ojb.iCol = 13
        ojb.iMaoGu = 26
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        '四.C=32
        ojb = New CMaoGuData
        ' iRow 6: the Dia 26..100 counterpart of iRow 5, still with iPuTongGJ 1. Dia 28, iHNT 30,
        ' iKangZheng 0 and PuTongGJ 1 match iCol 8 here and return 38.
        ojb.iRow = 6
        ojb.iCol = 4
        ojb.iMaoGu = 49
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 6
        ojb.iCol = 5
        ojb.iMaoGu = 45
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 6
        ojb.iCol = 6
        ojb.iMaoGu = 42
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 6
        ojb.iCol = 7
        ojb.iMaoGu = 39
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 6
        ojb.iCol = 8
        ojb.iMaoGu = 38
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 6
        ojb.iCol = 9
        ojb.iMaoGu = 34
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 6
        ojb.iCol = 10
        ojb.iMaoGu = 34
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 6
        ojb.iCol = 11
        ojb.iMaoGu = 31
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 6
        ojb.iCol = 12
        ojb.iMaoGu = 32
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ' iHNT 40..100 band of iRow 6; its two iKangZheng rows hold 32 and 29.
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 6
        ojb.iCol = 13
        ojb.iMaoGu = 29
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        '五.C=32
        ojb = New CMaoGuData
        ' iRow 7: Dia 0..25 with iPuTongGJ 0, so a grade 2 call with PuTongGJ 0 and Dia up to 25
        ' lands here instead of in iRow 5. At every iCol, the iMaoGu here is larger than in iRow
        ' 5.
        ojb.iRow = 7
        ojb.iCol = 4
        ojb.iMaoGu = 55
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ' iPuTongGJ 0 from here through iRow 8; for grade 2 only an exact match on this field
        ' separates these rows from iRow 5 and 6.
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 7
        ojb.iCol = 5
        ojb.iMaoGu = 51
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 7
        ojb.iCol = 6
        ojb.iMaoGu = 48
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 7
        ojb.iCol = 7
        ojb.iMaoGu = 44
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 7
        ojb.iCol = 8
        ' iHNT 30..34, iKangZheng 0..2: the row reached by the (2, 20, 30, 1, 0) example, giving
        ' 43.
        ojb.iMaoGu = 43
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 7
        ojb.iCol = 9
        ojb.iMaoGu = 39
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 7
        ojb.iCol = 10
        ojb.iMaoGu = 39
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 7
        ojb.iCol = 11
        ojb.iMaoGu = 36
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 7
        ojb.iCol = 12
        ojb.iMaoGu = 36
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 7
        ojb.iCol = 13
        ojb.iMaoGu = 33
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        '六.C=36    36.5mm
        ojb = New CMaoGuData
        ' iRow 8: Dia 26..100 with iPuTongGJ 0, the last grade 2 group. (2, 30, 40, 5, 0) falls in
        ' iHNT 40..100 and iKangZheng 3..100 and returns 36 from iCol 13.
        ojb.iRow = 8
        ojb.iCol = 4
        ojb.iMaoGu = 61
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 8
        ojb.iCol = 5
        ojb.iMaoGu = 56
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 8
        ojb.iCol = 6
        ojb.iMaoGu = 53
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 8
        ojb.iCol = 7
        ' iHNT 25..29 with iKangZheng 3..100 in this group gives 48, the same value as iCol 6 of
        ' iRow 7.
        ojb.iMaoGu = 48
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 8
        ojb.iCol = 8
        ojb.iMaoGu = 47
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 8
        ojb.iCol = 9
        ojb.iMaoGu = 43
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 8
        ojb.iCol = 10
        ojb.iMaoGu = 43
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 8
        ojb.iCol = 11
        ojb.iMaoGu = 39
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 8
        ojb.iCol = 12
        ojb.iMaoGu = 39
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 8
        ojb.iCol = 13
        ojb.iMaoGu = 36
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        '七.C=38 
        ojb = New CMaoGuData
        ' Grade 3 starts at iRow 9 with Dia 0..25 and iPuTongGJ 1. Grade 3 repeats the four-group
        ' layout of grade 2 with iRow 9 to 12.
        ojb.iRow = 9
        ojb.iCol = 4
        ojb.iMaoGu = 53
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 5
        ojb.iMaoGu = 49
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 6
        ojb.iMaoGu = 46
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 7
        ojb.iMaoGu = 42
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 8
        ojb.iMaoGu = 41
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 9
        ojb.iMaoGu = 37
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 10
        ojb.iMaoGu = 37
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 11
        ojb.iMaoGu = 34
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 12
        ojb.iMaoGu = 34
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 13
        ojb.iMaoGu = 31
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        '八.C=40    41mm      ''除12G901-1第35页左栏最后一段规定的筋外
        ojb = New CMaoGuData
        ' iRow 10: Dia 26..100 with iPuTongGJ 1. Together with iRow 9 it covers grade 3 lookups
        ' with PuTongGJ 1.
        ojb.iRow = 10
        ojb.iCol = 4
        ojb.iMaoGu = 58
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 5
        ojb.iMaoGu = 53
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 6
        ojb.iMaoGu = 51
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 7
        ojb.iMaoGu = 46
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ' iHNT 30..34 with iKangZheng 0..2: (3, 30, 32, 1, 1) matches here and returns 45.
        ojb.iCol = 8
        ojb.iMaoGu = 45
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 9
        ojb.iMaoGu = 41
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 10
        ojb.iMaoGu = 41
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 11
        ojb.iMaoGu = 38
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 12
        ojb.iMaoGu = 38
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 13
        ojb.iMaoGu = 34
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        '九.C=44    45mm
        ojb = New CMaoGuData
        ' iRow 11: Dia 0..25 with iPuTongGJ 0; at iCol 4 the value rises from 53 in iRow 9 to 66
        ' here.
        ojb.iRow = 11
        ojb.iCol = 4
        ojb.iMaoGu = 66
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 5
        ojb.iMaoGu = 61
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 6
        ojb.iMaoGu = 58
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 7
        ojb.iMaoGu = 53
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 8
        ojb.iMaoGu = 51
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 9
        ojb.iMaoGu = 47
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 10
        ojb.iMaoGu = 47
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 11
        ojb.iMaoGu = 43
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 12
        ojb.iMaoGu = 43
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 13
        ojb.iMaoGu = 39
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        '十.C=46   47mm
        ojb = New CMaoGuData
        ' iRow 12: Dia 26..100 with iPuTongGJ 0, the last grade 3 group. It holds the largest
        ' iMaoGu in the table, 73, at iHNT 0..24 with iKangZheng 0..2.
        ojb.iRow = 12
        ojb.iCol = 4
        ojb.iMaoGu = 73
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 5
        ojb.iMaoGu = 67
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 6
        ojb.iMaoGu = 63
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 7
        ojb.iMaoGu = 58
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 8
        ojb.iMaoGu = 56
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 9
        ojb.iMaoGu = 51
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 10
        ojb.iMaoGu = 51
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 11
        ojb.iMaoGu = 47
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 12
        ojb.iMaoGu = 47
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 13
        ojb.iMaoGu = 43
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        '抗震等级二

        '二.Cφ≤25

        ojb = New CMaoGuData
        ' Grade 4 reuses iRow 9 to 12 with iMaoGu values identical to grade 3, so a grade 3 call
        ' and a grade 4 call with the same other arguments return the same value. iRow and iCol do
        ' not identify a row on their own; only iGrade tells these rows apart.
        ojb.iRow = 9
        ojb.iCol = 4
        ojb.iMaoGu = 53
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 5
        ojb.iMaoGu = 49
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 6
        ojb.iMaoGu = 46
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 7
        ojb.iMaoGu = 42
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 8
        ojb.iMaoGu = 41
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 9
        ojb.iMaoGu = 37
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 10
        ojb.iMaoGu = 37
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 11
        ojb.iMaoGu = 34
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 12
        ojb.iMaoGu = 34
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 9
        ojb.iCol = 13
        ojb.iMaoGu = 31
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        '三.C=33  34mm
        ojb = New CMaoGuData
        ' iRow 10 again, for grade 4: Dia 26..100 with iPuTongGJ 1.
        ojb.iRow = 10
        ojb.iCol = 4
        ojb.iMaoGu = 58
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 5
        ojb.iMaoGu = 53
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 6
        ojb.iMaoGu = 51
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 7
        ojb.iMaoGu = 46
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 8
        ojb.iMaoGu = 45
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 9
        ojb.iMaoGu = 41
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 10
        ojb.iMaoGu = 41
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 11
        ojb.iMaoGu = 38
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 12
        ojb.iMaoGu = 38
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 10
        ojb.iCol = 13
        ojb.iMaoGu = 34
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 1    ''除12G901-1第35页左栏最后一段规定的筋外
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ''四.C=39 ,40 41mm
        ojb = New CMaoGuData
        ' iRow 11 for grade 4: Dia 0..25 with iPuTongGJ 0.
        ojb.iRow = 11
        ojb.iCol = 4
        ojb.iMaoGu = 66
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 5
        ojb.iMaoGu = 61
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 6
        ojb.iMaoGu = 58
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 7
        ojb.iMaoGu = 53
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 8
        ojb.iMaoGu = 51
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 9
        ojb.iMaoGu = 47
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 10
        ojb.iMaoGu = 47
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 11
        ojb.iMaoGu = 43
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 12
        ojb.iMaoGu = 43
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 11
        ojb.iCol = 13
        ojb.iMaoGu = 39
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        '五.C=45 46 47 mm
        ojb = New CMaoGuData
        ' iRow 12 for grade 4: Dia 26..100 with iPuTongGJ 0. This is the last group; the list then
        ' holds 130 rows, the count Write03G101LaeData records.
        ojb.iRow = 12
        ojb.iCol = 4
        ojb.iMaoGu = 73
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 5
        ojb.iMaoGu = 67
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 6
        ojb.iMaoGu = 63
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 7
        ojb.iMaoGu = 58
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 8
        ojb.iMaoGu = 56
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 9
        ojb.iMaoGu = 51
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 10
        ojb.iMaoGu = 51
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 11
        ojb.iMaoGu = 47
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 12
        ojb.iMaoGu = 47
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 2
        ojb.iDownKangZheng = 0
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 12
        ojb.iCol = 13
        ojb.iMaoGu = 43
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iTopKangZheng = 100
        ojb.iDownKangZheng = 3
        ojb.iPuTongGJ = 0
        arr03G101Lae.Add(ojb)
        ojb = Nothing

    End Sub

    ''' <summary>
    ''' Rebuilds arr03G101La from 70 hard-coded rows after clearing it. Each group of ten shares an
    ''' iRow and an iGrade and walks the five iHNT bands, giving each band first for Dia 0..25, then
    ''' for Dia 26..100. No row assigns the iKangZheng bounds. Grade 1 has one group, iRow 19;
    ''' grades 2, 3 and 4 each have two, with iPuTongGJ 1 and then 0.
    ''' </summary>
    Public Sub Init03G101LaData()
        arr03G101La.Clear()
        ' As in Init03G101LaeData, the first row uses this object and every later row starts with
        ' New, so each entry is its own instance.
        Dim ojb As New CMaoGuData


        ''等级1
        ojb.iRow = 19
        ' Grade 1, iRow 19. iPuTongGJ is 1 in every grade 1 row, and Get03G101La's grade 1
        ' exemption still lets a PuTongGJ 0 call reach them. Both Dia rows of each iHNT band carry
        ' the same iMaoGu here.
        ojb.iCol = 3
        ojb.iMaoGu = 31
        ojb.iGrade = 1
        ' iCol advances with Dia inside each iHNT band: odd iCol values cover Dia 0..25, even ones
        ' Dia 26..100.
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 19
        ojb.iCol = 4
        ojb.iMaoGu = 31
        ojb.iGrade = 1
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 19
        ojb.iCol = 5
        ojb.iMaoGu = 27
        ojb.iGrade = 1
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 19
        ojb.iCol = 6
        ojb.iMaoGu = 27
        ojb.iGrade = 1
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 19
        ojb.iCol = 7
        ojb.iMaoGu = 24
        ojb.iGrade = 1
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 19
        ojb.iCol = 8
        ojb.iMaoGu = 24
        ojb.iGrade = 1
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 19
        ojb.iCol = 9
        ojb.iMaoGu = 22
        ojb.iGrade = 1
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 19
        ojb.iCol = 10
        ojb.iMaoGu = 22
        ojb.iGrade = 1
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 19
        ojb.iCol = 11
        ' iHNT 40..100 band, Dia 0..25: the (1, 20, 40, 0) example ends here with 20.
        ojb.iMaoGu = 20
        ojb.iGrade = 1
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 19
        ojb.iCol = 12
        ojb.iMaoGu = 20
        ojb.iGrade = 1
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing


        ''等级2
        ojb = New CMaoGuData
        ' Grade 2 with iPuTongGJ 1, iRow 20. Unlike grade 1, the Dia 26..100 row of each band has
        ' a larger iMaoGu: 42 against 39 for iHNT 0..24.
        ojb.iRow = 20
        ojb.iCol = 3
        ojb.iMaoGu = 39
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 20
        ojb.iCol = 4
        ojb.iMaoGu = 42
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 20
        ojb.iCol = 5
        ojb.iMaoGu = 34
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 20
        ojb.iCol = 6
        ojb.iMaoGu = 37
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 20
        ojb.iCol = 7
        ojb.iMaoGu = 30
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 20
        ojb.iCol = 8
        ojb.iMaoGu = 33
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 20
        ojb.iCol = 9
        ojb.iMaoGu = 27
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 20
        ojb.iCol = 10
        ojb.iMaoGu = 30
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 20
        ojb.iCol = 11
        ojb.iMaoGu = 25
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 20
        ojb.iCol = 12
        ojb.iMaoGu = 27
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing


        ' Grade 2 with iPuTongGJ 0, iRow 21. (2, 20, 30, 0) matches iCol 7 and returns 37, against
        ' 30 from iCol 7 of iRow 20 when PuTongGJ is 1.
        ojb = New CMaoGuData
        ojb.iRow = 21
        ojb.iCol = 3
        ojb.iMaoGu = 48
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 21
        ojb.iCol = 4
        ojb.iMaoGu = 53
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 21
        ojb.iCol = 5
        ojb.iMaoGu = 42
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 21
        ojb.iCol = 6
        ojb.iMaoGu = 46
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 21
        ojb.iCol = 7
        ojb.iMaoGu = 37
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 21
        ojb.iCol = 8
        ojb.iMaoGu = 41
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 21
        ojb.iCol = 9
        ojb.iMaoGu = 34
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 21
        ojb.iCol = 10
        ojb.iMaoGu = 37
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 21
        ojb.iCol = 11
        ojb.iMaoGu = 31
        ojb.iGrade = 2
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 21
        ojb.iCol = 12
        ojb.iMaoGu = 34
        ojb.iGrade = 2
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing



        '三.C=28
        ojb = New CMaoGuData
        ' Grade 3 with iPuTongGJ 1, iRow 22.
        ojb.iRow = 22
        ojb.iCol = 3
        ojb.iMaoGu = 46
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 4
        ojb.iMaoGu = 51
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 5
        ojb.iMaoGu = 40
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 6
        ojb.iMaoGu = 44
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 7
        ojb.iMaoGu = 36
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 8
        ojb.iMaoGu = 39
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 9
        ojb.iMaoGu = 33
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 10
        ojb.iMaoGu = 36
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 11
        ojb.iMaoGu = 30
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 12
        ojb.iMaoGu = 33
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ' 二三级
        ''等级3
        ojb = New CMaoGuData
        ' Grade 3 with iPuTongGJ 0, iRow 23. The (3, 28, 25, 0) example matches iCol 6 here and
        ' returns 55.
        ojb.iRow = 23
        ojb.iCol = 3
        ojb.iMaoGu = 58
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 4
        ojb.iMaoGu = 63
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 5
        ojb.iMaoGu = 50
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 6
        ojb.iMaoGu = 55
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 7
        ojb.iMaoGu = 45
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 8
        ojb.iMaoGu = 49
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 9
        ojb.iMaoGu = 41
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 10
        ojb.iMaoGu = 45
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 11
        ojb.iMaoGu = 37
        ojb.iGrade = 3
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 12
        ojb.iMaoGu = 41
        ojb.iGrade = 3
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing


        '.等级4
        ojb = New CMaoGuData
        ' Grade 4 reuses iRow 22 and 23 with iMaoGu values identical to grade 3, so grade 3 and
        ' grade 4 calls return equal results; only iGrade separates these rows.
        ojb.iRow = 22
        ojb.iCol = 3
        ojb.iMaoGu = 46
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 4
        ojb.iMaoGu = 51
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 5
        ojb.iMaoGu = 40
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 6
        ojb.iMaoGu = 44
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 7
        ojb.iMaoGu = 36
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 8
        ojb.iMaoGu = 39
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 9
        ojb.iMaoGu = 33
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 10
        ojb.iMaoGu = 36
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 11
        ojb.iMaoGu = 30
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 22
        ojb.iCol = 12
        ojb.iMaoGu = 33
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iPuTongGJ = 1
        arr03G101La.Add(ojb)
        ojb = Nothing


        ''等级4
        ojb = New CMaoGuData
        ' Grade 4 with iPuTongGJ 0. This is the final group; the list then holds the 70 rows that
        ' Write03G101LaData records as its count.
        ojb.iRow = 23
        ojb.iCol = 3
        ojb.iMaoGu = 58
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 4
        ojb.iMaoGu = 63
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 24
        ojb.iDownHNT = 0
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 5
        ojb.iMaoGu = 50
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 6
        ojb.iMaoGu = 55
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 29
        ojb.iDownHNT = 25
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 7
        ojb.iMaoGu = 45
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 8
        ojb.iMaoGu = 49
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 34
        ojb.iDownHNT = 30
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 9
        ojb.iMaoGu = 41
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 10
        ojb.iMaoGu = 45
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 39
        ojb.iDownHNT = 35
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 11
        ojb.iMaoGu = 37
        ojb.iGrade = 4
        ojb.iTopDia = 25
        ojb.iDownDia = 0
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing

        ojb = New CMaoGuData
        ojb.iRow = 23
        ojb.iCol = 12
        ojb.iMaoGu = 41
        ojb.iGrade = 4
        ojb.iTopDia = 100
        ojb.iDownDia = 26
        ojb.iTopHNT = 100
        ojb.iDownHNT = 40
        ojb.iPuTongGJ = 0
        arr03G101La.Add(ojb)
        ojb = Nothing
    End Sub

    ''' <summary>
    ''' Splits a path at its last DirectorySeparatorChar. With iDir it returns everything before
    ''' that separator; otherwise it returns the file name without the text from its last dot on.
    ''' Example: for C:\app\bin\x.exe the last separator is at position 11, so iDir gives Mid(s, 1,
    ''' 10) = C:\app\bin. iFile finds the dot at position 13 and gives Mid(s, 12, 1) = x.
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim sRet As String = ""
        Dim FIndex, IRet As Integer

        ' InStrRev with a start of -1 searches from the end, so FIndex is the 1-based position of
        ' the last separator. Only DirectorySeparatorChar is searched for, not the alternate
        ' separator.
        FIndex = InStrRev(sDirFile, IO.Path.DirectorySeparatorChar, -1, CompareMethod.Text)
        ' A path with no separator, including an empty string, gives FIndex 0 and an empty result
        ' for both iDir and iFile.
        If FIndex <= 0 Then Return ""
        If iType = DirOrFile.iDir Then
            ' The separator itself is dropped, so the directory has no trailing separator; the
            ' callers here append a backslash and a file name.
            Return Mid(sDirFile, 1, FIndex - 1)
        End If
        ' The full name after the separator, returned as-is when the path contains no dot.
        sRet = Mid(sDirFile, FIndex + 1, sDirFile.Length - FIndex)
        ' IRet is the last dot anywhere in the path, so only the final extension is removed:
        ' a.b.txt yields a.b.
        IRet = InStrRev(sDirFile, ".", -1, CompareMethod.Text)
        If IRet <= 0 Then Return sRet
        ' The length IRet - FIndex - 1 runs from just after the separator to just before the dot;
        ' for x.exe that is 13 - 11 - 1 = 1 character.
        Return Mid(sDirFile, FIndex + 1, IRet - FIndex - 1)
    End Function

    ''' <summary>
    ''' Chooses GetDirOrFile's result: iDir returns the directory part, and any other value,
    ''' including iFile, returns the bare file name.
    ''' </summary>
    Public Enum DirOrFile
        iDir = 1
        iFile = 2
    End Enum

End Class
