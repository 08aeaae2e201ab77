' Shows a selectable list of code/name pairs taken from GlobalInfo.MST_Haien8List and hands the
' chosen pair back to the caller through the VAL and NM properties. On Load, formInit fills the
' grid through showListData. OK or a cell double-click then calls setSeekCd to copy the active row
' into VAL and NM before closing with DialogResult.OK. The Clear button also closes with
' DialogResult.OK, but with both values empty. Cancel closes with DialogResult.Cancel. Every
' button and double-click handler shares _eventCancelFlg, which stops one handler from running
' while another is still in progress.
Imports DPC.LANRATO.Common.DBAccess

Public Class frmHaienJyusyo8Search

#Region "列挙定義"

    ''' <summary>
    ''' Column positions in the grid: the code goes in column 0 and its name in column 1.
    ''' showListData writes these columns and setSeekCd reads them back.
    ''' </summary>
    Private Enum colIndex As Integer
        VAL = 0
        NM = 1
    End Enum

#End Region

#Region "メンバー変数"

    ''' <summary>イベントキャンセルフラグ</summary>
    Private _eventCancelFlg As Boolean = True

    ''' <summary>
    ''' 親フォームへ返すデータ
    ''' </summary>
    ''' <remarks></remarks>
    Private _VAL As String
    ''' <summary>
    ''' Set by setSeekCd or cleared by btnClear_Click, then read by the caller once the form has
    ''' closed.
    ''' </summary>
    Private _NM As String

#End Region

#Region "メンバープロパティ"

    ''' <summary>
    ''' 親フォームへ返すデータ
    ''' </summary>
    ''' <remarks></remarks>
    Public Property VAL() As String
        Get
            Return _VAL
        End Get
        Set(ByVal value As String)
            _VAL = value
        End Set
    End Property

    ''' <summary>
    ''' 親フォームへ返すデータ
    ''' </summary>
    ''' <remarks></remarks>
    Public Property NM() As String
        Get
            Return _NM
        End Get
        Set(ByVal value As String)
            _NM = value
        End Set
    End Property

#End Region

#Region "イベント処理"

    Private Sub frmGAFSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Any exception from formInit, including one rethrown by showListData, is caught here and
        ' shown as a message.
        Try
            ' 初期処理
            formInit()
            ' 画面を表示する
            Me.Show()
            ' 表示を更新
            Me.Refresh()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, String.Concat("予期せぬエラーが発生しました", Chr(13) & Chr(10), ex.ToString()), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub frmGAFSearch_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' This handler's Finally is the first place the flag is set to False, so clicks that
        ' arrive before the form is first shown are ignored.
        Try
            spdMain.Focus()
            Me.Activate()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, String.Concat("予期せぬエラーが発生しました", Chr(13) & Chr(10), ex.ToString()), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' イベントキャンセル
        If (_eventCancelFlg) Then Return
        ' The flag is raised for the duration of the handler and always lowered in Finally, even
        ' when Dispose has already run.
        Try
            ' イベントキャンセル設定
            _eventCancelFlg = True

            ' 閉じる
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Dispose()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, String.Concat("予期せぬエラーが発生しました", Chr(13) & Chr(10), ex.ToString()), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' イベントキャンセル
        If (_eventCancelFlg) Then Return
        ' When setSeekCd returns False, the form stays open and the flag is lowered, so the user
        ' can pick a row and try again.
        Try
            ' イベントキャンセル設定
            _eventCancelFlg = True

            ' 閉じる
            If setSeekCd() Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Dispose()
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, String.Concat("予期せぬエラーが発生しました", Chr(13) & Chr(10), ex.ToString()), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub btnClear_Click(sender As Object, e As System.EventArgs) Handles btnClear.Click
        ' イベントキャンセル
        If (_eventCancelFlg) Then Return
        ' The caller receives OK with VAL and NM both empty, which it can tell apart from Cancel.
        Try
            ' イベントキャンセル設定
            _eventCancelFlg = True

            ' クリア
            Me.VAL = String.Empty
            Me.NM = String.Empty

            ' 閉じる
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Dispose()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, String.Concat("予期せぬエラーが発生しました", Chr(13) & Chr(10), ex.ToString()), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' ダブルクリックても検索処理を行う
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベントデータを格納した引数</param>
    ''' <remarks></remarks>
    Private Sub spdMain_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdMain.CellDoubleClick
        ' イベントキャンセル
        If (_eventCancelFlg) Then Return
        Try
            ' イベントキャンセル設定
            _eventCancelFlg = True

            ' A double-click on a column header is cancelled and does nothing else; Exit Sub still
            ' passes through Finally, so the flag is lowered.
            If e.ColumnHeader Then
                e.Cancel = True
                Exit Sub
            End If

            ' 閉じる
            If setSeekCd() Then
                e.Cancel = True
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Dispose()
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, String.Concat("予期せぬエラーが発生しました", Chr(13) & Chr(10), ex.ToString()), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' スプレッドの表示情報を更新する
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベントデータを格納した引数</param>
    ''' <remarks></remarks>
    Private Sub spdMain_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdMain.LeaveCell
        ' Only the cell being left loses its highlight and only the new cell gains it, so exactly
        ' one cell stays coloured as the user moves around.
        spdMain.ActiveSheet.Cells(e.Row, e.Column).ResetBackColor()
        spdMain.ActiveSheet.Cells(e.NewRow, e.NewColumn).BackColor = SpdUtility.SpdSelectRowColor
    End Sub

#End Region

#Region "メソッド"

#Region "初期処理"

    ''' <summary>
    ''' 画面初期処理(データ部以外)
    ''' </summary>
    ''' <remarks>
    ''' 処理概要<br/>
    ''' １．方向の作成<br/>
    ''' ２．項目の初期処理<br/>
    ''' ３．イベントの初期化<br/>
    ''' </remarks>
    Private Sub formInit()
        ' 項目の初期化処理
        ItemClear(Me.Controls)

        ' SPREAD 初期処理
        SpdUtility.ListSheetInit(Me.spdMain)

        '一覧表示
        showListData()
    End Sub

