''' <summary>
''' Lets the user search code/name pairs by code text, name text or both, list the matches in a
''' grid, and hand the chosen row back to the caller through the DISPOSECD and DISPOSENAME
''' properties with DialogResult OK, or close with DialogResult Cancel. The search button builds a
''' condition model and passes it to showListData, which queries the data access class and fills the
''' grid. The OK button and a cell double-click both go through setSeekCd, which copies the active
''' row into the properties. _eventCancelFlg starts True and is first cleared when Shown finishes,
''' so guarded handlers do nothing until then; each guarded handler then sets it while running and
''' clears it in Finally, which drops re-entrant clicks.
''' </summary>
Public Class frmDispose1Search
    Inherits DPCSearchNet.BaseForm


#Region "変数定義"

    ''' <summary> イベントキャンセルフラグ </summary>
    Private _eventCancelFlg As Boolean = True

    ''' <summary> スプレッドの列定義 </summary>
    Private Enum colIndex
        ''' <summary>
        ''' showListData and setSeekCd both index grid cells through these members, so reordering
        ''' them swaps which column holds the code and which holds the name.
        ''' </summary>
        DISPOSECD               ' 列番号0
        DISPOSENAME             ' 列番号1
    End Enum

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 手術処置コード１
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DISPOSECD() As String

    ''' <summary>
    ''' 手術処置名称１
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DISPOSENAME() As String

#End Region

