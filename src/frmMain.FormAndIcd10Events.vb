' Runs the main form's lifecycle and its ICD-10 diagnosis grid. At startup it checks the data
' files, restores the saved coefficient text, initialises the form and points the data-source
' globals at the data database. At closing it asks for confirmation, saves the coefficient text if
' it changed and compacts the database when _HozonFlag is set. Changing the year switches
' databases, re-resolves every code in the ICD-10, operation and both procedure grids, then
' re-runs the search through btnRun. Most handlers share _eventCancelFlg as a reentrancy guard:
' they exit if it is set, set it, and clear it in Finally, so grid events raised by the code's own
' cell writes are ignored.
Imports DPCSearchNet.Utilitys
Imports DPCSearchNet.CommonMethod
Imports System.Data.SqlClient
Imports FarPoint.Win.Spread


Partial Public Class frmMain
    Inherits BaseForm

    '2016/05/18 緊急対応 ↓
    '2016/05/18 緊急対応 ↑

#Region "メンバー"

#End Region

    ''' <summary>
    ''' Order matters: the data database is created or checked before formInit, and the coefficient
    ''' text is read before it, so that formInit runs with the restored value.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            '本体MDBあるかチェック→なければ作成
            If makeDataMDB() = False Then
                ' End stops the application at once, so the form is never shown and the closing
                ' confirmation in frmMain_FormClosing does not run.
                MsgUtility.ShowErrMessage(Me, "必要なファイル(データMDB)がありませんでした。処理を終了します", "強制終了メッセージ")
                End
            End If
            '係数入力テキストファイルがあるか
            Dim kidoutxtKeisu As String = checkKeisuEntry()
            ' An empty result keeps the existing default; whatever is stored here becomes the
            ' baseline that FormClosing compares against txtKeisu to decide whether to write the
            ' file.
            If kidoutxtKeisu <> String.Empty Then
                _defaulttxtKeisu = kidoutxtKeisu
            End If
            '初期化
            If formInit(1) = False Then
                MsgUtility.ShowErrMessage(Me, "必要なファイルがありませんでした。処理を終了します", "強制終了メッセージ")
                End
            End If
            'ユーザー情報入力有無チェック
            If checkUserEntry() = False Then
                'ユーザー名が入力されていない場合
                Using frmDialog As New frmSendMail
                    ' The dialog opens with gameMode set to 1, and its result is never checked, so
                    ' startup carries on whatever the user does in it.
                    frmDialog.gameMode = 1
                    Dim res As DialogResult = frmDialog.ShowDialog(Me)
                End Using
            End If

            '2016/05/18 緊急対応 ↓
            GlobalInfo.MdbFullPath_DataMdb = My.Application.Info.DirectoryPath + "\MDB\" + _MDBName_DataMdb
            ' These globals are filled in before MdbAccess.setDataSource_DataMdb is called below,
            ' from the application folder's MDB subfolder plus the stored name and password.
            GlobalInfo.MdbName_DataMdb = _MDBName_DataMdb
            GlobalInfo.MdbPW_DataMdb = _MDBPw_DataMdb
            '2016/05/18 緊急対応 ↑

            '本体使用MDB設定
            MdbAccess.setDataSource_DataMdb()

            Me.Text = Me.Text + "  Ver " + AppVersion()

            ' When commandLineArgsCheck returns True, the process exits with the current exit code
            ' and the form is never shown.
            If commandLineArgsCheck() Then
                System.Environment.Exit(System.Environment.ExitCode)
                Exit Sub
            End If
            Me.Show()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
    ''' <summary>
    ''' Every close passes through here, including the one from btnClose, and answering No cancels
    ''' it. If an exception occurs, the error is shown and the close still goes ahead, because
    ''' e.Cancel stays unset.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            '確認メッセージ
            Dim res As DialogResult = MsgUtility.ShowConfirmMessageYesNo(Me, _
                                                     "終了します。" + vbCrLf + "よろしいですか？", _
                                                     "確認メッセージ")

            '「いいえ」で戻る
            If res = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If

            '係数入力テキストファイルに値が変更されているか
            If txtKeisu.Text <> _defaulttxtKeisu Then
                '値が変更されていたら新しい文字列を保存
                WriteFileKeisuEntry()
            End If


            ' Compaction runs only when _HozonFlag was set earlier; otherwise the database is left
            ' as is on exit.
            If _HozonFlag = True Then
                runDBCompact()
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub frmMain_ResizeEnd(sender As Object, e As System.EventArgs) Handles Me.ResizeEnd

    End Sub

    ''' <summary>
    ''' Puts focus on the ICD code column of the grid. If a search-condition file path is found, it
    ''' fills the form from that file.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Try
            Me.Activate()

            spdIcd10_Sheet1.ActiveColumnIndex = 1

            spdIcd10.Focus()

            'ＤＰＣ起動
            Dim cmdLine As String = ""
            If getDpcSearchJyokenFilePath(cmdLine) Then
                setFormValue_DpcSearchJyoken(cmdLine)
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            ' Clearing the guard here means the grid handlers start responding once the form is
            ' shown, whatever state the flag was in during startup.
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub frmMain_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' F10 acts as a shortcut for the run button; Handled stops the key from being
            ' processed any further.
            If e.KeyCode = Keys.F10 Then
                btnRun.PerformClick()
                e.Handled = True
            End If
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        'キャンセルなしの場合、処理終了
        If _eventCancelFlg Then
            Exit Sub
        End If

        Try
            ' The guard stays set while Close raises FormClosing and its confirmation dialog, so
            ' grid events fired during that time are skipped.
            _eventCancelFlg = True

            '処理終了
            Me.Close()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        'キャンセルなしの場合、処理終了
        If _eventCancelFlg Then
            Exit Sub
        End If

        Try
            ' Clearing asks for confirmation first. Answering No still passes through Finally,
            ' which releases the guard.
            _eventCancelFlg = True
            Dim res As DialogResult = MsgUtility.ShowConfirmMessageYesNo(Me, _
                                                              "判定条件と結果をクリアします。" + vbCrLf + "よろしいですか？", _
                                                              "確認メッセージ")
            If res = Windows.Forms.DialogResult.No Then

                Exit Sub
            End If

            ' formInit is called with 0 here, whereas frmMain_Load calls it with 1.
            Call formInit(0)

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' 年度変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCHANGEMDB_Click(sender As System.Object, e As System.EventArgs) Handles btnCHANGEMDB.Click
        ' Year change. It validates the combo text, switches the main database globals, reloads
        ' the period and the masters, then looks up every code in each grid again against the
        ' newly selected year.
        If _eventCancelFlg = True Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True
            Dim HenkoFlg As Boolean = False

            '入力チェック
            If Trim(cmbChangeMDB.Text) = String.Empty Then
                MsgUtility.ShowErrMessage(Me, "年度版を選択してください", "入力チェックエラー")
                cmbChangeMDB.Focus()
                Exit Sub
            End If

            Dim NewDBName As String = String.Empty
            ' If the text was typed and does not match an item, SelectedIndex is -1 and nothing
            ' further happens; the guard is still released in Finally.
            If cmbChangeMDB.SelectedIndex <> -1 Then
                '新規選択したMDBのパスとパスワードをグローバルクラスにセット
                NewDBName = cmbChangeMDB.SelectedValue.ToString()
                ' The path is the application folder plus the MDB subfolder plus the selected
                ' value. The password is the same _MDBPw whichever year is chosen.
                GlobalInfo.MdbFullPath = My.Application.Info.DirectoryPath + "\MDB\" + NewDBName
                GlobalInfo.MdbName = NewDBName
                GlobalInfo.MdbPW = _MDBPw

                '本体使用MDB設定
                MdbAccess.setDataSource()

                txtMDBVersion.Text = cmbChangeMDB.Text

                '期間をMDBから取得→使用MDB変更後に実行
                Dim fukano As Boolean = getMdbKikan()
                ' When the period cannot be read, the handler exits before the masters are
                ' reloaded, but the database globals and txtMDBVersion have already been switched
                ' by this point.
                If fukano = False Then
                    Exit Sub
                End If

                Call getMSTData()

                Dim i As Integer
                '最高費用に関連するマスターを再度取得する
                For i = 0 To spdIcd10_Sheet1.RowCount - 1
                    Dim ICDCD As String = CStr(spdIcd10_Sheet1.Cells(i, 1).Value)
                    If ICDCD <> String.Empty Then
                        Dim strmst04 As New MST04_ICD10Model
                        strmst04 = getIcd10MData(ICDCD)
                        If strmst04.ICD10CD <> "" Then
                            spdIcd10_Sheet1.Cells(i, 2).Value = strmst04.ICDNAME
                            spdIcd10_Sheet1.Cells(i, 4).Value = strmst04.ICD10CD
                            ' Column 5 holds the joined group code: MDCCD "AB" with MDCBUNRUICD
                            ' "CD" gives "ABCD". Other handlers read this column to tell whether a
                            ' row holds a diagnosis.
                            spdIcd10_Sheet1.Cells(i, 5).Value = strmst04.MDCCD + strmst04.MDCBUNRUICD
                            HenkoFlg = True
                        Else
                            ' Codes missing from the new year's master are cleared; the row loses
                            ' its check mark and its highlight.
                            Call setspdIcd10Clear(i)
                        End If
                    End If
                Next

                Dim OPECD As String
                Dim Shikkan As String
                Dim Icd10Shikkan As String
                ' Operation rows get the same treatment. Column 1 is rewritten with the master's
                ' code, column 7 gets the full disease list, column 6 gets that list converted to
                ' ICD-10, and column 0 is checked. Rows whose code is not found are cleared.
                For i = 0 To spdOpe_Sheet1.RowCount - 1
                    OPECD = CStr(spdOpe_Sheet1.Cells(i, 1).Value)
                    If Trim(OPECD) <> String.Empty Then
                        Dim strmst06 As New MST06_OPEModel
                        strmst06 = getOpeData(OPECD)
                        If strmst06.OPE1_KCD <> "" Then
                            spdOpe_Sheet1.Cells(i, 1).Value = strmst06.OPE1_KCD
                            spdOpe_Sheet1.Cells(i, 2).Value = strmst06.OPE1_TENSUNAME
                            Shikkan = getOpeAllShikkanData(strmst06.OPE1_KCD)
                            spdOpe_Sheet1.Cells(i, 7).Value = Shikkan
                            Icd10Shikkan = getIcd10ShikkanData(Shikkan)
                            spdOpe_Sheet1.Cells(i, 6).Value = Icd10Shikkan
                            spdOpe_Sheet1.Cells(i, 0).Value = True
                        Else
                            Call setspdOpeClear(i)
                        End If
                    End If
                Next

                '手術処置１
                Dim DISPOSECD1 As String
                ' First procedure grid: same pattern as the operation grid, except that the
                ' disease list goes to column 6 and its ICD-10 form to column 5.
                For i = 0 To spdDispose1_Sheet1.RowCount - 1
                    DISPOSECD1 = CStr(spdDispose1_Sheet1.Cells(i, 1).Value)
                    If Trim(DISPOSECD1) <> String.Empty Then
                        Dim strmst07 As New MST07_DISPOSE1Model
                        strmst07 = getDispose1Data(DISPOSECD1)
                        If strmst07.DISPOSECD1 <> "" Then
                            spdDispose1_Sheet1.Cells(i, 1).Value = strmst07.DISPOSECD1
                            spdDispose1_Sheet1.Cells(i, 2).Value = strmst07.DISPOSENAME1
                            Shikkan = getDispose1AllShikkanData(strmst07.DISPOSECD1)
                            spdDispose1_Sheet1.Cells(i, 6).Value = Shikkan
                            Icd10Shikkan = getIcd10ShikkanData(Shikkan)
                            spdDispose1_Sheet1.Cells(i, 5).Value = Icd10Shikkan
                            spdDispose1_Sheet1.Cells(i, 0).Value = True
                        Else
                            Call setspdDispose1Clear(i)
                        End If
                    End If
                Next

                '手術処置２
                Dim DISPOSECD2 As String
                ' Second procedure grid: it also uses the DISPOSECD1 and DISPOSENAME1 fields of
                ' its MST08 model, and the same column layout as the first procedure grid.
                For i = 0 To spdDispose2_Sheet1.RowCount - 1
                    DISPOSECD2 = CStr(spdDispose2_Sheet1.Cells(i, 1).Value)
                    If Trim(DISPOSECD2) <> String.Empty Then
                        Dim strmst08 As New MST08_DISPOSE2Model
                        strmst08 = getDispose2Data(DISPOSECD2)
                        If strmst08.DISPOSECD1 <> "" Then
                            spdDispose2_Sheet1.Cells(i, 1).Value = strmst08.DISPOSECD1
                            spdDispose2_Sheet1.Cells(i, 2).Value = strmst08.DISPOSENAME1
                            Shikkan = getDispose2AllShikkanData(strmst08.DISPOSECD1)
                            spdDispose2_Sheet1.Cells(i, 6).Value = Shikkan
                            Icd10Shikkan = getIcd10ShikkanData(Shikkan)
                            spdDispose2_Sheet1.Cells(i, 5).Value = Icd10Shikkan
                            spdDispose2_Sheet1.Cells(i, 0).Value = True
                        Else
                            Call setspdDispose2Clear(i)
                        End If
                    End If
                Next

                '年度変更後の作業
                Call setAfterChangeIcd10()

                '最高費用関連の背景色を再度付ける
                Call ChangeSaikohiKanrenForColor("")

                'データがある場合、取得された診断名等での結果を再度表示
                Me.cmbChangeMDB.SelectedIndex = -1
                Me.spdIcd10.Focus()
                If HenkoFlg = True Then
                    ' The guard is cleared before PerformClick so that the run button's handling
                    ' is not suppressed by this handler's own guard. Finally clears it again
                    ' afterwards.
                    _eventCancelFlg = False
                    Me.btnRun.PerformClick() '//イベントキャンセルした後に実行
                    If _btnCHANGEMDB_Click_KanyoMsgShowFlg = True Then
                        MsgUtility.ShowInfoMessage(Me, txtMDBVersion.Text + "年度に変更し、再表示しました", "年度変更完了メッセージ")
                    End If
                Else
                    '該当のマスター存在しない場合
                    Me.spdMain_Sheet1.RowCount = 0

                    If _btnCHANGEMDB_Click_KanyoMsgShowFlg = True Then
                        MsgUtility.ShowInfoMessage(Me, txtMDBVersion.Text + "年度に変更しました", "年度変更完了メッセージ")
                    End If
                End If
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub
    ''' <summary>
    ''' Resets one ICD row: unchecks it, removes the highlight from columns 1–5 and empties columns
    ''' 1, 2 and 5. Column 4 is not touched and keeps its previous value.
    ''' </summary>
    Private Sub setspdIcd10Clear(i As Integer)
        Me.spdIcd10_Sheet1.Cells(i, 0).Value = False
        Me.spdIcd10_Sheet1.Cells(i, 1, i, 5).ResetBackColor()
        Me.spdIcd10_Sheet1.Cells(i, 1).Value = String.Empty
        Me.spdIcd10_Sheet1.Cells(i, 2).Value = String.Empty
        Me.spdIcd10_Sheet1.Cells(i, 5).Value = String.Empty
    End Sub

    ''' <summary>
    ''' Reacts only to edits in column 1, the ICD code. Every path ends by calling
    ''' setAfterChangeIcd10 and then ChangeSaikohiKanrenForColor, so dependent state is rebuilt
    ''' after each clear, rejection or fill.
    ''' </summary>
    Private Sub spdIcd10_Change(sender As Object, e As FarPoint.Win.Spread.ChangeEventArgs) Handles spdIcd10.Change
        If _eventCancelFlg Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            ' Any code edit marks the form as changed, even when the input is later rejected.
            If e.Column = 1 Then
                '変更フラグ
                setHenkoFlg(True)

                Dim NewDPCICD As String = String.Empty

                '入力されたICDコード取得
                NewDPCICD = CStr(Me.spdIcd10_Sheet1.Cells(e.Row, e.Column).Value)

                '空白入力時、疾患名クリア
                If Trim(NewDPCICD) = String.Empty Then
                    Call setspdIcd10Clear(e.Row)
                    '年度変更後の作業
                    Call setAfterChangeIcd10()
                    '最高費用関連の背景色を再度付ける
                    Call ChangeSaikohiKanrenForColor("")
                    Exit Sub
                End If

                Dim strmst04 As New MST04_ICD10Model
                ' A found code is detected by a non-empty ICD10CD on the returned model; an empty
                ' one sends the row to the clearing branch further down.
                strmst04 = getIcd10MData(NewDPCICD)

                If strmst04.ICD10CD <> "" Then
                    Dim i As Integer = 0

                    '診断群分類行が一つもない場合、
                    'Return行のチェックボックスをONにし、背景色を変更
                    For i = 0 To spdIcd10_Sheet1.RowCount - 1
                        If spdIcd10_Sheet1.Cells(i, 5).Value <> String.Empty Then Exit For
                    Next
                    ' The loop leaves i at RowCount only when no row has column 5 filled. For
                    ' example, with 3 rows and none filled, i ends at 3, which is greater than 2.
                    ' In that case the row just edited becomes the checked, highlighted one. This
                    ' check runs before the current row's column 5 is written.
                    If i > spdIcd10_Sheet1.RowCount - 1 Then
                        Me.spdIcd10_Sheet1.Cells(e.Row, 0).Value = True
                        Me.spdIcd10_Sheet1.Cells(e.Row, 1, e.Row, 5).BackColor = spdSaikohiColor
                    End If

                    ' The duplicate test compares against column 1 of every other row. A match
                    ' clears the current row, which also removes any check mark or highlight set
                    ' just above.
                    For i = 0 To spdIcd10_Sheet1.RowCount - 1
                        If e.Row <> i And _
                            spdIcd10_Sheet1.Cells(i, 1).Value = NewDPCICD Then

                            MsgUtility.ShowInfoMessage(Me, "既に選択済です", "重複入力チェック")

                            '重複入力していた場合、疾患名クリア
                            Call setspdIcd10Clear(e.Row)

                            '年度変更後の作業
                            Call setAfterChangeIcd10()
                            '最高費用関連の背景色を再度付ける
                            Call ChangeSaikohiKanrenForColor("")
                            Exit Sub
                        End If
                    Next

                    Me.spdIcd10_Sheet1.Cells(e.Row, 2).Value = strmst04.ICDNAME
                    Me.spdIcd10_Sheet1.Cells(e.Row, 4).Value = strmst04.ICD10CD
                    Me.spdIcd10_Sheet1.Cells(e.Row, 5).Value = strmst04.MDCCD + strmst04.MDCBUNRUICD
                    '入力した行が最終行でない場合
                    If e.Row < spdIcd10_Sheet1.RowCount - 1 Then
                        'カーソルを次の行に移動
                        spdIcd10_Sheet1.ActiveRowIndex = e.Row + 1
                    End If

                    '年度変更後の作業
                    Call setAfterChangeIcd10()
                    '最高費用関連の背景色を再度付ける
                    Call ChangeSaikohiKanrenForColor("")
                Else
                    Call setspdIcd10Clear(e.Row)
                    '年度変更後の作業
                    Call setAfterChangeIcd10()
                    '最高費用関連の背景色を再度付ける
                    Call ChangeSaikohiKanrenForColor("")
                End If

            End If
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Pairs with spdIcd10_EditModeOn. Leaving edit mode on the checkbox column detaches
    ''' chkcell_CheckChanged from the editor that was captured, so the next edit session does not
    ''' add a second subscription.
    ''' </summary>
    Private Sub spdIcd10_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdIcd10.EditModeOff
        If _eventCancelFlg Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            'EditModeOnとEditModeOffで変数へ代入する方法
            Dim Row As Integer = spdIcd10.ActiveSheet.ActiveRowIndex
            Dim Col As Integer = spdIcd10.ActiveSheet.ActiveColumnIndex

            'イベントを外す
            If Col = 0 Then
                _chkcell = DirectCast(spdIcd10.EditingControl, FarPoint.Win.FpCheckBox)
                RemoveHandler _chkcell.CheckChanged, AddressOf chkcell_CheckChanged
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Entering edit mode on column 0 captures the checkbox editing control into _chkcell and
    ''' subscribes to CheckChanged. This lets a check be handled as soon as it is clicked, before
    ''' the cell value is committed.
    ''' </summary>
    Private Sub spdIcd10_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdIcd10.EditModeOn
        If _eventCancelFlg Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            Dim Row As Integer = spdIcd10.ActiveSheet.ActiveRowIndex
            Dim Col As Integer = spdIcd10.ActiveSheet.ActiveColumnIndex

            'イベントを追加
            If Col = 0 Then
                _chkcell = DirectCast(spdIcd10.EditingControl, FarPoint.Win.FpCheckBox)
                AddHandler _chkcell.CheckChanged, AddressOf chkcell_CheckChanged
            End If


        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Keeps a single highlighted diagnosis. Checking a row colours columns 1–5 of that row and
    ''' unchecks and un-colours every other row; unchecking only removes this row's colour.
    ''' setAfterChangeIcd10 is not called here, only the related-cell recolouring.
    ''' </summary>
    Private Sub chkcell_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If _eventCancelFlg Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            setHenkoFlg(True)
            Dim Row As Integer = 0
            Row = Me.spdIcd10.ActiveSheet.ActiveRowIndex


            If _chkcell.CheckState = CheckState.Checked Then

                Me.spdIcd10.ActiveSheet.Cells(Row, 1, Row, 5).BackColor = Me.spdSaikohiColor

                Dim i As Integer = 0
                For i = 0 To spdIcd10_Sheet1.RowCount - 1
                    If i <> Row Then
                        spdIcd10.ActiveSheet.Cells(i, 0).Value = False
                        Me.spdIcd10.ActiveSheet.Cells(i, 1, i, 5).ResetBackColor()
                    End If
                Next

            Else
                Me.spdIcd10.ActiveSheet.Cells(Row, 1, Row, 5).ResetBackColor()
            End If

            Call ChangeSaikohiKanrenForColor("")

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Button columns of the ICD grid: column 7 clears the row, column 3 picks a code from a search
    ''' list, column 6 opens a dialog for the row's group code. Any other column just exits, with
    ''' Finally releasing the guard.
    ''' </summary>
    Private Sub spdIcd10_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spdIcd10.ButtonClicked
        If _eventCancelFlg Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            Select Case e.Column
                Case 7
                    '診断群分類名称クリア
                    If (spdIcd10_Sheet1.Cells(e.Row, 0).Value Is Nothing OrElse spdIcd10_Sheet1.Cells(e.Row, 0).Value = False) And _
                        (spdIcd10_Sheet1.Cells(e.Row, 1).Value Is Nothing OrElse spdIcd10_Sheet1.Cells(e.Row, 1).Value = String.Empty) And _
                        (spdIcd10_Sheet1.Cells(e.Row, 2).Value Is Nothing OrElse spdIcd10_Sheet1.Cells(e.Row, 2).Value = String.Empty) And _
                        (spdIcd10_Sheet1.Cells(e.Row, 5).Value Is Nothing OrElse spdIcd10_Sheet1.Cells(e.Row, 5).Value = String.Empty) Then
                    Else
                        ' Clearing is skipped when the row is already blank, meaning unchecked and
                        ' with columns 1, 2 and 5 empty or unset. Either way, focus returns to the
                        ' code column.
                        Call setspdIcd10Clear(e.Row)

                        '年度変更後の作業
                        Call setAfterChangeIcd10()
                        '最高費用関連の背景色を再度付ける
                        Call ChangeSaikohiKanrenForColor("")
                        setHenkoFlg(True)
                    End If
                    spdIcd10_Sheet1.ActiveColumnIndex = 1
                    spdIcd10.Focus()
                Case 3
                    '一覧から選択
                    Using frmDialog As New frmICD10Search
                        frmDialog.ICD10CD = ""
                        frmDialog.BYONAME = ""
                        Dim res As DialogResult = frmDialog.ShowDialog(Me)
                        If res = Windows.Forms.DialogResult.OK Then

                            Dim i As Integer = 0

                            '診断群分類行が一つもない場合、
                            'Return行のチェックボックスをONにし、背景色を変更
                            For i = 0 To spdIcd10_Sheet1.RowCount - 1
                                If spdIcd10_Sheet1.Cells(i, 5).Value <> String.Empty Then Exit For
                            Next
                            ' Same first-diagnosis rule as in spdIcd10_Change. If no row has a
                            ' group code yet, the target row is checked and highlighted before the
                            ' duplicate test.
                            If i > spdIcd10_Sheet1.RowCount - 1 Then
                                Me.spdIcd10_Sheet1.Cells(e.Row, 0).Value = True
                                Me.spdIcd10_Sheet1.Cells(e.Row, 1, e.Row, 5).BackColor = Me.spdSaikohiColor
                            End If

                            For i = 0 To spdIcd10_Sheet1.RowCount - 1
                                If e.Row <> i And _
                                spdIcd10_Sheet1.Cells(i, 1).Value = frmDialog.ICD10CD Then

                                    MsgUtility.ShowInfoMessage(Me, "既に選択済です", "重複入力チェック")

                                    '重複入力していた場合、疾患名クリア
                                    Call setspdIcd10Clear(e.Row)

                                    '年度変更後の作業
                                    Call setAfterChangeIcd10()
                                    '最高費用関連の背景色を再度付ける
                                    Call ChangeSaikohiKanrenForColor("")
                                    spdIcd10_Sheet1.ActiveColumnIndex = 1
                                    spdIcd10.Focus()
                                    Exit Sub
                                End If
                            Next

                            Me.spdIcd10_Sheet1.Cells(e.Row, 1).Value = frmDialog.ICD10CD
                            Me.spdIcd10_Sheet1.Cells(e.Row, 2).Value = frmDialog.BYONAME
                            ' Columns 4 and 5 are emptied before the lookup, so they stay empty
                            ' unless the master returns a model. The null test here differs from
                            ' the ICD10CD check used in spdIcd10_Change.
                            Me.spdIcd10_Sheet1.Cells(e.Row, 5).Value = String.Empty
                            Me.spdIcd10_Sheet1.Cells(e.Row, 4).Value = String.Empty
                            Dim strmst04 As New MST04_ICD10Model
                            strmst04 = getIcd10MData(frmDialog.ICD10CD)
                            If strmst04 IsNot Nothing Then
                                Me.spdIcd10_Sheet1.Cells(e.Row, 5).Value = strmst04.MDCCD + strmst04.MDCBUNRUICD
                                Me.spdIcd10_Sheet1.Cells(e.Row, 4).Value = strmst04.ICD10CD
                                spdIcd10_Sheet1.ActiveColumnIndex = 1
                                'カーソルを次の行に移動
                                'キーが連打された時に全行にチェックをつけられないよう行制限
                                If e.Row <= 10 Then
                                    spdIcd10_Sheet1.ActiveRowIndex = e.Row + 1
                                End If

                                spdIcd10.Focus()
                            End If

                            '年度変更後の作業
                            Call setAfterChangeIcd10()
                            '最高費用関連の背景色を再度付ける
                            Call ChangeSaikohiKanrenForColor("")
                            setHenkoFlg(True)

                        End If
                    End Using

                Case 6
                    Using frmDialog As New frmJyukeizu()
                        ' The dialog receives the row's group code from column 5, the admission
                        ' text and the currently selected year version. Nothing is read back after
                        ' it closes.
                        frmDialog.SHIKKANCD = CStr(Me.spdIcd10_Sheet1.Cells(e.Row, 5).Value)
                        frmDialog.NYUINMOKUTEKI = txtNyuin.Text
                        frmDialog.NENDO = txtMDBVersion.Text
                        frmDialog.ShowDialog(Me)
                    End Using

                Case Else
                    Exit Sub
            End Select


        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub spdIcd10_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles spdIcd10.KeyDown
        If _eventCancelFlg Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True


            Dim Row As Integer = spdIcd10.ActiveSheet.ActiveRowIndex
            Dim Col As Integer = spdIcd10.ActiveSheet.ActiveColumnIndex

            If Col = 1 Then '診断群分類コード

                ' Delete on the code column clears the whole row and refreshes dependent state.
                ' Handled is set so the grid does not also process the key.
                If e.KeyCode = Keys.Delete Then
                    '診断群分類コードを削除キーで消した場合
                    Call setspdIcd10Clear(Row)
                    '年度変更後の作業
                    Call setAfterChangeIcd10()
                    '最高費用関連の背景色を再度付ける
                    Call ChangeSaikohiKanrenForColor("")
                    setHenkoFlg(True)
                    e.Handled = True
                End If
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

End Class
