' Runs the events of a form that shows a tree grid and four detail grids for a six-character code.
' Load fills the grids from the SHIKKANCD and NENDO values set before the form opens. The
' re-search button, the Validated event of txtShikkanCd and the selection dialog rebuild them
' through createJyukeizu, ShowCell and getShikkaDetail. _beforeShikkancd keeps the last accepted
' code, so bad input is rolled back to it and unchanged input is not reloaded. _eventCancelFlg is
' a shared guard: each guarded handler returns at once while it is set, sets it itself and clears
' it in Finally, so focus moves or clicks raised inside one handler do not start another.
Imports DPCSearchNet.DataAccess.DataAccess2016

Partial Public Class frmJyukeizu
    Inherits DPCSearchNet.BaseForm

    '===============================================================================
    'リクエストパラメータ
    '-------------------------------------------------------------------------------

    ''' <summary>
    ''' 疾患コード
    ''' </summary>
    Public Property SHIKKANCD As String

    ''' <summary>
    ''' 入院目的
    ''' </summary>
    Public Property NYUINMOKUTEKI As String

    ''' <summary>
    ''' 年度
    ''' </summary>
    Public Property NENDO As String

    ''' <summary>
    ''' 樹形図のコマンド
    ''' </summary>
    'Public Property JYUKEIZUCOMMAND As JyukeizuCommandModel

