' Handles the detail-input events of the main form: key filtering and change flagging for the
' score fields, lookup dialogs that fill those fields, the patient-name lookup, switching database
' files by discharge date, and saving the record. Most handlers share _eventCancelFlg as a guard.
' A guarded handler exits at once while another holds the flag, sets it on entry and clears it in
' Finally, so events raised by its own text changes or dialogs are skipped. Edits call
' setHenkoFlg(True), and the save handler refuses to save while _HenkouFlag is set, sending focus
' to btnRun instead. Saving validates the patient, the name and both dates, then inserts or
' updates depending on whether txtKarteNo is empty.
Partial Public Class frmMain
    Inherits BaseForm

#Region "共通変数"
#End Region

#Region "変数"


#End Region

#Region "デザイナ上表示テキストボックス"

#End Region

#Region "イベント"

#Region "入力コントロール系"
    Private Sub txtGaf_KeyPress(sender As Object,
                                e As KeyPressEventArgs) _
                                Handles txtGaf.KeyPress
        ' 数値以外入力不可にする
        If Utilitys.getIsTextNumeric_KeyPress Then
            ' Setting Handled drops the character before it reaches the box. The accept or reject
            ' decision rests entirely on Utilitys.getIsTextNumeric_KeyPress returning True.
            e.Handled = True
        End If
    End Sub

    Private Sub txtGaf_TextChanged(sender As Object,
                                   e As EventArgs) _
                                   Handles txtGaf.TextChanged
        ' Every text change, whether typed, restored on LostFocus or returned by a lookup dialog,
        ' passes through setHenkoFlg(True).
        setHenkoFlg(True)
    End Sub

    Private Sub txtGaf_LostFocus(sender As Object,
                                 e As EventArgs) _
                                 Handles txtGaf.LostFocus
        ' A field left blank falls back to its default when focus leaves. Assigning the default
        ' raises TextChanged again, so the field is flagged as changed.
        If txtGaf.Text = String.Empty Then
            txtGaf.Text = _defaultGaf
        End If
    End Sub

    ''' <summary>
    ''' Key handling at the KeyDown stage goes to Utilitys.setIsTextNumeric_KeyDown with the event
    ''' args and False. The KeyPress handler below then filters the characters.
    ''' </summary>
    Private Sub txtBurnix_KeyDown(sender As Object,
                               e As KeyEventArgs) _
                               Handles txtBurnix.KeyDown
        ' エンター、タブ以外入力不可
        Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    Private Sub txtBurnix_KeyPress(sender As Object,
                               e As KeyPressEventArgs) _
                               Handles txtBurnix.KeyPress
        ' 数値以外入力不可にする
        If Utilitys.getIsTextNumeric_KeyPress Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtBurnix_TextChanged(sender As Object,
                                   e As EventArgs) _
                                   Handles txtBurnix.TextChanged
        ' Flags the change even when the text arrives from the btnBurnix dialog rather than the
        ' keyboard.
        setHenkoFlg(True)
    End Sub

    Private Sub txtBurnix_LostFocus(sender As Object,
                                 e As EventArgs) _
                                 Handles txtBurnix.LostFocus
        ' Blank-to-default rule, here using _defaultBurnix.
        If txtBurnix.Text = String.Empty Then
            txtBurnix.Text = _defaultBurnix
        End If
    End Sub

    Private Sub txtSuien_KeyDown(sender As Object,
                                 e As KeyEventArgs) _
                                 Handles txtSuien.KeyDown
        ' エンター、タブ以外入力不可
        Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    Private Sub txtSuien_KeyPress(sender As Object,
                                  e As KeyPressEventArgs) _
                                  Handles txtSuien.KeyPress
        ' 数値以外入力不可にする
        If Utilitys.getIsTextNumeric_KeyPress Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtSuien_TextChanged(sender As Object,
                                   e As EventArgs) _
                                   Handles txtSuien.TextChanged
        setHenkoFlg(True)
    End Sub

    Private Sub txtSuien_LostFocus(sender As Object,
                                 e As EventArgs) _
                                 Handles txtSuien.LostFocus
        ' Blank-to-default rule, here using _defaultSuien, which also replaces a value cleared
        ' after the btnSuien dialog.
        If txtSuien.Text = String.Empty Then
            txtSuien.Text = _defaultSuien
        End If
    End Sub

    Private Sub txtHassyomaeRankingScale_KeyDown(sender As Object,
                                 e As KeyEventArgs) _
                                 Handles txtHassyomaeRankingScale.KeyDown
        ' エンター、タブ以外入力不可
        Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    Private Sub txtHassyomaeRankingScale_KeyPress(sender As Object,
                                  e As KeyPressEventArgs) _
                                  Handles txtHassyomaeRankingScale.KeyPress
        ' 数値以外入力不可にする
        If Utilitys.getIsTextNumeric_KeyPress Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtHassyomaeRankingScale_TextChanged(sender As Object,
                                   e As EventArgs) _
                                   Handles txtHassyomaeRankingScale.TextChanged
        setHenkoFlg(True)
    End Sub

    Private Sub txtHassyomaeRankingScale_LostFocus(sender As Object,
                                 e As EventArgs) _
                                 Handles txtHassyomaeRankingScale.LostFocus
        ' Blank-to-default rule, here using _defaultHassyomaeRankingScale.
        If txtHassyomaeRankingScale.Text = String.Empty Then
            txtHassyomaeRankingScale.Text = _defaultHassyomaeRankingScale
        End If
    End Sub

    Private Sub txtHaienJyusyoADROP_KeyDown(sender As Object,
                                 e As KeyEventArgs) _
                                 Handles txtHaienJyusyoADROP.KeyDown
        ' エンター、タブ以外入力不可
        Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    Private Sub txtHaienJyusyoADROP_KeyPress(sender As Object,
                                  e As KeyPressEventArgs) _
                                  Handles txtHaienJyusyoADROP.KeyPress
        ' 数値以外入力不可にする
        If Utilitys.getIsTextNumeric_KeyPress Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtHaienJyusyoADROP_TextChanged(sender As Object,
                                   e As EventArgs) _
                                   Handles txtHaienJyusyoADROP.TextChanged
        setHenkoFlg(True)
    End Sub

    Private Sub txtHaienJyusyoADROP_LostFocus(sender As Object,
                                 e As EventArgs) _
                                 Handles txtHaienJyusyoADROP.LostFocus
        ' Blank-to-default rule, here using _defaultHaienJyusyoADROP.
        If txtHaienJyusyoADROP.Text = String.Empty Then
            txtHaienJyusyoADROP.Text = _defaultHaienJyusyoADROP
        End If
    End Sub

    Private Sub txtHaienJyusyo8_KeyDown(sender As Object,
             e As KeyEventArgs) _
             Handles txtHaienJyusyo8.KeyDown
        ' エンター、タブ以外入力不可
        Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    Private Sub txtHaienJyusyo8_KeyPress(sender As Object,
              e As KeyPressEventArgs) _
              Handles txtHaienJyusyo8.KeyPress
        ' 数値以外入力不可にする
        If Utilitys.getIsTextNumeric_KeyPress Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtHaienJyusyo8_TextChanged(sender As Object,
            e As EventArgs) _
            Handles txtHaienJyusyo8.TextChanged
        setHenkoFlg(True)
    End Sub

    Private Sub txtHaienJyusyo8_LostFocus(sender As Object,
              e As EventArgs) _
              Handles txtHaienJyusyo8.LostFocus
    End Sub

    Private Sub txtNosoccyuHasyo_KeyDown(sender As Object,
           e As KeyEventArgs) _
           Handles txtNosoccyuHasyo.KeyDown
        ' エンター、タブ以外入力不可
        Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    Private Sub txtNosoccyuHasyo_KeyPress(sender As Object,
            e As KeyPressEventArgs) _
            Handles txtNosoccyuHasyo.KeyPress
        ' 数値以外入力不可にする
        If Utilitys.getIsTextNumeric_KeyPress Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtNosoccyuHasyo_TextChanged(sender As Object,
          e As EventArgs) _
          Handles txtNosoccyuHasyo.TextChanged
        setHenkoFlg(True)
    End Sub

    Private Sub txtNosoccyuHasyo_LostFocus(sender As Object,
            e As EventArgs) _
            Handles txtNosoccyuHasyo.LostFocus
    End Sub

    Private Sub txtChildPugh_KeyDown(sender As Object,
          e As KeyEventArgs) _
          Handles txtChildPugh.KeyDown
        ' エンター、タブ以外入力不可
        Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    Private Sub txtChildPugh_KeyPress(sender As Object,
          e As KeyPressEventArgs) _
          Handles txtChildPugh.KeyPress
        ' 数値以外入力不可にする
        If Utilitys.getIsTextNumeric_KeyPress Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtChildPugh_TextChanged(sender As Object,
         e As EventArgs) _
         Handles txtChildPugh.TextChanged
        setHenkoFlg(True)
    End Sub

    Private Sub txtChildPugh_LostFocus(sender As Object,
                            e As EventArgs) _
                            Handles txtChildPugh.LostFocus
        ' Blank-to-default rule, here using _defaultChildPugh.
        If txtChildPugh.Text = String.Empty Then
            txtChildPugh.Text = _defaultChildPugh
        End If
    End Sub

    Private Sub txtDays_KeyDown(sender As Object,
                            e As KeyEventArgs) _
                            Handles txtDays.KeyDown
        ' エンター、タブ以外入力不可
        Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    Private Sub txtDays_KeyPress(sender As Object,
                             e As KeyPressEventArgs) _
                             Handles txtDays.KeyPress
        ' 数値以外入力不可にする
        If Utilitys.getIsTextNumeric_KeyPress Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This handler has no _eventCancelFlg check, so it still flags the change when this box's text
    ''' changes while another handler holds the guard.
    ''' </summary>
    Private Sub txtDays_TextChanged(sender As Object,
                                   e As EventArgs) _
                                   Handles txtDays.TextChanged
        setHenkoFlg(True)
    End Sub

    Private Sub txtKeisu_KeyDown(sender As Object,
                             e As KeyEventArgs) _
                             Handles txtKeisu.KeyDown
        ' Passes True as the second argument, where every other field in this file passes False.
        Utilitys.setIsTextNumeric_KeyDown(e, True)
    End Sub

    Private Sub txtKeisu_KeyPress(sender As Object,
                              e As KeyPressEventArgs) _
                              Handles txtKeisu.KeyPress
        ' 数値以外入力不可にする
        If Utilitys.getIsTextNumeric_KeyPress Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtKeisu_TextChanged(sender As Object,
                                     e As EventArgs) _
                                     Handles txtKeisu.TextChanged
        setHenkoFlg(True)
    End Sub
