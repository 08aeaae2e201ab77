' Implements a lookup dialog for a code built from an MDC code plus an MDC subcategory code. On
' load, a combo box is filled with the MDC master list. A search uses the chosen MDC and a name
' keyword to fill the spread grid through MST02_MDCBUNRUIDA. OK or a double-click on a row copies
' the active row into SHIKKANCD and MDCBUNRUINAME, sets DialogResult to OK and disposes the form.
' The shared _eventCancelFlg keeps one handler from running while another is busy, and it stays
' set until the Shown event finishes.
Imports Common

Public Class frmShikanCdSearch
#Region "一覧列の列挙体"
    Private Enum colIndex_MDCBUNRUI
        ''' <summary>コード</summary>
        ShikkanCd = 0
        ''' <summary>名称</summary>
        MDCBUNRUINAME
    End Enum
#End Region

    ''' <summary>
    ''' Starts as True, so button and grid events are ignored until Shown clears it. Each handler
    ''' sets it while working and clears it in Finally, so a second click during work exits at once.
    ''' </summary>
    Dim _eventCancelFlg As Boolean = True
    Public Property SHIKKANCD As String
    Public Property MDCBUNRUINAME As String

#Region "フォームロード"
    Private Sub frmShikanCdSearch_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Me.formInit()

            Me.Show()
            Me.Refresh()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
#End Region

#Region "フォームShow後のイベント"
    '''<summary>
    '''フォームShow後イベント
    '''AutoScaleのバグ回避のため
    '''</summary>
    Private Sub frmShikanCdSearch_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Me.cmbMDC.Focus()
            Me.Activate()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            ' Cleared in Finally, so the form still accepts input even if setting focus throws.
            Me._eventCancelFlg = False
        End Try
    End Sub
#End Region

#Region "キャンセルボタン"
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        If _eventCancelFlg Then Exit Sub
        Try
            _eventCancelFlg = True
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Dispose()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub
#End Region

#Region "ＯＫボタン"
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If _eventCancelFlg Then Exit Sub
        Try
            _eventCancelFlg = True
            ' If no row is active, setSeekCd has already shown its message and returns False, so
            ' the dialog stays open.
            If Me.setSeekCd() Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Dispose()
            End If
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub
#End Region

#Region "スプレッドダブルクリックイベント"
    Private Sub spdMdcBunrui_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdMdcBunrui.CellDoubleClick
        If _eventCancelFlg Then Exit Sub
        Try
            _eventCancelFlg = True
            ' A double-click on the column header is cancelled and selects nothing.
            If e.ColumnHeader Then
                e.Cancel = True
            Else
                If Me.setSeekCd Then
                    e.Cancel = True
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Dispose()
                End If
            End If
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub
#End Region

#Region "スプレッドの色付け（選択行の一覧が見やすいようにする）"
    Private Sub spdMdcBunrui_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdMdcBunrui.LeaveCell
        ' Only the left cell and the new active cell are recolored, so the highlight follows the
        ' active cell.
        spdMdcBunrui.ActiveSheet.Cells(e.Row, e.Column).ResetBackColor()
        spdMdcBunrui.ActiveSheet.Cells(e.NewRow, e.NewColumn).BackColor = SpdUtility.SpdSelectRowColor
    End Sub
#End Region

#Region "検索ボタン"
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        If Me._eventCancelFlg Then Exit Sub
        Try
            Me._eventCancelFlg = True

            Dim sHP As MST02_MDCBUNRUIModel
            sHP = New MST02_MDCBUNRUIModel

            ' Text that was typed but matches no list item leaves SelectedIndex at -1, so it is
            ' rejected rather than searched. Exit Sub here still runs Finally, so the flag is
            ' reset.
            If Trim(Me.cmbMDC.Text) <> String.Empty AndAlso Me.cmbMDC.SelectedIndex = -1 Then
                MsgUtility.ShowErrMessage(Me, "MDCはリスト内より選択してください", "入力チェックエラー")
                Me.cmbMDC.Focus()
                Exit Sub
            ElseIf Trim(Me.cmbMDC.Text) = String.Empty And Trim(Me.txtName.Text.ToString) = String.Empty Then
                If MsgUtility.ShowConfirmMessageYesNo(Me, "全件表示しますか？", "確認メッセージ") = Windows.Forms.DialogResult.No Then
                    Me.cmbMDC.Focus()
                    Exit Sub
                End If
            Else
                With sHP
                    ' The blank first combo item has empty text, so choosing it skips the MDC
                    ' filter here.
                    If Trim(cmbMDC.Text) <> String.Empty Then .MDCCD = Me.cmbMDC.SelectedValue.ToString
                    If Trim(Me.txtName.Text.ToString) <> String.Empty Then .MDCBUNRUINAME = Trim(Me.txtName.Text.ToString)
                End With
            End If

            Me.showListData(sHP)
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            Me._eventCancelFlg = False
        End Try
    End Sub
