' Fills and clears rows in three grids: spdOpe, spdDispose1 and spdDispose2. A code typed into
' column 1 is looked up in its master data, or a code is picked in a search dialog opened by the
' column 3 button. The row then gets its name, a criteria string and ICD10 data derived from that
' string, and its column 0 checkbox is ticked. The sheet gains a row when its last row is filled,
' and the active row moves down. Every handler shares _eventCancelFlg: it is set on entry and
' reset in Finally, so any handler entered while another is still running returns at once. Any
' real edit calls setHenkoFlg(True).
Imports FarPoint.Win.Spread

Partial Public Class frmMain
    Inherits BaseForm

#Region "フィールド"

#End Region

#Region "イベント"

    ''' <summary>
    ''' Has no Handles clause; it runs only while spdOpe_EditModeOn has attached it to the checkbox
    ''' editor of column 0, and its sole effect is to mark the form as changed.
    ''' </summary>
    Private Sub chkcellOpe_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'イベントキャンセルの場合はイベント処理を行なわない
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            ' Set before any work, so events raised by this handler's own grid changes find the
            ' flag on and return at once instead of re-entering.
            _eventCancelFlg = True

            setHenkoFlg(True)

        Catch ex As Exception
            ' The message text carries the full exception, and the title joins the form caption
            ' with the current method's name found by reflection, so the failing handler can be
            ' identified from the dialog alone.
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            ' Reset in Finally so that an exception cannot leave the flag on, which would silently
            ' disable every handler that checks it.
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Reacts only to edits in column 1, the code column. Columns are used as 0 checkbox, 1 code, 2
    ''' name, 3 search button, 4 combo, 5 clear button, 6 ICD10 data and 7 criteria string.
    ''' </summary>
    Private Sub spdOpe_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles spdOpe.Change
        'イベントキャンセルの場合はイベント処理を行なわない
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            '変更された列が技名の場合
            If e.Column = 1 Then

                '変更フラグON ※設定不要と思われる
                setHenkoFlg(True)

                Dim _ope1Kcd As String = String.Empty
                ' An empty cell converts to Nothing, and VB's Trim returns an empty string for
                ' Nothing, so both blank and null input take the clear branch.
                _ope1Kcd = CType(spdOpe_Sheet1.Cells(e.Row, e.Column).Value, String)

                '空白の場合はクリア
                If Trim(_ope1Kcd) = String.Empty Then
                    setspdOpeClear(e.Row)
                Else
                    '入力された端子情報を取得
                    Dim _mstope As New MST06_OPEModel
                    _mstope = Me.getOpeData(_ope1Kcd)
                    ' VB string comparison treats Nothing as equal to "", so a returned model with
                    ' a null or empty code counts as not found and the row is cleared at 79.
                    If _mstope.OPE1_KCD <> "" Then
                        ' Writes the code back as stored in the master record, replacing the text
                        ' exactly as typed.
                        spdOpe_Sheet1.Cells(e.Row, 1).Value = _mstope.OPE1_KCD
                        spdOpe_Sheet1.Cells(e.Row, 2).Value = _mstope.OPE1_TENSUNAME

                        '施設基準取得
                        Dim _shikkanjoho As String = Me.getOpeAllShikkanData(_mstope.OPE1_KCD)
                        ' The criteria string must be stored first because the ICD10 value for
                        ' column 6 is derived from that same string.
                        spdOpe_Sheet1.Cells(e.Row, 7).Value = _shikkanjoho
                        '関連するICD10を施設基準により取得
                        spdOpe_Sheet1.Cells(e.Row, 6).Value = Me.getIcd10ShikkanData(_shikkanjoho)

                        '最高比較施設基準外の値があればスプレッドの色を変える
                        Me.ChangeSaikohiKanrenForColor("spdOpe")

                        ' Ticks the row's checkbox, marking it as holding a resolved entry.
                        spdOpe_Sheet1.Cells(e.Row, 0).Value = True

                        '行追加
                        If e.Row = spdOpe_Sheet1.RowCount - 1 Then
                            ' Keeps one empty row below the data and makes the next active row
                            ' index valid; for example, with RowCount 5 an edit on row 4 raises
                            ' RowCount to 6 and row 5 becomes active.
                            spdOpe_Sheet1.RowCount = spdOpe_Sheet1.RowCount + 1
                        End If

                        'アクティブ行を変更したデータの次行に変える
                        spdOpe_Sheet1.ActiveRowIndex = e.Row + 1
                    Else
                        setspdOpeClear(e.Row)
                    End If
                End If
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Column 3 opens the search dialog, column 5 clears the row, and clicks in column 4 are
    ''' ignored here.
    ''' </summary>
    Private Sub spdOpe_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spdOpe.ButtonClicked
        'イベントキャンセルの場合はイベント処理を行なわない
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            Select Case e.Column
                Case 3
                    ' Using disposes the modal dialog once its results have been copied out.
                    Using _demoSearch As New frmOpeSearch
                        _demoSearch.KCD = ""
                        _demoSearch.TENSUNAME = ""
                        ' The code and name are blanked before ShowDialog, so the dialog opens
                        ' with no preset search.
                        Dim _result As DialogResult = _demoSearch.ShowDialog(Me)

                        ' Only OK fills the row; a cancelled search leaves the row as it was and
                        ' does not mark the form changed.
                        If _result = DialogResult.OK Then
                            spdOpe_Sheet1.Cells(e.Row, 1).Value = _demoSearch.KCD
                            spdOpe_Sheet1.Cells(e.Row, 2).Value = _demoSearch.TENSUNAME
                            ' Takes the code and name straight from the dialog, with no second
                            ' master lookup as the Change path does.
                            spdOpe_Sheet1.Cells(e.Row, 0).Value = True

                            '施設基準取得
                            Dim _shikkanjoho As String = Me.getOpeAllShikkanData(_demoSearch.KCD)
                            spdOpe_Sheet1.Cells(e.Row, 7).Value = _shikkanjoho
                            '関連するICD10を施設基準により取得
                            spdOpe_Sheet1.Cells(e.Row, 6).Value = Me.getIcd10ShikkanData(_shikkanjoho)

                            '最高比較施設基準外の値があれば色を変更するメソッドを実行
                            Me.ChangeSaikohiKanrenForColor("spdOpe")

                            '次の行にフォーカス
                            spdOpe_Sheet1.ActiveColumnIndex = 1
                            ' Same row growth as the Change handler, so that moving the active row
                            ' below cannot step past the sheet's end.
                            If e.Row = spdOpe_Sheet1.RowCount - 1 Then
                                spdOpe_Sheet1.RowCount = spdOpe_Sheet1.RowCount + 1
                            End If
                            'アクティブ行を変更したデータの次行に変える
                            spdOpe_Sheet1.ActiveRowIndex = e.Row + 1
                            ' Gives keyboard focus back to the grid after the modal dialog closes.
                            spdOpe.Focus()

                            '変更フラグON
                            setHenkoFlg(True)
                        End If
                    End Using

                Case 5
                    ' The row counts as blank when every field is null or holds the value
                    ' setspdOpeClear writes (False, empty strings, "-1" for the combo). A blank
                    ' row is left alone, so clicking clear on it does not mark the form changed.
                    ' Each group uses OrElse, so the comparison is skipped for a null value.
                    If (spdOpe_Sheet1.Cells(e.Row, 0).Value Is Nothing OrElse _
                        spdOpe_Sheet1.Cells(e.Row, 0).Value = False) And _
                        (spdOpe_Sheet1.Cells(e.Row, 1).Value Is Nothing OrElse _
                        spdOpe_Sheet1.Cells(e.Row, 1).Value = String.Empty) And _
                        (spdOpe_Sheet1.Cells(e.Row, 2).Value Is Nothing OrElse _
                        spdOpe_Sheet1.Cells(e.Row, 2).Value = String.Empty) And _
                        (spdOpe_Sheet1.Cells(e.Row, 4).Value Is Nothing OrElse _
                        spdOpe_Sheet1.Cells(e.Row, 4).Value = "-1") And _
                        (spdOpe_Sheet1.Cells(e.Row, 6).Value Is Nothing OrElse _
                        spdOpe_Sheet1.Cells(e.Row, 6).Value = String.Empty) And _
                        (spdOpe_Sheet1.Cells(e.Row, 7).Value Is Nothing OrElse _
                        spdOpe_Sheet1.Cells(e.Row, 7).Value = String.Empty) Then

                        ' 何もしない
                    Else
                        ' 行クリア
                        setspdOpeClear(e.Row)

                        '変更フラグON
                        setHenkoFlg(True)
                    End If

                    '次の行にフォーカス
                    spdOpe_Sheet1.ActiveColumnIndex = 1
                    ' The active row is not changed; only the column returns to the code column.
                    spdOpe.Focus()

                Case 4
            End Select

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' While column 0 is edited, the grid's editing control is cast to FpCheckBox, and its
    ''' CheckChanged is hooked so that toggling the box marks the form changed.
    ''' </summary>
    Private Sub spdOpe_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdOpe.EditModeOn
        'イベントキャンセルの場合はイベント処理を行なわない
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            Dim _activeRow As Integer = spdOpe.ActiveSheet.ActiveRowIndex
            Dim _activeCol As Integer = spdOpe.ActiveSheet.ActiveColumnIndex
            If _activeCol = 0 Then
                _chkcellOpe = CType(spdOpe.EditingControl, FarPoint.Win.FpCheckBox)
                ' Must be paired with the RemoveHandler in spdOpe_EditModeOff; otherwise repeated
                ' edits would attach the handler again and again.
                AddHandler _chkcellOpe.CheckChanged, AddressOf Me.chkcellOpe_CheckChanged
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Takes the current editing control again rather than relying on the stored field, and
    ''' detaches the handler added in spdOpe_EditModeOn.
    ''' </summary>
    Private Sub spdOpe_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdOpe.EditModeOff
        'イベントキャンセルの場合はイベント処理を行なわない
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            Dim _activeRow As Integer = spdOpe.ActiveSheet.ActiveRowIndex
            Dim _activeCol As Integer = spdOpe.ActiveSheet.ActiveColumnIndex
            If _activeCol = 0 Then
                _chkcellOpe = CType(spdOpe.EditingControl, FarPoint.Win.FpCheckBox)
                'イベントの削除
                RemoveHandler _chkcellOpe.CheckChanged, AddressOf Me.chkcellOpe_CheckChanged
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns a row to the exact blank state that the Case 5 test in spdOpe_ButtonClicked checks
    ''' for, including "-1" in the combo column.
    ''' </summary>
    Private Sub setspdOpeClear(ByVal i As Integer)
        spdOpe_Sheet1.Cells(i, 1).Value = String.Empty
        spdOpe_Sheet1.Cells(i, 2).Value = String.Empty
        spdOpe_Sheet1.Cells(i, 4).Value = "-1"
        spdOpe_Sheet1.Cells(i, 6).Value = String.Empty
        spdOpe_Sheet1.Cells(i, 7).Value = String.Empty
        spdOpe_Sheet1.Cells(i, 0).Value = False
    End Sub

    ''' <summary>
    ''' Unlike spdOpe_Change, this marks the form changed for an edit in any column, before the
    ''' column test.
    ''' </summary>
    Private Sub spdDispose1_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles spdDispose1.Change
        'イベントキャンセルの場合はイベント処理を行なわない
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            '変更フラグON
            setHenkoFlg(True)

            '変更された列が技名の場合
            If e.Column = 1 Then
                Dim _disposecd1 As String = String.Empty
                _disposecd1 = CType(spdDispose1_Sheet1.Cells(e.Row, e.Column).Value, String)

                '空白の場合はクリア
                If Trim(_disposecd1) = String.Empty Then
                    ' A blank code clears only the dependent cells and the checkbox; column 1
                    ' keeps the blank value just entered.
                    spdDispose1_Sheet1.Cells(e.Row, 2).Value = String.Empty
                    spdDispose1_Sheet1.Cells(e.Row, 5).Value = String.Empty
                    spdDispose1_Sheet1.Cells(e.Row, 6).Value = String.Empty
                    spdDispose1_Sheet1.Cells(e.Row, 0).Value = False
                Else
                    '入力された端子情報を取得
                    Dim _mstDispose1 As New MST07_DISPOSE1Model
                    _mstDispose1 = Me.getDispose1Data(_disposecd1)
                    ' A code not found in the master goes to setspdDispose1Clear, which also wipes
                    ' the typed code from column 1.
                    If _mstDispose1.DISPOSECD1 <> "" Then
                        spdDispose1_Sheet1.Cells(e.Row, 1).Value = _mstDispose1.DISPOSECD1
                        spdDispose1_Sheet1.Cells(e.Row, 2).Value = _mstDispose1.DISPOSENAME1

                        '施設基準取得
                        Dim _shikkanjoho As String = Me.getDispose1AllShikkanData(_mstDispose1.DISPOSECD1)
                        ' This grid's layout differs from spdOpe: the criteria string goes in
                        ' column 6 and the ICD10 value derived from it in column 5.
                        spdDispose1_Sheet1.Cells(e.Row, 6).Value = _shikkanjoho
                        '関連するICD10を施設基準により取得
                        spdDispose1_Sheet1.Cells(e.Row, 5).Value = Me.getIcd10ShikkanData(_shikkanjoho)
                        '最高比較施設基準外の値があれば色を変更するメソッドを実行
                        Me.ChangeSaikohiKanrenForColor("spdDispose1")

                        'CheckBoxをオンにする
                        spdDispose1_Sheet1.Cells(e.Row, 0).Value = True

                        '行追加
                        If e.Row = spdDispose1_Sheet1.RowCount - 1 Then
                            ' Adds a trailing row when the last row is filled, so the next row set
                            ' active below exists.
                            spdDispose1_Sheet1.RowCount = spdDispose1_Sheet1.RowCount + 1
                        End If

                        'アクティブ行を変更したデータの次行に変える
                        spdDispose1_Sheet1.ActiveRowIndex = e.Row + 1
                    Else
                        '行クリア
                        setspdDispose1Clear(e.Row)
                    End If
                End If
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Column 3 opens frmDispose1Search and column 4 clears the row; this grid has no combo column.
    ''' </summary>
    Private Sub spdDispose1_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spdDispose1.ButtonClicked
        'イベントキャンセルの場合はイベント処理を行なわない
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            Select Case e.Column
                Case 3
                    Using _disposeSearch As New frmDispose1Search
                        ' Only the code is reset before the dialog opens; the name is read back
                        ' from it afterwards.
                        _disposeSearch.DISPOSECD = ""
                        Dim _result As DialogResult = _disposeSearch.ShowDialog(Me)

                        ' A cancelled dialog changes nothing and leaves the change flag untouched.
                        If _result = DialogResult.OK Then
                            spdDispose1_Sheet1.Cells(e.Row, 1).Value = _disposeSearch.DISPOSECD
                            spdDispose1_Sheet1.Cells(e.Row, 2).Value = _disposeSearch.DISPOSENAME
                            spdDispose1_Sheet1.Cells(e.Row, 0).Value = True

                            '施設基準取得
                            Dim _shikkanjoho As String = Me.getDispose1AllShikkanData(_disposeSearch.DISPOSECD)
                            spdDispose1_Sheet1.Cells(e.Row, 6).Value = _shikkanjoho
                            '関連するICD10を施設基準により取得
                            spdDispose1_Sheet1.Cells(e.Row, 5).Value = Me.getIcd10ShikkanData(_shikkanjoho)

                            '最高比較施設基準外の値があれば色を変更するメソッドを実行
                            Me.ChangeSaikohiKanrenForColor("spdDispose1")

                            '次の行にフォーカス
                            spdDispose1_Sheet1.ActiveColumnIndex = 1
                            If e.Row = spdDispose1_Sheet1.RowCount - 1 Then
                                spdDispose1_Sheet1.RowCount = spdDispose1_Sheet1.RowCount + 1
                            End If
                            'アクティブ行を変更したデータの次行に変える
                            spdDispose1_Sheet1.ActiveRowIndex = e.Row + 1
                            spdDispose1.Focus()

                            '変更フラグON
                            setHenkoFlg(True)
                        End If
                    End Using

                Case 4
                    ' The blank test covers exactly the cells setspdDispose1Clear resets (0, 1, 2,
                    ' 5 and 6), so clearing a row that is already blank does not mark the form
                    ' changed.
                    If (spdDispose1_Sheet1.Cells(e.Row, 0).Value Is Nothing OrElse _
                        spdDispose1_Sheet1.Cells(e.Row, 0).Value = False) And _
                        (spdDispose1_Sheet1.Cells(e.Row, 1).Value Is Nothing OrElse _
                        spdDispose1_Sheet1.Cells(e.Row, 1).Value = String.Empty) And _
                        (spdDispose1_Sheet1.Cells(e.Row, 2).Value Is Nothing OrElse _
                        spdDispose1_Sheet1.Cells(e.Row, 2).Value = String.Empty) And _
                        (spdDispose1_Sheet1.Cells(e.Row, 5).Value Is Nothing OrElse _
                        spdDispose1_Sheet1.Cells(e.Row, 5).Value = String.Empty) And _
                        (spdDispose1_Sheet1.Cells(e.Row, 6).Value Is Nothing OrElse _
                        spdDispose1_Sheet1.Cells(e.Row, 6).Value = String.Empty) Then

                        ' 何もしない
                    Else
                        ' 行クリア
                        setspdDispose1Clear(e.Row)

                        '変更フラグON
                        setHenkoFlg(True)
                    End If

                    '次の行にフォーカス
                    spdDispose1_Sheet1.ActiveColumnIndex = 1
                    ' Returns focus to the grid in the code column of the same row.
                    spdDispose1.Focus()
            End Select

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Attached by spdDispose1_EditModeOn and detached by spdDispose1_EditModeOff; it only marks
    ''' the form changed when the column 0 checkbox is toggled.
    ''' </summary>
    Private Sub chkcellDispose1_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'イベントキャンセルの場合はイベント処理を行なわない
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            setHenkoFlg(True)

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try

    End Sub

    Private Sub spdDispose1_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdDispose1.EditModeOff
        'イベントキャンセルの場合はイベント処理を行なわない
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            Dim _activeRow As Integer = spdDispose1.ActiveSheet.ActiveRowIndex
            Dim _activeCol As Integer = spdDispose1.ActiveSheet.ActiveColumnIndex
            If _activeCol = 0 Then
                ' Picks up the checkbox editor that is active when editing ends, so the same
                ' control the handler was added to is detached.
                _chkcellDispose1 = CType(spdDispose1.EditingControl, FarPoint.Win.FpCheckBox)
                'イベントの削除
                RemoveHandler _chkcellDispose1.CheckChanged, AddressOf Me.chkcellDispose1_CheckChanged
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub spdDispose1_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdDispose1.EditModeOn
        'イベントキャンセルの場合はイベント処理を行なわない
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            Dim _activeRow As Integer = spdDispose1.ActiveSheet.ActiveRowIndex
            Dim _activeCol As Integer = spdDispose1.ActiveSheet.ActiveColumnIndex
            If _activeCol = 0 Then
                ' Column 0's editor is cast to FpCheckBox so its CheckChanged can be hooked for
                ' the length of this edit.
                _chkcellDispose1 = CType(spdDispose1.EditingControl, FarPoint.Win.FpCheckBox)
                AddHandler _chkcellDispose1.CheckChanged, AddressOf Me.chkcellDispose1_CheckChanged
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Resets checkbox, code, name, ICD10 and criteria cells, the same set the blank test in
    ''' spdDispose1_ButtonClicked checks.
    ''' </summary>
    Private Sub setspdDispose1Clear(ByVal i As Integer)
        spdDispose1_Sheet1.Cells(i, 0).Value = False
        spdDispose1_Sheet1.Cells(i, 1).Value = String.Empty
        spdDispose1_Sheet1.Cells(i, 2).Value = String.Empty
        spdDispose1_Sheet1.Cells(i, 5).Value = String.Empty
        spdDispose1_Sheet1.Cells(i, 6).Value = String.Empty
    End Sub

    ''' <summary>
    ''' Only a selection change in column 4, the combo column whose cleared value is "-1", marks the
    ''' form changed.
    ''' </summary>
    Private Sub spdOpe_ComboSelChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spdOpe.ComboSelChange
        'イベントキャンセルの場合はイベント処理を行なわない
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            '変更フラグON
            If e.Column = 4 Then
                setHenkoFlg(True)
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Works like spdOpe_Change: the change flag is set only for edits in column 1, and the columns
    ''' are laid out as in spdDispose1.
    ''' </summary>
    Private Sub spdDispose2_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles spdDispose2.Change
        'イベントキャンセルの場合はイベント処理を行なわない
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            '変更された列が技名の場合
            If e.Column = 1 Then

                '変更フラグON
                setHenkoFlg(True)

                Dim _disposecd1 As String = String.Empty
                ' A null cell becomes Nothing here and then an empty string through Trim, so it
                ' takes the clear branch.
                _disposecd1 = CType(spdDispose2_Sheet1.Cells(e.Row, e.Column).Value, String)

                '空白の場合はクリア
                If Trim(_disposecd1) = String.Empty Then
                    spdDispose2_Sheet1.Cells(e.Row, 2).Value = String.Empty
                    spdDispose2_Sheet1.Cells(e.Row, 5).Value = String.Empty
                    spdDispose2_Sheet1.Cells(e.Row, 6).Value = String.Empty
                    spdDispose2_Sheet1.Cells(e.Row, 0).Value = False
                Else
                    '入力された端子情報を取得
                    Dim _mstDisposeModel As New MST08_DISPOSE2Model
                    _mstDisposeModel = Me.getDispose2Data(_disposecd1)
                    ' Uses the same field names as the spdDispose1 model; a null or empty code
                    ' counts as not found.
                    If _mstDisposeModel.DISPOSECD1 <> "" Then
                        spdDispose2_Sheet1.Cells(e.Row, 1).Value = _mstDisposeModel.DISPOSECD1
                        spdDispose2_Sheet1.Cells(e.Row, 2).Value = _mstDisposeModel.DISPOSENAME1

                        '施設基準取得
                        Dim _shikkanjoho As String = Me.getDispose2AllShikkanData(_mstDisposeModel.DISPOSECD1)
                        ' The criteria string is stored first, and the ICD10 value for column 5 is
                        ' then derived from it.
                        spdDispose2_Sheet1.Cells(e.Row, 6).Value = _shikkanjoho
                        '関連するICD10を施設基準により取得
                        spdDispose2_Sheet1.Cells(e.Row, 5).Value = Me.getIcd10ShikkanData(_shikkanjoho)

                        '最高比較施設基準外の値があればスプレッドの色を変える
                        Me.ChangeSaikohiKanrenForColor("spdDispose2")

                        spdDispose2_Sheet1.Cells(e.Row, 0).Value = True

                        '行追加
                        If e.Row = spdDispose2_Sheet1.RowCount - 1 Then
                            ' Grows the sheet when its last row is filled, so the next row set
                            ' active exists.
                            spdDispose2_Sheet1.RowCount = spdDispose2_Sheet1.RowCount + 1
                        End If

                        'アクティブ行を変更したデータの次行に変える
                        spdDispose2_Sheet1.ActiveRowIndex = e.Row + 1
                    Else
                        ' An unmatched code hands the row to setspdDispose2Clear, as spdDispose1
                        ' does with its own clear routine.
                        setspdDispose2Clear(e.Row)
                    End If
                End If
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Same button layout as spdDispose1: column 3 opens frmDispose2Search and column 4 clears the
    ''' row.
    ''' </summary>
    Private Sub spdDispose2_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spdDispose2.ButtonClicked
        'イベントキャンセルの場合はイベント処理を行なわない
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            Select Case e.Column
                Case 3
                    Using _disposeSearch As New frmDispose2Search
                        _disposeSearch.DISPOSECD = ""
                        Dim _result As DialogResult = _disposeSearch.ShowDialog(Me)

                        ' Only OK fills the row and marks the form changed; a cancelled search has
                        ' no effect.
                        If _result = DialogResult.OK Then
                            spdDispose2_Sheet1.Cells(e.Row, 1).Value = _disposeSearch.DISPOSECD
                            spdDispose2_Sheet1.Cells(e.Row, 2).Value = _disposeSearch.DISPOSENAME
                            spdDispose2_Sheet1.Cells(e.Row, 0).Value = True

                            '施設基準取得
                            Dim _shikkanjoho As String = Me.getDispose2AllShikkanData(_disposeSearch.DISPOSECD)
                            spdDispose2_Sheet1.Cells(e.Row, 6).Value = _shikkanjoho
                            '関連するICD10を施設基準により取得
                            spdDispose2_Sheet1.Cells(e.Row, 5).Value = Me.getIcd10ShikkanData(_shikkanjoho)

                            '最高比較施設基準外の値があれば色を変更するメソッドを実行
                            Me.ChangeSaikohiKanrenForColor("spdDispose2")

                            '次の行にフォーカス
                            spdDispose2_Sheet1.ActiveColumnIndex = 1
                            If e.Row = spdDispose2_Sheet1.RowCount - 1 Then
                                spdDispose2_Sheet1.RowCount = spdDispose2_Sheet1.RowCount + 1
                            End If
                            'アクティブ行を変更したデータの次行に変える
                            spdDispose2_Sheet1.ActiveRowIndex = e.Row + 1
                            spdDispose2.Focus()

                            '変更フラグON
                            setHenkoFlg(True)
                        End If
                    End Using

                Case 4
                    ' Tests the checkbox, code, name, ICD10 and criteria cells; if all are null or
                    ' empty, the click leaves the row and the change flag alone.
                    If (spdDispose2_Sheet1.Cells(e.Row, 0).Value Is Nothing OrElse _
                        spdDispose2_Sheet1.Cells(e.Row, 0).Value = False) And _
                        (spdDispose2_Sheet1.Cells(e.Row, 1).Value Is Nothing OrElse _
                        spdDispose2_Sheet1.Cells(e.Row, 1).Value = String.Empty) And _
                        (spdDispose2_Sheet1.Cells(e.Row, 2).Value Is Nothing OrElse _
                        spdDispose2_Sheet1.Cells(e.Row, 2).Value = String.Empty) And _
                        (spdDispose2_Sheet1.Cells(e.Row, 5).Value Is Nothing OrElse _
                        spdDispose2_Sheet1.Cells(e.Row, 5).Value = String.Empty) And _
                        (spdDispose2_Sheet1.Cells(e.Row, 6).Value Is Nothing OrElse _
                        spdDispose2_Sheet1.Cells(e.Row, 6).Value = String.Empty) Then

                        ' 何もしない
                    Else
                        ' 行クリア
                        setspdDispose2Clear(e.Row)

                        '変更フラグON
                        setHenkoFlg(True)
                    End If

                    '次の行にフォーカス
                    spdDispose2_Sheet1.ActiveColumnIndex = 1
                    ' Focus returns to the grid in the code column of the same row.
                    spdDispose2.Focus()
            End Select

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

#End Region

End Class
