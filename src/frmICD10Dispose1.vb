''' <summary>
''' A dialog that lets the user pick treatment codes for the diagnoses handed in by the caller. The
''' caller fills ICd10LIST and DisposeLIST before showing it. On Shown, the upper sheet lists the
''' diagnoses, showListData queries treatments for each checked diagnosis into the lower sheet, and
''' entries already in DisposeLIST re-check their matching rows. Search rebuilds the lower sheet
''' from the current diagnosis checks, OK turns the checked rows into a new DisposeLIST via
''' setSeekCd and closes with DialogResult.OK, and Cancel closes with DialogResult.Cancel.
''' _eventCancelFlg keeps the button handlers idle until Shown finishes and while any handler is
''' running.
''' </summary>
Public Class frmICD10Dispose1
    Inherits DPCSearchNet.BaseForm

#Region "列定数定義"

    ''' <summary>
    ''' 傷病スプレッド列
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum colIndex_spdIcd10 As Integer
        SEL = 0
        ICD10CD = 1
        BYONAME = 2
        ''' <summary>
        ''' Holds MDCCD and MDCBUNRUICD joined into one string; showListData splits it back by
        ''' character position.
        ''' </summary>
        SHIKKANCD = 3
    End Enum

    ''' <summary>
    ''' 処置１スプレッド列
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum colIndex_spdIcd10Dispose1 As Integer
        ''' <summary>
        ''' SEL is the only check box the user sees; SEL1 and SEL2 are hidden work flags used only
        ''' in Shown to restore earlier selections.
        ''' </summary>
        SEL = 0
        ICD10CD = 1
        SHIKKANCD = 2
        ''' <summary>
        ''' DISPOSENAME and DISPOSECD are the visible display text, joined with " + " for two-code
        ''' rows, while columns 5 to 8 keep the individual codes and names that setSeekCd returns.
        ''' </summary>
        DISPOSENAME = 3
        DISPOSECD = 4
        DISPOSENAME1 = 5
        DISPOSECD1 = 6
        DISPOSENAME2 = 7
        DISPOSECD2 = 8
        SEL1 = 9
        SEL2 = 10
    End Enum

