' Runs a modal search dialog over karte rows: six text boxes build a KARTEModel condition,
' KarteDA.GetListData fills spdKarte, and the chosen row's PTNO and KARTENO are used to load a
' KARTEModel plus three detail lists into public properties for the caller to read. The caller can
' preset Default_* (shown again by formInit) and GAMEN_PTNO/GAMEN_KARTENO (compared on delete),
' and it reads KARTE, the lists, GAMEN_CLEAR_FLG and GAMEN_COPY_FLG after the dialog closes. OK,
' double-click and copy all go through setSeekCd then setSerchJyoken before closing with
' DialogResult.OK; cancel skips setSeekCd. _eventCancelFlg starts True, so every guarded handler
' is ignored until Shown clears it, and each handler sets it while running and clears it in
' Finally.
Imports System
Imports System.Data
Imports System.Runtime.InteropServices
Imports FarPoint.Win.Spread

Public Class frmKarteSearch
    Inherits BaseForm


#Region "メンバー変数"

    '2重処理踏み込み対策用
    Private _eventCancelFlg As Boolean = True
    ''' <summary>
    ''' Filled by setSeekCd from KarteDA.GetKarte for the selected row; stays at whatever the caller
    ''' set if no row is ever loaded.
    ''' </summary>
    Private _KARTE As KARTEModel
    ''' <summary>
    ''' The three detail lists are stored exactly as the DA classes return them for the same
    ''' PTNO/KARTENO pair as _KARTE.
    ''' </summary>
    Private _KARTE_SYOBYO_LIST As List(Of KARTE_SYOBYOModel)
    Private _KARTE_OPE_LIST As List(Of KARTE_OPEModel)
    Private _KARTE_SYOCHI_LIST As List(Of KARTE_SYOCHIModel)

    ''' <summary>
    ''' Key of the record the caller currently has open; btnDelete compares the deleted row against
    ''' this pair to decide GAMEN_CLEAR_FLG.
    ''' </summary>
    Private _GAMEN_PTNO As String = String.Empty
    Private _GAMEN_KARTENO As String = String.Empty
    ''' <summary>
    ''' Set True only when the deleted row matches GAMEN_PTNO and GAMEN_KARTENO, and nothing here
    ''' resets it, so it stays True for the rest of this instance.
    ''' </summary>
    Private _GAMEN_CLEAR_FLG As Boolean = False
    ''' <summary>
    ''' Set True only by the copy button; copy and OK both end with DialogResult.OK, so this flag is
    ''' the only way the caller can tell them apart.
    ''' </summary>
    Private _GAMEN_COPY_FLG As Boolean = False

    ''' <summary>
    ''' Search conditions: formInit copies these into the text boxes, and setSerchJyoken writes the
    ''' untrimmed text back on cancel, OK, copy and double-click, so a caller can pass them to the
    ''' next instance to restore the last search.
    ''' </summary>
    Private _Default_PtNo As String = String.Empty
    Private _Default_PtName As String = String.Empty
    Private _Default_NyuinDTFrom As String = String.Empty
    Private _Default_NyuinDTTo As String = String.Empty
    Private _Default_TaiinDTFrom As String = String.Empty
    Private _Default_TaiinDTTo As String = String.Empty
#End Region

#Region "プロパティー"

    '親画面受取・返し値用
    Public Property KARTE() As KARTEModel
        Get
            Return _KARTE
        End Get
        Set(ByVal value As KARTEModel)
            _KARTE = value
        End Set
    End Property

    '親画面受取・返し値用
    Public Property KARTE_SYOBYO_LIST() As List(Of KARTE_SYOBYOModel)
        Get
            Return _KARTE_SYOBYO_LIST
        End Get
        Set(ByVal value As List(Of KARTE_SYOBYOModel))
            _KARTE_SYOBYO_LIST = value
        End Set
    End Property
    '親画面受取・返し値用
    Public Property KARTE_OPE_LIST() As List(Of KARTE_OPEModel)
        Get
            Return _KARTE_OPE_LIST
        End Get
        Set(ByVal value As List(Of KARTE_OPEModel))
            _KARTE_OPE_LIST = value
        End Set
    End Property

    '親画面受取・返し値用
    Public Property KARTE_SYOCHI_LIST() As List(Of KARTE_SYOCHIModel)
        Get
            Return _KARTE_SYOCHI_LIST
        End Get
        Set(ByVal value As List(Of KARTE_SYOCHIModel))
            _KARTE_SYOCHI_LIST = value
        End Set
    End Property

    '親画面受取・返し値用
    Public Property GAMEN_PTNO() As String
        Get
            Return _GAMEN_PTNO
        End Get
        Set(ByVal value As String)
            _GAMEN_PTNO = value
        End Set
    End Property

    '親画面受取・返し値用
    Public Property GAMEN_KARTENO() As String
        Get
            Return _GAMEN_KARTENO
        End Get
        Set(ByVal value As String)
            _GAMEN_KARTENO = value
        End Set
    End Property

    '親画面受取・返し値用
    Public Property GAMEN_CLEAR_FLG() As Boolean
        Get
            Return _GAMEN_CLEAR_FLG
        End Get
        Set(ByVal value As Boolean)
            _GAMEN_CLEAR_FLG = value
        End Set
    End Property

    '親画面受取・返し値用
    Public Property GAMEN_COPY_FLG() As Boolean
        Get
            Return _GAMEN_COPY_FLG
        End Get
        Set(ByVal value As Boolean)
            _GAMEN_COPY_FLG = value
        End Set
    End Property

    '前回検索条件記憶用
    Public Property Default_PtNo() As String
        Get
            Return _Default_PtNo
        End Get
        Set(ByVal value As String)
            _Default_PtNo = value
        End Set
    End Property

    '前回検索条件記憶用
    Public Property Default_PtName() As String
        Get
            Return _Default_PtName
        End Get
        Set(ByVal value As String)
            _Default_PtName = value
        End Set
    End Property

    '前回検索条件記憶用
    Public Property Default_NyuinDTFrom() As String
        Get
            Return _Default_NyuinDTFrom
        End Get
        Set(ByVal value As String)
            _Default_NyuinDTFrom = value
        End Set
    End Property

    '前回検索条件記憶用
    Public Property Default_NyuinDTTo() As String
        Get
            Return _Default_NyuinDTTo
        End Get
        Set(ByVal value As String)
            _Default_NyuinDTTo = value
        End Set
    End Property

    '前回検索条件記憶用
    Public Property Default_TaiinDTFrom() As String
        Get
            Return _Default_TaiinDTFrom
        End Get
        Set(ByVal value As String)
            _Default_TaiinDTFrom = value
        End Set
    End Property

    '前回検索条件記憶用
    Public Property Default_TaiinDTTo() As String
        Get
            Return _Default_TaiinDTTo
        End Get
        Set(ByVal value As String)
            _Default_TaiinDTTo = value
        End Set
    End Property

#End Region

#Region "列挙型用定数(SPREADの列管理)"
    ''' <summary>
    ''' Column positions in spdKarte_Sheet1; showListData writes by these indexes and
    ''' btnDelete/setSeekCd read by them, so reordering must keep all three in step. KARTENO is
    ''' hidden by formInit but still holds the key used for lookups and deletes.
    ''' </summary>
    Private Enum colIndex As Integer
        PTNO = 0
        PTNAME = 1
        NYUINDT = 2
        TAIINDT = 3
        ICD10CD = 4
        SYOBYONAME = 5
        DPCCD = 6
        KARTENO = 7
    End Enum
