Option Strict Off
Option Explicit On

''' <summary>
''' Import from the timetable program (the ファイル menu's mnuFileTT). Its .ttd, .ttm and .tt1 files
''' are read in the stand-in layout of stubs/sample.ttd, one value a line through srReadData: a
''' version line starting with TTXVer (free text may follow); the teacher count and names; the
''' class count and names; the subject count and names; then for each class, weekday 1 to 7 and
''' period 1 to 10, the number of the teacher who teaches it then (0 for none).
''' </summary>
Module TTX

    Const TTXVer As String = "TTX 1"

    ''' <summary>
    ''' The names read, each from index 1, and the teacher number of (class, weekday, period).
    ''' </summary>
    Dim XT(), XC(), XS() As String
    Dim XTable(,,) As Integer

    ''' <summary>
    ''' MenuNo 1 (ラベル名) starts a new data set from the names; MenuNo 2 (時間割) resolves the 授
    ''' and 監 room codes. OkF tells the caller whether anything was imported.
    ''' </summary>
    Public Sub LoadTTX()
        Try
            ReadTTX()
        Catch
            srClose()
            MsgOkE("時間割のファイルとして読めません。" & vbCrLf & FileNameTTX)
            OkF = False
            Exit Sub
        End Try

        If MenuNo = 1 Then
            If UBound(XT) > MT Or UBound(XC) > MC Or UBound(XS) > MS Then
                MsgOkE("教師は" & MT & "人、教室は" & MC & "室、科目は" & MS & "科目までです。")
                OkF = False
                Exit Sub
            End If
            SetLabelTTX()
        Else
            SetTableTTX()
        End If
        WriteF = True
        OkF = True
    End Sub

    Private Sub ReadTTX()
        Dim S As String = ""
        Dim k, D, H As Integer

        srOpen(FileNameTTX)
        srReadData(S)
        If Not S.StartsWith(TTXVer) Then Throw New FormatException()
        ReadNames(XT)
        ReadNames(XC)
        ReadNames(XS)
        ReDim XTable(UBound(XC), 7, 10)
        For k = 1 To UBound(XC)
            For D = 1 To 7
                For H = 1 To 10
                    srReadData(XTable(k, D, H))
                    If XTable(k, D, H) < 0 Or XTable(k, D, H) > UBound(XT) Then Throw New FormatException()
                Next
            Next
        Next
        srClose()
    End Sub

    Private Sub ReadNames(ByRef A() As String)
        Dim N, k As Integer
        srReadData(N)
        If N < 0 Then Throw New FormatException()
        ReDim A(N)
        For k = 1 To N
            srReadData(A(k))
        Next
    End Sub

    ''' <summary>
    ''' Teachers, classes (as exam rooms) and subjects become the name lists of a new, unnamed data
    ''' set; the other teacher columns are blank, as an emptied grid row reads back.
    ''' </summary>
    Private Sub SetLabelTTX()
        Dim k, m As Integer

        ClearGALBETIA()
        FileName = ""
        NT = UBound(XT)
        For k = 1 To NT
            TName(k, jtName) = XT(k)
            For m = 1 To jnT
                TName(k, m) = ""
            Next
        Next
        NC = UBound(XC)
        For k = 1 To NC
            CName(k, jcName) = XC(k)
        Next
        NS = UBound(XS)
        For k = 1 To NS
            SName(k, 0) = XS(k)
        Next
        SetDH()
        SetCourse() : SetGroupC() : SetTime()
        SetKOrder() : SetGroupT() : SetTPara() : SetTRoom()
        SetMainCaption()
    End Sub

    ''' <summary>
    ''' A room cell holding -(40000 + d*100 + h) marks as 授業 the teacher who teaches the room's
    ''' class at weekday d, period h; -(50000 + d*100 + h) places that teacher as the proctor.
    ''' Either only where the teacher's cell is empty.
    ''' </summary>
    Private Sub SetTableTTX()
        Dim C, D, H, k, P, X, T As Integer

        For C = 1 To NX
            X = Array.IndexOf(XC, CName(C, jcName), 1)
            If X > 0 Then
                For D = 1 To ND
                    For H = 1 To DayHour(D)
                        P = -CTable(C, D, H)
                        If P > 40000 And P < 60000 Then
                            T = 0
                            k = XTable(X, (P Mod 10000) \ 100, P Mod 100)
                            If k > 0 Then
                                For T = NT To 1 Step -1
                                    If TName(T, jtName) = XT(k) Then Exit For
                                Next
                            End If
                            If T > 0 AndAlso TTable(T, D, H) = 0 Then
                                If P < 50000 Then
                                    TTable(T, D, H) = cJugyou
                                Else
                                    PushDown(C, T, D, H)
                                End If
                            End If
                        End If
                    Next
                Next
            End If
        Next
    End Sub

End Module
