''' <summary>
''' Holds the closed regions found by cls_CreateHome as POLYEHOME entries and keeps them distinct.
''' AddPolyeHome rejects a region with the same segment set as a stored one; otherwise it raises
''' iFlag on each of the region's segments, which CreateHome uses to limit seeding. RomvePolyeHome
''' runs after all regions are added and drops those that bWaiBaoPolygon reports.
''' </summary>
<Serializable()> Public Class cls_PolyeHomes
    Public PolyeHome As ArrayList
    Sub New()
        Me.PolyeHome = New ArrayList
    End Sub

    Public Sub SetDrawMode(ByVal DrawMode As cls_Base.GraphicDrawMode)
        For Each obj As POLYEHOME In Me.PolyeHome
            obj.DrawMode = DrawMode
        Next
    End Sub
    ''' <summary>
    ''' Returns the same list object as the PolyeHome field, so callers that Clear or Add through it
    ''' change this collection.
    ''' </summary>
    Public ReadOnly Property arrPolyeHome() As ArrayList
        Get
            Return Me.PolyeHome
        End Get
    End Property
    Public Sub AddPolyeHome(ByVal Home As POLYEHOME)
        '判断有没有重复
        For Each polyhome As POLYEHOME In Me.PolyeHome
            If polyhome.arrObj.Count = Home.arrObj.Count Then
                If Me.blnHomeSame(polyhome, Home) Then
                    Exit Sub
                End If
            End If
        Next
        ' Only new regions are counted, so a duplicate leaves iFlag unchanged.
        For Each Obj As Object In Home.arrObj
            If Obj.GetType Is GetType(LINESEG) Then
                CType(Obj, LINESEG).iFlag += 1
            ElseIf Obj.GetType Is GetType(ARCSEG) Then
                CType(Obj, ARCSEG).iFlag += 1
            End If
        Next
        Me.PolyeHome.Add(Home)
    End Sub
    Public Sub RomvePolyeHome()
        Dim RemoveArr As New ArrayList()
        For Each ph As POLYEHOME In Me.PolyeHome
            If bWaiBaoPolygon(ph) Then
                RemoveArr.Add(ph)
            End If
        Next
        ' Removal waits for a second loop because an ArrayList cannot be changed while For Each is
        ' enumerating it.
        For Each ph As POLYEHOME In RemoveArr
            Me.PolyeHome.Remove(ph)
        Next
    End Sub
    ''' <summary>
    ''' Reports clsH for removal as soon as one other region has none of its vertices or edge
    ''' midpoints for which clsH.Insidepolygon returns 2. Midpoints are taken only between
    ''' consecutive points, not from the last point back to the first. With no other region stored
    ''' it returns False, and regions already chosen for removal still take part in the test.
    ''' </summary>
    Private Function bWaiBaoPolygon(ByRef clsH As POLYEHOME) As Boolean
        Dim lngCross As Integer
        Dim A() As PointF
        Dim aTmp() As PointF
        Dim p As PointF
        Dim I, N As Integer
        Dim bFindHome As Boolean
        clsH.GetPolygonPoints(A, 2)
        bFindHome = False
        For Each home As POLYEHOME In Me.PolyeHome
            If Not home Is clsH Then
                home.GetPolygonPoints(aTmp, 2)
                N = aTmp.GetLength(0)
                bFindHome = False
                For I = 0 To N - 1
                    p = aTmp(I)
                    lngCross = clsH.Insidepolygon(A, p)
                    If lngCross = 2 Then
                        bFindHome = True
                        Exit For
                    End If
                    If I < N - 1 Then
                        p.X = (aTmp(I).X + aTmp(I + 1).X) / 2
                        p.Y = (aTmp(I).Y + aTmp(I + 1).Y) / 2
                        lngCross = clsH.Insidepolygon(A, p)
                        If lngCross = 2 Then
                            bFindHome = True
                            Exit For
                        End If
                    End If
                Next
                '(包括边框上的)外包
                If Not bFindHome Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    Private Function blnHomeSame(ByRef clsH As POLYEHOME, ByRef clsH1 As POLYEHOME) As Boolean
        If clsH.arrObj.Count <> clsH1.arrObj.Count Then
            Return False
        End If
        For Each obj As Object In clsH.arrObj
            If Not clsH1.arrObj.Contains(obj) Then
                Return False
            End If
        Next
        Return True
    End Function
End Class