#End Region


#Region "Form Load"
    ''' <summary>
    ''' formInit runs first so the defaults are in the text boxes; Show and Refresh paint the form
    ''' before the Shown event moves focus.
    ''' </summary>
    Private Sub frmKarteSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            formInit()

            Me.Show()
            Me.Refresh()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        End Try

    End Sub
#End Region

#Region "Form Shown"
    ''' <summary>
    ''' Shown is the point where the form becomes usable: the Finally block clears the initial True
    ''' of _eventCancelFlg even if focusing fails.
    ''' </summary>
    Private Sub frmKarteSearch_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            txtPtNo.Focus()
            Me.Activate()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally
            '2重処理踏込対策確認フラグ初期化（画面活性状態へ）
            _eventCancelFlg = False
        End Try
    End Sub
#End Region


#Region "Fromメニュー処理"
    ''' <summary>
    ''' Guarded by _eventCancelFlg so a second click while a search runs is dropped.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        '2重処理踏み込み対策
        If _eventCancelFlg = True Then
            Exit Sub
        End If
        Try
            '2重処理踏み込み対策確認フラグ設定（画面非活性状態へ）
            _eventCancelFlg = True

            Dim DmJyoken As New KARTEModel


            ' All six trimmed fields empty means an unfiltered search, so the user must confirm
            ' first; answering No exits, and the Finally block still clears the guard flag.
            If Trim(txtPtNo.Text.ToString) = "" AndAlso Trim(txtPtName.Text.ToString) = "" AndAlso Trim(txtNyuinDTFrom.Text.ToString) = "" _
                    AndAlso Trim(txtNyuinDTTo.Text.ToString) = "" AndAlso Trim(txtTaiinDTFrom.Text.ToString) = "" AndAlso Trim(txtTaiinDTTo.Text.ToString) = "" Then

                If MsgUtility.ShowConfirmMessageYesNo(Me, "全件表示しますか？", "確認メッセージ") = Windows.Forms.DialogResult.No Then
                    txtPtNo.Focus()
                    Exit Sub
                End If
            End If

            ' Values are trimmed here and passed to GetListData as-is, so empty fields arrive as
            ' empty strings.
            With DmJyoken
                .jPTNO = Trim(txtPtNo.Text.ToString)
                .jPTNAME = Trim(txtPtName.Text.ToString)
                .jNYUINDTFrom = Trim(txtNyuinDTFrom.Text.ToString)
                .jNYUINDTTo = Trim(txtNyuinDTTo.Text.ToString)
                .jTAIINDTFrom = Trim(txtTaiinDTFrom.Text.ToString)
                .jTAIINDTTo = Trim(txtTaiinDTTo.Text.ToString)

            End With

            '一覧表示
            showListData(DmJyoken)

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)


            '2重処理踏込対策確認フラグ初期化（画面活性状態へ）
        Finally
            _eventCancelFlg = False

        End Try
    End Sub

    '*************************************************************************************************
    '名称: BtnCancel_Click
    '機能: 閉じるボタン押下時処理
    '引数: sender - イベント発生オブジェクト
    '      e - イベントパラメータ
    '戻値: なし
    '*************************************************************************************************
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles BtnCancel.Click

        '2重処理踏み込み対策
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            '2重処理踏み込み対策確認フラグ設定（画面非活性状態へ）
            _eventCancelFlg = True

            ' Conditions are saved even on cancel so the next opening restores what was typed;
            ' DialogResult is set before Dispose so the caller's ShowDialog returns Cancel.
            setSerchJyoken()

            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Dispose()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)


            '2重処理踏込対策確認フラグ初期化（画面活性状態へ）
        Finally
            _eventCancelFlg = False

        End Try

    End Sub
    '*************************************************************************************************
    '名称: btnOk_Click
    '機能: 決定ボタン押下
    '引数: sender - イベント発生オブジェクト
    '     e - イベントパラメータ
    '戻値: なし
    '*************************************************************************************************
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnOk.Click

        '2重処理踏み込み対策
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            '2重処理踏み込み対策確認フラグ設定（画面非活性状態へ）
            _eventCancelFlg = True

            ' setSeekCd shows its own message and returns False when no row is active or the
            ' record is gone; in that case the dialog stays open.
            If setSeekCd() = True Then
                setSerchJyoken()
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Dispose()
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)


            '2重処理踏込対策確認フラグ初期化（画面活性状態へ）
        Finally
            _eventCancelFlg = False
        End Try

    End Sub

    '*************************************************************************************************
    '名称: btnDelete_Click
    '機能: 削除ボタン押下
    '引数: sender - イベント発生オブジェクト
    '     e - イベントパラメータ
    '戻値: なし
    '*************************************************************************************************
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnDelete.Click

        '2重処理踏み込み対策
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            '2重処理踏み込み対策確認フラグ設定（画面非活性状態へ）
            _eventCancelFlg = True

            ' A row must exist and be active; otherwise the error message is shown and the Finally
            ' block clears the guard.
            If spdKarte_Sheet1.RowCount > 0 AndAlso spdKarte_Sheet1.ActiveRowIndex >= 0 Then

                ' Cells are read as strings; NyuinDT is the already formatted text, or Nothing
                ' when showListData left the cell empty, and & in the message turns Nothing into
                ' an empty string.
                Dim PntNo As String = CType(spdKarte_Sheet1.Cells(spdKarte_Sheet1.ActiveRowIndex, colIndex.PTNO).Value, String)
                Dim KarteNo As String = CType(spdKarte_Sheet1.Cells(spdKarte_Sheet1.ActiveRowIndex, colIndex.KARTENO).Value, String)
                Dim PtName As String = CType(spdKarte_Sheet1.Cells(spdKarte_Sheet1.ActiveRowIndex, colIndex.PTNAME).Value, String)
                Dim NyuinDT As String = CType(spdKarte_Sheet1.Cells(spdKarte_Sheet1.ActiveRowIndex, colIndex.NYUINDT).Value, String)


                ' Answering No exits through the Finally block, so the guard is cleared and
                ' nothing is deleted.
                If MsgUtility.ShowConfirmMessageYesNo(Me, "選択したデータを削除します。" + vbCrLf + "よろしいですか？" + vbCrLf + vbCrLf + "　患者番号：" & PntNo & vbCrLf + "　　　氏名：" & PtName & vbCrLf + "入院年月日：" & NyuinDT, "確認メッセージ") = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

                Dim KarteAccess As New MAINDA
                ' The delete goes through MAINDA, while every read in this form goes through
                ' KarteDA and the detail DA classes.
                KarteAccess.DelKarte(PntNo, KarteNo)

                ' Both key parts must match, since the same PTNO can appear on several rows with
                ' different KARTENO; the dialog stays open after a delete.
                If GAMEN_PTNO = PntNo And GAMEN_KARTENO = KarteNo Then
                    GAMEN_CLEAR_FLG = True
                End If

                ' Re-runs the search with the current text boxes to refresh the list; if the
                ' deleted row was the last match, showListData reports that no data exists and
                ' leaves the list empty.
                Dim DmJyoken As New KARTEModel
                With DmJyoken
                    .jPTNO = Trim(txtPtNo.Text.ToString)
                    .jPTNAME = Trim(txtPtName.Text.ToString)
                    .jNYUINDTFrom = Trim(txtNyuinDTFrom.Text.ToString)
                    .jNYUINDTTo = Trim(txtNyuinDTTo.Text.ToString)
                    .jTAIINDTFrom = Trim(txtTaiinDTFrom.Text.ToString)
                    .jTAIINDTTo = Trim(txtTaiinDTTo.Text.ToString)
                End With

                '一覧表示
                showListData(DmJyoken)

            Else
                MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
                Exit Sub
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)


            '2重処理踏込対策確認フラグ初期化（画面活性状態へ）
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    '*************************************************************************************************
    '名称: btnCopy_Click
    '機能: 複写ボタン押下
    '引数: sender - イベント発生オブジェクト
    '     e - イベントパラメータ
    '戻値: なし
    '*************************************************************************************************
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnCopy.Click

        '2重処理踏み込み対策
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            '2重処理踏み込み対策確認フラグ設定（画面非活性状態へ）
            _eventCancelFlg = True

            ' Same path as OK, with GAMEN_COPY_FLG set before closing; setSeekCd failing leaves
            ' the flag False and the dialog open.
            If setSeekCd() = True Then
                GAMEN_COPY_FLG = True
                setSerchJyoken()

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Dispose()
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)


            '2重処理踏込対策確認フラグ初期化（画面活性状態へ）
        Finally
            _eventCancelFlg = False

        End Try
    End Sub

