' Runs a modal search dialog that lists disease-name records matching an ICD-10 code, name, kana
' name, disease code or a changed-entry checkbox. It hands the chosen row's ICD-10 code and name
' back to the caller through the ICD10CD and BYONAME properties. The search button validates
' input, builds an MST_SYOBYOModel and fills the FarPoint grid. It fills it either straight from
' MST_SYOBYODA or, when a disease code is given, by matching that result against the ICD-10 codes
' MST04_ICD10DA returns for it. OK or a cell double-click copies the active row via setSeekCd and
' closes with OK, while Cancel closes with Cancel. The button and double-click handlers share
' _eventCancelFlg, which blocks input until Shown and guards against re-entry while a handler
' runs.
Imports Common
Imports FarPoint.Win.Spread

Public Class frmICD10Search

#Region "private ENUM"
    ''' <summary>
    ''' 傷病名検索 grid列挙型
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum colIndex
        ''' <summary>
        ''' Values 0 to 7 are used directly as grid column indexes, so member order must match the
        ''' sheet's column layout; ICD10CD and IKO_BYONAME also bound the cell range colored for a
        ''' whole row.
        ''' </summary>
        ICD10CD
        BYONAME
        BYOKANANAME
        RESEDENCD
        UPDDT
        CHANGEKBN
        IKO_ICD10CD
        IKO_BYONAME
    End Enum
#End Region

#Region "Field"
    ''' <summary>
    ''' 削除時背景色
    ''' </summary>
    ''' <remarks></remarks>
    Private _delColor As Color = Color.Silver

#End Region

#Region "Property"
    ''' <summary>
    ''' Starts True so clicks arriving before the Shown event are ignored; Shown clears it, and each
    ''' guarded handler sets it for its duration and clears it in Finally, so an early Exit Sub
    ''' inside the Try still releases it.
    ''' </summary>
    Private _eventCancelFlg As Boolean = True
    ''' <summary>
    ''' Within this form these are written only by setSeekCd, so a caller should read them after a
    ''' DialogResult.OK.
    ''' </summary>
    Private _ICD10CD As String
    Private _BYONAME As String
    ''' <summary>
    '''  ICD10CD取得
    ''' </summary>
    ''' <value></value>
    ''' <returns>ICD10コード</returns>
    ''' <remarks></remarks>
    Public Property ICD10CD() As String
        Get
            Return Me._ICD10CD
        End Get
        Set(ByVal value As String)
            Me._ICD10CD = value
        End Set
    End Property

    ''' <summary>
    '''  BYONAME取得
    ''' </summary>
    ''' <value></value>
    ''' <returns>傷病名</returns>
    ''' <remarks></remarks>
    Public Property BYONAME() As String
        Get
            Return Me._BYONAME
        End Get
        Set(ByVal value As String)
            Me._BYONAME = value
        End Set
    End Property

#End Region

