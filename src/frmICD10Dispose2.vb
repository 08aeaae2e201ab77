' Lets the user pick procedure codes for the ICD10 codes that are checked. When the form is shown,
' the upper sheet spdIcd10 is filled from ICd10LIST, with rows flagged SAIKOHI already checked.
' showListData then queries MST08_DISPOSE2DA for each checked row and appends the results to the
' lower sheet spdIcd10Dispose2. DisposeLIST is read on show as earlier selections and used to
' pre-check matching lower rows; on OK it is replaced by the codes of the checked lower rows.
' _eventCancelFlg makes each button ignore clicks until the Shown handler finishes and while
' another handler is running.
Imports Common
''' <summary>
''' ICD10処置選択画面
''' </summary>
''' <remarks></remarks>
Public Class frmICD10Dispose2

#Region "インナークラス"
    ''' <summary>
    ''' セルのインデックス
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum colIndex_spdIcd10
        ''' <summary>
        ''' Members map in order to column indices 0–3 of spdIcd10, so reordering them moves data
        ''' into different columns.
        ''' </summary>
        SEL
        ICD10CD
        BYONAME
        SHIKKANCD
    End Enum
    ''' <summary>
    ''' セルのインデックス
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum colIndex_spdIcd10Dispose2
        ''' <summary>
        ''' Columns 0–4 are visible. DISPOSENAME1 through SEL2 (indices 5–10) are hidden by formInit
        ''' and hold each row's separate first and second codes, plus the per-code matches against
        ''' earlier selections.
        ''' </summary>
        SEL
        ICD10CD
        SHIKKANCD
        DISPOSENAME
        DISPOSECD
        DISPOSENAME1
        DISPOSECD1
        DISPOSENAME2
        DISPOSECD2
        SEL1
        SEL2
    End Enum
#End Region

#Region "変数"
    ''' <summary>
    ''' Starts True, so button handlers return at once until frmICD10Dispose2_Shown has filled both
    ''' sheets and cleared it in its Finally. Each handler also sets it while running to block
    ''' re-entry.
    ''' </summary>
    Private _eventCancelFlg As Boolean = True
    ''' <summary>
    ''' Read only by the Shown handler to fill the ICD10 sheet. It must be set before the form is
    ''' shown, because iterating Nothing throws and the handler then reports an error.
    ''' </summary>
    Private _ICd10LIST As List(Of MAINIcd10Model) = Nothing
    ''' <summary>
    ''' Read on show as the earlier selections used to pre-check rows, and overwritten by
    ''' btnOk_Click with the newly chosen codes.
    ''' </summary>
    Private _DisposeLIST As List(Of MAINDispose2Model) = Nothing
#End Region


#Region "公開プロパティ"
    ''' <summary>
    ''' 選択実績のリスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ICd10LIST() As List(Of MAINIcd10Model)
        Get
            Return Me._ICd10LIST
        End Get
        Set(ByVal Value As List(Of MAINIcd10Model))
            Me._ICd10LIST = Value
        End Set
    End Property
    ''' <summary>
    ''' 選択実績のリスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DisposeLIST() As List(Of MAINDispose2Model)
        Get
            Return Me._DisposeLIST
        End Get
        Set(ByVal Value As List(Of MAINDispose2Model))
            Me._DisposeLIST = Value
        End Set
    End Property
#End Region