#End Region


#Region "シート_ダブルクリック"
    '*************************************************************************************************
    '名称: spdByo_CellDoubleClick
    '引数: sender - イベント発生オブジェクト
    '      e - イベントパラメータ
    '戻値: なし
    '*************************************************************************************************
    Private Sub spdByo_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) _
       Handles spdKarte.CellDoubleClick

        '2重処理踏み込み対策
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            '2重処理踏み込み対策確認フラグ設定（画面非活性状態へ）
            _eventCancelFlg = True

            ' Double-clicking a column header is cancelled and ignored; the exit still runs
            ' Finally and clears the guard.
            If e.ColumnHeader Then
                'タイトル行ダブルクリック
                e.Cancel = True
                Exit Sub
            End If

            'データ行ダブルクリック
            If setSeekCd() = True Then
                setSerchJyoken()

                e.Cancel = True
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Dispose()
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)

            '2重処理踏込対策確認フラグ初期化（画面活性状態へ）
        Finally
            _eventCancelFlg = False
        End Try

    End Sub
#End Region

#Region "シート_セル移動時：選択色切り替え"
    ''' <summary>
    ''' Only the single cell being left and the single cell entered are recolored, not whole rows;
    ''' this handler has no _eventCancelFlg guard.
    ''' </summary>
    Private Sub spdByo_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdKarte.LeaveCell

        spdKarte.ActiveSheet.Cells(e.Row, e.Column).ResetBackColor()
        spdKarte.ActiveSheet.Cells(e.NewRow, e.NewColumn).BackColor = SpdUtility.SpdSelectRowColor

    End Sub