#End Region

    ''' <summary>
    ''' Starts True so that clicks arriving before Shown completes are ignored; each handler sets it
    ''' True while working and back to False in Finally, so a second click during processing is
    ''' dropped.
    ''' </summary>
    Private _eventCancelFlg As Boolean = True

#Region "Forminit"

    ''' <summary>起動時のイベント</summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 新規開発 2016/07/16
    ''' </history>
    Private Sub frmICD10Dispose1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' formInit only clears and prepares the sheets; they are filled later in the Shown
        ' handler.
        Try
            '初期処理
            formInit()
            '処理中メッセージの表示
            Me.Show()
            Me.Refresh()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Shownイベント　入力データの表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Private Sub frmICD10Dispose1_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Try
            ' Because RowCount grows by one on each pass, the row just added is always at index
            ' cnt.
            Dim cnt As Integer = 0
            For Each temp As MAINIcd10Model In ICd10LIST
                'スプレッドに行追加
                spdIcd10_Sheet1.RowCount += 1

                ' A SAIKOHI diagnosis starts checked, and those checks decide which diagnoses
                ' showListData queries.
                If temp.SAIKOHI = True Then
                    spdIcd10_Sheet1.Cells(cnt, colIndex_spdIcd10.SEL).Value = True
                End If
                spdIcd10_Sheet1.Cells(cnt, colIndex_spdIcd10.ICD10CD).Value = temp.ICD10CD
                spdIcd10_Sheet1.Cells(cnt, colIndex_spdIcd10.BYONAME).Value = temp.BYONAME
                spdIcd10_Sheet1.Cells(cnt, colIndex_spdIcd10.SHIKKANCD).Value = temp.MDCCD & temp.MDCBUNRUICD
                cnt += 1
            Next
            ' Must run after the upper sheet is filled, because showListData reads its SEL checks.
            showListData()
            ' Each earlier selection is matched against both code columns of every row: a match on
            ' the first code sets SEL1 and a match on the second sets SEL2. The flags accumulate
            ' across passes, so the two SEL passes below see every match found so far.
            For Each temp As MAINDispose1Model In DisposeLIST
                Dim sRow As Integer
                For sRow = 0 To spdIcd10Dispose1_Sheet1.RowCount - 1
                    If (spdIcd10Dispose1_Sheet1.Cells(sRow, colIndex_spdIcd10Dispose1.DISPOSECD1).Value = temp.DISPOSECD) Then
                        spdIcd10Dispose1_Sheet1.Cells(sRow, colIndex_spdIcd10Dispose1.SEL1).Value = True
                    End If
                    If (spdIcd10Dispose1_Sheet1.Cells(sRow, colIndex_spdIcd10Dispose1.DISPOSECD2).Value = temp.DISPOSECD) Then
                        spdIcd10Dispose1_Sheet1.Cells(sRow, colIndex_spdIcd10Dispose1.SEL2).Value = True
                    End If
                Next
                For sRow = 0 To spdIcd10Dispose1_Sheet1.RowCount - 1
                    ' Single-code rows never get a DISPOSECD2 value, and VB compares an unset
                    ' (Nothing) cell as equal to "", so a single-code row is re-checked whenever
                    ' its code was in the list.
                    If (spdIcd10Dispose1_Sheet1.Cells(sRow, colIndex_spdIcd10Dispose1.SEL1).Value = True AndAlso spdIcd10Dispose1_Sheet1.Cells(sRow, colIndex_spdIcd10Dispose1.DISPOSECD2).Value = "") Then
                        spdIcd10Dispose1_Sheet1.Cells(sRow, colIndex_spdIcd10Dispose1.SEL).Value = True
                    End If
                Next

                For sRow = 0 To spdIcd10Dispose1_Sheet1.RowCount - 1
                    ' A two-code row is re-checked only when both of its codes came back. For
                    ' example, {X1, Y2} re-checks the row "X1 + Y2", but {X1} alone does not,
                    ' since SEL2 stays unset and DISPOSECD2 is not empty.
                    If (spdIcd10Dispose1_Sheet1.Cells(sRow, colIndex_spdIcd10Dispose1.SEL1).Value = True AndAlso spdIcd10Dispose1_Sheet1.Cells(sRow, colIndex_spdIcd10Dispose1.SEL2).Value = True) Then
                        spdIcd10Dispose1_Sheet1.Cells(sRow, colIndex_spdIcd10Dispose1.SEL).Value = True
                    End If
                Next

            Next
            spdIcd10Dispose1.Focus()
            Me.Activate()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            ' Runs even after an error, so the buttons become usable once the initial display is
            ' done.
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' フォームの初期設定を行う
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Private Sub formInit()

        '項目クリア
        ItemClear(Me.Controls)

        'スプレッドシートの初期設定
        SpdUtility.CellSheetInit(spdIcd10, True, True, False)
        SpdUtility.CellSheetInit(spdIcd10Dispose1, True, True, False)
        spdIcd10_Sheet1.RowCount = 0
        spdIcd10Dispose1_Sheet1.RowCount = 0

        'スプレッドのカラムの非表示
        spdIcd10Dispose1_Sheet1.SetColumnVisible(colIndex_spdIcd10Dispose1.DISPOSENAME1, False)
        ' The hidden columns keep the separate codes and work flags; only SEL, ICD10CD, SHIKKANCD
        ' and the combined text stay visible.
        spdIcd10Dispose1_Sheet1.SetColumnVisible(colIndex_spdIcd10Dispose1.DISPOSECD1, False)
        spdIcd10Dispose1_Sheet1.SetColumnVisible(colIndex_spdIcd10Dispose1.DISPOSENAME2, False)
        spdIcd10Dispose1_Sheet1.SetColumnVisible(colIndex_spdIcd10Dispose1.DISPOSECD2, False)
        spdIcd10Dispose1_Sheet1.SetColumnVisible(colIndex_spdIcd10Dispose1.SEL1, False)
        spdIcd10Dispose1_Sheet1.SetColumnVisible(colIndex_spdIcd10Dispose1.SEL2, False)

    End Sub
#End Region

#Region "各クリックイベント"

    ''' <summary>
    ''' Read in Shown to fill the diagnosis sheet, so the caller must set it before the form is
    ''' shown.
    ''' </summary>
    Public Property ICd10LIST As List(Of MAINIcd10Model) = Nothing

    ''' <summary>
    ''' Both input and output: Shown uses it to restore checks, and OK replaces it with the new
    ''' selection, while Cancel leaves it as the caller passed it.
    ''' </summary>
    Public Property DisposeLIST As List(Of MAINDispose1Model) = Nothing

    ''' <summary>
    ''' 検索クリックイベント
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベントオブジェクト</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        If _eventCancelFlg = True Then
            Exit Sub
        End If
        Try
            _eventCancelFlg = True
            '************************************************
            '入力チェック
            '************************************************
            'ICD10 ---------------------------------
            Dim icdcnt As Integer = 0
            ' At least one diagnosis must be checked, because only checked diagnoses are queried.
            For iRow As Integer = 0 To spdIcd10_Sheet1.RowCount - 1
                If spdIcd10_Sheet1.Cells(iRow, colIndex_spdIcd10.SEL).Value = True Then
                    icdcnt += 1
                End If
            Next
            If icdcnt = 0 Then
                MsgUtility.ShowErrMessage(Me, "検索条件を入力してください", "入力チェックエラー")
                spdIcd10.Focus()
                ' Exit Sub inside Try still runs Finally, so the flag is released.
                Exit Sub
            End If
            ' showListData appends after the current RowCount, so without this clear the rows
            ' would be duplicated; any checks the user made in the lower sheet are lost here.
            spdIcd10Dispose1_Sheet1.RowCount = 0
            Me.spdIcd10Dispose1.Refresh()
            showListData()
            Me.spdIcd10Dispose1.Refresh()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' キャンセルクリックイベント
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベントオブジェクト</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click

        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            'キャンセルボタンを押したとき
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

            ' DialogResult is set before Dispose so the caller can read Cancel.
            Me.Dispose()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try

    End Sub

    ''' <summary>
    ''' OKクリックイベント
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベントオブジェクト</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        If _eventCancelFlg = True Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            Dim sDATALIST As New List(Of MAINDispose1Model)

            ' setSeekCd shows its own message when nothing is selected, so an empty list here just
            ' leaves the dialog open.
            sDATALIST = setSeekCd()

            '選択結果が1件以上のとき
            If sDATALIST.Count > 0 Then

                'OKボタンを押したとき
                Me.DialogResult = System.Windows.Forms.DialogResult.OK

                '取得したデータの値をフォームのプロパティに設定する
                Me.DisposeLIST = sDATALIST

                Me.Dispose()

            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub
#End Region

#Region "表示処理"

    ''' <summary>
    ''' 検索結果の表示処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Private Function showListData() As Boolean

        Dim sTable As MST07_DISPOSE1DA = New MST07_DISPOSE1DA()
        Dim sDataTable As DataTable = New DataTable()
        Dim sICD10 As MAINIcd10Model
        Dim sSeekCode As String = String.Empty
        Dim sSeekName As String = String.Empty

        ' One instance is reused for every checked diagnosis; its fields are overwritten on each
        ' pass and also supply the ICD10CD and SHIKKANCD cells of the appended rows.
        sICD10 = New MAINIcd10Model()

        With Me.spdIcd10Dispose1

            Try
                .SuspendLayout()

                Dim sRow As Integer = 0
                For i = 0 To spdIcd10_Sheet1.RowCount - 1
                    If spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.SEL).Value = True Then
                        '検索条件セット処理
                        With sICD10
                            .ICD10CD = Trim(spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.ICD10CD).Value)
                            ' The first 2 characters become MDCCD and the next up to 4 become
                            ' MDCBUNRUICD, so "AB1234" gives "AB" and "1234"; this undoes the
                            ' joining in Shown only when MDCCD was two characters.
                            .MDCCD = Mid(spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.SHIKKANCD).Value, 1, 2)
                            .MDCBUNRUICD = Mid(spdIcd10_Sheet1.Cells(i, colIndex_spdIcd10.SHIKKANCD).Value, 3, 4)
                        End With
                        ' Starts at the current end so that each diagnosis appends its treatments
                        ' below the previous ones.
                        sRow = spdIcd10Dispose1_Sheet1.RowCount
                        sDataTable = sTable.GetIcd10ListData(sICD10)
                        If sDataTable.Rows.Count > 0 Then
                            spdIcd10Dispose1_Sheet1.RowCount += sDataTable.Rows.Count
                        Else
                            ' A diagnosis with no treatments adds no rows.
                            Continue For
                        End If

                        '列設定
                        For Each dr As DataRow In sDataTable.Rows
                            With spdIcd10Dispose1_Sheet1
                                '処置１
                                .Cells(sRow, colIndex_spdIcd10Dispose1.ICD10CD).Value = sICD10.ICD10CD            'ICD10
                                .Cells(sRow, colIndex_spdIcd10Dispose1.SHIKKANCD).Value = sICD10.MDCCD & sICD10.MDCBUNRUICD '疾患コード
                                ' Concatenating with "" turns DBNull fields into empty strings.
                                .Cells(sRow, colIndex_spdIcd10Dispose1.DISPOSENAME1).Value = dr("DISPOSENAME1") & ""    '処置名
                                .Cells(sRow, colIndex_spdIcd10Dispose1.DISPOSECD1).Value = dr("DISPOSECD1") & ""    '処置コード
                                sSeekName = dr("DISPOSENAME1") & ""
                                sSeekCode = dr("DISPOSECD1") & ""
                                ' A second code makes this a pair row whose display text joins
                                ' both parts, so "X1" and "Y2" show as "X1 + Y2"; without a second
                                ' code, the DISPOSENAME2 and DISPOSECD2 cells stay unset.
                                If Trim(dr("DISPOSECD2") & "") <> String.Empty Then
                                    .Cells(sRow, colIndex_spdIcd10Dispose1.DISPOSENAME2).Value = dr("DISPOSENAME2") & ""    '処置名
                                    .Cells(sRow, colIndex_spdIcd10Dispose1.DISPOSECD2).Value = dr("DISPOSECD2") & ""    '処置コード
                                    sSeekName = sSeekName & " + " & (dr("DISPOSENAME2") & "")
                                    sSeekCode = sSeekCode & " + " & (dr("DISPOSECD2") & "")
                                End If
                                .Cells(sRow, colIndex_spdIcd10Dispose1.DISPOSENAME).Value = sSeekName
                                .Cells(sRow, colIndex_spdIcd10Dispose1.DISPOSECD).Value = sSeekCode

                                sRow = sRow + 1
                            End With

                        Next
                    End If

                Next

                ' Always True on success; failures reach the caller as exceptions instead.
                Return True
            Catch ex As Exception
                ' Passes the error up to the calling handler, which shows the message.
                Throw
            Finally
                ' Runs even when the query throws, so the sheet layout is always resumed.
                .ResumeLayout(True)
            End Try

        End With

    End Function

#End Region

#Region "検索結果取得処理"

    ''' <summary>
    ''' OKボタンクリックで取得した検索結果をセットする処理
    ''' </summary>
    ''' <returns>選択された処置１リスト</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Private Function setSeekCd() As List(Of MAINDispose1Model)

        Dim sDISPOSELIST As New List(Of MAINDispose1Model)
        Dim MAINDispose1 As MAINDispose1Model

        ' Requires rows and an active row; otherwise it shows the message and returns an empty
        ' list.
        If spdIcd10Dispose1_Sheet1.RowCount > 0 AndAlso spdIcd10Dispose1_Sheet1.ActiveRowIndex >= 0 Then
            '検索条件セット処理
            For sRecCnt As Integer = 0 To spdIcd10Dispose1_Sheet1.RowCount - 1
                If spdIcd10Dispose1_Sheet1.Cells(sRecCnt, colIndex_spdIcd10Dispose1.SEL).Value = True Then
                    MAINDispose1 = New MAINDispose1Model()

                    With MAINDispose1
                        .DISPOSECD = spdIcd10Dispose1_Sheet1.Cells(sRecCnt, colIndex_spdIcd10Dispose1.DISPOSECD1).Value
                        .DISPOSENAME = spdIcd10Dispose1_Sheet1.Cells(sRecCnt, colIndex_spdIcd10Dispose1.DISPOSENAME1).Value
                    End With
                    sDISPOSELIST.Add(MAINDispose1)
                    ' A checked pair row adds two entries, its first code and then its second. For
                    ' example, checking "X1" and "Z3 + Y2" gives X1, Z3, Y2; duplicates are not
                    ' removed, so a code checked under several diagnoses appears once per row.
                    If spdIcd10Dispose1_Sheet1.Cells(sRecCnt, colIndex_spdIcd10Dispose1.DISPOSECD2).Value <> "" Then
                        Dim MAINDispose2 As MAINDispose1Model
                        MAINDispose2 = New MAINDispose1Model()
                        With MAINDispose2
                            .DISPOSECD = spdIcd10Dispose1_Sheet1.Cells(sRecCnt, colIndex_spdIcd10Dispose1.DISPOSECD2).Value
                            .DISPOSENAME = spdIcd10Dispose1_Sheet1.Cells(sRecCnt, colIndex_spdIcd10Dispose1.DISPOSENAME2).Value
                        End With
                        sDISPOSELIST.Add(MAINDispose2)
                    End If
                End If
            Next
            ' Checked rows exist but none is selected, so the same message is shown once.
            If sDISPOSELIST.Count = 0 Then
                MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
            End If

        Else
            MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
        End If

        ' May be empty; btnOk closes the dialog only when the count is above zero.
        Return sDISPOSELIST
    End Function

#End Region

End Class
