''' <summary>
''' A modal search dialog: the user types a code, a name or both, the search button passes them to a
''' data-access query, and the matching rows fill a two-column grid. OK or a double-click on a row
''' copies that row's code and name into DISPOSECD and DISPOSENAME and closes with DialogResult.OK,
''' and Cancel closes with DialogResult.Cancel. The shared flag _eventCancelFlg starts True, so
''' clicks are ignored until the Shown handler clears it. Each handler sets the flag while it works
''' and clears it in Finally, so events raised during its work are skipped. OK and double-click both
''' use setSeekCd to validate and read the selection.
''' </summary>
Public Class frmDispose2Search
    '定数定義
    '列位置定数
    Private Enum colIndex
        ''' <summary>
        ''' Grid column positions used both when filling rows in showListData and when reading the
        ''' selection in setSeekCd, so they must match the sheet's column order.
        ''' </summary>
        DISPOSECD = 0
        DISPOSENAME = 1
    End Enum

    ''' <summary>
    ''' Starts True so button and grid events raised before the form is shown are ignored; the Shown
    ''' handler is the first to clear it.
    ''' </summary>
    Private _eventCancelFlg As Boolean = True

    ''' <summary>
    ''' Result for the caller, set only by setSeekCd; read it only after DialogResult.OK, since
    ''' otherwise it keeps its earlier value.
    ''' </summary>
    Private _DISPOSECD As String
    Public Property DISPOSECD() As String
        Get
            Return _DISPOSECD
        End Get
        Set(ByVal value As String)
            _DISPOSECD = value
        End Set
    End Property
    Private _DISPOSENAME As String
    Public Property DISPOSENAME() As String
        Get
            Return _DISPOSENAME
        End Get
        Set(ByVal value As String)
            _DISPOSENAME = value
        End Set
    End Property

    ''' <summary>
    ''' frmDispose_Load イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmDispose2Search_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'フォーム初期処理
            formInit()

            ' Showing and refreshing inside Load makes the form paint before Load returns.
            Me.Show()
            Me.Refresh()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbNewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' frmDispose_Shown イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmDispose2Search_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            txtDisposeCd.Focus()
            'ウィンドウをアクティブにする
            Me.Activate()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbNewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            ' Clearing the flag here, once the form is visible, is what enables every other
            ' handler.
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' 検索ボタンクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try

            ' Set before the work so a second click or double-click during the search returns at
            ' once.
            _eventCancelFlg = True

            Dim dmJyoken As New MST08_DISPOSE2Model

            'キー情報が入っていない場合はメッセージ出力
            If Trim((txtDisposeCd.Text).ToString) = "" AndAlso Trim((txtDisposeName.Text).ToString) = "" Then
                ' At least one field must be non-blank after trimming; for example, spaces in both
                ' fields show this message. Exit Sub still runs Finally, so the flag is reset.
                MsgUtility.ShowErrMessage(Me, "検索条件を入力してください", "入力チェックエラー")
                txtDisposeCd.Focus()
                Exit Sub
            End If

            With dmJyoken
                ' Both trimmed values are passed even when one is empty; how an empty condition
                ' filters is decided by GetListData.
                .DISPOSECD1 = Trim((txtDisposeCd.Text).ToString)
                .DISPOSENAME1 = Trim((txtDisposeName.Text).ToString)
            End With

            'データグリッド表示
            showListData(dmJyoken)

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbNewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' キャンセルボタンクリックイベント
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

            ' DialogResult is set before Dispose so a caller of ShowDialog reads Cancel.
            DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Dispose()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbNewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' 画面情報設定処理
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

            '選択された状態で完了
            If setSeekCd() = True Then

                ' Only reached when setSeekCd found a selected row; otherwise the dialog stays
                ' open after its message.
                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Dispose()

            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbNewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' フォーム情報設定処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdDispose_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdDispose.CellDoubleClick
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            ' Double-clicks on the column header are cancelled and never select a row.
            If e.ColumnHeader = True Then
                e.Cancel = True
            Else
                '選択された状態で完了
                If setSeekCd() = True Then

                    ' Cancels the grid's own double-click handling because the form is about to be
                    ' disposed.
                    e.Cancel = True

                    DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Dispose()

                End If
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbNewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' '選択行色変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdDispose_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdDispose.LeaveCell
        'SPREADの色を戻して、エンターキーを押されたら色を付ける
        spdDispose.ActiveSheet.Cells(e.Row, e.Column).ResetBackColor()
        ' Resets the cell being left and colors the cell being entered, so only the active cell
        ' stays highlighted.
        spdDispose.ActiveSheet.Cells(e.NewRow, e.NewColumn).BackColor = SpdUtility.SpdSelectRowColor
    End Sub


    Private Sub formInit()
        'コントロール初期化
        ItemClear(Me.Controls)
        'スプレッド初期化
        SpdUtility.ListSheetInit(spdDispose)

        ' An empty grid makes setSeekCd reject OK until a search returns rows.
        spdDispose_Sheet1.RowCount = 0

    End Sub

    ''' <summary>
    ''' グリッドデータ表示処理
    ''' </summary>
    ''' <param name="dmJyoken"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function showListData(ByVal dmJyoken As MST08_DISPOSE2Model) As Boolean
        Dim da As New MST08_DISPOSE2DA

        Dim dt As New DataTable

        Dim intRowCount As Integer = -1
        Dim i As Integer = 0

        Try

            '初期化
            spdDispose_Sheet1.RowCount = 0
            ' Clearing before the query means an empty or failed search leaves no earlier results
            ' on screen.
            spdDispose.Refresh()

            'データセット取得
            dt = da.GetListData(dmJyoken)

            If dt.Rows.Count = 0 Then
                MsgUtility.ShowErrMessage(Me, "該当データがありません", "検索結果")
                ' No matches is not an error: the grid stays empty and True is returned.
                Return True
            Else
                ' Layout stays suspended while rows are written; the Finally block resumes it.
                spdDispose.SuspendLayout()

                'スプレッドに行を追加
                spdDispose_Sheet1.RowCount = dt.Rows.Count

                For Each row As DataRow In dt.Rows
                    'データグリッドを再描画
                    spdDispose_Sheet1.Cells(i, colIndex.DISPOSECD).Value = CStr(row("DISPOSECD1") & "")
                    spdDispose_Sheet1.Cells(i, colIndex.DISPOSENAME).Value = CStr(row("DISPOSENAME1") & "")

                    i += 1
                Next

                spdDispose.Focus()
                ' Gives the first active cell the same highlight that LeaveCell applies, so the
                ' selection is visible at once.
                spdDispose.ActiveSheet.ActiveCell.BackColor = SpdUtility.SpdSelectRowColor

                Return True
            End If

        Catch ex As Exception
            ' Rethrown so btnSearch_Click reports it; the Finally still resumes layout.
            Throw
        Finally
            ' Runs on every path, including the early return for an empty result.
            spdDispose.ResumeLayout(True)
        End Try

    End Function

    ''' <summary>
    ''' SPREADの情報をコントロールに設定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setSeekCd() As Boolean

        ' Both checks are needed: after an empty search RowCount is 0, so the message is shown and
        ' False keeps the dialog open.
        If spdDispose_Sheet1.RowCount > 0 AndAlso spdDispose_Sheet1.ActiveRowIndex >= 0 Then

            ' Reads the active row, so the choice is the row holding the current cell, whether
            ' reached by keyboard or by click.
            DISPOSECD = CStr(spdDispose_Sheet1.Cells(spdDispose_Sheet1.ActiveRowIndex, colIndex.DISPOSECD).Value)
            DISPOSENAME = CStr(spdDispose_Sheet1.Cells(spdDispose_Sheet1.ActiveRowIndex, colIndex.DISPOSENAME).Value)
            Return True
        Else
            MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
            Return False
        End If

    End Function

End Class
