' A modal lookup dialog for picking one row from a two-column list. The user enters a code, a name
' or both, and btnSearch_Click passes them to MST06_OPEDA.GetListData, which fills the grid. OK or
' a double-click on a row copies the active row's two cells into KCD and TENSUNAME and closes with
' DialogResult.OK, so the caller reads the properties after the dialog returns. The shared
' _eventCancelFlg starts True, so clicks are ignored until Shown has run, and each click handler
' sets it while working and clears it in Finally.
Imports Common.CommonLogic
Imports Common.SpreadUtility
Imports Common.MstSeekUtility
Imports Common.MessageUtility
Public Class frmOpeSearch
    Inherits BaseForm

#Region "Enum "
    ''' <summary>
    ''' スプレッドのカラムINDEXを定義
    ''' </summary>
    Private Enum colIndex
        ''' <summary>
        ''' Values double as grid column positions: KCD is column 0 and TENSUNAME column 1, used by
        ''' both showListData and setSeekCd.
        ''' </summary>
        KCD
        TENSUNAME
    End Enum
#End Region

#Region "Member"
    ''' <summary>イベント中にClickイベントを無効にする為のフラグ  Trueの場合にClickイベントは処理を行わない</summary>
    ''' <remarks>Clickイベントで処理を行うものは先頭でこのフラグを判定する必要がある。</remarks>
    Private _eventCancelFlg As Boolean = True
    ''' <summary>
    ''' Set only by setSeekCd from the active grid row; stays Nothing if the dialog is cancelled.
    ''' </summary>
    Public Property KCD As String

    Public Property TENSUNAME As String


#End Region

#Region "フォームイベント "

    Private Sub frmOpeSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '画面項目設定
            formInit()
            Me.Show()
            Me.Refresh()
        Catch ex As Exception
            ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub frmOpeSearch_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            ' Shown runs after Load, so clearing the flag in Finally here is what first enables
            ' the click handlers.
            Me.txtKcd.Focus()
            '画面のアクティブ化
            Me.Activate()
        Catch ex As Exception
            ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            'イベント処理実行へ
            _eventCancelFlg = False
        End Try

    End Sub

#End Region

#Region "コントロールイベント "

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' Ignores re-entrant clicks while another handler is running or before the form is shown.
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            '検索用モデル準備
            Dim mdlKojin As New MST06_OPEModel
            ' At least one box must be non-blank after trimming; for example, spaces in both boxes
            ' show the error. Exit Sub inside Try still runs Finally, so the flag is reset.
            If Trim(txtKcd.Text.ToString) = "" AndAlso Trim(txtTensuname.Text.ToString) = "" Then
                ShowErrMessage(Me, "検索条件を入力してください", "入力チェックエラー")
                Me.txtKcd.Focus()
                Exit Sub
            End If

            'モデル作成
            With mdlKojin
                ' Both trimmed values go into the model even when one of them is empty.
                .OPE1_KCD = Trim(txtKcd.Text.ToString)
                .OPE1_TENSUNAME = Trim(txtTensuname.Text.ToString)
            End With

            '一覧取得
            showListData(mdlKojin)

        Catch ex As Exception
            ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            'イベント処理実行へ
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True
            ' DialogResult is set before Dispose so the caller sees Cancel.
            Me.DialogResult = DialogResult.Cancel
            Me.Dispose()
        Catch ex As Exception
            ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            'イベント処理実行へ
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            '選択データ退避
            If setSeekCd() Then
                ' Reached only when setSeekCd found a row; otherwise the dialog stays open.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Dispose()
            End If

        Catch ex As Exception
            ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            'イベント処理実行へ
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub spdOpe_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdOpe.CellDoubleClick
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            ' A double-click on the column header selects nothing; Finally still resets the flag.
            If e.ColumnHeader Then
                e.Cancel = True
                Exit Sub
            End If

            If setSeekCd() Then
                e.Cancel = True
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Dispose()
            End If

        Catch ex As Exception
            ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            'イベント処理実行へ
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub spdOpe_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdOpe.LeaveCell
        ' Moves the highlight from the cell being left to the new one, so only the active cell is
        ' coloured, matching the colour set in showListData.
        Me.spdOpe.ActiveSheet.Cells(e.Row, e.Column).ResetBackColor()
        Me.spdOpe.ActiveSheet.Cells(e.NewRow, e.NewColumn).BackColor = SpdSelectRowColor
    End Sub

#End Region

#Region "privateメソッド "

    Private Sub formInit()
        'コントロールの初期化 
        ItemClear(Me.Controls)
        ListSheetInit(spdOpe)
        ' The grid starts with no rows until a search is run.
        spdOpe_Sheet1.RowCount = 0

    End Sub

    Private Function showListData(ByVal dmJyoken As MST06_OPEModel) As Boolean
        'DAクラス準備
        Dim mstDA As New MST06_OPEDA
        Dim dtList As New DataTable
        Dim i As Integer = -1
        Dim j As Integer = 0

        Try

            '一覧クリア
            Me.spdOpe_Sheet1.RowCount = 0
            ' Clearing and refreshing first means an empty or failed search leaves no stale rows.
            Me.spdOpe.Refresh()

            dtList = mstDA.GetListData(dmJyoken)

            ' No matches shows a message and still returns True; the Finally ResumeLayout runs
            ' even though SuspendLayout was not reached.
            If dtList.Rows.Count = 0 Then
                ShowErrMessage(Me, "該当データがありません", "検索結果")
                Return True
            End If

            Me.spdOpe.SuspendLayout()
            ' Rows are allocated once; j then walks 0 to Count-1, e.g. 3 results fill rows 0, 1
            ' and 2.
            spdOpe_Sheet1.RowCount = dtList.Rows.Count

            ' Appending "" turns a DBNull field into an empty string before CStr.
            For Each drRow As DataRow In dtList.Rows
                'スプレッドへの表示

                spdOpe_Sheet1.Cells(j, colIndex.KCD).Value = CStr(drRow("OPE1_KCD") & "")
                spdOpe_Sheet1.Cells(j, colIndex.TENSUNAME).Value = CStr(drRow("OPE1_TENSUNAME") & "")

                j = j + 1
            Next

            Me.spdOpe.Focus()
            ' Gives the initial active cell the same highlight that LeaveCell maintains.
            spdOpe.ActiveSheet.ActiveCell.BackColor = SpdSelectRowColor

            Return True

        Catch ex As Exception
            ' Errors are rethrown so btnSearch_Click's handler reports them.
            Throw
        Finally
            spdOpe.ResumeLayout(True)
        End Try

    End Function
    '''<summary>選択行のコードをプロパティにセット</summary>
    Private Function setSeekCd() As Boolean
        ' Needs at least one row and a non-negative active row index; otherwise it shows an error
        ' and returns False so the caller keeps the dialog open.
        If spdOpe_Sheet1.RowCount > 0 AndAlso spdOpe_Sheet1.ActiveRowIndex >= 0 Then
            KCD = spdOpe_Sheet1.Cells.Item(spdOpe_Sheet1.ActiveRowIndex, colIndex.KCD).Value
            TENSUNAME = spdOpe_Sheet1.Cells.Item(spdOpe_Sheet1.ActiveRowIndex, colIndex.TENSUNAME).Value
            Return True
        Else
            ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
            Return False
        End If
    End Function


#End Region


End Class
