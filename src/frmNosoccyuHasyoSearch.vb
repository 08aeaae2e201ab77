' A picker dialog lists the NOSOCYUKBN code and NOSOCYUNAME name pairs from
' GlobalInfo.MST_NosocyuList in the spdMain grid and hands the chosen pair back through the two
' public properties. Load clears the controls, sets up the sheet and fills the rows. Shown then
' focuses the grid and lowers _eventCancelFlg, which starts True, so no button or double-click
' acts before the form is shown. OK and a cell double-click copy the active row through setSeekCd
' and close with DialogResult.OK. Clear empties both properties and also closes with OK, while
' Cancel closes with DialogResult.Cancel.
Imports System.Reflection
Imports DPCSearchNet.MsgUtility

Public Class frmNosoccyuHasyoSearch
    ''' <summary> イベント制御(二重動作防止)フラグ</summary>
    Dim _eventCancelFlg As Boolean = True

    ''' <summary>
    ''' 脳卒中発症時期区分
    ''' </summary>
    Public Property NOSOCYUKBN As String

    ''' <summary>
    ''' 脳卒中発症時期名称
    ''' </summary>
    Public Property NOSOCYUNAME As String


    ''' <summary>
    ''' フォームロード処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' 初期処理
            formInit()
            ' Show inside Load makes the form visible at once and Refresh paints the filled grid.
            ' An exception rethrown by showListData is caught below and reported, and the form
            ' stays open.
            Me.Show()
            Me.Refresh()
        Catch ex As Exception
            Call ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>フォームが表示された時の処理(ActivateとShownの代替)</summary>
    Private Sub frmSearch_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Try
            ' The Finally below lowers the guard even if focusing fails. This is the first point
            ' at which _eventCancelFlg becomes False, because every other handler only runs while
            ' it is already False.
            spdMain.Focus()
            Me.Activate()
        Catch ex As Exception
            Call ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            '_eventCancelFlg = True → False
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' 画面を閉じてキャンセル
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' _eventCancelFlgがFalseのときだけ動作
        If Not _eventCancelFlg Then
            Try
                ' Raising the flag first blocks a second click while this handler runs. The
                ' Finally lowers it again, even after Dispose.
                _eventCancelFlg = True

                ' 処理終了
                DialogResult = Windows.Forms.DialogResult.Cancel

                ' 終了処理
                Me.Dispose()
            Catch ex As Exception
                Call ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
            Finally
                _eventCancelFlg = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' 画面を閉じてOk
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' _eventCancelFlgがFalseのときだけ動作
        If Not _eventCancelFlg Then
            Try
                ' If setSeekCd finds no row, it has already shown a message. The form then stays
                ' open, and the Finally lowers the flag so the user can pick a row and retry.
                _eventCancelFlg = True

                ' データが選択されている場合
                If setSeekCd() Then
                    ' 処理終了
                    DialogResult = Windows.Forms.DialogResult.OK
                    ' 終了処理
                    Me.Dispose()
                End If
            Catch ex As Exception
                Call ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
            Finally
                _eventCancelFlg = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' クリア
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If Not _eventCancelFlg Then
            Try
                _eventCancelFlg = True

                ' Clear still returns OK, so an OK result with empty strings means the selection
                ' was cleared rather than cancelled.
                NOSOCYUKBN = String.Empty
                NOSOCYUNAME = String.Empty

                ' 処理終了
                DialogResult = Windows.Forms.DialogResult.OK
                ' 終了処理
                Me.Dispose()
            Catch ex As Exception
                Call ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
            Finally
                _eventCancelFlg = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' データ選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdMain_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdMain.CellDoubleClick
        If Not _eventCancelFlg Then
            Try
                _eventCancelFlg = True

                ' ヘッダークリック時
                If e.ColumnHeader Then
                    ' A double-click on the column header selects nothing. Exit Sub still passes
                    ' through the Finally, so the flag is lowered.
                    e.Cancel = True
                    Exit Sub
                End If

                ' データが選択されている場合
                If setSeekCd() Then
                    e.Cancel = True
                    ' 処理終了
                    DialogResult = Windows.Forms.DialogResult.OK
                    ' 終了処理
                    Me.Dispose()
                End If
            Catch ex As Exception
                Call ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString(), Me.Text + " " + System.Reflection.MethodBase.GetCurrentMethod().Name)
            Finally
                _eventCancelFlg = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' 行移動された時に選択行の背景色を設定する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdMain_LeaveCell(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdMain.LeaveCell
        ' Only the cell being left and the cell being entered are recolored, so the highlight
        ' follows the active cell one cell at a time.
        Me.spdMain.ActiveSheet.Cells(e.Row, e.Column).ResetBackColor()
        Me.spdMain.ActiveSheet.Cells(e.NewRow, e.NewColumn).BackColor = SpdUtility.SpdSelectRowColor
    End Sub

    ''' **************************************************** 
    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    ''' ****************************************************
    Private Sub formInit()
        ' 画面項目クリア
        ' -----------------------
        ItemClear(Me.Controls)

        ' スプレッドの初期設定
        ' -----------------------
        SpdUtility.ListSheetInit(spdMain)
        ' The order matters: controls are cleared, the sheet is set up, and only then are the rows
        ' written.
        showListData()
    End Sub

    ''' <summary>
    ''' データ表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Function showListData() As Boolean
        Dim row As Integer = 0
        Try
            ' 画面に結果表示
            ' ------------------------
            ' 一覧クリア
            spdMain_Sheet1.RowCount = 0
            ' Setting RowCount to 0 empties the sheet first. If the list is empty, the early
            ' return below leaves zero rows, and setSeekCd will then refuse OK and double-click.
            spdMain.Refresh()
            ' 表示データ取得
            Dim list As List(Of MST_NOSOCYUModel) = GlobalInfo.MST_NosocyuList.GetList()

            ' 該当データがなかった場合
            If (list.Count = 0) Then
                Return True
            End If

            ' 不要な再描画を抑止する
            Me.spdMain.SuspendLayout()
            ' 一覧の行数設定
            spdMain_Sheet1.RowCount = list.Count
            ' 画面表示
            For Each dataEntity As MST_NOSOCYUModel In list
                ' The row counter starts at 0 and goes up once per entry, so grid rows follow list
                ' order. For example, three entries fill rows 0, 1 and 2.
                spdMain_Sheet1.Cells(row, colIndex.NOSOCYUKBN).Value = dataEntity.NOSOCYUKBN
                spdMain_Sheet1.Cells(row, colIndex.NOSOCYUNAME).Value = dataEntity.NOSOCYUNAME

                '一覧行の高更新
                spdMain_Sheet1.Rows(row).Height = 30
                row = row + 1
            Next dataEntity

            spdMain.Focus()
            ' The highlight is painted on the starting active cell, because LeaveCell only
            ' recolors cells on later moves.
            spdMain.ActiveSheet.ActiveCell.BackColor = SpdUtility.SpdSelectRowColor
            Return True
        Catch ex As Exception
            ' Throw rethrows with the original stack, and the caller's catch reports it. The
            ' Finally resumes layout on every path, including the early return for an empty list.
            Throw
        Finally
            '再描画を再開する
            Me.spdMain.ResumeLayout(True)
        End Try
    End Function

    ''' **************************************************** 
    ''' <summary>
    ''' データセット処理
    ''' </summary>
    ''' <remarks></remarks>
    ''' ****************************************************
    Private Function setSeekCd() As Boolean
        ' Both conditions are needed. An empty grid or a negative active row index leads to the
        ' message and a False result, so callers do not close the form.
        If spdMain_Sheet1.RowCount > 0 _
            AndAlso spdMain_Sheet1.ActiveRowIndex >= 0 Then

            '脳卒中発症時期をセット（区分と名称をセット）
            NOSOCYUKBN = CType(spdMain_Sheet1.Cells(spdMain_Sheet1.ActiveRowIndex, colIndex.NOSOCYUKBN).Value, String)
            ' Both values are read from the same active row, so the code and the name always
            ' belong together.
            NOSOCYUNAME = CType(spdMain_Sheet1.Cells(spdMain_Sheet1.ActiveRowIndex, colIndex.NOSOCYUNAME).Value, String)

            Return True
        Else
            ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
            Return False
        End If
    End Function

    ''' <summary>
    ''' 一覧列インデックス値定義
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum colIndex As Integer
        ''' <summary>
        ''' These values are the sheet column positions: the code goes in column 0 and the name in
        ''' column 1.
        ''' </summary>
        NOSOCYUKBN = 0          '脳卒中発症時期区分
        NOSOCYUNAME             '脳卒中発症時期名称
    End Enum

End Class
