Option Strict Off
Option Explicit On

''' <summary>
''' Shared helpers: message boxes, sequential text files, string and number helpers, paths and
''' settings, and form and grid layout.
''' </summary>
Partial Module VBAll

#Region "Messages"

    ''' <summary>Shows an unhandled error in a box. It never throws, so the program keeps running.</summary>
    Public Sub SystemError(ByVal ex As Exception)
        Try
            MsgBox("エラーが発生しました。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, AppName)
        Catch
        End Try
    End Sub

    Public Sub MsgOkE(ByVal M As String)
        MsgBox(M, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, AppName)
    End Sub

    Public Sub MsgOkI(ByVal M As String)
        MsgBox(M, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, AppName)
    End Sub

#End Region

#Region "Sequential text files"

    ''' <summary>
    ''' The open writer and reader. Files hold one value a line in UTF-8; numbers are written in
    ''' the invariant culture so they read back the same on any machine.
    ''' </summary>
    Private SW As IO.StreamWriter, SR As IO.StreamReader
    Private ReadOnly IC As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

    Public Sub swOpen(ByVal P As String, ByVal A As Boolean)
        SW = New IO.StreamWriter(P, A, New Text.UTF8Encoding(False))
    End Sub

    Public Sub swWriteData(ByVal S As String)
        SW.WriteLine(S)
    End Sub

    Public Sub swWriteData(ByVal S As Integer)
        SW.WriteLine(S.ToString(IC))
    End Sub

    Public Sub swWriteData(ByVal S As Boolean)
        SW.WriteLine(S.ToString(IC))
    End Sub

    Public Sub swWriteData(ByVal S As Single)
        SW.WriteLine(S.ToString("R", IC))
    End Sub

    ''' <summary>Writes a text line; it reads back whole through srReadData(String), like swWriteData.</summary>
    Public Sub swWriteLine(ByVal S As String)
        SW.WriteLine(S)
    End Sub

    ''' <summary>Closes the writer if one is open; safe to call from a Catch block.</summary>
    Public Sub swClose()
        If SW Is Nothing Then Exit Sub
        Try
            SW.Close()
        Finally
            SW = Nothing
        End Try
    End Sub

    ''' <summary>Opens P for reading; throws when the file is missing.</summary>
    Public Sub srOpen(ByVal P As String)
        SR = New IO.StreamReader(P, Text.Encoding.UTF8, True)
    End Sub

    ''' <summary>Returns the next line; throws at the end of the file.</summary>
    Private Function srReadLine() As String
        Dim S As String = SR.ReadLine()
        If S Is Nothing Then Throw New IO.EndOfStreamException()
        Return S
    End Function

    Public Sub srReadData(ByRef S As String)
        S = srReadLine()
    End Sub

    Public Sub srReadData(ByRef S As Integer)
        S = Integer.Parse(srReadLine(), IC)
    End Sub

    Public Sub srReadData(ByRef S As Boolean)
        S = Boolean.Parse(srReadLine())
    End Sub

    Public Sub srReadData(ByRef S As Single)
        S = Single.Parse(srReadLine(), IC)
    End Sub

    ''' <summary>Closes the reader if one is open; safe to call from a Catch block.</summary>
    Public Sub srClose()
        If SR Is Nothing Then Exit Sub
        SR.Close()
        SR = Nothing
    End Sub

#End Region