#Disable Warning CA1501 ' Avoid excessive inheritance 自動生成されたコードのため警告を無視する
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
#Enable Warning CA1501 ' Avoid excessive inheritance

    '===============================================================================
    'フォーム初期処理
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' フォーム初期処理
    ''' </summary>
    Private Sub frmJyukeizu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception in the load sequence is caught here and shown in a message box, so it does
        ' not escape the Load event.
        Try

            '画面コントロールの初期化
            Call formInit()

            ' txtMDBVersion shows NENDO exactly as it was passed in.
            Me.txtMDBVersion.Text = NENDO
            ' The label override must come before the header assignments below, because they read
            ' _labelNameFUKUSYOBYO; afterShikkancd reads the same field later, so the override
            ' also lasts for later reloads.
            If (NENDO = "2012") Then
                Me._labelNameFUKUSYOBYO = "副傷病"
            End If

            ' The first column header of each detail grid is taken from the label fields, so a
            ' changed field only shows up after one of these assignments runs.
            Me.spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label = Me._labelNameOPE
            Me.spdShikkanDispose1_Sheet1.ColumnHeader.Columns(0).Label = Me._labelNameDISPOSE1
            Me.spdShikkanDispose2_Sheet1.ColumnHeader.Columns(0).Label = Me._labelNameDISPOSE2
            Me.spdShikkanFukusyobyo_Sheet1.ColumnHeader.Columns(0).Label = Me._labelNameFUKUSYOBYO

            '疾患コードがある場合
            If (SHIKKANCD <> String.Empty) Then
                '疾患コード設定
                Me.txtShikkanCd.Text = SHIKKANCD

                '疾患コードチェック
                Dim shikanName As String
                ' An empty result means either no row was found or the name column was null; both
                ' cases are treated as an unknown code.
                shikanName = Me.getShikkanName(SHIKKANCD)
                If shikanName = String.Empty Then
                    MsgUtility.ShowErrMessage(Me, "疾患コードが存在しません。",
                                              "存在エラー")
                    Exit Sub
                End If
                '疾患名称設定
                Me.txtShikkanName.Text = shikanName

                ' Recording the code here lets txtShikkanCd_Validated see the same text as
                ' unchanged and skip a second reload.
                Me._beforeShikkancd = SHIKKANCD

                '表示領域作成
                If Me.createJyukeizu() = False Then
                    '続行不可
                    Exit Sub
                End If
                ' Scrolls the tree grid back to the top-left cell of its first sheet, so a new
                ' tree is not shown at the old scroll position.
                Me.spdJyukeizu.ShowCell(0, 0, 0, 0,
                                        FarPoint.Win.Spread.VerticalPosition.Top,
                                        FarPoint.Win.Spread.HorizontalPosition.Left)

                '疾患データ取得・表示
                If Me.getShikkaDetail = False Then
                    '続行不可
                    Exit Sub
                End If

            End If

            '表示
            Me.Show()
            Me.Refresh()

        Catch ex As Exception
            ' The message includes the full exception text, and its caption joins the form title
            ' and the current method name.
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(),
                                      Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Sub

    '===============================================================================
    'フォーム再表示処理
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' フォーム再表示処理
    ''' </summary>
    Private Sub frmJyukeizu_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' Setting Checked raises CheckedChanged only when the value actually changes; either
            ' way, the detail grids end up visible and the tree grid is 420 high.
            Me.chkHyoji.Checked = True
            '疾患コードがある場合
            If (SHIKKANCD <> String.Empty) Then
                ' With a preset code the tree is already loaded, so focus goes to the close
                ' button; otherwise the user is sent to the code box to type one.
                Me.BtnClose.Focus()
            Else
                Me.txtShikkanCd.Focus()
            End If
            Me.Activate()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(),
                                      Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            ' Shown never sets the flag itself; clearing it here makes sure the guarded handlers
            ' are enabled once the form is on screen.
            Me._eventCancelFlg = False

        End Try

        '共通処理
        If JYUKEIZUCOMMAND IsNot Nothing Then
            ' This runs after the Checked = True above, so the command's ShosaiHyoji value is the
            ' one that stays.
            Me.chkHyoji.Checked = JYUKEIZUCOMMAND.ShosaiHyoji
            If JYUKEIZUCOMMAND.OutputFile <> "" Then
                ' The PDF result is stored on the command before PerformClick closes and disposes
                ' the form, so the caller can still read it after the form is gone.
                Dim tmp As Boolean = Me.printJyukeizu_PDF(JYUKEIZUCOMMAND.OutputFile, JYUKEIZUCOMMAND.PaperSize)
                JYUKEIZUCOMMAND.Result = tmp
                Me.BtnClose.PerformClick()
            Else
                ' When no output file is given, nothing is printed and the command is marked as
                ' successful.
                JYUKEIZUCOMMAND.Result = True
            End If

        End If

    End Sub

    '===============================================================================
    '閉じるボタン押下時処理
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' 閉じるボタン押下時処理
    ''' </summary>
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Try
            '画面終了
            Me.DialogResult = DialogResult.Cancel
            ' The form is disposed right after DialogResult is set to Cancel, so a caller using
            ' ShowDialog gets Cancel.
            Me.Dispose()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(),
                                      Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally

        End Try

    End Sub

    '===============================================================================
    '樹形図再表示ボタンを押してイベント
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' 樹形図再表示ボタンを押してイベント
    ''' </summary>
    Private Sub btnReSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReSearch.Click
        ' This is the re-entry guard; an Exit Sub inside the Try below still runs Finally, so the
        ' flag is always cleared.
        If Me._eventCancelFlg = True Then
            Exit Sub
        End If
        Try
            Me._eventCancelFlg = True

            'チェック１　樹形図コード６桁チェック
            If Len(Trim(Me.txtShikkanCd.Text.ToString)) <> 6 Then
                MsgUtility.ShowErrMessage(Me, "疾患コードは６桁で入力してください", "入力チェックエラー")
                ' The rejected text is replaced by the last accepted code, so the box and the
                ' displayed tree stay in step.
                Me.txtShikkanCd.Text = Me._beforeShikkancd
                Me.txtShikkanCd.Focus()
                Exit Sub
            End If

            '表示領域クリア
            Me.spdJyukeizu_Sheet1.RowCount = 0
            ' The two work sheets are emptied along with the visible grids, so the rebuild starts
            ' from empty sheets.
            Me.spdJyukeizuWork_Sheet1.RowCount = 0
            Me.spdJyukeizuWork2_Sheet1.RowCount = 0
            Me.spdShikkanOpe_Sheet1.RowCount = 0
            Me.spdShikkanDispose1_Sheet1.RowCount = 0
            Me.spdShikkanDispose2_Sheet1.RowCount = 0
            Me.spdShikkanFukusyobyo_Sheet1.RowCount = 0

            '印刷用の情報を再作成する
            '樹形図を再作成する
            If Me.createJyukeizu() = False Then
                Me.txtShikkanCd.Focus()
                Exit Sub
            End If
            Me.spdJyukeizu.ShowCell(0, 0, 0, 0,
                                    FarPoint.Win.Spread.VerticalPosition.Top,
                                    FarPoint.Win.Spread.HorizontalPosition.Left)

            ' The return value is not checked here, and Finally still clears the flag.
            Me.getShikkaDetail()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(),
                                      Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            Me._eventCancelFlg = False
        End Try

    End Sub

    '===============================================================================
    '印刷ボタンを押下イベント
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' 印刷ボタンを押下イベント
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Re-entry guard, as in the other button handlers.
        If Me._eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            Me._eventCancelFlg = True

            'チェック１　樹形図コード６桁チェック
            If Len(Trim(Me.txtShikkanCd.Text.ToString)) <> 6 Then
                MsgUtility.ShowErrMessage(Me, "疾患コードは６桁で入力してください", "入力チェックエラー")
                Me.txtShikkanCd.Text = Me._beforeShikkancd
                Me.txtShikkanCd.Focus()
                Exit Sub
            End If

            '印刷前データクリア
            If Me.spdJyukeizu_Sheet1.RowCount = 0 Then
                MsgUtility.ShowErrMessage(Me, "印刷する樹形図が表示されていません。", "印刷チェックエラー")
                Me.txtShikkanCd.Focus()
                Exit Sub
            End If

            '印刷データ作成
            Me.createPrintJyukeizu()

            '印刷処理
            If NENDO >= "2016" AndAlso Trim(Me.txtShikkanCd.Text.ToString) = "010060" Then
                Me.PrintJyukeizu_Zoom(0.3F)
            Else
                Me.PrintJyukeizu()
            End If

            '終了
            Exit Sub

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(),
                                      Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            Me._eventCancelFlg = False
        End Try

    End Sub

    '===============================================================================
    '疾患コードの検証後イベント
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' 疾患コードの検証後イベント
    ''' </summary>
    Private Sub txtShikkanCd_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShikkanCd.Validated
        ' When the flag is set, this event was raised by a focus change made inside another
        ' handler, so it is ignored.
        If Me._eventCancelFlg = True Then
            Exit Sub
        End If
        Try
            Me._eventCancelFlg = True

            ' An empty box is accepted without a lookup and leaves the current tree on screen.
            If Me.txtShikkanCd.Text = String.Empty Then
                Exit Sub
            End If

            '変更がない場合
            If Me._beforeShikkancd = Me.txtShikkanCd.Text Then
                Exit Sub
            End If

            '疾患コードチェック
            Dim shikanName As String
            shikanName = Me.getShikkanName(Me.txtShikkanCd.Text)
            If shikanName = String.Empty Then
                MsgUtility.ShowErrMessage(Me, "疾患コードが存在しません。",
                                          "存在エラー")
                ' An unknown code is undone, and focus is sent back to the box for another try.
                Me.txtShikkanCd.Text = Me._beforeShikkancd
                Me.txtShikkanCd.Focus()
                Exit Sub
            End If
            '疾患名称設定
            Me.txtShikkanName.Text = shikanName

            '疾患コードが変更された場合
            Me.afterShikkancd()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(),
                                      Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            Me._eventCancelFlg = False
        End Try
    End Sub

    '===============================================================================
    '疾患１００選選択ボタン押下イベント
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' 疾患１００選選択ボタン押下イベント
    ''' </summary>
    Private Sub btnShikkanCd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShikkanCd.Click
        If Me._eventCancelFlg = True Then
            Exit Sub
        End If
        Try
            Me._eventCancelFlg = True

            '疾患１００選同意下場面起動
            Using frmShikanCdSearch As New frmShikanCdSearch
                Dim dr As DialogResult = frmShikanCdSearch.ShowDialog(Me)
                ' Any result other than OK leaves the code, the name and the grids unchanged.
                If dr = Windows.Forms.DialogResult.OK Then
                    '変更先
                    Me.txtShikkanCd.Text = frmShikanCdSearch.SHIKKANCD

                    '疾患コードチェック
                    If frmShikanCdSearch.MDCBUNRUINAME = String.Empty Then
                        MsgUtility.ShowErrMessage(Me, "疾患コードが存在しません。",
                                                  "存在エラー")
                        Me.txtShikkanCd.Text = Me._beforeShikkancd
                        Me.txtShikkanCd.Focus()
                        Exit Sub
                    End If
                    '疾患名称設定
                    Me.txtShikkanName.Text = frmShikanCdSearch.MDCBUNRUINAME

                    '疾患コードが変更された場合
                    Me.afterShikkancd()

                    ' After a successful choice, focus goes to the print button.
                    Me.btnPrint.Focus()

                End If

            End Using

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(),
                                      Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            Me._eventCancelFlg = False
        End Try
    End Sub

    '===============================================================================
    '詳細表示チェック変更イベント
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' 詳細表示チェック変更イベント
    ''' </summary>
    Private Sub chkHyoji_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHyoji.CheckedChanged
        ' Showing the detail grids gives the tree grid a height of 420; hiding them gives it 557,
        ' so it fills the freed space.
        If Me.chkHyoji.CheckState = CheckState.Checked Then
            '詳細表示
            Me.spdShikkanOpe.Visible = True
            Me.spdShikkanDispose1.Visible = True
            Me.spdShikkanDispose2.Visible = True
            Me.spdShikkanFukusyobyo.Visible = True
            Me.spdJyukeizu.Height = 420
        Else
            '詳細非表示
            Me.spdShikkanOpe.Visible = False
            Me.spdShikkanDispose1.Visible = False
            Me.spdShikkanDispose2.Visible = False
            Me.spdShikkanFukusyobyo.Visible = False
            Me.spdJyukeizu.Height = 557
        End If
    End Sub

    '===============================================================================
    '画面コントロールの初期化
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' 画面コントロールの初期化
    ''' </summary>
    Private Sub formInit()
        ' Clears the form's controls through the base-class ItemClear, passing an empty control
        ' array as the second argument.
        Me.ItemClear(Me.Controls, New System.Windows.Forms.Control() {})

        '表示領域クリア
        Me.spdJyukeizu_Sheet1.RowCount = 0
        Me.spdJyukeizuWork_Sheet1.RowCount = 0
        Me.spdJyukeizuWork2_Sheet1.RowCount = 0
        Me.spdShikkanOpe_Sheet1.RowCount = 0
        Me.spdShikkanDispose1_Sheet1.RowCount = 0
        Me.spdShikkanDispose2_Sheet1.RowCount = 0
        Me.spdShikkanFukusyobyo_Sheet1.RowCount = 0

        '非表示列の設定
        Me.spdJyukeizu_Sheet1.SetColumnVisible(38, False)
        Me.spdJyukeizu_Sheet1.SetColumnVisible(39, False)
        Me.spdJyukeizu_Sheet1.SetColumnVisible(40, False)
        Me.spdJyukeizu_Sheet1.SetColumnVisible(41, False)
        Me.spdJyukeizu_Sheet1.SetColumnVisible(42, False)
        Me.spdJyukeizu_Sheet1.SetColumnVisible(43, False)
        Me.spdJyukeizu_Sheet1.SetColumnVisible(44, False)

        ' Turning on the detail display here makes Shown's later Checked = True a no-op unless
        ' something has cleared the box in between.
        Me.chkHyoji.Checked = True
    End Sub

    '===============================================================================
    '疾患名称取得
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' 疾患名称取得
    ''' </summary>
    Private Function getShikkanName(ByVal strShikkancd As String) As String
        ' Looks up the code through the data-access class with a Nothing second argument and uses
        ' only the first row returned.
        Dim mdcBunruiDa As New MST02_MDCBUNRUIDA
        Dim dt As New DataTable
        dt = mdcBunruiDa.GetData(strShikkancd, Nothing)
        If dt.Rows.Count = 0 Then
            Return String.Empty
        End If
        Dim dr As DataRow = dt.Rows(0)
        ' Concatenating with "" turns a DBNull name into an empty string, so callers treat a null
        ' name like a missing row.
        Return CStr(dr("MDCBUNRUINAME") & "")
    End Function

    '===============================================================================
    '疾患コード変更後処理
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' 疾患コード変更後処理
    ''' </summary>
    Private Sub afterShikkancd()
        ' The code is recorded before the rebuild, so it counts as accepted even when
        ' createJyukeizu fails below.
        Me._beforeShikkancd = Me.txtShikkanCd.Text

        '表示領域クリア
        Me.spdJyukeizu_Sheet1.RowCount = 0
        Me.spdJyukeizuWork_Sheet1.RowCount = 0
        Me.spdJyukeizuWork2_Sheet1.RowCount = 0
        Me.spdShikkanOpe_Sheet1.RowCount = 0
        Me.spdShikkanDispose1_Sheet1.RowCount = 0
        Me.spdShikkanDispose2_Sheet1.RowCount = 0
        Me.spdShikkanFukusyobyo_Sheet1.RowCount = 0

        ' Header labels are set again after the grids are cleared, using the same fields as Load.
        Me.spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label = Me._labelNameOPE
        Me.spdShikkanDispose1_Sheet1.ColumnHeader.Columns(0).Label = Me._labelNameDISPOSE1
        Me.spdShikkanDispose2_Sheet1.ColumnHeader.Columns(0).Label = Me._labelNameDISPOSE2
        Me.spdShikkanFukusyobyo_Sheet1.ColumnHeader.Columns(0).Label = Me._labelNameFUKUSYOBYO

        '樹形図を再作成する
        If Me.createJyukeizu() = False Then
            Me.txtShikkanCd.Focus()
            Exit Sub
        End If
        Me.spdJyukeizu.ShowCell(0, 0, 0, 0,
                                FarPoint.Win.Spread.VerticalPosition.Top,
                                FarPoint.Win.Spread.HorizontalPosition.Left)

        ' The detail result is ignored, as in btnReSearch_Click.
        Me.getShikkaDetail()
    End Sub


End Class