#End Region

#Region "ｺﾝﾄﾛｰﾙ"

    Private Sub TimerRunMsg_Tick(sender As Object,
                          e As EventArgs) _
                          Handles TimerRunMsg.Tick
        ' Inverting Visible on each tick makes lblRunMsg blink at the timer's interval for as long
        ' as the timer runs.
        lblRunMsg.Visible = Not (lblRunMsg.Visible)
    End Sub

    Private Sub chkYear_CheckedChanged(sender As Object,
                                ByVal e As EventArgs) _
                                Handles chkYear.CheckedChanged
        ' The two check boxes act as an exclusive pair. For example, checking chkYear sets
        ' chkMonth to False, whose handler then sets chkYear to True. That value is already set,
        ' so no further event fires and the loop stops with exactly one box checked.
        If chkYear.CheckState = CheckState.Checked Then
            chkMonth.Checked = False

        Else
            chkMonth.Checked = True
        End If
    End Sub

    Private Sub chkMonth_CheckedChanged(sender As Object,
                                        ByVal e As EventArgs) _
                                        Handles chkMonth.CheckedChanged
        ' Mirror of chkYear_CheckedChanged. Clearing one box always checks the other, so the user
        ' cannot leave both unchecked.
        If chkMonth.CheckState = CheckState.Checked Then
            chkYear.Checked = False

        Else
            chkYear.Checked = True
        End If
    End Sub

    Private Sub txtPtNo_KeyDown(sender As Object,
                                e As KeyEventArgs) _
                                Handles txtPtNo.KeyDown
        ' エンター、タブ以外入力不可
        Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    Private Sub txtPtNo_KeyPress(sender As Object,
                                  e As KeyPressEventArgs) _
                                  Handles txtPtNo.KeyPress
        ' 数値以外入力不可にする
        If Utilitys.getIsTextNumeric_KeyPress Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtPtNo_Validated(sender As Object,
                                 e As EventArgs) _
                                 Handles txtPtNo.Validated
        ' Guard against re-entry. Writing txtPtName below raises no further lookup while the flag
        ' is held.
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True
            ' 変数初期化
            Dim retStr As String = ""
            ' An empty patient number skips the lookup and leaves txtPtName as it was. Returning
            ' inside Try still runs Finally, which releases the guard.
            If (txtPtNo.Text = String.Empty) Then
                Return
            End If

            Dim tagetMODEL As New MST_KANJYAModel
            Dim kanjyada As New MST_KANJYADA
            Dim dtPtData As New DataTable
            Dim dr As DataRow
            With tagetMODEL
                '検索条件
                .PTNO = Trim(txtPtNo.Text.ToString)
            End With
            ' The search uses the trimmed text, so leading and trailing spaces typed around the
            ' number do not stop a match.
            dtPtData = kanjyada.GetPtData(tagetMODEL)
            ' No matching row clears the name, so a stale name from an earlier patient is not
            ' kept.
            If (dtPtData.Rows.Count = 0) Then
                'データが取得できなかった場合
                txtPtName.Text = String.Empty
                Exit Sub
            Else
                ' Only the first returned row is used. Concatenating with an empty string turns a
                ' DBNull PTNAME into an empty string instead of raising an error.
                dr = dtPtData.Rows(0)
                txtPtName.Text = dr("PTNAME") & ""
            End If

        Catch ex As Exception
            ' Any failure is shown with the full exception text, and the dialog title carries the
            ' form caption and this method's name.
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub txtNyuinDate_KeyDown(sender As Object,
                                 e As KeyEventArgs) _
                                 Handles txtNyuinDate.KeyDown
        ' エンター、タブ以外入力不可
        Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    Private Sub txtNyuinDate_KeyPress(sender As Object,
                                 e As KeyPressEventArgs) _
                                 Handles txtNyuinDate.KeyPress
        ' 数値以外入力不可にする
        If Utilitys.getIsTextNumeric_KeyPress Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtNyuinDate_TextChanged(sender As Object,
                                        e As EventArgs) _
                                        Handles txtNyuinDate.TextChanged
        ' Skipped while another guarded handler is running, so a date written programmatically
        ' does not trigger a second recalculation.
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True
            'テキストボックスの値を元に入院日数取得
            changeTextDays()
            ' The change is flagged after changeTextDays whatever it returns, unlike the
            ' discharge-date handler, which flags only on True.
            setHenkoFlg(True)
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub txtTaiinDate_KeyDown(sender As Object,
                        e As KeyEventArgs) _
                        Handles txtTaiinDate.KeyDown
        ' エンター、タブ以外入力不可
        Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    Private Sub txtTaiinDate_KeyPress(sender As Object,
                         e As KeyPressEventArgs) _
                         Handles txtTaiinDate.KeyPress
        ' 数値以外入力不可にする
        If Utilitys.getIsTextNumeric_KeyPress Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtTaiinDate_TextChanged(sender As Object,
                                        e As EventArgs) _
                                        Handles txtTaiinDate.TextChanged
        ' Runs on every keystroke, but the range check below only proceeds when changeTextDays
        ' reports True.
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True
            'テキストボックスの値を元に入院日数取得
            If changeTextDays() Then
                setHenkoFlg(True)
                ' The discharge date is compared as text against the loaded file's period bounds
                ' _mdbkikandts and _mdbkikandte, inclusive at both ends. Equal-length digit
                ' strings order like numbers, for example "0150" lies between "0100" and "0199".
                If (String.Compare(_mdbkikandts, txtTaiinDate.Text) <= 0 And String.Compare(txtTaiinDate.Text, _mdbkikandte) <= 0) Then
                    '表示中のMDBで済む
                    Exit Sub
                End If
                'MDB切り替えしないと出来ないので、退院年月日から該当MDBを探して切り替える
                If MsgUtility.ShowConfirmMessageYesNo(Me, "入力された退院年月日は、表示中の年度の範囲外です。" & vbCrLf & "年度を切り替えますか？", "確認メッセージ") = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                '表示中のMDB情報を保存
                Dim tmp_MdbFullPath As String = GlobalInfo.MdbFullPath
                Dim tmp_MdbName As String = GlobalInfo.MdbName
                Dim tmp_MDBPw As String = GlobalInfo.MDBPW
                Dim tgtMdbName As String = String.Empty
                Dim findFg As Boolean = False
                Dim tmp_Index As Integer = cmbChangeMDB.SelectedIndex
                ' Each combo entry is selected in turn and its SelectedValue is used as a file
                ' name under the application's MDB folder. Each one is opened with _MDBPw and its
                ' period is reloaded through getMdbKikan before the date is tested.
                For index As Integer = 0 To cmbChangeMDB.Items.Count - 1
                    cmbChangeMDB.SelectedIndex = index
                    tgtMdbName = cmbChangeMDB.SelectedValue.ToString
                    ' The file already shown was tested above, so it is skipped.
                    If (tgtMdbName = tmp_MdbName) Then
                        '表示中のMDBは飛ばす
                        Continue For
                    End If
                    GlobalInfo.MdbFullPath = My.Application.Info.DirectoryPath + "\MDB\" + tgtMdbName
                    GlobalInfo.MdbName = tgtMdbName
                    GlobalInfo.MDBPW = _MDBPw
                    MdbAccess.setDataSource()
                    '有効期間の取得
                    If getMdbKikan() = False Then
                        cmbChangeMDB.SelectedIndex = tmp_Index
                        GlobalInfo.MdbFullPath = tmp_MdbFullPath
                        GlobalInfo.MdbName = tmp_MdbName
                        GlobalInfo.MDBPW = tmp_MDBPw
                        MdbAccess.setDataSource()
                        getMdbKikan()
                        Exit Sub
                    End If
                    ' The first file whose period contains the date ends the search. GlobalInfo
                    ' and the combo selection are left pointing at it.
                    If (_mdbkikandts <= txtTaiinDate.Text And txtTaiinDate.Text <= _mdbkikandte) Then
                        findFg = True
                        Exit For
                    End If
                Next
                If findFg = False Then
                    ' No file matched, so the combo is cleared, the original connection and period
                    ' are restored, and the user is told to choose a year by hand.
                    cmbChangeMDB.SelectedIndex = -1
                    '表示中のMDB情報を書き戻す
                    GlobalInfo.MdbFullPath = tmp_MdbFullPath
                    GlobalInfo.MdbName = tmp_MdbName
                    GlobalInfo.MDBPW = tmp_MDBPw
                    MdbAccess.setDataSource()
                    '有効期間の取得
                    If getMdbKikan() = False Then
                        Exit Sub
                    End If
                    MsgUtility.ShowInfoMessage(Me, "該当する年度が見つかりませんでしたので" & vbCrLf & "手動で年度を選択してください。", "検索結果")
                    cmbChangeMDB.Focus()
                    Exit Sub
                Else
                    ' The guard is released before the click is raised, so btnCHANGEMDB's click
                    ' runs outside it. Finally clears the flag again afterwards.
                    _eventCancelFlg = False
                    btnCHANGEMDB.PerformClick()
                End If
            End If
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