#End Region


#Region "数値項目記号入力ロック"

    '項目指定
    Private Sub txtPtNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPtNo.KeyDown

        ' KeyDown hands the key to Utilitys, and the next KeyPress asks getIsTextNumeric_KeyPress,
        ' which takes no arguments, whether to swallow the character; the pair relies on that call
        ' order for each key.
        Utilitys.setIsTextNumeric_KeyDown(e, False)

    End Sub

    '項目指定時共通
    Private Sub txtPtNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPtNo.KeyPress

        ' e.Handled = True drops the character so it never reaches the text box.
        If Utilitys.getIsTextNumeric_KeyPress() = True Then
            e.Handled = True
        End If

    End Sub

    '項目指定（年月日）
    Private Sub txtNyuinDTFromTo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNyuinDTFrom.KeyDown, txtNyuinDTTo.KeyDown

        ' Same KeyDown/KeyPress pairing as txtPtNo, shared by both admission date boxes.
        Utilitys.setIsTextNumeric_KeyDown(e, False)

    End Sub

    '項目指定時（年月日）共通
    Private Sub txtNyuinDTFromTo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNyuinDTFrom.KeyPress, txtNyuinDTTo.KeyPress

        If Utilitys.getIsTextNumeric_KeyPress() = True Then
            e.Handled = True
        End If

    End Sub

    '項目指定（年月日）
    Private Sub txtTaiinDateFromTo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTaiinDTFrom.KeyDown, txtTaiinDTTo.KeyDown

        ' Same pairing again, shared by both discharge date boxes.
        Utilitys.setIsTextNumeric_KeyDown(e, False)

    End Sub

    '項目指定時（年月日）共通
    Private Sub txtTaiinDateFromTo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTaiinDTFrom.KeyPress, txtTaiinDTTo.KeyPress

        If Utilitys.getIsTextNumeric_KeyPress() = True Then
            e.Handled = True
        End If

    End Sub

