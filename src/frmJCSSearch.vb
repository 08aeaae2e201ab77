' Lists every entry of GlobalInfo.MST_JCSList in a three-column spread sheet and lets the user
' pick one row, whose code and two name columns are exposed through public properties when the
' form closes with DialogResult OK. Load runs formInit, which clears the controls, initializes the
' sheet and fills it through showListData. Shown focuses the grid and clears _eventCancelFlg; the
' flag starts True, so OK, Cancel and double-click do nothing before then. OK and a cell
' double-click both go through setSeekCd, which copies the active row into the properties. Each
' handler sets the flag on entry and clears it in Finally, blocking re-entry while it runs.
Imports System.Reflection

Public Class frmJCSSearch

#Region " < 定数 > "

    ''' <summary>
    ''' スプレッドのカラム位置
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum colIndex As Integer
        ''' <summary>
        ''' Zero-based sheet column indices, used both when filling rows and when reading the
        ''' selected row back, so changing them shifts which cell feeds which property.
        ''' </summary>
        JCS = 0
        JCSNAME = 1
        JCSNAMECHILD = 2
    End Enum

#End Region

#Region " < メンバ変数 > "
    ''' <summary>イベントキャンセルフラグ</summary>
    Private _eventCancelFlg As Boolean = True


    ''' <summary>
    ''' Filled only by setSeekCd from the active row; they stay Nothing until a selection succeeds.
    ''' </summary>
    Private _JCS As String
    Private _JCSNAME As String
    Private _JCSNAMECHILD As String
#End Region

#Region " < プロパティ > "
    Public Property JCS() As String
        Get
            Return _JCS
        End Get
        Set(ByVal value As String)
            _JCS = value
        End Set
    End Property

    Public Property JCSNAME() As String
        Get
            Return _JCSNAME
        End Get
        Set(ByVal value As String)
            _JCSNAME = value
        End Set
    End Property

    Public Property JCSNAMECHILD() As String
        Get
            Return _JCSNAMECHILD
        End Get
        Set(ByVal value As String)
            _JCSNAMECHILD = value
        End Set
    End Property


#End Region


