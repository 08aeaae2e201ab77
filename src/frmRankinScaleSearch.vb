' A selection dialog that lists every entry of GlobalInfo.MST_RankinScaleList in a Spread grid and
' hands the chosen row back to the caller through the three public properties. Load fills the grid
' through formInit and showListData, and Shown focuses the grid. OK or a double-click copies the
' active row's cells into the properties and closes with DialogResult.OK, while Cancel closes with
' DialogResult.Cancel. _eventCancelFlg starts True and is cleared only when Shown finishes, so
' clicks before the form is shown are ignored. Each handler then sets the flag on entry and clears
' it in Finally to block re-entry.
Imports FarPoint.Win.Spread

Public Class frmRankinScaleSearch
    ''' <summary>検索情報：コード(s)</summary>
    Private _RANKINSCALE As String
    ''' <summary>検索情報：コード(s)</summary>
    Public Property RANKINSCALE() As String
        Get
            Return _RANKINSCALE
        End Get
        Set(ByVal value As String)
            _RANKINSCALE = value
        End Set
    End Property

    ''' <summary>検索情報：名称(s)</summary>
    Private _RANKINSCALENAME As String
    ''' <summary>検索情報：名称(s)</summary>
    Public Property RANKINSCALENAME() As String
        Get
            Return _RANKINSCALENAME
        End Get
        Set(ByVal value As String)
            _RANKINSCALENAME = value
        End Set
    End Property

    ''' <summary>検索情報：付帯情報(s)</summary>
    Private _RANKINSCALEREFERENCE As String
    ''' <summary>検索情報：付帯情報(s)</summary>
    Public Property RANKINSCALEREFERENCE() As String
        Get
            Return _RANKINSCALEREFERENCE
        End Get
        Set(ByVal value As String)
            _RANKINSCALEREFERENCE = value
        End Set
    End Property

    ''' <summary>列定数クラス</summary>
    Private Enum colIndex As Integer
        ''' <summary>
        ''' Values 0, 1 and 2 serve as column indexes both when filling rows in showListData and
        ''' when reading them back in setSeekCd, so their order must match the grid's column layout.
        ''' </summary>
        RANKINSCALE = 0          'コード(s)
        RANKINSCALENAME            '名称(s)
        RANKINSCALEREFERENCE            '付帯情報(s)
    End Enum

    '---------------------------------------
    '二重処理防止制御用フラグ
    '-----------------------------------------
    Private _eventCancelFlg As Boolean = True           '二重処理を防止用フラグ

    '---------------------------------------
    'フォームロード時イベント
    '-----------------------------------------
    Private Sub frmSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            '初期処理実行
            formInit()
            Me.Show()
            Me.Refresh()
        Catch ex As System.Exception
            ' Errors from formInit are shown here and swallowed, so the dialog can still open with
            ' an empty or partly filled grid.
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return
        End Try
    End Sub

    '---------------------------------------
    'フォーム表示時イベント
    '-----------------------------------------
    Private Sub frmSearch_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            spdMain.Focus()
            Me.Activate()
        Catch ex As System.Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return
        Finally
            ' Clearing the flag in Finally arms the button and grid handlers from this point on,
            ' even if focusing failed.
            _eventCancelFlg = False
        End Try
    End Sub

    '------------------------------------------------------------------------ 
    'キャンセルボタンクリック処理
    '-----------------------------------------------------------------------
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Skips the click while another handler is running or before the form has been shown.
        If _eventCancelFlg Then Exit Sub
        Try
            _eventCancelFlg = True

            'このフォームを[ｷｬﾝｾﾙ]で閉じる
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            ' DialogResult is set before Dispose so the caller sees Cancel and the properties stay
            ' as they were.
            Me.Dispose()
        Catch ex As System.Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return
        Finally
            _eventCancelFlg = False
        End Try

    End Sub

    '------------------------------------------------------------------------ 
    'OKボタンクリック処理
    '-----------------------------------------------------------------------
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If _eventCancelFlg Then Exit Sub
        Try
            _eventCancelFlg = True
            ' With no usable row, setSeekCd shows its message and returns False; Exit Sub still
            ' runs Finally, so the flag is reset and the dialog stays open for another try.
            If setSeekCd() = False Then Exit Sub
            '値をセット、このフォームを[OK]で閉じる
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Dispose()
        Catch ex As System.Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    '------------------------------------------------------------------------ 
    '一覧選択処理（ダブルクリック）
    '-----------------------------------------------------------------------
    Private Sub spdMain_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdMain.CellDoubleClick

        If _eventCancelFlg Then Exit Sub

        Try
            _eventCancelFlg = True

            ' A double-click on a column header is cancelled and selects nothing.
            If e.ColumnHeader = True Then
                e.Cancel = True
                Exit Sub
            End If

            If setSeekCd() = False Then Exit Sub

            ' Cancelling the event stops the grid's own double-click handling before the form
            ' closes.
            e.Cancel = True

            '値をセット、このフォームを[OK]で閉じる
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Dispose()
        Catch ex As System.Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    '-----------------------------------------------------------------------
    'コントロールのフォーカス受渡し時処理
    '-----------------------------------------------------------------------
    Private Sub spdMain_LeaveCell(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdMain.LeaveCell
        ' Only single cells are painted. The cell being left returns to its default color, and the
        ' new cell takes the selection color, continuing the first highlight set in showListData.
        Me.spdMain.ActiveSheet.Cells(e.Row, e.Column).ResetBackColor()
        Me.spdMain.ActiveSheet.Cells(e.NewRow, e.NewColumn).BackColor = SpdUtility.SpdSelectRowColor
    End Sub

    '----------------------------------
    '処理
    '----------------------------------

#Region "一般メソッド"

    '---------------------------------------
    'フォーム初期化処理
    '-----------------------------------------
    Private Sub formInit()

        '画面項目の初期化
        ItemClear(Me.Controls)

        'スプレッドの初期化
        SpdUtility.ListSheetInit(Me.spdMain)

        '一覧を表示
        showListData()
    End Sub


#Region " 状態及び説明の表示形式"

    Private Function showListData() As Boolean

        Dim i As Integer = 0

        Try
            ' Clearing the rows first means a refill never leaves old rows behind. With an empty
            ' list the grid stays empty, and setSeekCd will then refuse OK.
            spdMain_Sheet1.RowCount = 0
            spdMain.Refresh()
            Dim items As List(Of MST_RankinScaleModel) = GlobalInfo.MST_RankinScaleList.GetList
            If items.Count = 0 Then
                Return True
            End If
            spdMain.SuspendLayout()
            ' The row count is set once to the list size, and i walks the rows in list order. For
            ' example, three items fill rows 0, 1 and 2, each with code, name and supplementary
            ' info.
            spdMain_Sheet1.RowCount = items.Count
            For Each item As MST_RankinScaleModel In items
                spdMain_Sheet1.Cells(i, colIndex.RANKINSCALE).Value = item.RANKINSCALE
                spdMain_Sheet1.Cells(i, colIndex.RANKINSCALENAME).Value = item.RANKINSCALENAME
                spdMain_Sheet1.Cells(i, colIndex.RANKINSCALEREFERENCE).Value = item.RANKINSCALEREFERENCE


                ' Each row is given a height of 50.
                spdMain_Sheet1.Rows(i).Height = 50
                i += 1
            Next

            spdMain.Focus()

            ' Paints the cell that is active after filling, so the highlight is visible before any
            ' LeaveCell event.
            spdMain.ActiveSheet.ActiveCell.BackColor = SpdUtility.SpdSelectRowColor
            Return True
        Catch
            ' The exception is rethrown to the Load handler, which shows it; Finally still resumes
            ' layout.
            Throw
        Finally
            spdMain.ResumeLayout(True)
        End Try

    End Function

#End Region

    '------------------------------------------------------------------------ 
    '検索コードを設定
    '----------------------------------------------------------------------- 
    Private Function setSeekCd() As Boolean

        '呼び出し元へ値をセット
        If Me.spdMain_Sheet1.RowCount > 0 AndAlso Me.spdMain_Sheet1.ActiveRowIndex >= 0 Then

            ' All three cells come from the same active row. The guard above ensures at least one
            ' row exists and a row index is active before they are read.
            Me.RANKINSCALE = CType(spdMain_Sheet1.Cells(spdMain_Sheet1.ActiveRowIndex, colIndex.RANKINSCALE).Value, String)
            Me.RANKINSCALENAME = CType(spdMain_Sheet1.Cells(spdMain_Sheet1.ActiveRowIndex, colIndex.RANKINSCALENAME).Value, String)
            Me.RANKINSCALEREFERENCE = CType(spdMain_Sheet1.Cells(spdMain_Sheet1.ActiveRowIndex, colIndex.RANKINSCALEREFERENCE).Value, String)

            Return True
        Else
            MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
            Return False
        End If

    End Function

#End Region

End Class