#End Region

#Region "画面種別固有処理"
    ''' <summary>
    ''' フォーム初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub formInit()
        Me.ItemClear(Me.Controls)

        SpdUtility.ListSheetInit(spdMdcBunrui)
        Me.spdMdcBunrui_Sheet1.RowCount = 0

        Me.setinitMdc()
    End Sub

    Private Function setinitMdc() As Boolean
        Try
            Dim cnt As Integer = 0
            Dim mdmSets As List(Of MST01_MDCModel)
            mdmSets = CType(GlobalInfo.MST_MDCList.GetList, List(Of MST01_MDCModel))

            ' With an empty master list the combo stays unbound and the method reports success, so
            ' searching by name alone still works.
            If mdmSets.Count = 0 Then Return True

            Dim cmbItem As New ArrayList
            ' The blank first entry lets the user clear the MDC choice.
            cmbItem.Add(New MST_MDCListModel("", ""))
            For Each sData As MST01_MDCModel In mdmSets
                ' The value is the bare MDCCD, and the display text is code, colon and name. For
                ' example, MDCCD "01" with MDCNAME "Foo" shows as "01: Foo".
                cmbItem.Add(New MST_MDCListModel(sData.MDCCD, sData.MDCCD & ": " & sData.MDCNAME))
            Next
            Me.cmbMDC.DataSource = cmbItem
            ' These strings must match property names on MST_MDCListModel, or binding fails at run
            ' time.
            Me.cmbMDC.DisplayMember = "ListName"
            Me.cmbMDC.ValueMember = "MDC"

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' キーワードをもとにデータを取得しスプレッドに表示する
    ''' </summary>
    ''' <remarks></remarks>
    Private Function showListData(ByVal jyoken As MST02_MDCBUNRUIModel) As Boolean
        Dim da As New MST02_MDCBUNRUIDA
        Dim dt As New DataTable

        Dim iffyCnt As Integer = -1
        Dim RowCnt As Integer = 0

        Try
            'Spread行挿入の場合行クリア
            Me.spdMdcBunrui_Sheet1.RowCount = 0
            Me.spdMdcBunrui.Refresh()
            'Spread行挿入の場合以上
            dt = da.GetListData(jyoken, Nothing)

            ' No rows means a message and False. The Finally block still calls ResumeLayout, even
            ' though SuspendLayout was not reached.
            If dt.Rows.Count = 0 Then
                MsgUtility.ShowErrMessage(Me, "該当データがありません", "検索結果")
                Return False
            End If

            Me.spdMdcBunrui.SuspendLayout()

            ' The row count is set up front so that Cells(RowCnt, ...) exists for each record in
            ' the loop.
            Me.spdMdcBunrui_Sheet1.RowCount = dt.Rows.Count

            For Each dr As DataRow In dt.Rows
                ' Concatenating with "" turns DBNull into an empty string. The code column joins
                ' MDCCD and MDCBUNRUICD with no separator, for example "01" and "0010" give
                ' "010010", and this becomes SHIKKANCD.
                Me.spdMdcBunrui_Sheet1.Cells(RowCnt, colIndex_MDCBUNRUI.ShikkanCd).Value = CStr(dr("MDCCD") & "") & CStr(dr("MDCBUNRUICD") & "")
                Me.spdMdcBunrui_Sheet1.Cells(RowCnt, colIndex_MDCBUNRUI.MDCBUNRUINAME).Value = CStr(dr("MDCBUNRUINAME") & "")

                RowCnt += 1
            Next

            '一度だけフォーカスを移したい
            spdMdcBunrui.Focus()
            ' LeaveCell paints only on movement, so the first active cell is painted here.
            spdMdcBunrui.ActiveSheet.ActiveCell.BackColor = SpdUtility.SpdSelectRowColor

            Return True
        Catch ex As Exception
            Throw
        Finally
            Me.spdMdcBunrui.ResumeLayout(True)
        End Try
    End Function

    ''' <summary>選択された行のシークキー項目を設定する</summary>
    Private Function setSeekCd() As Boolean
        ' Rows are required, and ActiveRowIndex must not be negative. The cell values are read
        ' back as strings from the two grid columns.
        If Me.spdMdcBunrui_Sheet1.RowCount > 0 AndAlso Me.spdMdcBunrui_Sheet1.ActiveRowIndex >= 0 Then
            Me.SHIKKANCD = CStr(Me.spdMdcBunrui_Sheet1.Cells.Item(Me.spdMdcBunrui_Sheet1.ActiveRowIndex, colIndex_MDCBUNRUI.ShikkanCd).Value)
            Me.MDCBUNRUINAME = CStr(Me.spdMdcBunrui_Sheet1.Cells.Item(Me.spdMdcBunrui_Sheet1.ActiveRowIndex, colIndex_MDCBUNRUI.MDCBUNRUINAME).Value)
            Return True
        Else
            MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
            Return False
        End If

    End Function
#End Region

End Class