#Region "フォームイベント"

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmDispose1Search_Load( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load
        ' formInit clears the inputs and empties the grid before the form is painted, so nothing
        ' can be selected until a search succeeds.
        Try
            '初期処理
            Me.formInit()
            Me.Show()
            Me.Refresh()
        Catch ex As Exception
            ' The title joins the form caption with the running method's name from reflection, and
            ' the text carries the full exception.
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbNewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmDispose1Search_Shown( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Shown
        Try
            Me.txtDisposeCd.Focus()
            Me.Activate()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbNewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
            Exit Sub
        Finally
            ' This is the first point where the flag becomes False, and it does so even if
            ' focusing fails; before it, every guarded handler returns at once.
            Me._eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' 検索ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnSearch.Click
        ' While the flag is True (during startup or another guarded handler), the click is dropped
        ' rather than queued.
        If Me._eventCancelFlg Then
            Exit Sub
        End If
        Try
            Me._eventCancelFlg = True

            Dim dmJyoken As New MST07_DISPOSE1Model
            With dmJyoken
                '検索条件チェック
                If Trim(Me.txtDisposeCd.Text.ToString()) = "" AndAlso _
                   Trim(Me.txtDisposeName.Text.ToString()) = "" Then
                    ' A value of only spaces counts as blank once trimmed, for example "  " in
                    ' both boxes. Exit Sub inside Try still runs Finally, so the flag is reset.
                    MsgUtility.ShowErrMessage(Me, "検索条件を入力してください", "入力チェックエラー")
                    Me.txtDisposeCd.Focus()
                    Exit Sub
                Else
                    '検索条件をセット
                    .DISPOSECD1 = Trim(Me.txtDisposeCd.Text.ToString())
                    ' Only one box needs text; the other is passed as an empty trimmed string.
                    .DISPOSENAME1 = Trim(Me.txtDisposeName.Text.ToString())
                End If

                ' 一覧を表示
                Call Me.showListData(dmJyoken)
            End With


        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbNewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
            Exit Sub
        Finally
            Me._eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' キャンセルボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles BtnCancel.Click
        If Me._eventCancelFlg Then
            Exit Sub
        End If
        Try
            Me._eventCancelFlg = True
            'メニュー画面へ戻る
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            ' Setting DialogResult before Dispose reports Cancel to the caller; the result
            ' properties are not touched on this path.
            Me.Dispose()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbNewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
            Exit Sub
        Finally
            Me._eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' OKボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnOk.Click
        If Me._eventCancelFlg Then
            Exit Sub
        End If

        Try
            Me._eventCancelFlg = True

            '検索画面コードへセット
            If Me.setSeekCd() Then
                'ダイアログＯＫ
                Me.DialogResult = Windows.Forms.DialogResult.OK
                ' When setSeekCd returns False, the dialog stays open so the user can pick a row.
                Me.Dispose()
            End If
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbNewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
            Exit Sub
        Finally
            Me._eventCancelFlg = False

        End Try
    End Sub

    ''' <summary>
    ''' スプレッドダブルクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdDispose_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) _
    Handles spdDispose.CellDoubleClick
        If Me._eventCancelFlg Then
            Exit Sub
        End If
        Try
            Me._eventCancelFlg = True

            ' ■列ヘッダーダブルクリックの場合
            If (e.ColumnHeader = True) Then
                ' A double-click on the column header is cancelled and never selects a row.
                e.Cancel = True
                Exit Sub
            End If

            '検索画面コードへセット
            If Me.setSeekCd() Then
                ' Default handling of the double-click is cancelled before the dialog closes with
                ' OK.
                e.Cancel = True
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Dispose()
            End If

            Exit Sub
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbNewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
            Exit Sub
        Finally
            Me._eventCancelFlg = False
        End Try


    End Sub

    ''' <summary>
    ''' スプレッドリーブフォーカス
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdDispose_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdDispose.LeaveCell
        ' Moves the highlight from the cell being left to the cell being entered. This handler is
        ' not guarded by the flag, so it runs even during startup.
        Me.spdDispose.ActiveSheet.Cells(e.Row, e.Column).ResetBackColor()
        Me.spdDispose.ActiveSheet.Cells(e.NewRow, e.NewColumn).BackColor = SpdUtility.SpdSelectRowColor
    End Sub

#End Region

#Region "自家関数"

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub formInit()
        '入力項目クリア
        Me.ItemClear(Me.Controls)

        'スプレッド初期化
        Call SpdUtility.ListSheetInit(Me.spdDispose)
        ' With zero rows, setSeekCd rejects OK until a search fills the grid.
        Me.spdDispose_Sheet1.RowCount = 0
    End Sub

    ''' <summary>
    ''' 一覧リスト表示
    ''' </summary>
    ''' <param name="dmJyoken">検索結果モデル</param>
    ''' <remarks></remarks>
    Private Function showListData(ByVal dmJyoken As MST07_DISPOSE1Model) As Boolean

        Dim dba As MST07_DISPOSE1DA = New MST07_DISPOSE1DA
        Dim dt As New DataTable
        Dim aSetRow As Integer = -1
        Dim intCount As Integer = 0

        Try
            'スプレッド初期化
            Me.spdDispose_Sheet1.RowCount = 0
            Me.spdDispose.Refresh()

            'DB検索処理
            dt = dba.GetListData(dmJyoken)

            '検索結果が0件の場合
            If dt.Rows.Count = 0 Then
                MsgUtility.ShowErrMessage(Me, "該当データがありません", "検索結果")
                ' The message is shown and True is returned. Finally still runs ResumeLayout,
                ' although SuspendLayout was never called on this path.
                Return True
            End If

            ' スプレッドに表示
            Me.spdDispose.SuspendLayout()
            ' Row count is set once, and intCount walks rows 0 to n-1. For example, 3 data rows
            ' fill grid rows 0, 1 and 2.
            Me.spdDispose_Sheet1.RowCount = dt.Rows.Count
            For Each dr As DataRow In dt.Rows

                ' Appending "" turns a DBNull column into an empty string before CStr, so a null
                ' code or name shows as blank.
                Me.spdDispose_Sheet1.Cells(intCount, colIndex.DISPOSECD).Value = CStr(dr("DISPOSECD1") & "")
                Me.spdDispose_Sheet1.Cells(intCount, colIndex.DISPOSENAME).Value = CStr(dr("DISPOSENAME1") & "")

                intCount = intCount + 1
            Next

            Me.spdDispose.Focus()



            ' Paints the active cell with the same colour LeaveCell uses, so the highlight starts
            ' on the current cell before any movement.
            Me.spdDispose.ActiveSheet.ActiveCell.BackColor = SpdUtility.SpdSelectRowColor

            Return True

        Catch ex As Exception
            ' Rethrows to btnSearch_Click, whose handler shows the error; Finally still resumes
            ' layout.
            Throw
        Finally
            Me.spdDispose.ResumeLayout(True)
        End Try

    End Function

    ''' <summary>
    ''' 検索画面へコードセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Function setSeekCd() As Boolean

        ' Both checks are needed, because an empty grid or an active row index of -1 means no row
        ' to return.
        If Me.spdDispose_Sheet1.RowCount > 0 AndAlso Me.spdDispose_Sheet1.ActiveRowIndex >= 0 Then
            ' Both values are read from the active row by enum column, so the code and name always
            ' come from the same row.
            Me.DISPOSECD = CType(Me.spdDispose_Sheet1.Cells(Me.spdDispose_Sheet1.ActiveRowIndex, colIndex.DISPOSECD).Value, String)
            Me.DISPOSENAME = CType(Me.spdDispose_Sheet1.Cells(Me.spdDispose_Sheet1.ActiveRowIndex, colIndex.DISPOSENAME).Value, String)
            Return True
        Else
            ' setSeekCd returns False after this message, so neither caller closes the dialog.
            MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
        End If
        Return False
    End Function

#End Region

End Class
