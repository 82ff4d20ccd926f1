Option Strict Off
Option Explicit On

''' <summary>
''' Registration, trial period and version check. A copy is registered only when the licence
''' server accepts the stored name and key; an unregistered copy is the trial edition.
''' </summary>
Module Licence
    ''' <summary>Days from the first start that the trial edition may use 自動作成.</summary>
    Public Const TrialDays As Integer = 30
    Public Const HomePage As String = "http://www.vendor.example/"
    ''' <summary>Where VerUp asks for the newest version unless the setting VerUp/Address names another.</summary>
    Public Const VerUpAddress As String = HomePage & "version.txt"

    ''' <summary>The registered name, else the login user's name.</summary>
    Public UserName As String
    ''' <summary>True for a registered copy.</summary>
    Public RightUserF As Boolean
    ''' <summary>False for the trial edition: no output, no saving after an assignment.</summary>
    Public UsableA As Boolean
    ''' <summary>False once the trial period is over: no 自動作成.</summary>
    Public UsableB As Boolean
    ''' <summary>True for a server installation, which hides the update and registration items.</summary>
    Public ServerF As Boolean

    ''' <summary>
    ''' Reads the installation kind and the stored registration, checks the registration with the
    ''' licence server, records the first start and works out the flags.
    ''' </summary>
    Public Sub GetID()
        ServerF = CBool(GetSetting(ProjectSubFolder, "ID", "ServerF", "False"))
        Dim First As String = GetSetting(ProjectSubFolder, "ID", "FirstDay", "")
        If First = "" Then
            First = Today.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
            SaveSetting(ProjectSubFolder, "ID", "FirstDay", First)
        End If
        Dim N As String = GetSetting(ProjectSubFolder, "Product", "UserName", "")
        Dim K As String = GetSetting(ProjectSubFolder, "Product", "ProductKey", "")
        RightUserF = N <> "" AndAlso LicenceServer.Accepts(N, K)
        If RightUserF Then UserName = N Else UserName = Environment.UserName
        UsableA = RightUserF
        UsableB = RightUserF OrElse (Today - Date.ParseExact(First, "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)).Days < TrialDays
    End Sub

    ''' <summary>
    ''' Asks for the user name and product key and registers them if the licence server accepts
    ''' them; otherwise says the registration failed and stores nothing.
    ''' </summary>
    Public Sub InputProduct()
        Dim N As String = InputBox("使用者名を入力してください。", "製品の登録", UserName)
        If N = "" Then Exit Sub
        Dim K As String = InputBox("プロダクトキーを入力してください。", "製品の登録")
        If K = "" Then Exit Sub
        If LicenceServer.Accepts(N, K) Then
            SaveSetting(ProjectSubFolder, "Product", "UserName", N)
            SaveSetting(ProjectSubFolder, "Product", "ProductKey", K)
            GetID()
            MsgOkI("製品の登録が完了しました。")
        Else
            MsgOkE("製品の登録に失敗しました。" & vbCrLf & "使用者名とプロダクトキーを確認してください。")
        End If
    End Sub

    ''' <summary>After confirmation, removes the stored registration and works the flags out again.</summary>
    Public Sub InputRemoveNo()
        If MsgBox("製品の登録を取り消しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AppName) <> MsgBoxResult.Yes Then Exit Sub
        SaveSetting(ProjectSubFolder, "Product", "UserName", "")
        SaveSetting(ProjectSubFolder, "Product", "ProductKey", "")
        GetID()
        MsgOkI("製品の登録を取り消しました。")
    End Sub

    Public Sub DisplayVersion()
        MsgOkI(AppName & "  Ver " & FileVer & vbCrLf & vbCrLf & "使用者：" & UserName & " 様")
    End Sub

    ''' <summary>
    ''' Asks the update server for the newest version (the first line of its answer) and compares
    ''' it with FileVer. A newer one is always announced; Silent keeps quiet about being up to date
    ''' and about a failed check.
    ''' </summary>
    Public Sub VerUp(ByVal Silent As Boolean)
        Dim V As String
        Try
            Using W As New System.Net.WebClient()
                V = W.DownloadString(GetSetting(ProjectSubFolder, "VerUp", "Address", VerUpAddress)).Split(vbLf)(0).Trim()
            End Using
        Catch ex As Exception
            If Not Silent Then MsgOkE("最新版を確認できませんでした。" & vbCrLf & ex.Message)
            Exit Sub
        End Try
        If Val(V) > Val(FileVer) Then
            If MsgBox("最新版 Ver " & V & " が公開されています（お使いの版は Ver " & FileVer & "）。" & vbCrLf &
                      "ホームページを開きますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, AppName) = MsgBoxResult.Yes Then
                System.Diagnostics.Process.Start(HomePage)
            End If
        ElseIf Not Silent Then
            MsgOkI("お使いの Ver " & FileVer & " は最新版です。")
        End If
    End Sub

    ''' <summary>Checks for a newer version at start when 起動時に最新版を確認 is on and this is no server installation.</summary>
    Public Sub StartVerUp()
        If FormMain.mnuHelpStartVerUp.Checked And Not ServerF Then VerUp(True)
    End Sub
End Module