#Region "イベント"
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmICD10Dispose2_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' formInit runs here, before Shown, so both sheets are empty and the helper columns are
        ' hidden when the Shown handler starts adding rows.
        Try

            '画面項目初期化
            formInit()

            '画面の表示
            Me.Show()
            '画面のリフレッシュ
            Me.Refresh()
        Catch ex As Exception
            '予期せぬエラー
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' フォームが表示された後
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub frmICD10Dispose2_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Dim i As Integer = 0
            For Each obj As MAINIcd10Model In ICd10LIST
                '行数を追加
                spdIcd10_Sheet1.RowCount += 1

                'チェック：優先度の高いICD10コード
                If obj.SAIKOHI Then
                    spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.SEL).Value = True
                End If
                spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.ICD10CD).Value = obj.ICD10CD
                spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.BYONAME).Value = obj.BYONAME
                ' The disease code is stored as MDCCD followed by MDCBUNRUICD. showListData later
                ' splits it at fixed positions (the first 2 characters, then up to 4 more), so it
                ' only round-trips when MDCCD has two characters; for example "XX" & "YYYY" gives
                ' "XXYYYY".
                spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.SHIKKANCD).Value = obj.MDCCD & obj.MDCBUNRUICD

                i = i + 1
            Next

            ' Runs the first query for the pre-checked rows, so the lower sheet exists before the
            ' earlier selections are matched against it.
            showListData()

            ' Each earlier code sets SEL1 on rows whose first code equals it and SEL2 on rows
            ' whose second code equals it. The two passes that follow then check a row when its
            ' only code matched or when both of its codes matched. Example: with earlier codes A
            ' and B, row A+B gets SEL1 in A's pass and SEL2 in B's pass and is checked then; row A
            ' alone is checked in A's pass; row B+C is never checked.
            For Each obj2 As MAINDispose2Model In DisposeLIST
                '再チェック：優先度の高い手術・処置２コード
                For cri As Integer = 0 To spdIcd10Dispose2_Sheet1.RowCount - 1
                    ''「主」
                    If spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.DISPOSECD1).Value = obj2.DISPOSECD Then
                        spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.SEL1).Value = True
                    End If
                    ''「副」
                    If spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.DISPOSECD2).Value = obj2.DISPOSECD Then
                        spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.SEL2).Value = True
                    End If
                Next
                For cri As Integer = 0 To spdIcd10Dispose2_Sheet1.RowCount - 1
                    ''★ 学習効果
                    If spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.SEL1).Value = True AndAlso spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.DISPOSECD2).Value = "" Then
                        spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.SEL).Value = True
                    End If
                Next
                For cri As Integer = 0 To spdIcd10Dispose2_Sheet1.RowCount - 1
                    ' A two-code row is checked only once both of its codes have matched, which
                    ' may happen in a later pass of the outer loop.
                    If spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.SEL1).Value = True AndAlso spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.SEL2).Value = True Then
                        spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.SEL).Value = True
                    End If
                Next
            Next

            Me.spdIcd10Dispose2.Focus()
            Me.Activate()
        Catch ex As Exception
            '予期せぬエラー
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            ' Cleared even when filling fails, so the buttons become usable after any error has
            ' been shown.
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' 検索ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try

            _eventCancelFlg = True

            '入力前のチェック処理（必須・書式）
            '--------------------------------------------
            '項目存在チェック---------------
            Dim count As Integer = 0
            ' Counts the checked ICD10 rows. With none there is nothing to query, so the existing
            ' results are kept and the handler stops. Exit Sub inside Try still runs Finally,
            ' which clears the flag.
            For cri As Integer = 0 To spdIcd10_Sheet1.RowCount - 1
                If spdIcd10_Sheet1.Cells(cri, colIndex_spdIcd10.SEL).Value = True Then
                    count += 1
                End If
            Next
            If count = 0 Then
                MsgUtility.ShowErrMessage(Me, "検索条件を入力してください", "入力チェックエラー")
                spdIcd10.Focus()
                Exit Sub
            End If

            '表示内容を消去
            spdIcd10Dispose2_Sheet1.RowCount = 0
            ' The lower sheet is cleared first because showListData only appends after the current
            ' last row. The earlier-selection checks from the Shown handler are not reapplied, so
            ' the new rows start unchecked.
            spdIcd10Dispose2.Refresh()

            '検索実行
            showListData()

            spdIcd10Dispose2.Refresh()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub
    ''' <summary>
    ''' キャンセルボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            Me._eventCancelFlg = True

            '画面を閉じる
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Dispose()
        Catch ex As Exception
            '予期せぬエラー
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally

            Me._eventCancelFlg = False
        End Try

    End Sub

    ''' <summary>
    ''' OKボタン押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If Me._eventCancelFlg Then
            Exit Sub
        End If
        Try
            Me._eventCancelFlg = True

            Dim list As New List(Of MAINDispose2Model)
            '選択されたレコードがあれば取得
            list = Me.setSeekCd()
            ' setSeekCd has already shown a message when the list is empty, so the form stays open
            ' for another choice.
            If list.Count > 0 Then
                '返り値としてセットする
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                ' The result replaces the earlier selections that were passed in through the same
                ' property.
                Me.DisposeLIST = list
                '画面を閉じる
                Me.Dispose()
            End If

        Catch ex As Exception
            '予期せぬエラー
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            Me._eventCancelFlg = False
        End Try


    End Sub

