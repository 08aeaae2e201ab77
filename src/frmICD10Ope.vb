' Lets the user pick operations for a set of ICD10 diagnoses, in a dialog with an upper grid of
' diagnoses and a lower grid of operation combinations. The caller fills ICd10LIST and OpeLIST
' before showing the form. The Shown handler loads the diagnoses, calls showListData to fetch the
' operation rows for each checked diagnosis, and pre-checks the rows whose codes all appear in
' OpeLIST. Search rebuilds the lower grid from the current diagnosis checks. OK turns the checked
' rows into MAINOpeModel items through setSeekCd and stores them back in OpeLIST. The
' _eventCancelFlg field starts True, so every button is ignored until the Shown handler finishes
' and clears it.
Imports System.Collections.Generic
Imports System.Linq

Partial Public Class frmICD10Ope
    Inherits DPCSearchNet.BaseForm
    ' 遷移フラグ
    Private _eventCancelFlg As Boolean = True

#Region "Enumerator"

    ''' <summary>
    ''' Column positions of the upper grid. The numeric order must match the column layout of
    ''' spdIcd10, because the cells are addressed by these values.
    ''' </summary>
    Private Enum colIndex_spdIcd10

        ''' <summary>選択</summary>
        SEL

        ''' <summary>ICD10</summary>
        ICD10CD

        ''' <summary>傷病名</summary>
        BYONAME

        ''' <summary>疾患コード</summary>
        SHIKKANCD

    End Enum
    ''' <summary>
    ''' Column positions of the lower grid. TENSUNAME and KCD hold the combined display text. The
    ''' numbered TENSUNAMEn/KCDn columns keep each operation separately, and SEL1 to SEL5 mark which
    ''' of those codes matched OpeLIST. formInit hides the numbered columns and the SEL1 to SEL5
    ''' columns.
    ''' </summary>
    Private Enum colIndex_spdIcd10Ope
        ''' <summary>選択</summary>
        SEL
        ''' <summary>ICD10</summary>
        ICD10CD
        ''' <summary>疾患コード</summary>
        SHIKKANCD
        ''' <summary>点数表名</summary>
        TENSUNAME
        ''' <summary>Kコード</summary>
        KCD
        ''' <summary>点数表名1</summary>
        TENSUNAME1
        ''' <summary>Kコード1</summary>
        KCD1
        ''' <summary>点数表名2</summary>
        TENSUNAME2
        ''' <summary>Kコード2</summary>
        KCD2
        ''' <summary>点数表名3</summary>
        TENSUNAME3
        ''' <summary>Kコード3</summary>
        KCD3
        ''' <summary>点数表名4</summary>
        TENSUNAME4
        ''' <summary>Kコード4</summary>
        KCD4
        ''' <summary>点数表名5</summary>
        TENSUNAME5
        ''' <summary>Kコード5</summary>
        KCD5
        ''' <summary>手術1チェック</summary>
        SEL1
        ''' <summary>手術2チェック</summary>
        SEL2
        ''' <summary>手術3チェック</summary>
        SEL3
        ''' <summary>手術4チェック</summary>
        SEL4
        ''' <summary>手術5チェック</summary>
        SEL5

    End Enum
