' Handles the main form's load and reset actions, and moves search input between the form's grids
' and model lists. The load, file-read and patient buttons open a dialog or read a fixed XML file,
' call formInit to reset the grids and controls, and then fill the form from the result. Each
' handler sets _eventCancelFlg on entry as a re-entry guard and clears it in Finally. formInit
' rebuilds the grids, can load the MDB file list through setinitMDB, and restores the defaults. It
' also takes the MDB year from getNendoname, which getMSTData then uses to choose which master
' lists to load. The getInputDataList functions read filled or checked rows into model lists, the
' setInputDataList methods write model lists back into the grids with derived disease codes, and
' getIcd10Data resolves one ICD10 code against the master table.
Imports System.Reflection
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports DPC.ClosedXML.Excel
Imports FarPoint.Win.Spread.CellType
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO

Partial Public Class frmMain
    Inherits BaseForm

    ''' <summary>
    ''' 読込ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDataCall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDataCall.Click
        ' _eventCancelFlg is the re-entry guard shared by the handlers in this file: while one
        ' handler runs, any event it raises, or a repeated click, returns here at once.
        If Me._eventCancelFlg = True Then
            Exit Sub
        End If
        Try
            Me._eventCancelFlg = True

            '変更チェック
            If _HenkouFlag = True Then
                ' Answering No keeps the edits. The Exit Sub still passes through Finally, so the
                ' guard is released.
                If MsgUtility.ShowConfirmMessageYesNo(Me, "内容が変更されています。" & vbCrLf & "処理を継続しますか？", "確認メッセージ") = System.Windows.Forms.DialogResult.No Then
                    Me.btnRun.Focus()
                    Exit Sub
                End If
            End If

            ' The search dialog gets the current patient and karte numbers plus the filter values
            ' saved from its last use, so it reopens with the same conditions.
            Using frmKarteData As New frmKarteSearch
                frmKarteData.GAMEN_PTNO = Me.txtPtNo.Text
                frmKarteData.GAMEN_KARTENO = Me.txtKarteNo.Text

                '初期表示条件設定
                frmKarteData.Default_PtNo = Me._KarteSearchPtNo
                frmKarteData.Default_PtName = Me._KarteSearchPtName
                frmKarteData.Default_NyuinDTFrom = Me._KarteSearchNyuinDTFrom
                frmKarteData.Default_NyuinDTTo = Me._KarteSearchNyuinDTTo
                frmKarteData.Default_TaiinDTFrom = Me._KarteSearchTaiinDTFrom
                frmKarteData.Default_TaiinDTTo = Me._KarteSearchTaiinDTTo

                Dim result As DialogResult = frmKarteData.ShowDialog(Me)
                ' On OK the form is reset with formInit(0), which does not rescan the MDB list.
                ' The chosen karte and its disease, operation and procedure lists are then written
                ' in. Each of the three lists is optional and is skipped when Nothing.
                If result = DialogResult.OK Then
                    '初期化
                    formInit(0)

                    Me.setKarteData(frmKarteData.KARTE)
                    If frmKarteData.KARTE_SYOBYO_LIST IsNot Nothing Then
                        Me.setKarte_SYOBYOData(frmKarteData.KARTE_SYOBYO_LIST)
                    End If
                    If frmKarteData.KARTE_OPE_LIST IsNot Nothing Then
                        Me.setKarte_OPEData(frmKarteData.KARTE_OPE_LIST)
                    End If

                    If frmKarteData.KARTE_SYOCHI_LIST IsNot Nothing Then
                        Me.setKarte_SYOCHIData(frmKarteData.KARTE_SYOCHI_LIST)
                    End If

                    ChangeSaikohiKanrenForColor("")

                    '再度再表示
                    Me.Refresh()
                    ' When the first ICD10 row holds a code after loading, the search runs at
                    ' once. The guard is cleared first so that the run handler is not turned away
                    ' by the flag set on entry.
                    If Me.spdIcd10_Sheet1.Cells(0, colIndex_spdIcd10.ICD10CD).Value <> String.Empty Then
                        Me._eventCancelFlg = False
                        Me.btnRun.PerformClick()
                    End If

                    ' With the copy flag, the karte number is blanked and the patient fields stay
                    ' editable as formInit left them. Otherwise the patient number and its search
                    ' button are locked, and the loaded name and dates are kept in the _before
                    ' fields.
                    If frmKarteData.GAMEN_COPY_FLG Then
                        Me.txtKarteNo.Text = String.Empty
                    Else
                        Me.txtPtNo.Enabled = False
                        Me.btnPt.Enabled = False
                        Me.txtPtNo.BackColor = Color.LightGray
                        Me._beforePtName = Me.txtPtName.Text
                        Me._beforeNyuinDt = Me.txtNyuinDate.Text
                        Me._beforeTaiinDt = Me.txtTaiinDate.Text
                    End If
                ElseIf frmKarteData.GAMEN_CLEAR_FLG Then
                    '画面クリアの場合
                    '初期化
                    formInit(0)
                End If

                ' The dialog's filter values are copied back whatever the result, Cancel included,
                ' so the next search starts from what was last entered.
                Me._KarteSearchPtNo = frmKarteData.Default_PtNo
                Me._KarteSearchPtName = frmKarteData.Default_PtName
                Me._KarteSearchNyuinDTFrom = frmKarteData.Default_NyuinDTFrom
                Me._KarteSearchNyuinDTTo = frmKarteData.Default_NyuinDTTo
                Me._KarteSearchTaiinDTFrom = frmKarteData.Default_TaiinDTFrom
                Me._KarteSearchTaiinDTTo = frmKarteData.Default_TaiinDTTo
            End Using
        Catch ex As Exception
            ' Any exception is shown with the form caption and this method's name, and Finally
            ' releases the guard either way.
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text + " " + MethodBase.GetCurrentMethod().Name)
        Finally
            Me._eventCancelFlg = False
        End Try

    End Sub
    ''' <summary>
    ''' ファイル読込
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFileRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFileRead.Click
        If Me._eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            Me._eventCancelFlg = True

            Dim OpenFilepath As String
            Dim info As System.IO.FileInfo
            ' The file name is fixed and looked up in the application folder. If the file is
            ' missing, nothing is reset or shown and no message appears.
            OpenFilepath = My.Application.Info.DirectoryPath & "\DpcSearchSample.xml"
            info = New FileInfo(OpenFilepath)
            ' The form is reset before setFormValue_DpcSearchJyoken fills it, so values from the
            ' file are not mixed with earlier input.
            If info.Exists Then
                '初期化
                formInit(0)

                '画面表示
                setFormValue_DpcSearchJyoken(OpenFilepath)
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text + " " + MethodBase.GetCurrentMethod().Name)
        Finally
            Me._eventCancelFlg = False
        End Try
    End Sub
    ''' <summary>
    ''' PT検索フォームを表示し、入力用コントロールに値をセット
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnPt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnPt.Click
        If Me._eventCancelFlg = True Then
            Exit Sub
        End If
        Try
            Me._eventCancelFlg = True

            ' The patient number and name are copied only on OK, and the rest of the form is left
            ' as it is.
            Using frmChild As New frmPtSearch()
                Dim result As DialogResult = frmChild.ShowDialog(Me)

                If result = DialogResult.OK Then
                    'フォームの入力用コントロールに値をセット
                    Me.txtPtNo.Text = frmChild.PTNO
                    Me.txtPtName.Text = frmChild.PTNAME
                End If
            End Using

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text + " " + MethodBase.GetCurrentMethod().Name)
        Finally
            Me._eventCancelFlg = False
        End Try
    End Sub
    ''' <summary>
    ''' ボタンクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdMain_ButtonClicked(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spdMain.ButtonClicked
        If Me._eventCancelFlg = True Then
            Exit Sub
        End If
        Try
            Me._eventCancelFlg = True
            ' e.Column tells which button column was clicked. The graph selection column is listed
            ' with no action, so clicks there do nothing here.
            Select Case e.Column
                Case colIndex_spdMain.SELGURAPH
                Case colIndex_spdMain.BTNCOPYYOKO
                    ' Copies the clicked row as two tab-separated lines, labels then values, over
                    ' the visible columns left of the copy button. Each cell is followed by a tab,
                    ' so visible columns A and B holding x and y give "A<tab>B<tab>" and
                    ' "x<tab>y<tab>", joined by CRLF.
                    Dim strHeaderText As String = String.Empty
                    Dim strValueText As String = String.Empty
                    For i As Integer = 0 To colIndex_spdMain.BTNCOPYYOKO - 1
                        If Me.spdMain.ActiveSheet.Columns(i).Visible = True Then
                            strHeaderText = strHeaderText & Me.spdMain.ActiveSheet.Columns(i).Label
                            strValueText = strValueText & Me.spdMain.ActiveSheet.Cells(e.Row, i).Text
                            strHeaderText = strHeaderText & "" & vbTab
                            strValueText = strValueText & "" & vbTab
                        End If
                    Next
                    ' Pasted into a spreadsheet, the two lines become a header row and a value
                    ' row.
                    My.Computer.Clipboard.SetText(strHeaderText & vbCrLf & strValueText)
                Case colIndex_spdMain.BTNCOPYTATE
                    ' Copies visible columns as label-tab-value pairs, one per line. The loop
                    ' bound is also BTNCOPYYOKO, so this vertical copy covers the same columns as
                    ' the horizontal one.
                    Dim strValueText As String = String.Empty
                    For i As Integer = 0 To colIndex_spdMain.BTNCOPYYOKO - 1
                        If Me.spdMain.ActiveSheet.Columns(i).Visible = True Then
                            strValueText = strValueText & Me.spdMain.ActiveSheet.Columns(i).Label & vbTab
                            strValueText = strValueText & Me.spdMain.ActiveSheet.Cells(e.Row, i).Text & vbCrLf
                        End If
                    Next
                    My.Computer.Clipboard.SetText(strValueText)

            End Select

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text + " " + MethodBase.GetCurrentMethod().Name)
        Finally
            Me._eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' 画面内容を初期化するメソッド
    ''' </summary>  
    ''' <returns>初期化処理結果 　初期化成功時:true 失敗時:false</returns>
    ''' <remarks></remarks>
    Private Function formInit(ByVal initflg As Integer) As Boolean
        ' Exceptions are rethrown unchanged so that the calling handler shows them. False is
        ' returned only when the MDB setup fails while initflg is 1.
        Try
            '全てのテキストボックスの値をクリア
            Me.ItemClear(Me.Controls)

            'イニシャライズ
            SpdUtility.CellSheetInit(Me.spdMain, False, True, False)
            SpdUtility.CellSheetInit(Me.spdIcd10, False, True, False)
            SpdUtility.CellSheetInit(Me.spdOpe, False, True, False)
            SpdUtility.CellSheetInit(Me.spdDispose1, False, True, False)
            SpdUtility.CellSheetInit(Me.spdDispose2, False, True, False)

            '行消し
            Me.spdMain_Sheet1.RowCount = 0
            ' Row counts drop to zero before being set to 10, so old cell contents are discarded
            ' rather than kept in the first ten rows. spdMain and spdWork are left with no rows.
            Me.spdIcd10_Sheet1.RowCount = 0
            Me.spdOpe_Sheet1.RowCount = 0
            Me.spdDispose1_Sheet1.RowCount = 0
            Me.spdDispose2_Sheet1.RowCount = 0

            '行追加
            Me.spdIcd10_Sheet1.RowCount = 10
            Me.spdOpe_Sheet1.RowCount = 10
            Me.spdDispose1_Sheet1.RowCount = 10
            Me.spdDispose2_Sheet1.RowCount = 10
            Me.spdWork_Sheet1.RowCount = 0

            Call setSpdComboData()

            'mdb設定
            If initflg = 1 Then
                ' Only initflg 1 scans the MDB folder and rebinds the MDB combo, while the
                ' handlers in this file pass 0 and keep the current list. If no MDB is usable, the
                ' reset stops here, before the defaults are restored.
                If setinitMDB() = False Then
                    Return False
                End If
            End If

            '各コントロール初期値設定
            Me.txtNyuin.Text = Me._defaultNyuin          '入院日数
            ' Inputs go back to the form's _default values, not to blanks, after ItemClear emptied
            ' them.
            Me.txtAge.Text = Me._defaultAge              '年齢
            Me.txtNinshinsyusu.Text = Me._defaultNinshinsyusu  '妊娠週数
            Me.txtWeight.Text = Me._defaultWeight        '体重
            Me.txtBunbenjiSyukketu.Text = Me._defaultBunbenjiSyukketu   '分娩時出血量
            Me.chkTenin.Checked = Me._defaultchkTenin    '転院フラグ

            Me.txtJcs.Text = Me._defaultJcs              'JCSスコア
            Me.txtGaf.Text = Me._defaultGaf              'GAFスコア
            Me.txtBurnix.Text = Me._defaultBurnix        'BurnIXスコア
            Me.txtSuien.Text = Me._defaultSuien          '喫煙スコア
            Me.chkOnlyDpc.Checked = Me._defaultchkOnlyDpc 'DPC該当患者のみ表示
            Me.txtDays.Text = Me._defaulttxtDays          '入院経過日数
            Me.txtKeisu.Text = Me._defaulttxtKeisu        '経過日数係数
            Me.txtHassyomaeRankingScale.Text = Me._defaultHassyomaeRankingScale '発症前modified Rankin Scale スコア
            Me.txtHaienJyusyoADROP.Text = Me._defaultHaienJyusyoADROP '肺炎の重症度（ADROP）スコア
            Me.txtHaienJyusyo8.Text = Me._defaultHaienJyusyo8 '肺炎の重症度（8項目）スコア
            Me.txtNosoccyuHasyo.Text = Me._defaultNosoccyuHasyo '試験開腹時の状態（NOSOCCUP）スコア
            Me.txtChildPugh.Text = Me._defaultChildPugh 'チャイルドピュフスコア
            ' The MDB combo is left with no selection. The version box shows the year taken from
            ' the name of the MDB in use, for example "2018" from a name containing "DPC2018".
            Me.cmbChangeMDB.SelectedIndex = -1           'mdbvesion
            Me.txtMDBVersion.Text = getNendoname(GlobalInfo.MdbName) 'コンボボックスに表示されているMDBのバージョン      
            ' getMSTData must follow the line above, because it chooses which master lists to load
            ' from the version box text.
            Call getMSTData()

            Me.chkYear.Checked = Me._defaultchkYear       '年齢フラグ
            Me.chkMonth.Checked = Me._defaultchkMonth     '月齢フラグ
            ' The graph selection column is shown only when at least one of the two graph buttons
            ' is visible.
            If Me.btnGraphSuii.Visible = True OrElse Me.btnGraphRui.Visible = True Then
                Me.spdMain_Sheet1.SetColumnVisible(colIndex_spdMain.SELGURAPH, True)
            Else
                Me.spdMain_Sheet1.SetColumnVisible(colIndex_spdMain.SELGURAPH, False)
            End If
            ' The all-disease-code and selection columns of the three lower grids are hidden, but
            ' code still writes and reads their values.
            Me.spdOpe_Sheet1.SetColumnVisible(colIndex_spdOpe.SHIKKANCDALL, False)
            Me.spdOpe_Sheet1.SetColumnVisible(colIndex_spdOpe.SEL, False)
            Me.spdDispose1_Sheet1.SetColumnVisible(colIndex_spdDispose1.SHIKKANCDALL, False)
            Me.spdDispose1_Sheet1.SetColumnVisible(colIndex_spdDispose1.SEL, False)
            Me.spdDispose2_Sheet1.SetColumnVisible(colIndex_spdDispose2.SHIKKANCDALL, False)
            Me.spdDispose2_Sheet1.SetColumnVisible(colIndex_spdDispose2.SEL, False)

            '性別コンボボックスの設定
            Call setComboData_SEX()

            'PT活性化
            Me.txtPtNo.Enabled = True
            Me.btnPt.Enabled = True
            Me.txtPtNo.BackColor = Color.White

            '変更フラグセット
            setHenkoFlg(False)

            'フォーカス
            Me.spdIcd10.Focus()

            ' Focus and the active column go to the ICD10 code column, so input starts there after
            ' a reset.
            Me.spdIcd10_Sheet1.ActiveColumnIndex = colIndex_spdIcd10.ICD10CD

            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' mst読込
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getMSTData()
        '一覧用名称マスタ（JCS）
        GlobalInfo.MST_JCSList.Initialize()
        '一覧用名称マスタ（GAF）
        GlobalInfo.MST_GAFList.Initialize()
        '一覧用名称マスタ（SUIEN）
        GlobalInfo.MST_SUIENList.Initialize()
        '一覧用名称マスタ（MDC）
        GlobalInfo.MST_MDCList.Initialize()
        ' The version is compared as text, which for four-digit years follows numeric order:
        ' "2018" >= "2016" is True, while "2015" and an empty box are not. The four lists in this
        ' block load for 2016 and later, and the Child-Pugh list only from 2024.
        If Me.txtMDBVersion.Text >= "2016" Then
            '一覧用名称マスタ（肺炎の重症度（8項目）)
            GlobalInfo.MST_Haien8List.Initialize()
            '一覧用名称マスタ（肺炎の重症度（ADROP）)
            GlobalInfo.MST_HaienADROPList.Initialize()
            '一覧用名称マスタ（試験開腹時の状態（NOSOCCUP）)
            GlobalInfo.MST_NosocyuList.Initialize()
            '一覧用名称マスタ（発症前modified Rankin Scale)
            GlobalInfo.MST_RankinScaleList.Initialize()
        End If
        If Me.txtMDBVersion.Text >= "2024" Then
            '一覧用名称マスタ（チャイルドピュフスコア)
            GlobalInfo.MST_CHILDPUGHList.Initialize()
        End If

    End Sub
    ''' <summary>
    ''' spread初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setSpdComboData()
        Try

            Dim cmbText As String()
            Dim cmbVal As String()
            '手術領域
            Dim cmbSJ_RYOIKI As New ComboBoxCellType
            ' Blank, one eye and both eyes are stored as "-1", "0" and "1". With
            ' EditorValue.ItemData the cell value holds these codes, not the shown text, so
            ' getInputDataListOpe reads one of them into SOKUSU.
            cmbText = New String(2) {"", "片眼", "両眼"}
            cmbVal = New String(2) {"-1", "0", "1"}
            cmbSJ_RYOIKI.Items = cmbText
            cmbSJ_RYOIKI.ItemData = cmbVal
            cmbSJ_RYOIKI.ButtonAlign = FarPoint.Win.ButtonAlign.Right
            cmbSJ_RYOIKI.EditorValue = EditorValue.ItemData
            Me.spdOpe_Sheet1.Columns.Get(colIndex_spdOpe.SOKUSU).CellType = cmbSJ_RYOIKI

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' MDBリストボックスをセットするメソッド
    ''' </summary>
    ''' <remarks></remarks>
    Private Function setinitMDB() As Boolean
        Try
            ' The configured MDB becomes the current one in GlobalInfo before the period check
            ' runs. If that check fails, the combo is not rebuilt.
            Dim mdbName As String = _MDBName

            GlobalInfo.MdbFullPath = My.Application.Info.DirectoryPath + "\MDB\" + mdbName
            GlobalInfo.MdbName = mdbName
            GlobalInfo.MdbPW = Me._MDBPw

            '各年度MDB毎の共通汎用の期間チェック
            If getMdbKikan() = False Then
                Return False
            End If

            Dim dirPath As String = My.Application.Info.DirectoryPath + "\MDB\"
            ' DirectoryInfoオブジェクトを作成する
            Dim di As New IO.DirectoryInfo(dirPath)

            ' Files matching the _MDBFileList pattern are gathered from the MDB folder and all its
            ' subfolders, then ordered by file name alone, not by folder.
            Dim fi As System.IO.FileInfo() = di.GetFiles(_MDBFileList, SearchOption.AllDirectories)

            'ファイル名でソートする
            Dim infList = From i In fi Order By i.Name
                          Select (i)
            'リストを作成してセットする
            Dim collection As New ArrayList
            ' The two MDBs named in _MDBName_DataMdb and _MDBName_Data_BaseMdb are left out, and
            ' every other file is listed under the year part of its name.
            For Each inf As System.IO.FileInfo In infList
                If _MDBName_DataMdb = inf.Name Then
                    ' このMDBは除く
                ElseIf _MDBName_Data_BaseMdb = inf.Name Then
                    ' このMDBは除く
                Else
                    collection.Add(New MainMDBListModel(getNendoname(inf.Name), inf.Name))
                End If
            Next

            ' An empty list returns False and leaves the combo's earlier data source in place.
            If 0 = collection.Count Then
                Return False
            End If
            ' The combo shows ListName and yields MDBName as its value, which is the file name
            ' handed to MainMDBListModel.
            Me.cmbChangeMDB.DataSource = collection
            Me.cmbChangeMDB.DisplayMember = "ListName"
            Me.cmbChangeMDB.ValueMember = "MDBName"

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' 年度を取得
    ''' </summary>
    ''' <param name="strMotoName">MDBファイル名 (出力対象ファイル)</param>
    ''' <remarks></remarks>
    Private Function getNendoname(ByVal strMotoName As String) As String
        Try

            ' Takes the four characters after the first "DPC". For "xDPC2018.mdb", InStr gives 2,
            ' so Mid starts at 5 and returns "2018". If "DPC" is absent, InStr returns 0, and the
            ' four characters from position 3 are returned instead.
            Return Mid(strMotoName, InStr(strMotoName, "DPC") + 3, 4)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' ICD10検索データを取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getInputDataListIcd10() As List(Of MAINIcd10Model)
        Try
            Dim Icd10list As New List(Of MAINIcd10Model)
            Dim list As MAINIcd10Model

            ' A row is kept only when its ICD10 code cell is non-blank after trimming. Every row
            ' is checked, so blank rows between filled ones are allowed.
            For i As Integer = 0 To Me.spdIcd10_Sheet1.RowCount - 1
                If Trim(Me.spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.ICD10CD).Value) <> String.Empty Then
                    list = New MAINIcd10Model

                    With list
                        .SAIKOHI = CBool(Me.spdIcd10_Sheet1.Cells(i, 0).Value)
                        .ICD10CD = CStr(Me.spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.ICD10CD).Value)
                        .BYONAME = CStr(Me.spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.BYONAME).Value)
                        ' The disease code is split by position: the first two characters become
                        ' MDCCD and the next four MDCBUNRUICD, so "123456" gives "12" and "3456".
                        .MDCCD = Mid(CStr(Me.spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.SHIKKANCD).Value), 1, 2)
                        .MDCBUNRUICD = Mid(CStr(Me.spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.SHIKKANCD).Value), 3, 4)
                    End With

                    Icd10list.Add(list)
                End If
            Next

            Return Icd10list

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' 処置検索データを取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getInputDataListOpe() As List(Of MAINOpeModel)
        Try
            Dim Opelist As New List(Of MAINOpeModel)
            Dim list As MAINOpeModel

            For i As Integer = 0 To Me.spdOpe_Sheet1.RowCount - 1
                ' A row is taken only when its first-column value equals True, and other rows are
                ' skipped.
                If Me.spdOpe_Sheet1.Cells(i, 0).Value = True Then
                    list = New MAINOpeModel

                    With list
                        .SEL = CBool(Me.spdOpe_Sheet1.Cells(i, colIndex_spdOpe.SEL).Value)
                        .KCD = CStr(Me.spdOpe_Sheet1.Cells(i, colIndex_spdOpe.KCD).Value)
                        .TENSUNAM = CStr(Me.spdOpe_Sheet1.Cells(i, colIndex_spdOpe.TENSUNAM).Value)
                        ' SOKUSU is the combo item-data code set up in setSpdComboData.
                        .SOKUSU = CStr(Me.spdOpe_Sheet1.Cells(i, colIndex_spdOpe.SOKUSU).Value)
                    End With

                    Opelist.Add(list)
                End If
            Next

            Return Opelist

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' 手術のデータをセットする
    ''' </summary>
    ''' <param name="opelist"></param>
    ''' <remarks></remarks>
    Private Sub setInputDataListOpe(ByVal opelist As List(Of MAINOpeModel))
        Try
            Dim index As Integer = 0
            Dim indexMsp As Integer = 0
            Dim strOpeIcd10 As String
            '行消し
            Me.spdOpe_Sheet1.RowCount = 0
            '行追加
            Me.spdOpe_Sheet1.RowCount = 10
            index = 0

            '行数設定
            If Me.spdOpe_Sheet1.RowCount <= opelist.Count Then
                Me.spdOpe_Sheet1.RowCount = opelist.Count + 1
            End If

            '設定
            For Each list As MAINOpeModel In opelist

                ' Each written row is marked selected so that getInputDataListOpe reads it back.
                ' SOKUSU is not restored from the model.
                Me.spdOpe_Sheet1.Cells(index, colIndex_spdOpe.SEL).Value = True
                Me.spdOpe_Sheet1.Cells(index, colIndex_spdOpe.KCD).Value = list.KCD
                Me.spdOpe_Sheet1.Cells(index, colIndex_spdOpe.TENSUNAM).Value = list.TENSUNAM
                ' The all-disease-code string for the operation code is fetched once and then
                ' passed on to derive the ICD10 column, so both columns come from the same lookup.
                strOpeIcd10 = getOpeAllShikkanData(list.KCD)
                Me.spdOpe_Sheet1.Cells(index, colIndex_spdOpe.SHIKKANCDALL).Value = strOpeIcd10
                Me.spdOpe_Sheet1.Cells(index, colIndex_spdOpe.SHIKKANCDICD10).Value = getIcd10ShikkanData(strOpeIcd10)
                index += 1
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

#Region "診療行為"
    ''' <summary>
    ''' 診療行為検索データを取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getInputDataListDispose1() As List(Of MAINDispose1Model)
        Try
            Dim Opelist As New List(Of MAINDispose1Model)
            Dim list As MAINDispose1Model

            For i As Integer = 0 To Me.spdDispose1_Sheet1.RowCount - 1
                ' Same selection rule as the operation grid: only rows whose first-column value
                ' equals True are returned.
                If Me.spdDispose1_Sheet1.Cells(i, 0).Value = True Then
                    list = New MAINDispose1Model

                    With list
                        .SEL = CBool(Me.spdDispose1_Sheet1.Cells(i, colIndex_spdDispose1.SEL).Value)
                        .DISPOSECD = CStr(Me.spdDispose1_Sheet1.Cells(i, colIndex_spdDispose1.DISPOSECD).Value)
                        .DISPOSENAME = CStr(Me.spdDispose1_Sheet1.Cells(i, colIndex_spdDispose1.DISPOSENAME).Value)
                    End With

                    Opelist.Add(list)
                End If
            Next
            Return Opelist

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' 診療行為のデータをセットする
    ''' </summary>
    ''' <param name="dispase1list"></param>
    ''' <remarks></remarks>
    Private Sub setInputDataListDispose1(ByVal dispase1list As List(Of MAINDispose1Model))
        Try

            Dim index As Integer = 0
            Dim indexMsp As Integer = 0
            Dim strDispose1Icd10 As String

            '行消し
            Me.spdDispose1_Sheet1.RowCount = 0
            '行追加
            Me.spdDispose1_Sheet1.RowCount = 10
            index = 0
            '行数設定
            If Me.spdDispose1_Sheet1.RowCount <= dispase1list.Count Then
                Me.spdDispose1_Sheet1.RowCount = dispase1list.Count + 1
            End If
            For Each list As MAINDispose1Model In dispase1list
                ' Rows are marked selected, and their disease columns come from
                ' getDispose1AllShikkanData, whose result also feeds getIcd10ShikkanData.
                Me.spdDispose1_Sheet1.Cells(index, colIndex_spdDispose1.SEL).Value = True
                Me.spdDispose1_Sheet1.Cells(index, colIndex_spdDispose1.DISPOSECD).Value = list.DISPOSECD
                Me.spdDispose1_Sheet1.Cells(index, colIndex_spdDispose1.DISPOSENAME).Value = list.DISPOSENAME
                strDispose1Icd10 = getDispose1AllShikkanData(list.DISPOSECD)
                Me.spdDispose1_Sheet1.Cells(index, colIndex_spdDispose1.SHIKKANCDALL).Value = strDispose1Icd10
                Me.spdDispose1_Sheet1.Cells(index, colIndex_spdDispose1.SHIKKANCDICD10).Value = getIcd10ShikkanData(strDispose1Icd10)

                index += 1
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region
#Region "その他"
    ''' <summary>
    ''' その他検索データを取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getInputDataListDispose2() As List(Of MAINDispose2Model)
        Try
            Dim Opelist As New List(Of MAINDispose2Model)
            Dim list As MAINDispose2Model

            For i As Integer = 0 To Me.spdDispose2_Sheet1.RowCount - 1
                ' Only rows whose first-column value equals True are returned, as in the other two
                ' procedure grids.
                If Me.spdDispose2_Sheet1.Cells(i, 0).Value = True Then
                    list = New MAINDispose2Model

                    With list
                        .SEL = CBool(Me.spdDispose2_Sheet1.Cells(i, colIndex_spdDispose2.SEL).Value)
                        .DISPOSECD = CStr(Me.spdDispose2_Sheet1.Cells(i, colIndex_spdDispose2.DISPOSECD).Value)
                        .DISPOSENAME = CStr(Me.spdDispose2_Sheet1.Cells(i, colIndex_spdDispose2.DISPOSENAME).Value)
                    End With

                    Opelist.Add(list)
                End If
            Next

            Return Opelist

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' その他のデータをセットする
    ''' </summary>
    ''' <param name="dispase2list"></param>
    ''' <remarks></remarks>
    Private Sub setInputDataListDispose2(ByVal dispase2list As List(Of MAINDispose2Model))
        Try
            Dim index As Integer = 0
            Dim indexMsp As Integer = 0
            Dim strDispose2Icd10 As String


            '行消し
            Me.spdDispose2_Sheet1.RowCount = 0
            '行追加
            Me.spdDispose2_Sheet1.RowCount = 10
            index = 0
            '行数設定
            If Me.spdDispose2_Sheet1.RowCount <= dispase2list.Count Then
                Me.spdDispose2_Sheet1.RowCount = dispase2list.Count + 1
            End If
            For Each list As MAINDispose2Model In dispase2list
                Me.spdDispose2_Sheet1.Cells(index, colIndex_spdDispose2.SEL).Value = True
                Me.spdDispose2_Sheet1.Cells(index, colIndex_spdDispose2.DISPOSECD).Value = list.DISPOSECD
                Me.spdDispose2_Sheet1.Cells(index, colIndex_spdDispose2.DISPOSENAME).Value = list.DISPOSENAME
                ' This grid's code lookup uses getDispose2AllShikkanData, and the rest of the row
                ' filling matches the other grids.
                strDispose2Icd10 = getDispose2AllShikkanData(list.DISPOSECD)
                Me.spdDispose2_Sheet1.Cells(index, colIndex_spdDispose2.SHIKKANCDALL).Value = strDispose2Icd10
                Me.spdDispose2_Sheet1.Cells(index, colIndex_spdDispose2.SHIKKANCDICD10).Value = getIcd10ShikkanData(strDispose2Icd10)

                index += 1
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region
    ''' <summary>
    ''' ICD10を取得するメソッド
    ''' </summary>
    ''' <param name="ICD10CD">表示対象ICD10CD</param>
    ''' <returns>マスタ．ICD10マスタ情報用Model</returns>
    ''' <remarks></remarks>
    Private Function getIcd10Data(ByVal ICD10CD As String) As MST04_ICD10Model
        Try
            Dim dtl As New MST04_ICD10DA
            Dim dt As New DataTable
            Dim model As New MST04_ICD10Model
            ' A trailing "$" is removed before the lookup, so "A01$" is searched as "A01".
            If Mid(ICD10CD.ToString(), Len(ICD10CD.ToString()), 1) = "$" Then
                ICD10CD = Mid(ICD10CD.ToString(), 1, Len(ICD10CD.ToString()) - 1)

            End If
            dt = dtl.GetIcd10Data(ICD10CD)
            ' No match shows an error and returns an empty model, and a single match is copied as
            ' it is.
            Select Case dt.Rows.Count
                Case 0
                    MsgUtility.ShowErrMessage(Me, "ICD10に対応する疾患コードが存在しません", "存在エラー")
                Case 1
                    Dim dr As DataRow = dt.Rows(0)
                    With model
                        ' Appending "" turns DBNull fields into empty strings.
                        .ICD10CD = (dr("ICD10CD") & "")
                        .ICDNAME = (dr("ICDNAME") & "")
                        .MDCCD = (dr("MDCCD") & "")
                        .MDCBUNRUICD = (dr("MDCBUNRUICD") & "")
                    End With
                Case Else

                    ' With several matches, the first row whose code has no "$" is taken. If every
                    ' row contains "$", the model is returned empty.
                    For Each dr As DataRow In dt.Rows
                        If InStr(dr("ICD10CD") & "", "$") = 0 Then

                            With model
                                .ICD10CD = (dr("ICD10CD") & "")
                                .ICDNAME = (dr("ICDNAME") & "")
                                .MDCCD = (dr("MDCCD") & "")
                                .MDCBUNRUICD = (dr("MDCBUNRUICD") & "")
                            End With

                            Exit For
                        End If
                    Next

            End Select
            Return model

        Catch ex As Exception
            Throw
        End Try

    End Function


End Class