#Region "Strings and numbers"

    ''' <summary>Returns the text before the first comma and removes it and the comma from S.</summary>
    Public Function ReadStr(ByRef S As String) As String
        Dim I As Integer = InStr(S, ",")
        If I = 0 Then
            ReadStr = S
            S = ""
        Else
            ReadStr = Left(S, I - 1)
            S = Mid(S, I + 1)
        End If
    End Function

    ''' <summary>
    ''' Cuts S to L half-width cells. ASCII and half-width katakana take one cell, every other
    ''' character two; a character that would pass L is dropped.
    ''' </summary>
    Public Function UStr(ByVal S As String, ByVal L As Integer) As String
        Dim N, W As Integer
        If S Is Nothing Then Return ""
        For N = 0 To S.Length - 1
            Dim C As Char = S(N)
            If AscW(C) < &H80 OrElse (C >= ChrW(&HFF61) AndAlso C <= ChrW(&HFF9F)) Then
                W = W + 1
            Else
                W = W + 2
            End If
            If W > L Then Return S.Substring(0, N)
        Next
        Return S
    End Function

    ''' <summary>N right-aligned in L characters.</summary>
    Public Function UInt(ByVal N As Integer, ByVal L As Integer) As String
        Return CStr(N).PadLeft(L)
    End Function

    ''' <summary>The leading number of S as an integer; 0 for blank or non-numeric text.</summary>
    Public Function IVal(ByVal S As String) As Integer
        Return CInt(Val(S))
    End Function

    Public Sub Swap(ByRef A As Integer, ByRef B As Integer)
        Dim T As Integer = A
        A = B
        B = T
    End Sub

    ''' <summary>
    ''' Forces T to a whole number within Min..Max: blank or low text becomes Min, high text Max.
    ''' X is 0 at every call (whole numbers).
    ''' </summary>
    Public Sub CheckTextLeave(ByRef T As String, ByVal Min As Integer, ByVal Max As Integer, ByVal X As Integer)
        T = CStr(Math.Min(Math.Max(IVal(T), Min), Max))
    End Sub

#End Region

#Region "Paths and settings"

    ''' <summary>The exe's folder; Sample.galbetia and the help file sit there.</summary>
    Public SysPath As String
    ''' <summary>The per-user folder for GALBETIA.dat.</summary>
    Public LocalAppDataPath As String
    ''' <summary>The folder the file dialogs start in.</summary>
    Public LocalUserDataPath As String
    ''' <summary>The application name under which GetSetting/SaveSetting keep the settings.</summary>
    Public ProjectSubFolder As String = ProjectName
    Public HelpFile As String
    ''' <summary>True once LoadCond has run, so SaveCond may write GALBETIA.dat.</summary>
    Public LoadIniF As Boolean
    ''' <summary>True while an in-cell editor of a grid is open.</summary>
    Public TextF As Boolean

    ''' <summary>Sets the program's folders; the per-user data folder is created here.</summary>
    Public Sub GetAppPath()
        SysPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar)
        LocalAppDataPath = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), ProjectSubFolder)
        IO.Directory.CreateDirectory(LocalAppDataPath)
        LocalUserDataPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
    End Sub

    ''' <summary>
    ''' Registers extension E to open with this exe for the current user. Any failure is ignored.
    ''' </summary>
    Public Sub CheckExt(ByVal E As String)
        Try
            Dim ProgID As String = ProjectSubFolder & E
            Dim Exe As String = Reflection.Assembly.GetExecutingAssembly().Location
            Using K = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes\" & E)
                K.SetValue("", ProgID)
            End Using
            Using K = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes\" & ProgID & "\shell\open\command")
                K.SetValue("", """" & Exe & """ ""%1""")
            End Using
        Catch
        End Try
    End Sub

    Public Function GetKeyInt(ByVal S As String, ByVal K As String, ByVal D As Integer) As Integer
        Return IVal(GetSetting(ProjectSubFolder, S, K, CStr(D)))
    End Function

    Public Sub SetKeyInt(ByVal S As String, ByVal K As String, ByVal V As Integer)
        SaveSetting(ProjectSubFolder, S, K, CStr(V))
    End Sub

    ''' <summary>
    ''' Restores the window's place and size saved by SaveForm under section S (the form's name
    ''' when S is Nothing). A form never saved keeps its own place and size.
    ''' </summary>
    Public Sub LoadForm(ByVal F As Form, Optional ByVal S As String = Nothing)
        If S Is Nothing Then S = F.Name
        If GetSetting(ProjectSubFolder, S, "Left", "") = "" Then Exit Sub
        F.StartPosition = FormStartPosition.Manual
        F.SetBounds(GetKeyInt(S, "Left", F.Left), GetKeyInt(S, "Top", F.Top), GetKeyInt(S, "Width", F.Width), GetKeyInt(S, "Height", F.Height))
    End Sub

    ''' <summary>Saves the window's place and size under section S; a minimized or maximized window keeps its normal bounds.</summary>
    Public Sub SaveForm(ByVal F As Form, Optional ByVal S As String = Nothing)
        If S Is Nothing Then S = F.Name
        Dim R As Rectangle = If(F.WindowState = FormWindowState.Normal, F.Bounds, F.RestoreBounds)
        SetKeyInt(S, "Left", R.Left)
        SetKeyInt(S, "Top", R.Top)
        SetKeyInt(S, "Width", R.Width)
        SetKeyInt(S, "Height", R.Height)
    End Sub