#End Region

#Region "一覧表示"

    ''' <summary>
    ''' グリッドにデータを表示する
    ''' </summary>
    ''' <returns>True:表示成功、False:表示失敗</returns>
    ''' <remarks></remarks>
    Private Function showListData() As Boolean
        ' Counts the sheet rows as the loop fills them, so the rows follow the order of the list.
        Dim row As Integer = 0
        Try
            ' スプレッドの行数を初期化
            spdMain_Sheet1.RowCount = 0

            '画面の再描画をおこなう
            Me.spdMain.Refresh()

            ' モデル初期化
            Dim dataList As List(Of MST_Haien8Model) = GlobalInfo.MST_Haien8List.GetList()

            ' With an empty list the grid keeps zero rows and the method still reports success;
            ' Finally still calls ResumeLayout.
            If dataList.Count = 0 Then Return True

            ' SPREADの描画を停止
            Me.spdMain.SuspendLayout()

            ' スプレッドの行数をデータの数に増加
            spdMain_Sheet1.RowCount = dataList.Count

            ' システムセトリモデルの情報をスプレッドに表示
            For Each keiroData As MST_Haien8Model In dataList

                ' For example, with three entries, rows 0 to 2 each get HAIENKBN in column 0 and
                ' HAIENNAME in column 1, and every row is 30 high.
                spdMain_Sheet1.Cells(row, colIndex.VAL).Value = keiroData.HAIENKBN
                spdMain_Sheet1.Cells(row, colIndex.NM).Value = keiroData.HAIENNAME

                spdMain_Sheet1.Rows(row).Height = 30

                row = row + 1
            Next

            ' フォーカスをセット
            Me.spdMain.Focus()

            ' アクティブ行をセット
            spdMain.ActiveSheet.ActiveCell.BackColor = SpdUtility.SpdSelectRowColor

            Return True

        Catch ex As Exception
            ' Rethrows to formInit, which passes it up to the Load handler's message box.
            Throw
        Finally
            ' SPREADの描画を再開
            Me.spdMain.ResumeLayout(True)
        End Try
    End Function

#End Region

#Region "その他処理"

    ''' <summary>
    ''' 選択されている科のコードをセットする
    ''' </summary>
    ''' <returns>チェック結果[True:OK/False:NG]</returns>
    ''' <remarks></remarks>
    Private Function setSeekCd() As Boolean
        ' Needs at least one row and a selected row; otherwise it shows a message asking the user
        ' to choose a row and returns False, and VAL and NM keep their earlier values.
        If spdMain_Sheet1.RowCount > 0 AndAlso spdMain_Sheet1.ActiveRowIndex >= 0 Then
            Me.VAL = CType(spdMain_Sheet1.Cells(spdMain_Sheet1.ActiveRowIndex, colIndex.VAL).Value, String)
            Me.NM = CType(spdMain_Sheet1.Cells(spdMain_Sheet1.ActiveRowIndex, colIndex.NM).Value, String)
        Else
            MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
            Return False
        End If

        Return True
    End Function

#End Region

#End Region

End Class
