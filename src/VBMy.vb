' Holds the application-wide limits, field-index constants, shared data arrays and settings, plus
' helpers for file dialogs, the save prompt, the recent-file list and the main caption. The dialog
' and prompt helpers report success through the shared OkF flag rather than a return value, so
' callers must read OkF right after each call. On Yes, QuerySaveGALBETIA calls OverWriteGALBETIA,
' which asks for a name through InputSaveFileName only when FileName is empty, then saves and
' refreshes the caption. Each dialog that ends with OK stores the chosen folder in
' LocalUserDataPath, so the next dialog opens there.
Option Strict Off
Option Explicit On

Module VBMy
    '2007.06.06  8.07用に仮作成 Ver 8.02のFSRから作成
    '2007.06.30  文字列置換を加える
    '2007.08.26  たすき掛けの計算を変更する
    '2007.09.04  印刷用の定数を変更する
    '2007.09.13  MaxKomaを加える
    '2010.09.06  "超"を除く

    '定数
	
    'app.info
    Public Const AppName As String = "監督番"
    Public Const FileVer As String = "8.17"
    Public Const GALBETIAOkVer As String = "8.17"
    Public Const VerMajor As String = "8"
    Public Const ProjectName As String = "Kantokuban"
    Public Const ProductID As String = "0308-8906"
    Public Const ProjectNo As Integer = 3 '時間割作成のないパターン

	''' <summary>
	''' These are upper bounds, and VB arrays run from 0 to the bound, so for example RName(MR, jnR)
	''' has 31 by 2 elements.
	''' </summary>
	Public Const MR As Integer = 30 'Max 教室 CFSR.cls
	Public Const MG As Integer = 30 'Max グループ CFSR.cls
	Public Const MS As Integer = 300 'Max 科目 CFSR.cls
	Public Const MC As Integer = 100 'Max クラス CFSR.cls
	Public Const MT As Integer = 200 'Max 教員 CFSR.cls
	Public Const MDay As Integer = 10 'Max 曜日 MaxData.cls

	Public Const MHour As Integer = 10 'Max 時限 MaxData.cls

    Public Const MX As Integer = 105 'Max クラス MaxData.cls
    Public Const ML As Integer = 93 'Max コマ MaxData.cls

    Public Const MDH As Integer = 100 'Max コマ GALBETIA.bas

    Public Const MCTL As Integer = 200 'Max 教員 CFSR.cls

    '印刷
    Public Const MDTT As Integer = 7
    Public Const MHTT As Integer = 10 'クラス

    '入力桁数
	Public Const LenR As Integer = 10
	Public Const LenG As Integer = 10
	Public Const LenS As Integer = 8
	Public Const LenT As Integer = 8
	Public Const LenC As Integer = 4
	Public Const LenD As Integer = 8
	
    'File
	Public Const MFile As Integer = 7
	
    'コマ選択
	Public Const DoMax As Integer = 100
	
    '入力用
	Public Const JDT As Integer = 2 'dtpの日付間隔
	
    'コマ移動
    Public Const MMove As Integer = 100 '移動できる最大コマ数

    'Form
    'CodeConst.bas
    Public Const SD As Integer = -30000
    Public Const cTantou As Integer = -30001
    Public Const cJugyou As Integer = -30006
	
	''' <summary>
	''' FormDataA runs from 0 to NFormData. The pData and pTable codes 1 to 9 pick its entries, and
	''' cFormUpKoma and cFormResult continue the numbering at 10 and 11.
	''' </summary>
	Public Const NFormData As Integer = 9
	Public FormDataA(NFormData) As FormData
    Public ActiveFormDataNo As Integer
	
	Public Const pDataR As Integer = 1
	Public Const pDataG As Integer = 2
	Public Const pDataS As Integer = 3
	Public Const pDataT As Integer = 4
	Public Const pDataC As Integer = 5
	Public Const pDataD As Integer = 6
    Public Const pDataL As Integer = 7
	Public Const pTableT As Integer = 8
	Public Const pTableC As Integer = 9
    Public Const cFormUpKoma As Integer = 10
    Public Const cFormResult As Integer = 11

    Public NormalColor As Color = Color.Blue
    Public BackColor As Color = Color.White
    Public FixColor As Color = Color.Red
    Public MarkColor As Color = Color.Yellow
    Public PropertyColor As Color = Color.Lime

    '印刷
    Public Const NoPrint As String = "印刷できるものはありません。"
    Public Const NoOut As String = "出力できるものはありません。"
	Public Const ErrPrinter As String = "プリンターを接続し、プリンターの設定を行ってください。"
    Public BitMapA As Bitmap
    Public GraphicsA As Graphics
    Public PrinterObject As Printing.PrintPageEventArgs
    Public PageSetting As New Printing.PageSettings

    '変数
    Public KX As Integer, KXF As Boolean, DA As Integer, DB As Integer, IA As Integer, IB As Integer, JA As Integer, JB As Integer
    Public MenuNo As Integer '表示中のメニュー
	Public PA As Integer '時間割の年度
	Public PB As Integer '時間割の学期
    Public NR As Integer '教室数 Ver8.05でクラスから移動
    Public NG As Integer '基本グループ数
    Public NS As Integer '科目数
    Public NC As Integer 'クラス数
    Public NT As Integer '教員数
    Public ND As Integer '曜日数
    Public NL As Integer 'コマ数
    Public NX As Integer
    Public NDH As Integer
    Public NAux As Integer
    Public PassP As Integer
    Public CancelP As Integer
    Public ExecutingF As Boolean '実行中
    Public SettingF As Boolean
    Public WriteF As Boolean, OkF As Boolean
    Public AllPrintF As Boolean, ToolbarF As Boolean
    Public MakedF As Boolean

    Public FileNameTTX As String
    Public FileName As String
	Public SubTitle As String
    Public DataErrorDisplayF As Boolean = True
    Public TCountF As Boolean = True

    Public JustifyNo As Integer '1:Justify実行　2:Verify実行　3:Marking 実行中
    Public Const cJustify As Integer = 1
    Public Const cVerify As Integer = 2
    Public Const cMarking As Integer = 3

    Public DMinCheckF As Boolean
    Public ReDrawMarkF As Boolean

    '印刷
    Public CharWidth As Integer, CharHeight As Integer
    Public Const DotX1 As Integer = 1
    Public Const DotX2 As Integer = 2
    Public Const DotX3 As Integer = 3
    Public Const DotX5 As Integer = 5
    Public Const DotX6 As Integer = 6
    Public Const DotX7 As Integer = 7

    Public Const DotY1 As Integer = 1
    Public Const DotY2 As Integer = 2
    Public Const DotY3 As Integer = 3
    Public Const DotY5 As Integer = 5
    Public Const DotY6 As Integer = 6
    Public Const DotY7 As Integer = 7


    Public PaperKind As String, Landscape As Boolean
    Public MarginLeftM, MarginTopM, MarginBottomM, MarginRightM As Integer 'Milimeter
	Public MarginLeft As Single, MarginTop As Single, MarginBottom As Single, MarginRight As Single ' Unit=0.01inch
    Public MarginHead As Single ' Unit=0.01inch
    Public PrintCharW As Single, PrintCharH As Single
    Public PrintRowN As Integer, PrintColN As Integer
    Public ScreenFontName As String, ScreenFontSize As Single
    Public ScreenFont As New Drawing.Font("ＭＳ ゴシック", 9)
    Public PrinterFontName As String, PrinterFontSize As Single
    Public TitleFontName As String, TitleFontSize As Single
    Public TitleHeight As Single
    Public HTimeF As Boolean, HNameF As Boolean, HTitleF As Boolean, HDateF As Boolean, HPageF As Boolean
    Public PageN As Integer, PageNo As Integer
    Public HTitle As String, HText As String
    Public HeaderF As Boolean, KeisenF As Boolean
    Public PrintClipF As Boolean = False
    Public KamokuF As Boolean = False, KamokuAllF As Boolean = True
    Public JikokuF As Boolean = False, JikokuAllF As Boolean = True
    ''' <summary>
    ''' Both arrays are sized by NFormData, the same bound as FormDataA.
    ''' </summary>
    Public KomaLenF(NFormData) As Boolean, KomaLen(NFormData) As Integer
    Public NFile As Integer

    ''' <summary>
    ''' UserFileName holds the recent-file list in slots 1 to MFile, most recent first; SetFileName
    ''' never writes slot 0.
    ''' </summary>
    Public UserFileName(MFile) As String, SDateTime As Date, EDateTime As Date
    ''' <summary>
    ''' Index 0 is a blank placeholder, so day numbers 1 to 7 map straight to 月 through 日.
    ''' </summary>
    Public DayName() As String = {"", "月", "火", "水", "木", "金", "土", "日"}
    ''' <summary>
    ''' Period labels 1 to 9 are full-width digits, while HourName(10) is the half-width "10".
    ''' </summary>
    Public HourName() As String = {"", "１", "２", "３", "４", "５", "６", "７", "８", "９", "10"}

    Public Structure ParaType
        ''' <summary>
        ''' CheckF and CheckV stay Nothing until Initialize runs, and CopyPara indexes both, so each
        ''' instance needs Initialize first.
        ''' </summary>
        Public CheckF() As Boolean
        Public CheckV() As Integer
        Public YearNF As Boolean
        Public YearN As Integer
        Public YearAuxF As Boolean
        Public NowNF As Boolean
        Public NowN As Integer
        Public NowAuxF As Boolean
        Public YearTimeF As Boolean
        Public YearTime As Integer
        Public NowTimeF As Boolean
        Public NowTime As Integer
        Public DTotF As Boolean
        Public DTot As Integer
        Public DContF As Boolean
        Public DCont As Integer
        Public DContNF As Boolean
        Public DContN As Integer
        Public DMinF As Boolean
        Public DMin As Integer
        Public HTotF As Boolean
        Public HTot As Integer
        Public HContF As Boolean
        Public HCont As Integer
        Public RoomNF As Boolean
        Public RoomN As Integer
        Public GroupNF As Boolean
        Public GroupN As Integer
        Public GroupF As Boolean
        Public GroupP As Integer
        Public TRoomF As Boolean
        Public TRoomP As Integer
        Public AuxNF As Boolean
        Public AuxN As Integer
        Public TimeDF As Boolean
        Public TimeD As Integer
        Public TimeTantouF As Boolean
        Public TDContGF As Boolean
        Public RoomNGF As Boolean

        ''' <summary>
        ''' Sizes both arrays to NPara+1 = 14 entries, indexes 0 to 13, which is the range of the
        ''' constants pYearN to pNowTime. ReDim without Preserve discards any earlier values if it
        ''' is called again.
        ''' </summary>
        Public Sub Initialize()
            ReDim CheckF(NPara)
            ReDim CheckV(NPara)
        End Sub
    End Structure

    Public Const EditN As Integer = 10
    Public DoIndex As Integer
    Public DoMenu(DoMax) As Integer, DoIS(DoMax) As Integer, DoIE(DoMax) As Integer, DoJS(DoMax) As Integer, DoJE(DoMax) As Integer
    Public DoA(DoMax) As String, DoB(DoMax) As String, DoFormNo(DoMax) As Integer, DoTopRow(DoMax) As Integer, DoLeftCol(DoMax) As Integer, DoRowF(DoMax) As Boolean
    Public ClipT As String, ClipCN As Integer, ClipRN As Integer

    Public KeyDirection As Integer
	
	'データファイル
	Public Const jnR As Integer = 1
	Public Const jnG As Integer = 0
	Public Const jnS As Integer = 0
	Public Const jnT As Integer = 6
	Public Const jnC As Integer = 3
	Public Const jnD As Integer = 2
	
    Public RName(MR, jnR) As String '教室データ
    Public GName(MG, jnG) As String 'グループデータ
    Public SName(MS, jnS) As String '科目データ
    Public TName(MT, jnT) As String '教員データ
    Public Const jtName As Integer = 0
    Public Const jtKaisuu As Integer = 1
    Public Const jtJikan As Integer = 2
    Public Const jtGroup As Integer = 3
    Public Const jtPara As Integer = 4
    Public Const jtSepa As Integer = 5
    Public Const jtRoom As Integer = 6
    Public CName(MX, jnC) As String 'クラスデータ
    ''' <summary>
    ''' jcName to jcSepa index the 4 fields (jnC = 3) of a class row; FormUpKoma shows the jcName
    ''' field.
    ''' </summary>
    Public Const jcName As Integer = 0
    Public Const jcCourse As Integer = 1
    Public Const jcGroup As Integer = 2
    Public Const jcSepa As Integer = 3
    Public DName(MDay, jnD) As String '曜日データ
	
    ''' <summary>
    ''' The first dimension is bounded by ML and the others by MDay and MHour.
    ''' </summary>
    Public DataL(ML, MDay, MHour) As String
    Public CTable(MX, MDay, MHour) As Integer
    Public ETable(MX, MDay, MHour) As Integer
    Public TTable(MT, MDay, MHour) As Integer

    Public CourseC(MX) As Integer
    Public GroupC(MX) As Integer
	
    Public GroupT(MT) As Integer
    Public TPara(MT) As Integer

    ''' <summary>
    ''' These use a literal bound of 100 instead of a named constant, giving 101 entries each.
    ''' </summary>
    Public TRoomF(MT, 100) As Boolean, RC(100) As Integer, RT(100) As Integer, RD(100) As Integer, RH(100) As Integer, RP(100) As Integer
    Public KNow(MT) As Integer, KAux(MT) As Integer, KBefore(MT) As Integer, KAfter(MT) As Integer, TP(MT) As Integer, TQ(MT) As Integer
    Public TimeNow(MT) As Integer, TimeBefore(MT) As Integer, TimeAfter(MT) As Integer
    Public TimeS(30, MDay, MHour) As Integer, TimeE(30, MDay, MHour) As Integer, TimeL(30, MDay, MHour) As Integer
    Public DayHour(MDay) As Integer, ColD(MDH) As Integer, ColH(MDH) As Integer, ColPos(MDay, MHour) As Integer
	
    Public MovedKomaN As Integer, NMoved As Integer, MovedKomaP(MMove) As Integer, MovedT(MT) As Integer
    Public NChecked As Integer, CheckedT(MT) As Integer

    ''' <summary>
    ''' Index 0 of each label table is blank, so codes start at 1; in MarkT, code 1 is ○ and code 6
    ''' is 授業.
    ''' </summary>
    Public WS() As String = {"", "試験科目", "開始時刻", "終了時刻"}
    Public MarkT() As String = {"", "○", "****", "休み", "出張", "会議", "授業", "候補"}
    Public MarkC() As String = {"", "", "****", "授業"}

    Public NUpKoma As Integer, CNo(MX) As Integer

    ''' <summary>
    ''' ParaCopy1 is a ParaType like any other and needs Initialize before CopyPara can fill it.
    ''' </summary>
    Public ParaCopyF As Boolean = False, ParaCopy1 As ParaType
    ''' <summary>
    ''' Para holds MPara+1 = 5 parameter sets, indexes 0 to 4.
    ''' </summary>
    Public Const MPara As Integer = 4
    Public Const NPara As Integer = 13
    Public Const pYearN As Integer = 0
    Public Const pNowN As Integer = 1
    Public Const pDTot As Integer = 2
    Public Const pDCont As Integer = 3
    Public Const pDContN As Integer = 4
    Public Const pDMin As Integer = 5
    Public Const pHTot As Integer = 6
    Public Const pHCont As Integer = 7
    Public Const pRoomN As Integer = 8
    Public Const pGroupN As Integer = 9
    Public Const pAux As Integer = 10
    Public Const pTimeD As Integer = 11
    Public Const pYearTime As Integer = 12
    Public Const pNowTime As Integer = 13

    Public Para(MPara) As ParaType

    ''' <summary>
    ''' Carries only a message, so a Catch on this class separates these failures from other
    ''' ApplicationException types.
    ''' </summary>
    Public Class JustifyException
        Inherits System.ApplicationException

        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub
    End Class

    ''' <summary>
    ''' Copies field by field. B.CheckF and B.CheckV must already hold at least NPara+1 entries,
    ''' from Initialize, or the loop throws. Copying elements instead of assigning B = A keeps B's
    ''' arrays separate from A's, since assigning a structure copies only the array references.
    ''' </summary>
    Public Sub CopyPara(ByVal A As ParaType, ByRef B As ParaType)
        For i = 0 To NPara
            B.CheckF(i) = A.CheckF(i)
            B.CheckV(i) = A.CheckV(i)
        Next i
        B.YearNF = A.YearNF
        B.YearN = A.YearN
        B.YearAuxF = A.YearAuxF
        B.NowNF = A.NowNF
        B.NowN = A.NowN
        B.NowAuxF = A.NowAuxF
        B.YearTimeF = A.YearTimeF
        B.YearTime = A.YearTime
        B.NowTimeF = A.NowTimeF
        B.NowTime = A.NowTime
        B.DTotF = A.DTotF
        B.DTot = A.DTot
        B.DContF = A.DContF
        B.DCont = A.DCont
        B.DContNF = A.DContNF
        B.DContN = A.DContN
        B.DMinF = A.DMinF
        B.DMin = A.DMin
        B.HTotF = A.HTotF
        B.HTot = A.HTot
        B.HContF = A.HContF
        B.HCont = A.HCont
        B.RoomNF = A.RoomNF
        B.RoomN = A.RoomN
        B.GroupNF = A.GroupNF
        B.GroupN = A.GroupN
        B.GroupF = A.GroupF
        B.GroupP = A.GroupP
        B.TRoomF = A.TRoomF
        B.TRoomP = A.TRoomP
        B.AuxNF = A.AuxNF
        B.AuxN = A.AuxN
        B.TimeDF = A.TimeDF
        B.TimeD = A.TimeD
        B.TimeTantouF = A.TimeTantouF
        B.TDContGF = A.TDContGF
        B.RoomNGF = A.RoomNGF
    End Sub

    ''' <summary>
    ''' Returns the chosen full path in F and success in OkF. Only the file-name part of the old F
    ''' is offered, and the folder comes from LocalUserDataPath. The file must already exist. An
    ''' empty DefaultExt adds no extension, and cancelling leaves F unchanged.
    ''' </summary>
    Public Sub InputOpenFileName(ByRef F As String)
        With FormMain.OpenFileDialog1
            .InitialDirectory = LocalUserDataPath
            .FileName = System.IO.Path.GetFileName(F)
            .CheckFileExists = True
            .CheckPathExists = True
            .ShowReadOnly = False
            .Filter = "監督割ファイル(*.galbetia)|*.galbetia|すべてのファイル(*.*)|*.*"
            .FilterIndex = 1
            .DefaultExt = ""
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                F = .FileName
                LocalUserDataPath = System.IO.Path.GetDirectoryName(F)
                OkF = True
            Else
                OkF = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same flow as InputOpenFileName, but with a filter for data and timetable files; filter 1
    ''' shows .ttd and .ttm together.
    ''' </summary>
    Public Sub InputOpenFileNameTTX(ByRef F As String)
        With FormMain.OpenFileDialog1
            .InitialDirectory = LocalUserDataPath
            .FileName = System.IO.Path.GetFileName(F)
            .CheckFileExists = True
            .CheckPathExists = True
            .ShowReadOnly = False
            .Filter = "データ・時間割ファイル(*.ttd;*.ttm)|*.ttd;*.ttm|データファイル(*.ttd)|*.ttd|時間割ファイル(*.ttm)|*.ttm|旧データファイル(*.tt1)|*.tt1|すべてのファイル(*.*)|*.*"
            .FilterIndex = 1
            .DefaultExt = ""
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                F = .FileName
                LocalUserDataPath = System.IO.Path.GetDirectoryName(F)
                OkF = True
            Else
                OkF = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' FE serves as both the filter and the default extension. Only ".galbetia" gets the 監督割 label, and
    ''' any other value is labelled テキスト. For example, ".csv" gives
    ''' "テキストファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*".
    ''' </summary>
    Public Sub InputSaveFileName(ByRef F As String, ByRef FE As String)
        ' This local MC hides the module constant MC inside this sub, so here it holds label text,
        ' not the class limit.
        Dim MC As String
        If FE = ".galbetia" Then MC = "監督割" Else MC = "テキスト"
        With FormMain.SaveFileDialog1
            .InitialDirectory = LocalUserDataPath
            .FileName = System.IO.Path.GetFileName(F)
            .CheckPathExists = True
            ' Choosing an existing file asks for confirmation before the dialog returns OK, so OkF
            ' True can mean the user agreed to replace a file.
            .OverwritePrompt = True
            .Filter = MC & "ファイル(*" & FE & ")|*" & FE & "|すべてのファイル(*.*)|*.*"
            .FilterIndex = 1
            .DefaultExt = FE
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                F = .FileName
                LocalUserDataPath = System.IO.Path.GetDirectoryName(F)
                OkF = True
            Else
                OkF = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' The result is left in OkF. If nothing is unsaved, OkF is True without asking. No sets True,
    ''' Cancel sets False, and Yes leaves the value set by OverWriteGALBETIA. A non-Nothing M adds a line
    ''' warning that the named step cannot be undone.
    ''' </summary>
    Public Sub QuerySaveGALBETIA(Optional ByVal M As String = Nothing)
        Dim MsgBoxC As String
        ' The warning line is built here but shown only when WriteF is True; with nothing unsaved
        ' it is discarded.
        If IsNothing(M) Then MsgBoxC = "" Else MsgBoxC = M & "を実行すると、監督割を元の状態に戻せなくなります。" & vbCrLf
        If WriteF = True Then
            MsgBoxC = "データが変更されています。" & vbCrLf & MsgBoxC & "保存しますか？"
            Select Case MsgBox(MsgBoxC, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Exclamation, AppName)
                Case MsgBoxResult.Yes
                    OverWriteGALBETIA()
                Case MsgBoxResult.No
                    OkF = True
                Case MsgBoxResult.Cancel
                    OkF = False
            End Select
        Else
            OkF = True
        End If

    End Sub

    ''' <summary>
    ''' With no current file name, asks for one first. Cancelling returns before SaveGALBETIA, with OkF
    ''' False and FileName still empty.
    ''' </summary>
    Public Sub OverWriteGALBETIA()
        If FileName = "" Then
            InputSaveFileName(FileName, ".galbetia")
            If Not OkF Then Exit Sub
        End If
        SaveGALBETIA()
        ' The caption is refreshed after saving so that a newly chosen name appears in the title.
        SetMainCaption()
    End Sub

    ''' <summary>
    ''' Moves FileName to the front of UserFileName. If it is found at slot i, slots 1 to i-1 shift
    ''' down one and NFile stays the same, so A,B,C with FileName C becomes C,A,B. Otherwise NFile
    ''' grows up to MFile = 7 and every slot from 1 to MFile-1 shifts down, so a full list drops its
    ''' seventh entry. The match is exact string equality, so paths that differ only in letter case
    ''' count as different.
    ''' </summary>
    Public Sub SetFileName()
        For i = 1 To NFile
            If UserFileName(i) = FileName Then
                For j = i - 1 To 1 Step -1
                    UserFileName(j + 1) = UserFileName(j)
                Next j
                UserFileName(1) = FileName
                FormMain.SetMenuFile()
                Exit Sub
            End If
        Next i
        If NFile < MFile Then NFile = NFile + 1
        For i = MFile - 1 To 1 Step -1
            UserFileName(i + 1) = UserFileName(i)
        Next i
        UserFileName(1) = FileName
        FormMain.SetMenuFile()
    End Sub

    Public Sub SetMainCaption()
        Dim M As String
        ' The title is AppName, then UserName inside 【…様】, then "－" and the bare file name without
        ' its folder whenever FileName is set.
        M = AppName & "【" & UserName & "様】"
        If FileName > "" Then M = M & "－" & System.IO.Path.GetFileName(FileName)
        FormMain.Text = M
    End Sub

End Module