#End Region


#Region "Private Function"

    '*************************************************************************************************
    '機能: フォーム項目初期化処理
    '引数: なし
    '戻値: なし
    '*************************************************************************************************
    Private Sub formInit()

        'フォーム項目クリア
        ItemClear(Me.Controls)

        'フォームスプレットの初期化
        SpdUtility.ListSheetInit(spdKarte)
        ' ItemClear and ListSheetInit run before the defaults are applied, so the Default_* values
        ' below overwrite whatever clearing left in the text boxes.
        spdKarte_Sheet1.RowCount = 0

        '入力項目の初期化
        spdKarte_Sheet1.SetColumnVisible(colIndex.KARTENO, False)


        ' Default_* are empty strings unless the caller set them, so a fresh instance opens with
        ' blank conditions.
        txtPtNo.Text = Default_PtNo
        txtPtName.Text = Default_PtName
        txtNyuinDTFrom.Text = Default_NyuinDTFrom
        txtNyuinDTTo.Text = Default_NyuinDTTo
        txtTaiinDTFrom.Text = Default_TaiinDTFrom
        txtTaiinDTTo.Text = Default_TaiinDTTo


    End Sub

    '*************************************************************************************************
    '機能: 一覧表示
    '引数: dmJyoken - 検索条件
    '*************************************************************************************************
    Private Function showListData(ByVal dmJyoken As KARTEModel) As Boolean
        ' Returns True on every path that doesn't throw; no caller here uses the result.
        Dim KarteAccess As New KarteDA
        Dim karteDT As New DataTable
        Dim MAX_ROW As Integer = -1
        Dim row As Integer = 0

        Try
            '一覧クリア
            spdKarte_Sheet1.RowCount = 0
            Me.spdKarte.Refresh()

            'データ取得
            karteDT = KarteAccess.GetListData(dmJyoken)

            ' No match shows a message and returns True with the sheet empty; Finally still runs
            ' ResumeLayout.
            If karteDT.Rows.Count = 0 Then
                MsgUtility.ShowErrMessage(Me, "該当データがありません", "検索結果")
                Return True
            End If

            '一覧セット
            spdKarte.SuspendLayout()
            ' RowCount is set once to the full result size, then each DataRow fills the row at
            ' index row, which counts up from 0.
            spdKarte_Sheet1.RowCount = karteDT.Rows.Count

            For Each dr As DataRow In karteDT.Rows
                Dim tmpDt As String = String.Empty

                With spdKarte_Sheet1
                    ' 行追加
                    .Cells(row, colIndex.PTNO).Value = CType(dr("PTNO") & "", String)
                    .Cells(row, colIndex.PTNAME).Value = CType(dr("PTNAME") & "", String)

                    '入院年月日編集
                    tmpDt = CType(dr("NYUINDT") & "", String)
                    ' Only 8-character values are reformatted, e.g. "12345678" becomes
                    ' "1234/56/78"; any other length, including empty, leaves the cell unset.
                    If Strings.Len(tmpDt) = 8 Then
                        .Cells(row, colIndex.NYUINDT).Value = Strings.Mid(tmpDt, 1, 4) & "/" & Strings.Mid(tmpDt, 5, 2) & "/" & Strings.Mid(tmpDt, 7, 2)
                    End If

                    '退院年月日編集
                    tmpDt = CType(dr("TAIINDT") & "", String)
                    If Strings.Len(tmpDt) = 8 Then
                        .Cells(row, colIndex.TAIINDT).Value = Strings.Mid(tmpDt, 1, 4) & "/" & Strings.Mid(tmpDt, 5, 2) & "/" & Strings.Mid(tmpDt, 7, 2)
                    End If

                    .Cells(row, colIndex.ICD10CD).Value = CType(dr("ICD10CD") & "", String)
                    .Cells(row, colIndex.SYOBYONAME).Value = CType(dr("SYOBYONAME") & "", String)
                    .Cells(row, colIndex.DPCCD).Value = CType(dr("DPCCD") & "", String)
                    .Cells(row, colIndex.KARTENO).Value = CType(dr("KARTENO") & "", String)
                End With

                row = row + 1
            Next dr

            ' Focus moves to the sheet and the active cell gets the selection color, which
            ' spdByo_LeaveCell resets when the cell changes.
            Me.spdKarte.Focus()

            'シート初期アクティブ設定
            spdKarte.ActiveSheet.ActiveCell.BackColor = SpdUtility.SpdSelectRowColor

            Return True

        Catch ex As Exception
            ' Rethrown so the calling button handler shows the error message and clears the guard
            ' flag.
            Throw
        Finally
            spdKarte.ResumeLayout(True)
        End Try
    End Function

    '*************************************************************************************************
    '機能: カルテ取得処理
    '引数: なし
    '*************************************************************************************************
    Private Function setSeekCd() As Boolean
        Dim PntNo As String = ""
        Dim KarteNo As String = ""
        Dim wOpe As New KARTE_OPEModel
        Dim wSyochi As New KARTE_SYOCHIModel
        ' Reads the key from the active row; with no rows or no active row it shows a message and
        ' returns False without touching any property.
        If spdKarte_Sheet1.RowCount > 0 AndAlso spdKarte_Sheet1.ActiveRowIndex >= 0 Then
            ' 値取得
            PntNo = CType(spdKarte_Sheet1.Cells(spdKarte_Sheet1.ActiveRowIndex, colIndex.PTNO).Value, String)
            KarteNo = CType(spdKarte_Sheet1.Cells(spdKarte_Sheet1.ActiveRowIndex, colIndex.KARTENO).Value, String)


            '値設定
            Dim KarteAccess As New KarteDA
            Dim KarteModel As New KARTEModel
            ' GetKarte returning Nothing means the row no longer has a record (for example,
            ' deleted elsewhere); KARTE and the lists are then left unchanged.
            KarteModel = KarteAccess.GetKarte(PntNo, KarteNo)

            If KarteModel Is Nothing Then
                MsgUtility.ShowErrMessage(Me, "カルテ情報が存在しません", "存在エラー")
                Return False

            Else
                '戻り用レコード設定
                Me.KARTE = KarteModel
            End If

            ' KARTE is already replaced before the three list fetches, so an exception here leaves
            ' KARTE for the new row and the lists from before; the caller's handler shows the
            ' error and keeps the dialog open.
            Dim KarteSYOBYOAccess As New Karte_SYOBYODA
            Dim KarteSYOBYOModel As List(Of KARTE_SYOBYOModel) = KarteSYOBYOAccess.GetKarte_SYOBYO(PntNo, KarteNo)
            KARTE_SYOBYO_LIST = KarteSYOBYOModel

            Dim KarteOPEAccess As New Karte_OPEDA
            Dim KarteOPEModel As List(Of KARTE_OPEModel) = KarteOPEAccess.GetKarte_OPE(PntNo, KarteNo)
            KARTE_OPE_LIST = KarteOPEModel

            Dim KarteSYOCHIAccess As New Karte_SYOCHIDA
            Dim KarteSYOCHIModel As List(Of KARTE_SYOCHIModel) = KarteSYOCHIAccess.GetKarte_SYOCHI(PntNo, KarteNo)
            KARTE_SYOCHI_LIST = KarteSYOCHIModel
            Return True

        Else
            ' Same message as btnDelete uses when no row is selected.
            MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
            Return False

        End If
    End Function

    '*************************************************************************************************
    '機能: 前回検索条件記憶
    '戻値: なし
    '*************************************************************************************************
    Private Sub setSerchJyoken()
        ' Stores the raw, untrimmed text box contents; every closing path calls this before
        ' Dispose so the caller reads the last conditions afterwards.
        Default_PtNo = txtPtNo.Text
        Default_PtName = txtPtName.Text
        Default_NyuinDTFrom = txtNyuinDTFrom.Text
        Default_NyuinDTTo = txtNyuinDTTo.Text
        Default_TaiinDTFrom = txtTaiinDTFrom.Text
        Default_TaiinDTTo = txtTaiinDTTo.Text
    End Sub




#End Region


End Class