#End Region

#Region "detailパネル"
    Private Sub btnJCS_Click(sender As Object,
                            e As EventArgs) _
                            Handles btnJCS.Click
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True

            ' The dialog is shown modally with this form as owner and is disposed by Using. The
            ' current JCS text is passed in first so the dialog can start from it.
            Using frm As New frmJCSSearch
                frm.JCS = txtJcs.Text
                Dim ret As DialogResult = frm.ShowDialog(Me)
                ' The field and the change flag are updated only on OK. Cancelling leaves both
                ' untouched.
                If ret = Windows.Forms.DialogResult.OK Then
                    txtJcs.Text = frm.JCS
                    setHenkoFlg(True)
                End If
            End Using

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub btnBurnix_Click(sender As Object,
                           e As EventArgs) _
                           Handles btnBurnix.Click
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True

            Using frm As New frmBurnIndex
                Dim frmps As Point
                ' The dialog is placed at a fixed offset of 595 by 240 pixels from this form's
                ' top-left corner, so it follows the form wherever it has been moved.
                frmps.X = Me.Location.X + 595
                frmps.Y = Me.Location.Y + 240
                frm.Location = frmps
                Dim ret As DialogResult = frm.ShowDialog(Me)
                If ret = Windows.Forms.DialogResult.OK Then
                    txtBurnix.Text = frm.BURNINDEX
                    setHenkoFlg(True)
                End If
            End Using

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try

    End Sub

    Private Sub btnGAF_Click(sender As Object,
                           e As EventArgs) _
                           Handles btnGAF.Click
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True

            ' Same modal lookup pattern. The GAF text box takes frm.GAF only when the dialog
            ' returns OK.
            Using frm As New frmGAFSearch
                Dim ret As DialogResult = frm.ShowDialog(Me)
                If ret = Windows.Forms.DialogResult.OK Then
                    txtGaf.Text = frm.GAF
                    setHenkoFlg(True)
                End If
            End Using

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try

    End Sub

    Private Sub btnSuien_Click(sender As Object,
                               e As EventArgs) _
                               Handles btnSuien.Click
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True

            Using frm As New frmSUIENSearch
                Dim ret As DialogResult = frm.ShowDialog(Me)
                If ret = Windows.Forms.DialogResult.OK Then
                    ' The two dialog values are combined with the + operator. Strings are joined,
                    ' numbers are added, depending on the property types.
                    txtSuien.Text = frm.SUIENA + frm.SUIENB
                    setHenkoFlg(True)
                End If
            End Using

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub btnHassyomaeRankingScale_Click(sender As Object,
                                e As EventArgs) _
                                Handles btnHassyomaeRankingScale.Click
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True

            Using frm As New frmRankinScaleSearch
                Dim ret As DialogResult = frm.ShowDialog(Me)
                If ret = Windows.Forms.DialogResult.OK Then
                    ' Same modal lookup pattern, filling txtHassyomaeRankingScale from
                    ' frm.RANKINSCALE on OK.
                    txtHassyomaeRankingScale.Text = frm.RANKINSCALE
                    setHenkoFlg(True)
                End If
            End Using

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub btnNosoccyuHasyo_Click(sender As Object,
                               e As EventArgs) _
                               Handles btnNosoccyuHasyo.Click
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True

            Using frm As New frmNosoccyuHasyoSearch
                Dim ret As DialogResult = frm.ShowDialog(Me)
                If ret = Windows.Forms.DialogResult.OK Then
                    ' Fills txtNosoccyuHasyo from frm.NOSOCYUKBN on OK. That field has no
                    ' LostFocus default, so a value cleared afterwards stays blank.
                    txtNosoccyuHasyo.Text = frm.NOSOCYUKBN
                    setHenkoFlg(True)
                End If
            End Using

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub btnHaienJyusyo8_Click(sender As Object,
                                e As EventArgs) _
                                Handles btnHaienJyusyo8.Click
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True

            Using frm As New frmHaienJyusyo8Search
                Dim ret As DialogResult = frm.ShowDialog(Me)
                If ret = Windows.Forms.DialogResult.OK Then
                    ' Fills txtHaienJyusyo8 from frm.VAL on OK. Like txtNosoccyuHasyo, this field
                    ' has no blank-to-default rule.
                    txtHaienJyusyo8.Text = frm.VAL
                    setHenkoFlg(True)
                End If
            End Using

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub btnHaienJyusyoADROP_Click(sender As Object,
                               e As EventArgs) _
                               Handles btnHaienJyusyoADROP.Click
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True

            Using frm As New frmHaienJyusyoADROPSearch
                Dim ret As DialogResult = frm.ShowDialog(Me)
                If ret = Windows.Forms.DialogResult.OK Then
                    ' Fills txtHaienJyusyoADROP from frm.ADROPSCORE on OK.
                    txtHaienJyusyoADROP.Text = frm.ADROPSCORE
                    setHenkoFlg(True)
                End If
            End Using

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub btnChildPugh_Click(sender As Object,
                          e As EventArgs) _
                          Handles btnChildPugh.Click
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True

            Using frm As New frmChildPughSearch
                Dim ret As DialogResult = frm.ShowDialog(Me)
                If ret = Windows.Forms.DialogResult.OK Then
                    ' Fills txtChildPugh from frm.SCORE on OK.
                    txtChildPugh.Text = frm.SCORE
                    setHenkoFlg(True)
                End If
            End Using
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub
#End Region