#Region " < 画面イベント > "

    ''' <summary>
    ''' ロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmJCSSearch_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Any exception from initialization, including one rethrown by showListData, ends up here
        ' and is shown in an error dialog titled with the form text and method name instead of
        ' propagating.
        Try

            '画面初期化
            Call formInit()
            Me.Show()
            Refresh()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & Space(1) & MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub


    ''' <summary>
    ''' Windows表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmJCSSearch_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' The Finally below clears _eventCancelFlg even if focusing fails, so from this point on
        ' the click handlers start responding.
        Try
            'フォーカスセット
            spdJCS.Focus()
            Me.Activate()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & Space(1) & MethodBase.GetCurrentMethod().Name)
        Finally
            ' イベントのキャンセルフラグOFF
            _eventCancelFlg = False
        End Try
    End Sub


    ''' <summary>
    ''' キャンセルボタンクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnCancel_Click(sender As Object, e As System.EventArgs) Handles BtnCancel.Click
        ' Set True by another running handler or because Shown has not happened yet; either way
        ' the click is ignored.
        If _eventCancelFlg Then
            Exit Sub
        End If  'イベントのキャンセルフラグのON/OFF確認
        Try
            _eventCancelFlg = True  ' イベントのキャンセルフラグON


            ' The selection properties are not touched here, so they keep whatever values they
            ' already held.
            Me.DialogResult = DialogResult.Cancel
            Me.Dispose()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & Space(1) & MethodBase.GetCurrentMethod().Name)
        Finally
            ' イベントのキャンセルフラグOFF
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' OKボタンクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOk_Click(sender As Object, e As System.EventArgs) Handles btnOk.Click
        If _eventCancelFlg Then
            Exit Sub
        End If  'イベントのキャンセルフラグのON/OFF確認
        Try
            _eventCancelFlg = True  ' イベントのキャンセルフラグON

            ' On failure setSeekCd has already shown its message, and the form stays open for
            ' another choice.
            If setSeekCd() Then
                Me.DialogResult = DialogResult.OK
                Me.Dispose()
            End If


        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & Space(1) & MethodBase.GetCurrentMethod().Name)
        Finally
            ' イベントのキャンセルフラグOFF
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' 一覧キーイベント定義
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdJCS_CellDoubleClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdJCS.CellDoubleClick
        If _eventCancelFlg Then
            Exit Sub
        End If  'イベントのキャンセルフラグのON/OFF確認
        Try
            _eventCancelFlg = True  ' イベントのキャンセルフラグON

            'View上のカラムが選択された場合は終了
            If e.ColumnHeader Then
                ' A double-click on a column header is cancelled and ignored; Finally still resets
                ' the flag.
                e.Cancel = True
                Exit Sub
            End If

            '検索する
            If setSeekCd() Then
                e.Cancel = True
                Me.DialogResult = DialogResult.OK
                Me.Dispose()
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & Space(1) & MethodBase.GetCurrentMethod().Name)
        Finally
            ' イベントのキャンセルフラグOFF
            _eventCancelFlg = False
        End Try
    End Sub


    ''' <summary>
    ''' リスト移動時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdJCS_LeaveCell(sender As Object, e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdJCS.LeaveCell
        '一覧の場合はグレー表示
        spdJCS.ActiveSheet.Cells(e.Row, e.Column).ResetBackColor()
        ' Resetting the left cell and coloring the new one keeps the highlight on one cell; the
        ' first active cell gets its color in showListData because no LeaveCell fires for it.
        spdJCS.ActiveSheet.Cells(e.NewRow, e.NewColumn).BackColor = SpdUtility.SpdSelectRowColor
    End Sub

#End Region


#Region "初期処理"
    Private Sub formInit()

        '各コントール初期化
        Me.ItemClear(Me.Controls)

        '一覧初期化
        SpdUtility.ListSheetInit(Me.spdJCS)

        'データ表示
        showListData()

    End Sub

    ''' <summary>
    ''' 一覧表示
    ''' </summary>
    ''' <returns>処理結果(正常:True/異常:False)</returns>
    ''' <remarks></remarks>
    Private Function showListData() As Boolean

        Dim count As Integer 'インデックス
        ' Row index advanced by hand inside the For Each; a list of three models writes rows 0, 1
        ' and 2.
        count = 0

        Try

            '一覧初期化
            Me.spdJCS_Sheet1.RowCount = 0

            '画面表示を更新
            Me.spdJCS.Refresh()

            '一覧取得
            Dim list As List(Of MST_JCSModel) = GlobalInfo.MST_JCSList.GetList

            ' An empty list leaves the sheet with zero rows, so a later OK or double-click fails
            ' in setSeekCd with its message.
            If list.Count = 0 Then
                Return True
            End If

            '描画停止
            Me.spdJCS.SuspendLayout()

            ' Row count is set to the list size first so every indexed Cells write below falls on
            ' an existing row.
            Me.spdJCS_Sheet1.RowCount = list.Count

            'データセット
            For Each model As MST_JCSModel In list
                '一覧フィールドセット
                Me.spdJCS_Sheet1.Cells(count, colIndex.JCS).Value = model.JCS
                Me.spdJCS_Sheet1.Cells(count, colIndex.JCSNAME).Value = model.JCSNAME
                ' The model's JCSCHILDNAME value goes into the JCSNAMECHILD column and later into
                ' the JCSNAMECHILD property.
                Me.spdJCS_Sheet1.Cells(count, colIndex.JCSNAMECHILD).Value = model.JCSCHILDNAME

                count = count + 1
            Next

            'フォーカスセット
            Me.spdJCS.Focus()

            ' Colors the initial active cell to match the highlight LeaveCell applies when moving.
            spdJCS.ActiveSheet.ActiveCell.BackColor = SpdUtility.SpdSelectRowColor

            Return True

        Catch ex As Exception
            ' Rethrown to formInit and on to the Load handler, which shows the error.
            Throw

        Finally
            Me.spdJCS.ResumeLayout(True)
        End Try


    End Function

    ''' <summary>
    ''' Returns True only when the sheet has rows and an active row index of zero or more, after
    ''' copying that row's three cells into the properties; a cell holding Nothing yields a Nothing
    ''' property.
    ''' </summary>
    Private Function setSeekCd() As Boolean

        If spdJCS_Sheet1.RowCount > 0 Then
            If spdJCS_Sheet1.ActiveRowIndex >= 0 Then
                JCS = CType(spdJCS_Sheet1.Cells(spdJCS_Sheet1.ActiveRowIndex, colIndex.JCS).Value, String)
                JCSNAME = CType(spdJCS_Sheet1.Cells(spdJCS_Sheet1.ActiveRowIndex, colIndex.JCSNAME).Value, String)
                JCSNAMECHILD = CType(spdJCS_Sheet1.Cells(spdJCS_Sheet1.ActiveRowIndex, colIndex.JCSNAMECHILD).Value, String)
                Return True
            End If
        End If
        ' Reached for an empty sheet or no active row; callers then keep the form open.
        MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
        Return False
    End Function

#End Region
End Class