#End Region

#Region "Form helpers"

    ''' <summary>
    ''' Moves combo B over the N-th run of □ in check box C's text, centred on the run and the
    ''' full-width spaces around it, so the combo reads as part of the sentence. C and B share a
    ''' parent.
    ''' </summary>
    Public Sub AdjustControl(ByVal C As CheckBox, ByVal B As ComboBox, Optional ByVal N As Integer = 1)
        Dim T As String = C.Text
        Dim I As Integer = 0, J As Integer, K As Integer
        For K = 1 To N
            I = T.IndexOf("□"c, I)
            If I < 0 Then Exit Sub
            J = I
            Do While J < T.Length AndAlso (T(J) = "□"c OrElse T(J) = "　"c)
                J = J + 1
            Loop
            If K < N Then I = J
        Next
        Do While I > 0 AndAlso T(I - 1) = "　"c
            I = I - 1
        Loop
        Dim TF As TextFormatFlags = TextFormatFlags.NoPadding Or TextFormatFlags.SingleLine
        Dim X0 As Integer = TextRenderer.MeasureText(T.Substring(0, I), C.Font, Size.Empty, TF).Width
        Dim W As Integer = TextRenderer.MeasureText(T.Substring(I, J - I), C.Font, Size.Empty, TF).Width
        ' The check glyph and its gap come before the text.
        Dim G As Integer
        Using GR As Graphics = C.CreateGraphics()
            G = CheckBoxRenderer.GetGlyphSize(GR, VisualStyles.CheckBoxState.UncheckedNormal).Width + 4
        End Using
        B.Left = C.Left + G + X0 + (W - B.Width) \ 2
        B.Top = C.Top + (C.Height - B.Height) \ 2
        B.BringToFront()
    End Sub

    ''' <summary>
    ''' The width of D's form that shows the row headers and every column, no wider than the MDI
    ''' client area (for an MDI child) or the screen's working area.
    ''' </summary>
    Public Function GetFormWidth(ByVal D As DataGridView) As Integer
        Dim F As Form = D.FindForm()
        Dim W As Integer = D.RowHeadersWidth + SystemInformation.VerticalScrollBarWidth + 4
        Dim Col As DataGridViewColumn
        For Each Col In D.Columns
            If Col.Visible Then W = W + Col.Width
        Next
        W = W + F.Width - F.ClientSize.Width
        Dim MaxW As Integer
        If F.MdiParent IsNot Nothing Then
            MaxW = F.MdiParent.ClientSize.Width - 4
        Else
            MaxW = Screen.FromControl(F).WorkingArea.Width
        End If
        Return Math.Min(W, MaxW)
    End Function

    ''' <summary>The column width that fits header text T and N characters of ScreenFont.</summary>
    Public Function GetCellWidth(ByVal T As String, ByVal N As Integer) As Integer
        Return Math.Max(N * CharWidth, TextRenderer.MeasureText(T, ScreenFont).Width + CharWidth)
    End Function

    ''' <summary>
    ''' The grid style the data forms share: no new-row line, no built-in cell editing (the forms
    ''' edit through their own overlays) and no row resizing by the user.
    ''' </summary>
    Public Sub SetDGVStyle(ByVal D As DataGridView)
        With D
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeRows = False
            .EditMode = DataGridViewEditMode.EditProgrammatically
            ' Mono ignores EditProgrammatically; ReadOnly keeps its own cell editor shut.
            .ReadOnly = True
            ' Mono fixes these fonts when the grid is made, so they take the grid's font here.
            .DefaultCellStyle.Font = .Font
            .ColumnHeadersDefaultCellStyle.Font = .Font
            .RowHeadersDefaultCellStyle.Font = .Font
            ' The rows and the column headers get the height .NET gives them; Mono keeps the first
            ' heights and draws no text that does not fit. SetTitleDH sets its own header height later.
            .RowTemplate.Height = .Font.Height + 9
            .ColumnHeadersHeight = .Font.Height + 9
        End With
    End Sub

#End Region

End Module