#Region "イベント"
    ''' <summary>
    ''' フォームロード時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmICD10Search_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            '画面項目初期化
            formInit()

            ' Show and Refresh paint the cleared form during Load instead of waiting for Load to
            ' finish.
            Show()
            Refresh()
        Catch ex As Exception
            ' Errors are reported with the full exception text and the method name in the title
            ' instead of propagating to the caller.
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' フォーム表示後イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmICD10Search_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ''フォームにフォーカス
            txtIcd10cd.Focus()
            Activate()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Clearing the flag here, after the form is visible, is what lets the guarded handlers
            ' run at all.
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' 検索ボタンクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        ' Ignored while the form is still opening or another guarded handler is running.
        If _eventCancelFlg = True Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True
            Dim dmJyoken As New MST_SYOBYOModel

            '必須入力チェック
            If Trim(Me.txtIcd10cd.Text.ToString()) = String.Empty AndAlso _
                Trim(Me.txtByoname.Text.ToString()) = String.Empty AndAlso _
                Trim(Me.txtByokananame.Text.ToString()) = String.Empty AndAlso _
                Trim(Me.txtShikkanCd.Text.ToString()) = String.Empty AndAlso _
                Me.chkDel.Checked = False Then
                ' At least one text criterion or the checkbox is required; whitespace-only input
                ' counts as empty because each value is trimmed.
                MsgUtility.ShowErrMessage(Me, "検索条件を入力してください", "入力チェックエラー")
                Me.txtIcd10cd.Focus()
                Exit Sub
            End If
            ' A disease code, when given, must be exactly 6 characters after trimming; e.g.
            ' "12345" or "1234567" is rejected, while an empty box skips this check.
            If Trim(Me.txtShikkanCd.Text.ToString()) <> String.Empty AndAlso Len(Trim(Me.txtShikkanCd.Text.ToString())) <> 6 Then
                MsgUtility.ShowErrMessage(Me, "疾患コードは６桁で入力してください", "入力チェックエラー")
                Me.txtShikkanCd.Focus()
                Exit Sub
            End If

            '検索条件セット
            With dmJyoken
                .ICD10CD = Trim(txtIcd10cd.Text.ToString())
                .BYONAME = Trim(txtByoname.Text.ToString())
                .BYOKANANAME = Trim(txtByokananame.Text.ToString())
                .SHIKKANCD = Trim(txtShikkanCd.Text.ToString())
                ' The checkbox is passed to the query as CHANGEKBN "1" when checked and as an
                ' empty string otherwise.
                If Me.chkDel.Checked Then
                    .CHANGEKBN = "1"
                Else
                    .CHANGEKBN = ""
                End If
            End With

            '非表示設定
            spdByo_Sheet1.ColumnHeader.Columns(colIndex.CHANGEKBN).Visible = False
            ' IKO_ICD10CD and IKO_BYONAME are shown only for a checkbox search; CHANGEKBN stays
            ' hidden but still holds the flag that the row coloring reads.
            If Me.chkDel.Checked Then
                spdByo_Sheet1.ColumnHeader.Columns(colIndex.IKO_ICD10CD).Visible = True
                spdByo_Sheet1.ColumnHeader.Columns(colIndex.IKO_BYONAME).Visible = True
            Else
                spdByo_Sheet1.ColumnHeader.Columns(colIndex.IKO_ICD10CD).Visible = False
                spdByo_Sheet1.ColumnHeader.Columns(colIndex.IKO_BYONAME).Visible = False
            End If

            '検索実行
            If Trim(Me.txtShikkanCd.Text.ToString()) = String.Empty Then
                ' Without a disease code the DAO result is shown as is; with one,
                ' showListDataShikkan filters it by the ICD-10 codes linked to that disease code.
                showListData(dmJyoken)
            Else
                showListDataShikkan(dmJyoken)
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' キャンセルボタンクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            '親フォームにダイアログ結果を返し閉じる。
            DialogResult = System.Windows.Forms.DialogResult.Cancel
            ' DialogResult is set before Dispose so a ShowDialog caller receives Cancel.
            Me.Dispose()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' OKボタンクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If _eventCancelFlg = True Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True
            ' When no row is active the dialog stays open; setSeekCd has already shown the
            ' message.
            If setSeekCd() = True Then
                '画面を閉じる
                DialogResult = System.Windows.Forms.DialogResult.OK
                ' OK closes the same way as Cancel, after setSeekCd has stored ICD10CD and
                ' BYONAME.
                Me.Dispose()
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Spreadダブルクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdByo_CellDoubleClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdByo.CellDoubleClick
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True
            'ヘッダークリック
            If e.ColumnHeader = True Then
                '列ヘッダーの場合イベント中断
                e.Cancel = True
            Else
                ' A data-cell double-click takes the OK button's path; e.Cancel is set before
                ' closing so the grid does no further handling of the click.
                If setSeekCd() = True Then
                    e.Cancel = True
                    '画面を閉じる
                    DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Dispose()
                End If
            End If
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Spreadカーソル移動時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdByo_LeaveCell(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdByo.LeaveCell
        ' 行の背景色を設定(戻る)
        With spdByo
            ' Only the single cell being left is restored, to _delColor if its row's hidden
            ' CHANGEKBN is "1" and to the default otherwise; the entered cell then takes the
            ' selection color, so the highlight follows the cursor one cell at a time.
            If .ActiveSheet.Cells(e.Row, colIndex.CHANGEKBN).Value <> "1" Then
                .ActiveSheet.Cells(e.Row, e.Column).ResetBackColor()
            Else
                .ActiveSheet.Cells(e.Row, e.Column).BackColor = _delColor
            End If
            ' 行の背景色を設定(進む)
            .ActiveSheet.Cells(e.NewRow, e.NewColumn).BackColor = SpdUtility.SpdSelectRowColor
        End With
    End Sub

    ''' <summary>
    ''' 疾患コードボタンクリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnShikkanCd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShikkanCd.Click
        If _eventCancelFlg Then
            Return
        End If

        Try
            _eventCancelFlg = True

            '疾患コード検索画面より検索
            Using frm As New frmShikanCdSearch
                Dim dr As DialogResult
                ' ShowDialog(Me) makes this form the owner; only an OK result overwrites the
                ' disease code box, and Using disposes the child either way.
                dr = frm.ShowDialog(Me)
                If dr = Windows.Forms.DialogResult.OK Then
                    Me.txtShikkanCd.Text = frm.SHIKKANCD
                End If
            End Using

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub
#End Region

#Region "メソッド"
    ''' <summary>
    ''' 画面項目初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub formInit()
        'クリア
        ItemClear(Me.Controls)
        'スプレッドの初期化
        SpdUtility.ListSheetInit(spdByo)
        ' The grid starts empty, so OK or a double-click before any search fails in setSeekCd.
        Me.spdByo_Sheet1.RowCount = 0
    End Sub

    ''' <summary>
    ''' 検索実行用データ取得処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Function showListData(ByVal dmJyoken As MST_SYOBYOModel) As Boolean
        Dim dataDao As New MST_SYOBYODA
        'データチェック
        Dim dt As New DataTable
        Dim lastRowIndex As Integer = -1
        Dim rowIndex As Integer = 0

        Try
            ' Emptying the grid first means a search with no hits leaves an empty grid rather than
            ' the previous rows.
            Me.spdByo_Sheet1.RowCount = 0
            Me.spdByo.Refresh()

            'データチェック
            dt = dataDao.GetListData(dmJyoken)
            If dt.Rows.Count = 0 Then
                MsgUtility.ShowErrMessage(Me, "該当データがありません", "検索結果")
                ' Returns True on no hits as well; the caller ignores the return value, and
                ' failures reach it as rethrown exceptions.
                Return True
            End If
            Me.spdByo.SuspendLayout()
            ' Sizing the sheet once to the row count lets the loop write rows 0 to n-1 by index.
            Me.spdByo_Sheet1.RowCount = dt.Rows.Count
            For Each tmprow As DataRow In dt.Rows
                ' Concatenating & "" turns a DBNull column into an empty string before CStr, so
                ' null values show blank.
                Me.spdByo_Sheet1.Cells(rowIndex, colIndex.ICD10CD).Value = CStr(tmprow("ICD10CD") & "")
                Me.spdByo_Sheet1.Cells(rowIndex, colIndex.BYONAME).Value = CStr(tmprow("BYONAME") & "")
                Me.spdByo_Sheet1.Cells(rowIndex, colIndex.BYOKANANAME).Value = CStr(tmprow("BYOKANANAME") & "")
                Me.spdByo_Sheet1.Cells(rowIndex, colIndex.RESEDENCD).Value = CStr(tmprow("RESEDENCD") & "")
                ' UPDDT is formatted as yyyy/MM/dd only when present; otherwise the cell keeps the
                ' empty value from the reset.
                If CStr(tmprow("UPDDT") & "") <> String.Empty Then
                    Me.spdByo_Sheet1.Cells(rowIndex, colIndex.UPDDT).Value = Common.Utility.FormatDateString(CStr(tmprow("UPDDT") & ""), "yyyy/MM/dd")
                End If
                Me.spdByo_Sheet1.Cells(rowIndex, colIndex.CHANGEKBN).Value = CStr(tmprow("CHANGEKBN") & "")
                Me.spdByo_Sheet1.Cells(rowIndex, colIndex.IKO_ICD10CD).Value = CStr(tmprow("IKO_ICD10CD") & "")
                Me.spdByo_Sheet1.Cells(rowIndex, colIndex.IKO_BYONAME).Value = CStr(tmprow("IKO_BYONAME") & "")
                ' Rows flagged CHANGEKBN "1" get _delColor across every column from ICD10CD to
                ' IKO_BYONAME; spdByo_LeaveCell reapplies the same color when the cursor leaves
                ' such a cell.
                If Me.spdByo_Sheet1.Cells(rowIndex, colIndex.CHANGEKBN).Value = "1" Then
                    Me.spdByo_Sheet1.Cells(rowIndex, colIndex.ICD10CD, rowIndex, colIndex.IKO_BYONAME).BackColor = _delColor
                End If
                '行インクリメント
                rowIndex = rowIndex + 1
            Next

            ' 行の背景色を設定
            Me.spdByo.Focus()
            ' After filling, the active cell gets the selection color, matching what
            ' spdByo_LeaveCell applies as the cursor moves.
            Me.spdByo.ActiveSheet.ActiveCell.BackColor = SpdUtility.SpdSelectRowColor

            Return True
        Catch ex As Exception
            Throw
        Finally
            ' ResumeLayout runs in Finally so layout resumes both on success and on a rethrown
            ' error.
            Me.spdByo.ResumeLayout(True)
        End Try

    End Function
    ''' <summary>
    ''' 検索実行用データ取得処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Function showListDataShikkan(ByVal dmJyoken As MST_SYOBYOModel) As Boolean
        Dim dataDao As New MST_SYOBYODA
        Dim icddao As New MST04_ICD10DA
        'データチェック
        Dim dt As New DataTable
        Dim dtSel As New DataTable
        Dim lastRowIndex As Integer = -1
        Dim rowIndex As Integer = 0

        Try
            Me.spdByo_Sheet1.RowCount = 0
            Me.spdByo.Refresh()
            Me.Cursor = Cursors.WaitCursor

            ' Fetches the ICD-10 codes linked to the disease code; with none, the names query is
            ' never run.
            dtSel = icddao.GetShikkanCdData(dmJyoken.SHIKKANCD.ToString(), " ICD10CD ")

            'データチェック
            If dtSel.Rows.Count = 0 Then
                MsgUtility.ShowErrMessage(Me, "該当データがありません", "検索結果")
                Return True
            End If
            ' dmJyoken still carries every other criterion, so the code filter below narrows that
            ' result rather than replacing it.
            dt = dataDao.GetListData(dmJyoken)
            If dt.Rows.Count = 0 Then
                MsgUtility.ShowErrMessage(Me, "該当データがありません", "検索結果")
                Return True
            End If

            Me.spdByo.SuspendLayout()
            ' idx is the next grid row across all codes, while rowIndex indexes only the current
            ' code's matches.
            Dim idx As Integer = 0
            For Each selrw As DataRow In dtSel.Rows
                Dim strIcD As String
                strIcD = CStr(selrw("ICD10CD") & "")
                Dim strWhere As String = String.Empty
                ' A code ending in "$" is treated as a prefix: "A01$" loses the "$" and becomes a
                ' LIKE filter on "A01" followed by %, built through MdbAccess.SqlLike and SqlChar,
                ' matching codes such as A010 and A011; any other code must match exactly.
                If Strings.Right(strIcD, 1) = "$" Then
                    strIcD = Mid(strIcD, 1, Len(strIcD) - 1)
                    strWhere = " ICD10CD LIKE " & MdbAccess.SqlChar(MdbAccess.SqlLike(strIcD) & "%")
                Else
                    strWhere = " ICD10CD = " & MdbAccess.SqlChar(strIcD)
                End If

                Dim strOrder As String = "ICD10CD ,RESEDENCD "

                ' DataTable.Select filters dt in memory and sorts by ICD10CD then RESEDENCD; a
                ' record matched by two entries of dtSel is listed twice.
                Dim selrows() As DataRow = dt.Select(strWhere, strOrder)
                ' GetUpperBound(0) + 1 is the match count, and an empty result gives -1 + 1 = 0,
                ' so the sheet grows by exactly the rows written next; e.g. 3 rows plus 2 matches
                ' give 5.
                Me.spdByo_Sheet1.RowCount = Me.spdByo_Sheet1.RowCount + selrows.GetUpperBound(0) + 1
                For rowIndex = 0 To selrows.GetUpperBound(0)
                    Me.spdByo_Sheet1.Cells(idx, colIndex.ICD10CD).Value = CStr(selrows(rowIndex)("ICD10CD") & "")
                    Me.spdByo_Sheet1.Cells(idx, colIndex.BYONAME).Value = CStr(selrows(rowIndex)("BYONAME") & "")
                    Me.spdByo_Sheet1.Cells(idx, colIndex.BYOKANANAME).Value = CStr(selrows(rowIndex)("BYOKANANAME") & "")
                    Me.spdByo_Sheet1.Cells(idx, colIndex.RESEDENCD).Value = CStr(selrows(rowIndex)("RESEDENCD") & "")
                    If CStr(selrows(rowIndex)("UPDDT") & "") <> String.Empty Then
                        Me.spdByo_Sheet1.Cells(idx, colIndex.UPDDT).Value = Common.Utility.FormatDateString(CStr(selrows(rowIndex)("UPDDT") & ""), "yyyy/MM/dd")
                    End If
                    Me.spdByo_Sheet1.Cells(idx, colIndex.CHANGEKBN).Value = CStr(selrows(rowIndex)("CHANGEKBN") & "")
                    Me.spdByo_Sheet1.Cells(idx, colIndex.IKO_ICD10CD).Value = CStr(selrows(rowIndex)("IKO_ICD10CD") & "")
                    Me.spdByo_Sheet1.Cells(idx, colIndex.IKO_BYONAME).Value = CStr(selrows(rowIndex)("IKO_BYONAME") & "")
                    If Me.spdByo_Sheet1.Cells(idx, colIndex.CHANGEKBN).Value = "1" Then
                        Me.spdByo_Sheet1.Cells(idx, colIndex.ICD10CD, idx, colIndex.IKO_BYONAME).BackColor = _delColor
                    End If
                    '行インクリメント
                    idx = idx + 1
                Next
            Next
            ' The codes may match nothing in dt, so emptiness is checked again after the loop.
            If Me.spdByo_Sheet1.RowCount = 0 Then
                MsgUtility.ShowErrMessage(Me, "該当データがありません", "検索結果")
                Return True
            End If

            ' 行の背景色を設定
            Me.spdByo.Focus()
            Me.spdByo.ActiveSheet.ActiveCell.BackColor = SpdUtility.SpdSelectRowColor

            Return True
        Catch ex As Exception
            Throw
        Finally
            ' The cursor and layout are restored in Finally, including on the early returns.
            Me.Cursor = Cursors.Default
            Me.spdByo.ResumeLayout(True)
        End Try

    End Function

    ''' <summary>
    '''  アクティブRowのICD10を取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Function setSeekCd() As Boolean
        ' Needs at least one row and an active row; the values come from the grid cells, so they
        ' are the strings the fill methods wrote.
        If Me.spdByo_Sheet1.RowCount > 0 AndAlso Me.spdByo_Sheet1.ActiveRowIndex >= 0 Then
            Me.ICD10CD = CStr(spdByo_Sheet1.Cells(spdByo_Sheet1.ActiveRowIndex, colIndex.ICD10CD).Value)
            Me.BYONAME = CStr(spdByo_Sheet1.Cells(spdByo_Sheet1.ActiveRowIndex, colIndex.BYONAME).Value)
            Return True
        Else
            MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
            Return False
        End If
    End Function
#End Region

End Class
