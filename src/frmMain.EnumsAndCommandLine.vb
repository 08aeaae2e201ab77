' Lets this form be driven from a console as well as used on screen. commandLineArgsCheck attaches
' to the parent console and, when the first argument is --jyukeizu, runs jyukeizuCommand and sets
' the process exit code. jyukeizuCommand parses key=value arguments, fills defaults and validates
' each value through the chkCmdValue_ functions. It then switches GlobalInfo's MDB settings to the
' year whose period covers the target date, confirms the shikkancd exists, and opens frmJyukeizu
' modally with a JyukeizuCommandModel. The steps share GlobalInfo, _mdbkikandts/_mdbkikandte and
' the txtNyuin and txtMDBVersion text boxes; problems are printed as Warning or Error console
' lines.
Option Explicit On

Imports System.IO
Imports System.Reflection
Imports Common

''' ************************************************************************************************
'''  <summary>
'''  DPC検索画面
'''  </summary>
''' ************************************************************************************************
Partial Public Class frmMain
    Inherits BaseForm

    ''' =========================================================================================
    ''' <summary>
    ''' DPC検索画面のパラメータ取得、DPCチェック画面制御クラス
    ''' </summary>
    ''' <remarks></remarks>
    ''' =========================================================================================
    Private Class DpcSearchJyokenModel

        ''' ***************************************************************************
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' ---------------------------------------------------------------------------
        ''' <remarks></remarks>
        ''' ***************************************************************************
        Public Sub New()
            ' The constructor creates an empty KARTEModel and three empty lists, so KARTE, SYOBYO,
            ' OPE and SYOCHI start out non-Nothing and callers can Add to the lists without
            ' checking for Nothing first.
            _KARTE = New KARTEModel
            _SYOBYO = New List(Of KARTE_SYOBYOModel)
            _OPE = New List(Of KARTE_OPEModel)
            _SYOCHI = New List(Of KARTE_SYOCHIModel)
        End Sub

        ''' <summary>
        ''' Backing field for NENDO. Like the NYUINKIKAN and KEISU defaults below, it starts as an
        ''' empty string, so an unset year reads as "" rather than Nothing.
        ''' </summary>
        Private _NENDO As String = String.Empty
        ''' ***************************************************************************
        ''' <summary>
        ''' パラメータ：年度
        ''' </summary>
        ''' ---------------------------------------------------------------------------
        ''' <value></value>
        ''' <returns>年度</returns>
        ''' <remarks></remarks>
        ''' ***************************************************************************
        Public Property NENDO As String
            Get
                Return _NENDO
            End Get
            Set(value As String)
                _NENDO = value
            End Set
        End Property

        ''' ***************************************************************************
        ''' <summary>
        ''' パラメータ：カルテモデル
        ''' </summary>
        ''' ---------------------------------------------------------------------------
        ''' <value></value>
        ''' <returns>カルテモデル</returns>
        ''' <remarks></remarks>
        ''' ***************************************************************************
        Public Property KARTE As KARTEModel

        ''' ***************************************************************************
        ''' <summary>
        ''' パラメータ：傷病モデルリスト
        ''' </summary>
        ''' ---------------------------------------------------------------------------
        ''' <value></value>
        ''' <returns>傷病モデルリスト</returns>
        ''' <remarks></remarks>
        ''' ***************************************************************************
        Public Property SYOBYO As List(Of KARTE_SYOBYOModel)

        ''' ***************************************************************************
        ''' <summary>
        ''' パラメータ：手術・処置・麻酔等モデルリスト
        ''' </summary>
        ''' ---------------------------------------------------------------------------
        ''' <value></value>
        ''' <returns>手術・処置・麻酔等モデルリスト</returns>
        ''' <remarks></remarks>
        ''' ***************************************************************************
        Public Property OPE As List(Of KARTE_OPEModel)

        ''' ***************************************************************************
        ''' <summary>
        ''' パラメータ：症状モデルリスト
        ''' </summary>
        ''' ---------------------------------------------------------------------------
        ''' <value></value>
        ''' <returns>症状モデルリスト</returns>
        ''' <remarks></remarks>
        ''' ***************************************************************************
        Public Property SYOCHI As List(Of KARTE_SYOCHIModel)

        ''' ***************************************************************************
        ''' <summary>
        ''' パラメータ：入院期間加算
        ''' </summary>
        ''' ---------------------------------------------------------------------------
        ''' <value></value>
        ''' <returns>入院期間加算</returns>
        ''' <remarks></remarks>
        ''' ***************************************************************************
        Public Property NYUINKIKAN As String = String.Empty

        ''' ***************************************************************************
        ''' <summary>
        ''' パラメータ：診療報酬請求時退院出来高係数
        ''' </summary>
        ''' ---------------------------------------------------------------------------
        ''' <value></value>
        ''' <returns>診療報酬請求時退院出来高係数</returns>
        ''' <remarks></remarks>
        ''' ***************************************************************************
        Public Property KEISU As String = String.Empty

    End Class

#Region "Enum宣言"

    ''' <summary>
    ''' Column positions in the spdDispose1 grid. The values are used as column indexes, so they
    ''' have to follow the grid's real column order; SEL is the first column and SHIKKANCDALL the
    ''' last.
    ''' </summary>
    Private Enum colIndex_spdDispose1
        SEL = 0
        DISPOSECD = 1
        DISPOSENAME = 2
        SEARCH = 3
        CLEAR = 4
        SHIKKANCDICD10 = 5
        SHIKKANCDALL = 6
    End Enum
    ''' <summary>
    ''' Same values as colIndex_spdDispose1 but declared separately, so editing one enum leaves the
    ''' other unchanged.
    ''' </summary>
    Private Enum colIndex_spdDispose2
        SEL = 0
        DISPOSECD = 1
        DISPOSENAME = 2
        SEARCH = 3
        CLEAR = 4
        SHIKKANCDICD10 = 5
        SHIKKANCDALL = 6
    End Enum
    ''' <summary>
    ''' Column positions for spdIcd10. CLEAR is last here at 7, while in the dispose grids it sits
    ''' at 4, so these indexes cannot be reused for another grid.
    ''' </summary>
    Private Enum colIndex_spdIcd10
        SAIKOHI = 0
        ICD10CD = 1
        BYONAME = 2
        SEARCH = 3
        SHIKKANICD10CD = 4
        SHIKKANCD = 5
        JYUKEIZU = 6
        CLEAR = 7
    End Enum
    ''' <summary>
    ''' Columns of spdMain. Members 0 to 17 match colIndex_spdWork, but from 18 on the two differ
    ''' (IRYOKEI here, HANTEI_KCD in spdWork), so an index taken from one enum must not be used on
    ''' the other grid.
    ''' </summary>
    Private Enum colIndex_spdMain
        SELGURAPH = 0
        ICD10CD = 1
        DPCSEQNO = 2
        DPCCD = 3
        DPCSYOBYONAME = 4
        DPCOPENAME = 5
        DPCDISPOSE1NAME = 6
        DPCDISPOSE2NAME = 7
        DPCFUKUSYOBYONAME = 8
        DPCJYUSYONAME = 9
        DPCNYUIN1 = 10
        DPCNYUIN2 = 11
        DPCNYUIN3 = 12
        DPCTENSU1 = 13
        DPCTENSU2 = 14
        DPCTENSU3 = 15
        TENSUKEI = 16
        HOKATSUFLG = 17
        IRYOKEI = 18
        DPCNYUIN1NISUU = 19
        DPCNYUIN2NISUU = 20
        DPCNYUIN3NISUU = 21
        HANTEI_KCD = 22
        HANTEI_DISPOSECD1 = 23
        HANTEI_DISPOSECD2 = 24
        HANTEI_FUKUSYOBYO = 25
        BTNCOPYYOKO = 26
        BTNCOPYTATE = 27
    End Enum
    ''' <summary>
    ''' Column positions for spdOpe. SOKUSU at 4 pushes CLEAR and the two SHIKKANCD columns one
    ''' place to the right compared with the dispose-grid layout.
    ''' </summary>
    Private Enum colIndex_spdOpe
        SEL = 0
        KCD = 1
        TENSUNAM = 2
        SEARCH = 3
        SOKUSU = 4
        CLEAR = 5
        SHIKKANCDICD10 = 6
        SHIKKANCDALL = 7
    End Enum
    ''' <summary>
    ''' Columns of spdWork. Members 0 to 17 mirror spdMain, 18 to 21 hold the HANTEI_ values, 22 to
    ''' 38 the GAMEN_ values and 39 to 60 the DpcHantei_ values, 61 columns in all.
    ''' </summary>
    Private Enum colIndex_spdWork
        SELGURAPH = 0
        ICD10CD = 1
        DPCSEQNO = 2
        DPCCD = 3
        DPCSYOBYONAME = 4
        DPCOPENAME = 5
        DPCDISPOSE1NAME = 6
        DPCDISPOSE2NAME = 7
        DPCFUKUSYOBYONAME = 8
        DPCJYUSYONAME = 9
        DPCNYUIN1 = 10
        DPCNYUIN2 = 11
        DPCNYUIN3 = 12
        DPCTENSU1 = 13
        DPCTENSU2 = 14
        DPCTENSU3 = 15
        TENSUKEI = 16
        HOKATSUFLG = 17
        HANTEI_KCD = 18
        HANTEI_DISPOSECD1 = 19
        HANTEI_DISPOSECD2 = 20
        HANTEI_FUKUSYOBYO = 21
        GAMEN_ICD10CD = 22
        GAMEN_MDC = 23
        GAMEN_MDCBUNRUICD = 24
        GAMEN_KCD = 25
        GAMEN_SOKUSU = 26
        GAMEN_DISPOSE1CD = 27
        GAMEN_DISPOSE2CD = 28
        GAMEN_FUKUSYOBYOICD10 = 29
        GAMEN_KCD1 = 30
        GAMEN_KCD2 = 31
        GAMEN_KCD3 = 32
        GAMEN_KCD4 = 33
        GAMEN_KCD5 = 34
        GAMEN_DISPOSE1CD1 = 35
        GAMEN_DISPOSE1CD2 = 36
        GAMEN_DISPOSE2CD1 = 37
        GAMEN_DISPOSE2CD2 = 38
        DpcHantei_NyuinMokuteki_ByoutaiTou_RtnValue = 39
        DpcHantei_Nenrei_JYOKENKBN = 40
        DpcHantei_Nenrei_RtnValue = 41
        DpcHantei_Ope_RtnValue = 42
        DpcHantei_Dispose1_RtnValue = 43
        DpcHantei_Dispose2_RtnValue = 44
        DpcHantei_Fukusyobyo_RtnValue = 45
        DpcHantei_Jyusyo1Jcs_JYOKENKBN = 46
        DpcHantei_Jyusyo1Jcs_RtnValue = 47
        DpcHantei_Jyusyo2Ope_JYOKENKBN = 48
        DpcHantei_Jyusyo2Ope_RtnValue = 49
        DpcHantei_Jyusyo3Suien_JYOKENKBN = 50
        DpcHantei_Jyusyo3Suien_RtnValue = 51
        DpcHantei_Jyusyo4RankinScale_JYOKENKBN = 52
        DpcHantei_Jyusyo4RankinScale_RtnValue = 53
        DpcHantei_DPCNYUIN1 = 54
        DpcHantei_DPCNYUIN2 = 55
        DpcHantei_DPCNYUIN3 = 56
        DpcHantei_DPCTENSU1 = 57
        DpcHantei_DPCTENSU2 = 58
        DpcHantei_DPCTENSU3 = 59
        DpcHantei_OnlyDpc = 60
    End Enum

#End Region

#Region "コンソールアプリケーション呼び出し"

    ''' ***************************************************************************
    ''' <summary>
    ''' コンソール実行チェック・コンソールからコマンド実行
    ''' </summary>
    ''' ---------------------------------------------------------------------------
    ''' <remarks>
    ''' コンソールから呼び出された時のコマンドラインパラメータを取得し実行する。
    ''' コンソールから実行されているか否かのチェックも兼ねる。
    '''
    ''' 例）
    '''   DPCSearchNet --jyukeizu
    '''            shikkancd=○○ targetdate(省略可)=YYYYMMDD
    '''            shosaihyoji(省略可)=true outputfile(省略可)=○○.pdf papersize(省略可)=A4
    ''' </remarks>
    ''' ***************************************************************************
    Private Function commandLineArgsCheck() As Boolean

        ' コンソールから実行されたか
        Dim CalledFromConsole As Boolean = False

        ' AttachConsole(-1) asks for the parent process's console and returns nonzero on success.
        ' The Try/Finally makes FreeConsole run on every exit path, including the Return True
        ' inside the Select and any exception, but only when attaching succeeded.
        Try

            'コンソールに戻り値を渡すためにコンソールはAttachする
            'コンソールはAttachした場合、最後にFreeする
            If AttachConsole(-1) <> 0 Then CalledFromConsole = True

            'My.Application.CommandLineArgsはコマンドラインにいたスペースで区切ったパラメーターを格納します。
            If My.Application.CommandLineArgs.Count > 0 Then

                ' Only the first argument selects a command. It is trimmed and lower-cased, so
                ' --JYUKEIZU also matches; any other first argument falls out of the Select.
                Dim command As String = Trim(My.Application.CommandLineArgs(0) & "").ToLower
                Select Case command
                    Case "--jyukeizu"
                        ' Exit code 0 on success and 1 on any failure in jyukeizuCommand.
                        ' Returning True reports that a console command was handled, whatever its
                        ' outcome.
                        If jyukeizuCommand() Then Environment.ExitCode = 0 Else Environment.ExitCode = 1
                        Return True
                End Select

            End If

        Finally
            If CalledFromConsole Then FreeConsole()
        End Try

        ' Reached with no arguments or an unknown first argument; False means no console command
        ' was run.
        Return False

    End Function

    ''' ***************************************************************************
    ''' <summary>
    ''' コンソールから実行する「--JYUKEIZU」の実行
    ''' </summary>
    ''' ---------------------------------------------------------------------------
    ''' <remarks>
    ''' </remarks>
    ''' ***************************************************************************
    Private Function jyukeizuCommand() As Boolean

        ' 入力チェック用の変数定義
        Dim shikkanCd As String = ""            ' 疾患コード（指定がない場合にはエラー）
        Dim targetDate As String = ""           ' 対象年月日（指定がない場合にはシステム日付）
        Dim shosaiHyoji As String = ""          ' 分岐詳細の表示（指定がない場合には表示する）
        Dim outputFile As String = ""           ' 出力先ファイルパス（無いもの時には生成）
        Dim papeSize As String = ""             ' 用紙サイズ（無いもの時にはA4設定）

        ' コマンドラインから実行
        For Each col As String In My.Application.CommandLineArgs

            '入力パラメータを=区切り
            Dim paramWk() As String = Trim(col & "").Split("=")

            '変数初期化
            Dim wkKey = ""
            Dim wkVal = ""

            ' Each argument, including the leading --jyukeizu, is split on "=". Piece 0 becomes
            ' the lower-cased key and piece 1 the value with surrounding double quotes trimmed;
            ' further pieces are dropped. For example, shikkancd=040080 gives key shikkancd and
            ' value 040080, a=b=c gives value b, and an argument without "=" leaves the value
            ' empty.
            For i As Integer = 0 To paramWk.Length - 1

                Select Case i
                    Case 0
                        ' パラメータのキー
                        wkKey = Trim(paramWk(i) & "").ToLower
                    Case 1
                        ' パラメータのバリュー
                        wkVal = Trim(paramWk(i) & "").Trim(""""c)
                End Select

            Next

            ' Keys match case-insensitively because of the ToLower above. Unknown keys, --jyukeizu
            ' itself among them, are ignored, and a repeated key keeps its last value.
            Select Case wkKey
                Case "shikkancd" : shikkanCd = wkVal                ' 疾患コード（指定がない場合にはエラー）
                Case "targetdate" : targetDate = wkVal              ' 対象年月日（指定がない場合にはシステム日付）
                Case "shosaihyoji" : shosaiHyoji = wkVal            ' 分岐詳細の表示（指定がない場合には表示する）
                Case "outputfile" : outputFile = wkVal              ' 出力先ファイルパス（無いもの時には生成）
                Case "papersize" : papeSize = wkVal                 ' 用紙サイズ（無いもの時にはA4設定）
            End Select

        Next

        ' 対象年月日(省略可) 無い場合にはシステム日付
        If targetDate = "" Then targetDate = Date.Now.ToString("yyyyMMdd")
        ' 分岐詳細の表示（省略可） 無い場合には表示する true
        If shosaiHyoji = "" Then shosaiHyoji = "true"
        ' 用紙サイズ(省略可) 無い場合にはA4設定する
        If papeSize = "" Then papeSize = "A4"

        '---------------------------------------------------------------------------

        '〇 shikkancdのチェック
        '　▲ 6桁半角英数、半角英数チェック
        '  ▲ 親コマンドはエラーメッセージを表示し終了

        '〇 targetdateのチェック
        '　▲ 指定がない場合、システム日付
        '  ▲ 親コマンドはエラーメッセージを表示し終了

        '〇 shosaihyojiのチェック
        '　▲ on/off true/false でなければ親コマンドはエラーメッセージを表示し終了

        '〇 outputfileのチェック
        '　▲ pdfでなければ親コマンドはエラーメッセージを表示し終了

        '〇 papersizeのチェック
        '　▲ A3 A4なければ親コマンドはエラーメッセージを表示し終了

        '〇 疾患コード(shikkancd) が無い場合 エラー終了
        If shikkanCd = "" Then
            ' A missing shikkancd is reported here before the format checks, so the user gets this
            ' message rather than the length message.
            outputCmdErrMessage("疾患コード（shikkancd）を指定してください。")
            Return False
        End If

        '〇 パラメータチェック
        If chkCmdValue_ShikkanCd(shikkanCd) = False Then Return False
        ' The checks run in a fixed order and stop at the first failure, so at most one error line
        ' is printed per run. When targetdate is omitted it already holds today's date as
        ' yyyyMMdd, so this check always sees a value.
        If chkCmdValue_TargetDate(targetDate) = False Then Return False
        If chkCmdValue_ShosaiHyoji(shosaiHyoji) = False Then Return False
        ' outputfile is validated only when given; an empty value goes on unchanged to
        ' frmJyukeizu.
        If outputFile <> "" AndAlso chkCmdValue_OutputFile(outputFile, "pdf") = False Then Return False
        If chkCmdValue_PaperSize(papeSize) = False Then Return False
        '---------------------------------------------------------------------------

        '〇 コマンドラインパラメータ対象年月日からmdbバージョンを設定
        changeMDBVersion_Jyukeizu(targetDate)

        '〇 疾患コードの存在チェック
        If isJyukeizuExist(shikkanCd) = False Then Return False

        ' The form is created only after changeMDBVersion_Jyukeizu and isJyukeizuExist have run.
        ' The first may rewrite txtMDBVersion, and both the existence check and NENDO below read
        ' that text box.
        Dim frm As New frmJyukeizu

        Using frm

            ' 値セット
            frm.SHIKKANCD = shikkanCd
            ' NYUINMOKUTEKI and NENDO come from this form's text boxes, not from the command line,
            ' so they carry the form's current state and the year chosen above.
            frm.NYUINMOKUTEKI = Trim(txtNyuin.Text & "")
            frm.NENDO = Trim(txtMDBVersion.Text & "")

            ' パラメータ
            Dim commandModel As New frmJyukeizu.JyukeizuCommandModel

            ' 分岐詳細表示（on/true/off/false
            Select Case shosaiHyoji.ToLower
                ' Only on or true, in any case, turn the detail display on. off and false reach
                ' Case Else, and no other value arrives here because chkCmdValue_ShosaiHyoji
                ' already rejected it.
                Case "on", "true"
                    commandModel.ShosaiHyoji = True
                Case Else
                    commandModel.ShosaiHyoji = False
            End Select

            commandModel.OutputFile = outputFile            ' 出力先ファイルパス
            ' papersize was checked in upper case but is passed on exactly as typed, so a3 reaches
            ' PaperSize in lower case.
            commandModel.PaperSize = papeSize              ' 用紙サイズ

            frm.JYUKEIZUCOMMAND = commandModel

            ' 出力先をコマンド指定した時は非表示
            If frm.JYUKEIZUCOMMAND.OutputFile <> "" Then
                ' When an output file is given, the dialog opens with zero opacity and no taskbar
                ' button, so it runs without being seen; without one it is shown normally.
                frm.ShowInTaskbar = False
                frm.Opacity = 0
            End If

            ' ShowDialog blocks until frmJyukeizu closes, and the outcome is then read from
            ' JYUKEIZUCOMMAND.Result. The Using block disposes the form on both return paths.
            frm.ShowDialog()

            If frm.JYUKEIZUCOMMAND.Result = False Then Return False
        End Using

        Return True

    End Function

#End Region

#Region "MDBバージョンの修正"

    ''' ***************************************************************************
    ''' <summary>
    ''' 集計条件画面に渡すパラメータの年度を設定
    ''' </summary>
    ''' ---------------------------------------------------------------------------
    ''' <remarks></remarks>
    ''' ***************************************************************************
    Private Function changeMDBVersion_Jyukeizu(ByVal targetDate As String) As Boolean

        '現在の年度が対象年月日を含んでいたら、その年度で決定
        If targetDate >= _mdbkikandts AndAlso targetDate <= _mdbkikandte Then Return True

        ' The current MDB path, name and password are saved first so they can be restored if no
        ' year covers targetDate. The range tests compare strings character by character, so they
        ' act as date tests only while targetDate and the period bounds share one fixed-width form
        ' such as yyyyMMdd.
        Dim saveMdbFullPath As String = GlobalInfo.MdbFullPath
        Dim saveMdbName As String = GlobalInfo.MdbName
        Dim saveMdbPW As String = GlobalInfo.MdbPW

        ' Set only when a candidate database's period covers targetDate; it decides whether the
        ' settings are restored after the loop.
        Dim isHit As Boolean = False

        '  含んでいない年度の場合、対象年月日を含む年度を探す
        Dim mdbName As String = String.Empty

        '"年度"コンボボックスのインデックス値が高い方から順に探す。
        For i As Integer = cmbChangeMDB.Items.Count - 1 To 0 Step -1

            ' Each candidate is chosen by moving the combo box's own selection. The search runs
            ' from the highest index down to 0 and stops at the first database that covers
            ' targetDate, leaving SelectedIndex on that item.
            cmbChangeMDB.SelectedIndex = i
            mdbName = Trim(CStr(cmbChangeMDB.SelectedValue & ""))

            ' The saved database is skipped because the test at the top already showed that its
            ' period does not contain targetDate.
            If saveMdbName <> mdbName Then

                ' Each candidate is opened from the MDB folder under the application directory
                ' with the password in _MDBPw. setDataSource then points MdbAccess at it before
                ' the period is read.
                GlobalInfo.MdbFullPath = My.Application.Info.DirectoryPath & "\MDB\" & mdbName
                GlobalInfo.MdbName = mdbName
                GlobalInfo.MdbPW = _MDBPw

                MdbAccess.setDataSource()

                ' If a period cannot be read, the search stops with isHit still False, so the
                ' block below puts the saved settings back.
                If getMdbKikan() = False Then

                    ' 期間が取得できなかった場合には終了
                    Exit For

                Else

                    ' Same inclusive range test as at the top, now made against the period read
                    ' from the candidate database.
                    If targetDate >= _mdbkikandts AndAlso targetDate <= _mdbkikandte Then

                        'MDBファイル内に対象年月日のデータが存在
                        isHit = True
                        Exit For

                    End If

                End If

            End If

        Next

        ' 一つもヒットしていない場合 元のMDBパスに変更
        If isHit = False Then

            ' With no match, the combo selection is cleared and the saved path, name and password
            ' are restored and reopened. The function then returns False, even when the period is
            ' read again successfully.
            cmbChangeMDB.SelectedIndex = -1

            GlobalInfo.MdbFullPath = saveMdbFullPath
            GlobalInfo.MdbName = saveMdbName
            GlobalInfo.MdbPW = saveMdbPW

            MdbAccess.setDataSource()

            ' If the original period cannot be read again, False is returned without printing the
            ' warning.
            If getMdbKikan() = False Then Return False

            ' Warnings go to standard output through outputCmdWarnMessage, not to standard error.
            outputCmdWarnMessage("対象年月日（" & targetDate & "）に該当する年度が見つかりませんでした。")
            Return False

        End If

        ' パラメータ画面には変更後の年度を設定
        Me.txtMDBVersion.Text = Trim(CStr(cmbChangeMDB.Text) & "")
        ' On a match, txtMDBVersion now holds the combo box's displayed text for the chosen year,
        ' which isJyukeizuExist and frmJyukeizu.NENDO read next. The early return at the top
        ' leaves the text box as it was.
        Return True

    End Function

#End Region

#Region "コマンドラインからのパラメータチェック"

    ''' ***************************************************************************
    ''' <summary>
    ''' ShikkanCd 値チェック
    ''' </summary>
    ''' ---------------------------------------------------------------------------
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' ***************************************************************************
    Private Function chkCmdValue_ShikkanCd(ByVal value As String) As Boolean

        '6桁チェック
        If Utility.LenB(value) <> 6 Then
            ' Utility.LenB must report exactly 6 for the value; a code that is too short or too
            ' long fails here before any character is examined.
            outputCmdErrMessage("疾患コード（shikkancd）は6桁の半角英数字で指定してください。")
            Return False
        End If

        '各文字が半角数字または「x」かを判定します。
        Dim c As Char
        ' After lower-casing, every character must be a digit from 0 to 9 or x. So 04008X passes,
        ' while 04008A fails with the same message as the length check.
        For Each c In value.ToLower
            If c >= "0" AndAlso c <= "9" OrElse c = "x" Then Continue For
            outputCmdErrMessage("疾患コード（shikkancd）は6桁の半角英数字で指定してください。")
            Return False
        Next

        Return True

    End Function

    ''' ***************************************************************************
    ''' <summary>
    ''' TargetDate 値チェック
    ''' </summary>
    ''' ---------------------------------------------------------------------------
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' ***************************************************************************
    Private Function chkCmdValue_TargetDate(ByVal value As String) As Boolean

        ' Utility.IsDate decides validity. A defaulted system date in yyyyMMdd passes through this
        ' same check.
        If Utility.IsDate(value) = False Then
            outputCmdErrMessage("対象年月日（targetDate）には「YYYYMMDD」形式の日付を指定してください。")
            Return False
        End If

        Return True

    End Function

    ''' ***************************************************************************
    ''' <summary>
    ''' ShosaiHyoji 値チェック
    ''' </summary>
    ''' ---------------------------------------------------------------------------
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' ***************************************************************************
    Private Function chkCmdValue_ShosaiHyoji(ByVal value As String) As Boolean

        ' on/true/off/false
        Select Case value.ToLower
            ' These four values, compared in lower case, take the empty Case and fall through to
            ' Return True; anything else prints the error.
            Case "on", "off", "true", "false"
            Case Else
                outputCmdErrMessage("分岐詳細の表示（shosaiHyoji）には「on/off/true/false」のいずれかを指定してください。")
                Return False
        End Select

        Return True

    End Function

    ''' ***************************************************************************
    ''' <summary>
    ''' OutputFile 値チェック
    ''' </summary>
    ''' ---------------------------------------------------------------------------
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' ***************************************************************************
    Private Function chkCmdValue_OutputFile(ByVal value As String, Optional ByVal extension As String = "") As Boolean

        ' Building FileInfo or reading its Directory can throw on a malformed path. Any exception
        ' is reported as an invalid path rather than as a missing folder.
        Try

            Dim fileInfo As New FileInfo(value)

            ' 拡張子指定があった場合の拡張子を判定します
            If extension <> "" AndAlso value Like "*." & extension = False Then
                ' The Like pattern is *. followed by the extension as passed, e.g. *.pdf. The name
                ' must therefore end with a dot and those exact characters, and a name such as
                ' report_pdf does not match.
                outputCmdErrMessage("出力先ファイルパス（outputfile）に「." & extension & "」以外の拡張子は指定できません。")
                Return False
            End If

            '出力先ファイルパスの存在チェック。
            If fileInfo.Directory.Exists = False Then
                ' Only the containing folder must exist; the file itself may be absent or already
                ' present.
                outputCmdErrMessage("出力先ファイルパス（outputfile）で指定されたフォルダが存在しません。")
                Return False
            End If

        Catch ex As Exception

            outputCmdErrMessage("出力先ファイルパス（outputfile）で指定されたパスが無効です。")
            Return False

        End Try

        Return True

    End Function

    ''' ***************************************************************************
    ''' <summary>
    ''' PaperSize 値チェック
    ''' </summary>
    ''' ---------------------------------------------------------------------------
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' ***************************************************************************
    Private Function chkCmdValue_PaperSize(ByVal value As String) As Boolean

        ' A3/A4
        Select Case value.ToUpper
            ' The value is compared in upper case, so a3, A3, a4 and A4 all pass.
            Case "A3", "A4"
            Case Else
                outputCmdErrMessage("用紙サイズ（paperSize）には「A3/A4」のいずれかを指定してください。")
                Return False
        End Select

        Return True

    End Function

    ''' ***************************************************************************
    ''' <summary>
    ''' 疾患コードの存在チェック
    ''' </summary>
    ''' ---------------------------------------------------------------------------
    ''' <param name="shikkanCd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' ***************************************************************************
    Private Function isJyukeizuExist(ByVal shikkanCd As String) As Boolean

        ' Both values come from this form's text boxes, so this check depends on
        ' changeMDBVersion_Jyukeizu having already set txtMDBVersion.
        Dim nyuinMokuteki = Trim(txtNyuin.Text & "")
        Dim mdbVersion = Trim(txtMDBVersion.Text & "")

        ' 年度にかかわらず、MST02_MDCBUNRUIDAに存在するならOK
        Dim dacMdcbunrui As New MST02_MDCBUNRUIDA

        'データ存在確認
        Dim dtMDC As New DataTable
        ' The full 6-character code is first looked up in MST02_MDCBUNRUIDA with no year filter;
        ' no rows means the code is unknown.
        dtMDC = dacMdcbunrui.GetData(shikkanCd, Nothing)

        If dtMDC.Rows.Count <= 0 Then
            '該当なし
            outputCmdErrMessage("疾患コード（" & shikkanCd & "）が存在しません。")
            Return False
        End If

        ' MST12_CHANGEにデータが存在するかチェック
        Dim dacChangeDa As New MST12_CHANGEDA
        Dim dtChangeDa As New DataTable
        Dim changeDAModel As New MST12_CHANGEModel

        ' For years from 2016 on, BUNKI_NYUINMOKUTEKI is sent empty; for earlier years the
        ' txtNyuin value is used. This is a string comparison, so it orders years correctly only
        ' while they are four digits.
        If mdbVersion >= "2016" Then
            changeDAModel.BUNKI_NYUINMOKUTEKI = String.Empty
        Else
            changeDAModel.BUNKI_NYUINMOKUTEKI = nyuinMokuteki
        End If

        ' The code is split by position: characters 1–2 go to MDCCD and characters 3–6 to
        ' MDCBUNRUICD, so 04008x gives 04 and 008x.
        changeDAModel.MDCCD = Mid(shikkanCd, 1, 2)
        changeDAModel.MDCBUNRUICD = Mid(shikkanCd, 3, 4)

        ' The second lookup is tied to the selected year through mdbVersion. A code that is found
        ' in MST02 but not here fails with its own message.
        dtChangeDa = dacChangeDa.GetDpcHanteiShikkanData(mdbVersion, changeDAModel, Nothing)

        If dtChangeDa.Rows.Count <= 0 Then
            ' 該当なし 分類にはあるが変換にはない
            outputCmdErrMessage("疾患コード（" & shikkanCd & "）に該当するデータが変換テーブルに存在しません。")
            Return False
        End If

        Return True

    End Function

#End Region

#Region "コマンドラインからのパラメータエラーメッセージ(Warnning Error)"

    ''' ***************************************************************************
    ''' <summary>
    ''' コンソールWarningメッセージ出力
    ''' </summary>
    ''' ---------------------------------------------------------------------------
    ''' <param name="message"></param>
    ''' <remarks></remarks>
    ''' ***************************************************************************
    Private Sub outputCmdWarnMessage(ByVal message As String)

        ' Both message helpers prefix the running assembly's file name and a Warning or Error tag,
        ' giving lines such as name.exe:Warning: text. Flush sends the line out before
        ' commandLineArgsCheck frees the console.
        Dim appName As String = Path.GetFileName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Dim messageKubun As String = "Warning"
        Console.Out.WriteLine(appName & ":" & messageKubun & ": " & message)
        Console.Out.Flush()

    End Sub

    ''' ***************************************************************************
    ''' <summary>
    ''' コンソールErrorメッセージ
    ''' </summary>
    ''' ---------------------------------------------------------------------------
    ''' <param name="message"></param>
    ''' <remarks></remarks>
    ''' ***************************************************************************
    Private Sub outputCmdErrMessage(ByVal message As String)

        Dim appName As String = Path.GetFileName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Dim messageKubun As String = "Error"
        ' Error lines go to standard error, unlike warnings, and are flushed at once.
        Console.Error.WriteLine(appName & ":" & messageKubun & ": " & message)
        Console.Error.Flush()

    End Sub

#End Region

End Class