#End Region


#Region "メソッド"
    ''' <summary>
    ''' 画面項目の初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub formInit()
        '画面項目をクリア
        Call ItemClear(Me.Controls)

        'スプレッド初期化
        SpdUtility.CellSheetInit(Me.spdIcd10, True, True, False)
        SpdUtility.CellSheetInit(Me.spdIcd10Dispose2, True, True, False)

        '表示内容を消去
        Me.spdIcd10_Sheet1.RowCount = 0
        Me.spdIcd10Dispose2_Sheet1.RowCount = 0

        '手術・処置２列(隠し)を非表示
        Me.spdIcd10Dispose2_Sheet1.SetColumnVisible(colIndex_spdIcd10Dispose2.DISPOSENAME1, False)
        ' The hidden columns keep each row's separate codes and per-code matches; the visible
        ' DISPOSENAME and DISPOSECD columns show them joined.
        Me.spdIcd10Dispose2_Sheet1.SetColumnVisible(colIndex_spdIcd10Dispose2.DISPOSECD1, False)
        Me.spdIcd10Dispose2_Sheet1.SetColumnVisible(colIndex_spdIcd10Dispose2.DISPOSENAME2, False)
        Me.spdIcd10Dispose2_Sheet1.SetColumnVisible(colIndex_spdIcd10Dispose2.DISPOSECD2, False)
        Me.spdIcd10Dispose2_Sheet1.SetColumnVisible(colIndex_spdIcd10Dispose2.SEL1, False)
        Me.spdIcd10Dispose2_Sheet1.SetColumnVisible(colIndex_spdIcd10Dispose2.SEL2, False)

    End Sub
    ''' <summary>
    ''' 一覧表示内容の設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Function showListData() As Boolean
        Dim diseaseDtl08Dac As New MST08_DISPOSE2DA
        ' One model is reused for every checked row, and its three fields are overwritten before
        ' each query.
        Dim contains2Model As New MAINIcd10Model
        Dim listResult As New DataTable
        Dim tempCode As String = String.Empty '実績
        Dim tempName As String = String.Empty '実績

        Try
            ' Paired with ResumeLayout in Finally, so layout resumes even when the query throws.
            spdIcd10Dispose2.SuspendLayout()

            'スプレッドから条件を作成
            Dim listRowCount As Integer = 0
            For cri As Integer = 0 To spdIcd10_Sheet1.RowCount - 1
                If spdIcd10_Sheet1.Cells(cri, colIndex_spdIcd10.SEL).Value = True Then
                    contains2Model.ICD10CD = Trim(spdIcd10_Sheet1.Cells(cri, colIndex_spdIcd10.ICD10CD).Value)
                    ' Splits the stored disease code back into its parts: "XXYYYY" gives MDCCD
                    ' "XX" and MDCBUNRUICD "YYYY".
                    contains2Model.MDCCD = Mid(spdIcd10_Sheet1.Cells(cri, colIndex_spdIcd10.SHIKKANCD).Value, 1, 2)
                    contains2Model.MDCBUNRUICD = Mid(spdIcd10_Sheet1.Cells(cri, colIndex_spdIcd10.SHIKKANCD).Value, 3, 4)
                    ' Index of the first row to be appended for this ICD10 code. Results for
                    ' successive checked codes are concatenated in sheet order, and duplicates are
                    ' not removed.
                    listRowCount = spdIcd10Dispose2_Sheet1.RowCount
                    listResult = diseaseDtl08Dac.GetIcd10ListData(contains2Model)

                    If listResult.Rows.Count > 0 Then
                        spdIcd10Dispose2_Sheet1.RowCount = spdIcd10Dispose2_Sheet1.RowCount + listResult.Rows.Count

                        For Each resultRow As DataRow In listResult.Rows
                            spdIcd10Dispose2_Sheet1.Cells(listRowCount, colIndex_spdIcd10Dispose2.ICD10CD).Value = contains2Model.ICD10CD
                            spdIcd10Dispose2_Sheet1.Cells(listRowCount, colIndex_spdIcd10Dispose2.SHIKKANCD).Value = contains2Model.MDCCD & contains2Model.MDCBUNRUICD

                            ' Concatenating "" turns a DBNull column into an empty string before
                            ' CStr.
                            spdIcd10Dispose2_Sheet1.Cells(listRowCount, colIndex_spdIcd10Dispose2.DISPOSENAME1).Value = CStr(resultRow("DISPOSENAME1") & "")
                            spdIcd10Dispose2_Sheet1.Cells(listRowCount, colIndex_spdIcd10Dispose2.DISPOSECD1).Value = CStr(resultRow("DISPOSECD1") & "")

                            tempName = resultRow("DISPOSENAME1") & ""
                            tempCode = resultRow("DISPOSECD1") & ""

                            ' The second code is written only when it is non-blank after trimming;
                            ' otherwise the hidden second columns stay unset. That unset state is
                            ' what the Shown handler and setSeekCd read as a single-code row.
                            If Trim(resultRow("DISPOSECD2") & "") <> String.Empty Then
                                spdIcd10Dispose2_Sheet1.Cells(listRowCount, colIndex_spdIcd10Dispose2.DISPOSENAME2).Value = CStr(resultRow("DISPOSENAME2") & "")
                                spdIcd10Dispose2_Sheet1.Cells(listRowCount, colIndex_spdIcd10Dispose2.DISPOSECD2).Value = CStr(resultRow("DISPOSECD2") & "")

                                tempName = tempName & " + " & CStr(resultRow("DISPOSENAME2") & "")
                                tempCode = tempCode & " + " & CStr(resultRow("DISPOSECD2") & "")
                            End If
                            ' The visible columns join the two codes with " + ", so first code P
                            ' and second Q give "P + Q". A row with no second code shows only the
                            ' first.
                            spdIcd10Dispose2_Sheet1.Cells(listRowCount, colIndex_spdIcd10Dispose2.DISPOSENAME).Value = tempName
                            spdIcd10Dispose2_Sheet1.Cells(listRowCount, colIndex_spdIcd10Dispose2.DISPOSECD).Value = tempCode

                            listRowCount = listRowCount + 1
                        Next
                    End If

                End If
            Next

            Return True

        Catch ex As Exception
            ' Errors pass to the calling handler, which reports them.
            Throw
        Finally
            spdIcd10Dispose2.ResumeLayout(True)
        End Try

    End Function

    ''' <summary>
    ''' 選択したレコード取得処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Function setSeekCd() As List(Of MAINDispose2Model)
        Dim retList As New List(Of MAINDispose2Model)
        Dim dis As MAINDispose2Model
        Dim dis1 As MAINDispose2Model

        ' Needs at least one row and an active row; otherwise the same message is shown and an
        ' empty list is returned.
        If spdIcd10Dispose2_Sheet1.RowCount > 0 AndAlso spdIcd10Dispose2_Sheet1.ActiveRowIndex >= 0 Then

            Dim cri As Integer
            For cri = 0 To spdIcd10Dispose2_Sheet1.RowCount - 1

                ' Each checked row yields one model from its hidden first-code columns, and a
                ' second model when it has a second code. A two-code row therefore adds two
                ' entries, and a code checked on several rows is added several times.
                If spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.SEL).Value = True Then
                    dis = New MAINDispose2Model
                    With dis
                        .DISPOSECD = spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.DISPOSECD1).Value
                        .DISPOSENAME = spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.DISPOSENAME1).Value
                    End With
                    retList.Add(dis)

                    If spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.DISPOSECD2).Value <> "" Then
                        dis1 = New MAINDispose2Model
                        With dis1
                            .DISPOSECD = spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.DISPOSECD2).Value
                            .DISPOSENAME = spdIcd10Dispose2_Sheet1.Cells(cri, colIndex_spdIcd10Dispose2.DISPOSENAME2).Value
                        End With
                        retList.Add(dis1)

                    End If
                End If
            Next

            'チェックがなにもない時
            If retList.Count = 0 Then
                MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
            End If
        Else
            MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
        End If

        ' The list may be empty, and btnOk_Click treats that as nothing chosen.
        Return retList
    End Function

#End Region

End Class