#Region "メニューバー"
    Private Sub btnHelp_Click(sender As Object,
                              e As EventArgs) _
                              Handles btnHelp.Click
        ' Uses the default instance of frmHelp, so repeated clicks reuse the same window.
        With frmHelp
            .WindowState = FormWindowState.Normal
            ' TopMost is set before Show and cleared after, which brings the help window to the
            ' front once without keeping it above other windows.
            .TopMost = True
            .Show()
            .TopMost = False
        End With

    End Sub

#End Region

#Region "患者番号、患者名、入院年月日、退院年月日、動く第傷害、データを保存 - クリック時>btnDataSave_Click"
    ''' <summary>データを保存クリック</summary>
    Private Sub btnDataSave_Click(ByVal sender As Object,
                         ByVal e As System.EventArgs) Handles btnDataSave.Click
        ' Guarded like the other handlers. Each validation failure below shows a message, moves
        ' focus to the offending field and exits, and Finally releases the guard.
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True

            '入力ﾁｪｯｸ　前処理

            '-- 患者番号　必須チェック
            If (txtPtNo.Text = String.Empty) Then
                MsgUtility.ShowErrMessage(Me, "患者番号を入力してください", "入力チェックエラー")
                txtPtNo.Focus()
                Exit Sub
            End If

            '-- 氏名　必須チェック
            If (txtPtName.Text = String.Empty) Then
                MsgUtility.ShowErrMessage(Me, "氏名を入力してください", "入力チェックエラー")
                txtPtName.Focus()
                Exit Sub
            End If

            '-- 入院年月日　必須入力
            If (txtNyuinDate.Text = String.Empty) Then
                MsgUtility.ShowErrMessage(Me, "入院年月日を入力してください", "入力チェックエラー")
                txtNyuinDate.Focus()
                Exit Sub
            End If

            '-- 入院年月日　バイト数チェック
            Dim _nyuin_nen = Len(txtNyuinDate.Text)
            If (_nyuin_nen <> 8) Then
                MsgUtility.ShowErrMessage(Me, "入院年月日は８桁で入力してください", "入力チェックエラー")
                txtNyuinDate.Focus()
                Exit Sub
            End If

            '-- 退院年月日　バイト数チェック
            '入力があった場合のみチェック
            If (txtTaiinDate.Text <> String.Empty) Then
                Dim _taiin_nen = Len(txtTaiinDate.Text)
                If (_taiin_nen <> 8) Then
                    MsgUtility.ShowErrMessage(Me, "退院年月日は８桁で入力してください", "入力チェックエラー")
                    txtTaiinDate.Focus()
                    Exit Sub
                End If
            End If

            '-- 新規患者にて未登録の場合は警告
            If (txtKarteNo.Text = String.Empty Or _beforeNyuinDt <> txtNyuinDate.Text) Then
                If Not checkNyuinDt() Then
                    txtNyuinDate.Focus()
                    Exit Sub
                End If

            End If

            '-- DPCコード検索前がどうか
            If (_HenkouFlag) Then
                MsgUtility.ShowErrMessage(Me, "内容が変更されています。" & vbCrLf & "ＤＰＣコードを検索してください。", "入力チェックエラー")
                '-- DPCコードを検索させる
                btnRun.Focus()
                Exit Sub
            End If

            Dim message As String = String.Empty
            '-- カルテ番号の有無で登録か更新かを判定
            If (txtKarteNo.Text = String.Empty) Then
                message = "データを登録"
            Else
                message = "データを更新"
            End If
            If (MsgUtility.ShowConfirmMessageYesNo(Me, message & "します。" & vbCrLf & "よろしいですか？", "確認メッセージ") =
                DialogResult.No) Then
                Exit Sub
            End If
            ' All four screen-to-model conversions run before the database call, so a conversion
            ' error reaches the Catch before anything is written.
            Dim kkn As KARTEModel = getGamenToKarteData()
            Dim lstSyobyo As List(Of KARTE_SYOBYOModel) = getGamenToKarte_SYOBYOData()
            Dim lstOpe As List(Of KARTE_OPEModel) = getGamenToKarte_OPEData()
            Dim lstSyochi As List(Of KARTE_SYOCHIModel) = getGamenToKarte_SYOCHIData()
            Dim ka As New MAINDA
            If (txtKarteNo.Text = String.Empty) Then
                '--保存と同時に患者番号をロック
                ka.InsKarte(kkn, lstSyobyo, lstOpe, lstSyochi)
                txtKarteNo.Text = kkn.KARTENO
                txtPtNo.Enabled = False
                btnPt.Enabled = False
                txtPtNo.BackColor = Color.LightGray
                ' The name and dates are snapshotted only on insert. The next save compares
                ' _beforeNyuinDt with the admission date to decide whether checkNyuinDt must run
                ' again.
                _beforePtName = txtPtName.Text
                _beforeNyuinDt = txtNyuinDate.Text
                _beforeTaiinDt = txtTaiinDate.Text
            Else
                ka.UpdKarte(kkn, lstSyobyo, lstOpe, lstSyochi)
            End If

            MsgUtility.ShowInfoMessage(Me, message & "しました", "完了メッセージ")
            ' _HozonFlag is set only after a successful insert or update. A failure goes to the
            ' Catch and leaves it unchanged.
            _HozonFlag = True

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub
#End Region
#End Region

End Class