#End Region
    ' 検索ＩＣＤ件数
    Private _ICd10LIST As List(Of MAINIcd10Model)
    ''' <summary>
    ''' Input list for the upper grid, read once in the Shown handler. It must be set before the
    ''' form is shown, because a For Each over Nothing throws and the user would get the error
    ''' dialog.
    ''' </summary>
    Public Property ICd10LIST() As List(Of MAINIcd10Model)
        Get
            Return _ICd10LIST
        End Get
        Set(ByVal value As List(Of MAINIcd10Model))
            _ICd10LIST = value
        End Set
    End Property
    ' ＯＫボタンで選択された場合にわたすリスト
    Private _OpeLIST As List(Of MAINOpeModel)
    ''' <summary>
    ''' Serves as input and output. Before showing, it holds the codes to pre-check. After OK, it is
    ''' replaced with the selection from setSeekCd. Cancel leaves it unchanged.
    ''' </summary>
    Public Property OpeLIST() As List(Of MAINOpeModel)
        Get
            Return _OpeLIST
        End Get
        Set(ByVal value As List(Of MAINOpeModel))
            _OpeLIST = value
        End Set
    End Property

    ''' <summary>
    ''' load処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmICD10Ope_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Load only prepares empty grids. The data is filled in Shown, so the form is already
        ' visible while the lookups run.
        Try
            Call formInit()
            ' Shows and repaints the form at once, so the user sees the empty grids before the
            ' Shown handler starts its data loading.
            Me.Show()
            Me.Refresh()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & _
                            ex.ToString, _
                               Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub
    ''' <summary>
    ''' Runs once after the form first appears. It copies ICd10LIST into the upper grid, builds the
    ''' lower grid, then marks the rows that match OpeLIST.
    ''' </summary>
    Private Sub frmICD10Ope_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' The row index grows in step with RowCount, so each item is written to the row just
            ' added for it.
            Dim row As Integer = 0
            For Each ddd As MAINIcd10Model In ICd10LIST
                spdIcd10_Sheet1.RowCount += 1
                ' Diagnoses flagged SAIKOHI start checked, which decides which of them
                ' showListData queries next.
                If ddd.SAIKOHI Then spdIcd10_Sheet1.Cells(row, colIndex_spdIcd10.SEL).Value = True
                spdIcd10_Sheet1.Cells(row, colIndex_spdIcd10.ICD10CD).Value = ddd.ICD10CD
                spdIcd10_Sheet1.Cells(row, colIndex_spdIcd10.BYONAME).Value = ddd.BYONAME
                ' The two code parts are joined into one cell. showListData splits them again at
                ' fixed positions: the first 2 characters, then the next 4.
                spdIcd10_Sheet1.Cells(row, colIndex_spdIcd10.SHIKKANCD).Value = ddd.MDCCD & ddd.MDCBUNRUICD

                row = row + 1
            Next
            ' Must run after the upper grid is filled, because it reads the SEL checks set above.
            showListData()
            ' Each OpeLIST code is compared with all five code slots of every row. A match sets
            ' the hidden flag for that slot, and the flags build up across the items.
            For Each ddd As MAINOpeModel In OpeLIST
                For i = 0 To spdIcd10Ope_Sheet1.RowCount - 1
                    ' Example: a row with KCD1 = "K1" and KCD2 = "K2", and OpeLIST holding K1 then
                    ' K2. The first item sets SEL1, and the second item sets SEL2.
                    If spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD1).Value = ddd.KCD Then spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL1).Value = True
                    If spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD2).Value = ddd.KCD Then spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL2).Value = True
                    If spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD3).Value = ddd.KCD Then spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL3).Value = True
                    If spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD4).Value = ddd.KCD Then spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL4).Value = True
                    If spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD5).Value = ddd.KCD Then spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL5).Value = True
                Next i
                'あんまりいい方法じゃないけど、手術１だけが選択されている場合、選択にチェックを付けておく。
                For i = 0 To spdIcd10Ope_Sheet1.RowCount - 1
                    ' The five passes below check the row once every filled slot has its flag set.
                    ' This pass covers a row with only a first operation. Slots 2 to 5 are written
                    ' only when the operation has that code, so they stay empty otherwise.
                    If spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL1).Value = True AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD2).Value = "" AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD3).Value = "" AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD4).Value = "" AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD5).Value = "" Then

                        spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL).Value = True
                    End If
                Next i
                'あんまりいい方法じゃないけど、手術１と２が選択されている場合、選択にチェックを付けておく。
                For i = 0 To spdIcd10Ope_Sheet1.RowCount - 1
                    ' Two-operation rows are checked only when both codes were found. Continuing
                    ' the example, after the K1 item SEL2 is still unset, so the row stays
                    ' unchecked. After the K2 item this pass checks it.
                    If spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL1).Value = True AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL2).Value = True AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD3).Value = "" AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD4).Value = "" AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD5).Value = "" Then

                        spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL).Value = True
                    End If

                Next i
                'あんまりいい方法じゃないけど、手術１と２と３が選択されている場合、選択にチェックを付けておく。
                For i = 0 To spdIcd10Ope_Sheet1.RowCount - 1
                    ' Three-operation rows need all three slot flags set before the visible
                    ' selection box is checked.
                    If spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL1).Value = True AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL2).Value = True AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL3).Value = True AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD4).Value = "" AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD5).Value = "" Then

                        spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL).Value = True
                    End If

                Next i
                'あんまりいい方法じゃないけど、手術１と２と３と４が選択されている場合、選択にチェックを付けておく。
                For i = 0 To spdIcd10Ope_Sheet1.RowCount - 1
                    ' Four-operation rows need the first four slot flags, with slot 5 empty.
                    If spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL1).Value = True AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL2).Value = True AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL3).Value = True AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL4).Value = True AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD5).Value = "" Then

                        spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL).Value = True
                    End If

                Next i
                'あんまりいい方法じゃないけど、手術１と２と３と４と５が選択されている場合、選択にチェックを付けておく。
                For i = 0 To spdIcd10Ope_Sheet1.RowCount - 1
                    ' Rows with all five operations are checked only when all five codes were
                    ' found in OpeLIST.
                    If spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL1).Value = True AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL2).Value = True AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL3).Value = True AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL4).Value = True AndAlso _
                       spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL5).Value = True Then

                        spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL).Value = True
                    End If

                Next i
            Next
            ' Puts focus on the operation list, so the keyboard works in the lower grid first.
            spdIcd10Ope.Focus()
            Me.Activate()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & _
                           ex.ToString, _
                              Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Clears the guard whether or not loading failed. Until this point every button
            ' handler returns without doing anything.
            _eventCancelFlg = False
        End Try
    End Sub

#Region "ボタン押下処理"

    ''' <summary>
    ''' 検索ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' 処理中は次の処理に遷移できないようにガードを行う
        If _eventCancelFlg = True Then
            ' Clicks are dropped while another handler runs, or before the Shown handler has
            ' finished.
            Exit Sub
        End If

        Try
            ' 遷移不可
            _eventCancelFlg = True
            Dim CNT As Integer = 0
            ' 検索条件チェック
            For i As Integer = 0 To spdIcd10_Sheet1.RowCount - 1 Step 1
                ' Column 0 is the SEL checkbox of the upper grid. At least one diagnosis must be
                ' checked before the list can be rebuilt.
                If spdIcd10_Sheet1.Cells(i, 0).Value = True Then
                    CNT = CNT + 1
                End If
            Next

            If CNT = 0 Then
                MsgUtility.ShowErrMessage(Me, "検索条件を入力してください", "入力チェックエラー")
                ' Exit Sub inside the Try still runs the Finally block, so the guard is released
                ' on this path too.
                spdIcd10.Focus()
                ' 遷移可能
                Exit Sub
            End If

            ' Sheet初期化
            ' 一覧クリア
            spdIcd10Ope_Sheet1.RowCount = 0
            ' Clearing the rows first is needed because showListData appends after the existing
            ' rows. Any checks the user made in the old list are lost.
            spdIcd10Ope.Refresh()
            ' データ取得
            showListData()
            spdIcd10Ope.Refresh()
        Catch ex As Exception
            '画面キャプチャ用
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & _
                            ex.ToString, _
                               Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' 遷移可能
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' キャンセル押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' 処理中は次の処理に遷移できないようにガードを行う
        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            ' 遷移不可
            _eventCancelFlg = True

            ' The DialogResult is set before Dispose, so the caller can read Cancel. OpeLIST stays
            ' as the caller passed it.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Dispose()
        Catch ex As Exception
            '画面キャプチャ用
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & _
                            ex.ToString, _
                               Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' 遷移可能
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' ＯＫ押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' 処理中は次の処理に遷移できないようにガードを行う
        If _eventCancelFlg = True Then
            Exit Sub
        End If
        Try
            ' 遷移不可
            _eventCancelFlg = True

            ' The new list is replaced straight away by the result of setSeekCd.
            Dim CdList As New List(Of MAINOpeModel)
            CdList = setSeekCd()
            ' When nothing was selected, setSeekCd has already shown its message. The dialog stays
            ' open, and OpeLIST keeps its old value.
            If CdList.Count > 0 Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                ' Hands the selection back to the caller through the property before the form is
                ' disposed.
                OpeLIST = CdList
                Me.Dispose()
            End If
        Catch ex As Exception
            '画面キャプチャ用
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & _
                                 ex.ToString, _
                                    Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' 遷移可能
            _eventCancelFlg = False
        End Try

    End Sub
#End Region

#Region "フォーム処理"
    ''' <summary>
    ''' フォーム初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub formInit()
        ' アイテムクリア
        ItemClear(Me.Controls)
        ' Both grids get the same initial settings before their rows are cleared below.
        SpdUtility.CellSheetInit(spdIcd10, True, True, False)
        SpdUtility.CellSheetInit(spdIcd10Ope, True, True, False)

        ' Sheet初期化

        ' spdIcd10クリア
        spdIcd10_Sheet1.RowCount = 0

        ' 一覧クリア
        spdIcd10Ope_Sheet1.RowCount = 0

        ' Hides the per-slot columns. The user sees only the selection box, the diagnosis columns
        ' and the combined name and code columns, while the hidden cells drive matching and
        ' output.
        spdIcd10Ope_Sheet1.SetColumnVisible(colIndex_spdIcd10Ope.TENSUNAME1, False)
        spdIcd10Ope_Sheet1.SetColumnVisible(colIndex_spdIcd10Ope.KCD1, False)
        spdIcd10Ope_Sheet1.SetColumnVisible(colIndex_spdIcd10Ope.TENSUNAME2, False)
        spdIcd10Ope_Sheet1.SetColumnVisible(colIndex_spdIcd10Ope.KCD2, False)
        spdIcd10Ope_Sheet1.SetColumnVisible(colIndex_spdIcd10Ope.TENSUNAME3, False)
        spdIcd10Ope_Sheet1.SetColumnVisible(colIndex_spdIcd10Ope.KCD3, False)
        spdIcd10Ope_Sheet1.SetColumnVisible(colIndex_spdIcd10Ope.TENSUNAME4, False)
        spdIcd10Ope_Sheet1.SetColumnVisible(colIndex_spdIcd10Ope.KCD4, False)
        spdIcd10Ope_Sheet1.SetColumnVisible(colIndex_spdIcd10Ope.TENSUNAME5, False)
        spdIcd10Ope_Sheet1.SetColumnVisible(colIndex_spdIcd10Ope.KCD5, False)
        spdIcd10Ope_Sheet1.SetColumnVisible(colIndex_spdIcd10Ope.SEL1, False)
        spdIcd10Ope_Sheet1.SetColumnVisible(colIndex_spdIcd10Ope.SEL2, False)
        spdIcd10Ope_Sheet1.SetColumnVisible(colIndex_spdIcd10Ope.SEL3, False)
        spdIcd10Ope_Sheet1.SetColumnVisible(colIndex_spdIcd10Ope.SEL4, False)
        spdIcd10Ope_Sheet1.SetColumnVisible(colIndex_spdIcd10Ope.SEL5, False)

    End Sub

    ''' <summary>
    ''' データ一覧表示処理
    ''' </summary>
    ''' <returns>処理結果(True:正常終了 False:異常終了)</returns>
    ''' <remarks></remarks>
    Private Function showListData() As Boolean
        ' Data access object whose GetIcd10ListData returns one DataTable row per operation
        ' combination for a diagnosis.
        Dim MstDA As New MST06_OPEDA
        Dim MstEnt As MAINIcd10Model
        Dim dt As New DataTable
        Dim drItaku As DataRow
        Dim RtnFlg As Boolean
        Dim shobyokcd As String = String.Empty
        Dim second As String = String.Empty

        ' One model instance is reused for every checked diagnosis. Its three fields are
        ' overwritten on each pass before the query.
        MstEnt = New MAINIcd10Model()

        Try
            ' Layout is suspended while many cells are written. The Finally block resumes it even
            ' when the query throws.
            spdIcd10Ope.SuspendLayout()
            Dim icnt As Integer = 0
            ' データ表示
            For i As Integer = 0 To spdIcd10_Sheet1.RowCount - 1 Step 1
                ' Only checked diagnoses are queried. With none checked, the lower grid gets no
                ' rows and the method still returns True.
                If spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.SEL).Value = True Then
                    With MstEnt
                        ' ICD10コード
                        .ICD10CD = Trim(spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.ICD10CD).Value)
                        ' 分類コード:疾患分類コード(2桁)
                        .MDCCD = Mid(spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.SHIKKANCD).Value, 1, 2)
                        ' 分類コード:個々の疾患の分類コード(4桁)
                        .MDCBUNRUICD = Mid(spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.SHIKKANCD).Value, 3, 4)
                    End With
                    ' Taking the start index from the current RowCount makes each diagnosis's
                    ' results append below those of earlier diagnoses.
                    icnt = spdIcd10Ope_Sheet1.RowCount
                    dt = MstDA.GetIcd10ListData(MstEnt)
                    ' データ設定
                    If dt.Rows.Count > 0 Then
                        ' All rows for this diagnosis are added in one step, then filled by moving
                        ' icnt forward.
                        spdIcd10Ope_Sheet1.RowCount = spdIcd10Ope_Sheet1.RowCount + dt.Rows.Count
                        For Each drItaku In dt.Rows
                            spdIcd10Ope_Sheet1.Cells(icnt, colIndex_spdIcd10Ope.ICD10CD).Value = MstEnt.ICD10CD
                            spdIcd10Ope_Sheet1.Cells(icnt, colIndex_spdIcd10Ope.SHIKKANCD).Value = MstEnt.MDCCD & MstEnt.MDCBUNRUICD

                            ' Slot 1 is always filled. Appending "" turns a DBNull field into an
                            ' empty string before the conversion.
                            spdIcd10Ope_Sheet1.Cells(icnt, colIndex_spdIcd10Ope.TENSUNAME1).Value = CStr(drItaku("OPE1_TENSUNAME") & "")
                            spdIcd10Ope_Sheet1.Cells(icnt, colIndex_spdIcd10Ope.KCD1).Value = CStr(drItaku("OPE1_KCD") & "")

                            ' The combined name and code start from operation 1. Each further
                            ' non-empty operation adds " + " and its value.
                            second = drItaku("OPE1_TENSUNAME") & ""
                            shobyokcd = drItaku("OPE1_KCD") & ""

                            ' A slot is filled only when its K code is not blank. Example: OPE1
                            ' "A", OPE2 blank, OPE3 "C" gives the combined code "A + C", and the
                            ' KCD2 cell is left unset.
                            If Trim(drItaku("OPE2_KCD") & "") <> String.Empty Then
                                spdIcd10Ope_Sheet1.Cells(icnt, colIndex_spdIcd10Ope.TENSUNAME2).Value = CStr(drItaku("OPE2_TENSUNAME") & "")
                                spdIcd10Ope_Sheet1.Cells(icnt, colIndex_spdIcd10Ope.KCD2).Value = CStr(drItaku("OPE2_KCD") & "")

                                second = second & " + " & drItaku("OPE2_TENSUNAME") & ""
                                shobyokcd = shobyokcd & " + " & drItaku("OPE2_KCD") & ""
                            End If
                            If Trim(drItaku("OPE3_KCD") & "") <> String.Empty Then
                                spdIcd10Ope_Sheet1.Cells(icnt, colIndex_spdIcd10Ope.TENSUNAME3).Value = CStr(drItaku("OPE3_TENSUNAME") & "")
                                spdIcd10Ope_Sheet1.Cells(icnt, colIndex_spdIcd10Ope.KCD3).Value = CStr(drItaku("OPE3_KCD") & "")

                                second = second & " + " & drItaku("OPE3_TENSUNAME") & ""
                                shobyokcd = shobyokcd & " + " & drItaku("OPE3_KCD") & ""
                            End If
                            If Trim(drItaku("OPE4_KCD") & "") <> String.Empty Then
                                spdIcd10Ope_Sheet1.Cells(icnt, colIndex_spdIcd10Ope.TENSUNAME4).Value = CStr(drItaku("OPE4_TENSUNAME") & "")
                                spdIcd10Ope_Sheet1.Cells(icnt, colIndex_spdIcd10Ope.KCD4).Value = CStr(drItaku("OPE4_KCD") & "")

                                second = second & " + " & drItaku("OPE4_TENSUNAME") & ""
                                shobyokcd = shobyokcd & " + " & drItaku("OPE4_KCD") & ""
                            End If
                            If Trim(drItaku("OPE5_KCD") & "") <> String.Empty Then
                                spdIcd10Ope_Sheet1.Cells(icnt, colIndex_spdIcd10Ope.TENSUNAME5).Value = CStr(drItaku("OPE5_TENSUNAME") & "")
                                spdIcd10Ope_Sheet1.Cells(icnt, colIndex_spdIcd10Ope.KCD5).Value = CStr(drItaku("OPE5_KCD") & "")

                                second = second & " + " & drItaku("OPE5_TENSUNAME") & ""
                                shobyokcd = shobyokcd & " + " & drItaku("OPE5_KCD") & ""
                            End If

                            ' The visible combined columns are written after all slots have been
                            ' read, so they show every operation of the row.
                            spdIcd10Ope_Sheet1.Cells(icnt, colIndex_spdIcd10Ope.TENSUNAME).Value = second
                            spdIcd10Ope_Sheet1.Cells(icnt, colIndex_spdIcd10Ope.KCD).Value = shobyokcd

                            icnt = icnt + 1
                        Next
                    End If
                End If
            Next

            RtnFlg = True
        Catch ex As Exception
            ' The error is rethrown to the calling handler, which shows the error dialog. RtnFlg
            ' stays False, but it is never returned on this path.
            Throw
        Finally
            spdIcd10Ope.ResumeLayout(True)
        End Try

        ' Returns True when all lookups finished. A failure surfaces as an exception, not as
        ' False.
        Return RtnFlg
    End Function

    ''' <summary>
    ''' フォームの選択情報取得
    ''' </summary>
    ''' <returns>関連情報を含んだクラスオブジェクト</returns>
    ''' <remarks></remarks>
    Private Function setSeekCd() As List(Of MAINOpeModel)
        ' Every checked row of the lower grid is flattened into separate MAINOpeModel items, one
        ' per filled operation slot, in row order.
        Dim ret As New List(Of MAINOpeModel)
        ' Needs at least one row and an active row. Otherwise the user gets the selection message
        ' and an empty list is returned.
        If spdIcd10Ope_Sheet1.RowCount > 0 AndAlso spdIcd10Ope_Sheet1.ActiveRowIndex >= 0 Then
            For i As Integer = 0 To spdIcd10Ope_Sheet1.RowCount - 1 Step 1
                If spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.SEL).Value = True Then
                    Dim g As New MAINOpeModel
                    With g
                        ' The first slot is added for every checked row, without checking whether
                        ' it is empty.
                        .KCD = spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD1).Value
                        .TENSUNAM = spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.TENSUNAME1).Value
                    End With
                    ret.Add(g)

                    ' Slots 2 to 5 are added only when their code is not empty. Example: a checked
                    ' row with codes "A + C" yields two items, A and C.
                    If spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD2).Value <> "" Then
                        Dim g1 As New MAINOpeModel
                        With g1
                            .KCD = spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD2).Value
                            .TENSUNAM = spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.TENSUNAME2).Value
                        End With
                        ret.Add(g1)
                    End If
                    ' The slot 3 item is added even when slot 2 was empty, because each slot is
                    ' tested on its own.
                    If spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD3).Value <> "" Then
                        Dim g2 As New MAINOpeModel
                        With g2
                            .KCD = spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD3).Value
                            .TENSUNAM = spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.TENSUNAME3).Value
                        End With
                        ret.Add(g2)
                    End If
                    If spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD4).Value <> "" Then
                        Dim g3 As New MAINOpeModel
                        With g3
                            .KCD = spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD4).Value
                            .TENSUNAM = spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.TENSUNAME4).Value
                        End With
                        ret.Add(g3)
                    End If
                    If spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD5).Value <> "" Then
                        Dim g4 As New MAINOpeModel
                        With g4
                            .KCD = spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.KCD5).Value
                            .TENSUNAM = spdIcd10Ope_Sheet1.Cells(i, colIndex_spdIcd10Ope.TENSUNAME5).Value
                        End With
                        ret.Add(g4)
                    End If
                End If
            Next
            ' The message appears when rows exist but none is checked. The empty list makes btnOk
            ' keep the dialog open.
            If ret.Count = 0 Then
                MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
            End If

        Else
            MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
        End If
        ' Codes shared by several checked rows appear once for each row, because duplicates are
        ' not removed.
        Return ret
    End Function

#End Region

End Class
