' Runs the search on the "other" tab. It expands the entered diagnosis, operation and procedure
' lists into candidate combinations and looks up each branch condition over one shared OleDb
' connection. It then resolves each combination to a diagnosis-group row in the form-level work
' sheet spdWork_Sheet1. The work has three stages. First the work sheet gets one row per operation
' × procedure-1 × procedure-2 combination. Next each row is turned into an MST12_CHANGEModel and
' passed to GetDpcHanteiData. Finally each run of adjacent rows sharing a column 1 value is
' sorted, its top row is flagged in column 60, and only flagged rows are copied into the caller's
' result sheet.
Imports FarPoint.Win.Spread.CellType
Imports System.Data.OleDb
Partial Public Class frmMain
        Inherits BaseForm

#Region "その他Method"

        ''' <summary>
        ''' その他タブ　検索ボタンクリック時イベントMethod
        ''' </summary>
        Public Sub Mimizuku_btnRun_Click(
                                    ByVal listIcd10 As List(Of MAINIcd10Model),
                                    ByVal listOpe As List(Of MAINOpeModel),
                                    ByVal listDispose1 As List(Of MAINDispose1Model),
                                    ByVal listDispose2 As List(Of MAINDispose2Model),
                                    ByVal listFukusyobyoIcd10 As List(Of String),
                                    ByVal wk_Age As String,
                                    ByVal wk_Ninshinsyusu As String,
                                    ByVal wk_Weight As String,
                                    ByVal wk_BunbenjiSyukketu As String,
                                    ByVal wk_Tenin As String,
                                    ByVal wk_Jcs As String,
                                    ByVal wk_Gaf As String,
                                    ByVal wk_Burnix As String,
                                    ByVal wk_SuienA As String,
                                    ByVal wk_SuienB As String,
                                    ByVal wk_Nyuinmokuteki As String,
                                    ByVal wk_ConnectionString As String,
                                    ByRef rtnspdMain_Sheet1 As FarPoint.Win.Spread.SheetView
        )
            ' Declared outside the Try so the Finally block can dispose it even when opening the
            ' connection or any lookup throws.
            Dim cn As OleDbConnection = Nothing
            Try

                'リザルトスプレッドクリア
                rtnspdMain_Sheet1.RowCount = 0

                '検索用変数宣言
                Dim wk_ICD10CD As String = String.Empty
                Dim wk_MDC As String = String.Empty
                Dim wk_MDCBUNRUI As String = String.Empty
                Dim wk_KCD As String = String.Empty
                Dim wk_SOKUSU As String = String.Empty
                Dim wk_DISPOSE1 As String = String.Empty
                Dim wk_DISPOSE2 As String = String.Empty
                Dim wkDpcFukusyobyoIcd10 As String = String.Empty



                ' One converter instance serves the lookup for every work row in the second pass.
                Dim CA As New MST12_CHANGEDA
                '   02　１０．DPCから傷病名・その他へ変換・スプレッド設定処理
                Dim DT02 As New DataTable
                ' Every later step iterates this list. If it comes back empty, both the work sheet
                ' and the result sheet end with zero rows.
                Dim HanteiWork As List(Of MainHanteiWorkModel) = Mimizuku_setHaiteiWorkModel(listIcd10, listOpe, listDispose1, listDispose2, listFukusyobyoIcd10)
                ' spdWork_Sheet1 is form state, not a parameter. Clearing it drops the rows and
                ' column 60 flags left by any earlier search before new rows are appended.
                spdWork_Sheet1.RowCount = 0
                ' A single connection carries every lookup for all work models and for the
                ' conversion pass. It is closed only after the conversion pass ends.
                cn = New OleDbConnection(wk_ConnectionString)
                cn.Open()

                For Each wModel As MainHanteiWorkModel In HanteiWork

                    ' The current model's screen-side codes serve both as query keys and as the
                    ' values written to columns 22 to 29 of every row produced from this model.
                    wk_ICD10CD = wModel.GAMEN_ICD10CD
                    wk_MDC = wModel.GAMEN_MDC
                    wk_MDCBUNRUI = wModel.GAMEN_MDCBUNRUICD
                    wk_KCD = wModel.GAMEN_KCD
                    wk_SOKUSU = wModel.GAMEN_SOKUSU
                    wk_DISPOSE1 = wModel.GAMEN_DISPOSE1CD
                    wk_DISPOSE2 = wModel.GAMEN_DISPOSE2CD
                    wkDpcFukusyobyoIcd10 = wModel.GAMEN_FUKUSYOBYOICD10


                    '年齢等条件情報を問い合わせる
                    Dim NENREITOUModel01 As New MST05_NENREITOUModel

                    ' Returns a single model. Its JYOKENKBN is later read back from column 40 to
                    ' decide which age-type branch field receives its RtnValue from column 41.
                    NENREITOUModel01 = getDpcHantei_Nenrei(wk_MDC, wk_MDCBUNRUI, wk_Age, wk_Ninshinsyusu, _
                                                           wk_Weight, wk_BunbenjiSyukketu, _
                                                           wk_Jcs, wk_Gaf, wk_Burnix, wk_SuienA, wk_SuienB, cn)


                    '手術等情報を問い合わせる
                    Dim OPEModel01 As List(Of MST06_OPEModel) = getDpcHantei_Ope(wk_MDC, wk_MDCBUNRUI, wk_KCD, listOpe, cn)
                    '処置１情報を問い合わせる
                    Dim DISPOSE1List As List(Of MST07_DISPOSE1Model) = getDpcHantei_Dispose1(wk_MDC, wk_MDCBUNRUI, wk_DISPOSE1, listDispose1, cn)
                    '処置２情報を問い合わせる
                    Dim DISPOSE2List As List(Of MST08_DISPOSE2Model) = getDpcHantei_Dispose2(wk_MDC, wk_MDCBUNRUI, wk_DISPOSE2, listDispose2, cn)
                    '傷病名情報を問い合わせる
                    Dim Fukusyobyo01 As New MST09_FUKUSYOBYOModel

                    ' The empty check is needed because Mid with a start position of 0 would throw
                    ' on an empty string. Only one trailing "$" is removed, so "ABC$" becomes
                    ' "ABC" and "ABC$$" becomes "ABC$".
                    If Not wkDpcFukusyobyoIcd10 = String.Empty Then
                        If Mid(wkDpcFukusyobyoIcd10.ToString, Len(wkDpcFukusyobyoIcd10.ToString), 1) = "$" Then
                            '最後尾に＄ある時は削除
                            wkDpcFukusyobyoIcd10 = Mid(wkDpcFukusyobyoIcd10.ToString, 1, Len(wkDpcFukusyobyoIcd10.ToString) - 1)
                        End If
                    End If

                    ' The stripped code is the one queried here and also the one stored in column
                    ' 29.
                    Fukusyobyo01 = getDpcHantei_Fukusyobyo(wk_MDC, wk_MDCBUNRUI, wkDpcFukusyobyoIcd10, wk_KCD, cn)

                    '１０．その他〜JCS情報を問い合わせる
                    Dim Jyusyo1Jcs01 As New MST10_JYUSYO1JCSModel
                    ' Each of the three lookups in this section returns a condition kind
                    ' (JYOKENKBN) and a value (RtnValue). They are stored as pairs in columns 46
                    ' to 51.
                    Jyusyo1Jcs01 = getDpcHantei_Jyusyo1Jcs(wk_MDC, wk_MDCBUNRUI, wk_Age, wk_Jcs, cn)
                    '１０．その他〜１日の手術回数情報を問い合わせる
                    Dim Jyusyo2Ope As New MST10_JYUSYO2OPEModel
                    Jyusyo2Ope = getDpcHantei_Jyusyo2Ope(wk_MDC, wk_MDCBUNRUI, wk_SOKUSU, wk_Tenin, cn)
                    '１０．その他〜緩和ケア余命情報を問い合わせる
                    Dim Jyusyo3Sui As New MST10_JYUSYO3SUIENModel
                    Jyusyo3Sui = getDpcHantei_Jyusyo3Suien(wk_MDC, wk_MDCBUNRUI, wk_SuienA, wk_SuienB, cn)

                    ' Appends one row per combination, so 2 operations, 3 procedure-1 results and
                    ' 1 procedure-2 result give 6 rows that all share the same age-type and
                    ' other-condition values. If any of the three lists is empty, this model adds
                    ' no rows and cannot appear in the result.
                    For Each Ope01 As MST06_OPEModel In OPEModel01
                        For Each Dispose1 As MST07_DISPOSE1Model In DISPOSE1List
                            For Each Dispose2 As MST08_DISPOSE2Model In DISPOSE2List

                                ' Growing RowCount by one and then addressing RowCount - 1 makes
                                ' every write below land on the newly added last row.
                                spdWork_Sheet1.RowCount = spdWork_Sheet1.RowCount + 1
                                ' Column 22 is reused later as the column 1 label when no
                                ' diagnosis group can be settled for the row.
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 22).Value = wk_ICD10CD 'GAMEN_icd10
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 23).Value = wk_MDC 'GAMEN_MDC
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 24).Value = wk_MDCBUNRUI 'GAMEN_MDCBUNRUICD
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 25).Value = wk_KCD 'GAMEN_KCD
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 26).Value = wk_SOKUSU 'GAMEN_SOKUSU
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 27).Value = wk_DISPOSE1
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 28).Value = wk_DISPOSE2
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 29).Value = wkDpcFukusyobyoIcd10

                                '手術等
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 30).Value = Ope01.OPE1_KCD
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 31).Value = Ope01.OPE2_KCD
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 32).Value = Ope01.OPE3_KCD
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 33).Value = Ope01.OPE4_KCD
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 34).Value = Ope01.OPE5_KCD

                                '処置１ 処置２
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 35).Value = Dispose1.DISPOSECD1
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 36).Value = Dispose1.DISPOSECD2
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 37).Value = Dispose2.DISPOSECD1
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 38).Value = Dispose2.DISPOSECD2

                                '分岐

                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 40).Value = NENREITOUModel01.JYOKENKBN
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 41).Value = NENREITOUModel01.RtnValue
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 42).Value = Ope01.RtnValue
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 43).Value = Dispose1.RtnValue
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 44).Value = Dispose2.RtnValue
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 45).Value = Fukusyobyo01.RtnValue

                                '１０．その他
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 46).Value = Jyusyo1Jcs01.JYOKENKBN
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 47).Value = Jyusyo1Jcs01.RtnValue
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 48).Value = Jyusyo2Ope.JYOKENKBN
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 49).Value = Jyusyo2Ope.RtnValue
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 50).Value = Jyusyo3Sui.JYOKENKBN
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 51).Value = Jyusyo3Sui.RtnValue
                            Next
                        Next
                    Next

                Next

                ' The second pass reads each row back from the sheet rather than from the models.
                ' The row index i is the only link between a query result and the row that
                ' setspdHanteiWorkRow fills.
                For i As Integer = 0 To spdWork_Sheet1.RowCount - 1


                    '変換処理
                    Dim CAModel01 As New MST12_CHANGEModel
                    Dim CAModel_OUT As New MST12_CHANGEModel


                    '必須
                    With CAModel01
                        .MDCCD = spdWork_Sheet1.Cells(i, 23).Value
                        .MDCBUNRUICD = spdWork_Sheet1.Cells(i, 24).Value
                        .BUNKI_NYUINMOKUTEKI = wk_Nyuinmokuteki
                        ' Routes column 41 into exactly one age-type field. For example, kind "3"
                        ' puts the value into BUNKI_NENREITOU_WEIGHT and leaves the other five
                        ' unset, while a kind outside "1" to "6" sets none of them.
                        Select Case spdWork_Sheet1.Cells(i, 40).Value
                            Case "1"
                                .BUNKI_NENREITOU_NENREI = spdWork_Sheet1.Cells(i, 41).Value
                            Case "6"
                                .BUNKI_NENREITOU_GETSUREI = spdWork_Sheet1.Cells(i, 41).Value
                            Case "3"
                                .BUNKI_NENREITOU_WEIGHT = spdWork_Sheet1.Cells(i, 41).Value
                            Case "2"
                                .BUNKI_NENREITOU_JCS = spdWork_Sheet1.Cells(i, 41).Value
                            Case "4"
                                .BUNKI_NENREITOU_BURNIX = spdWork_Sheet1.Cells(i, 41).Value
                            Case "5"
                                .BUNKI_NENREITOU_GAF = spdWork_Sheet1.Cells(i, 41).Value
                        End Select
                        .BUNKI_OPE = spdWork_Sheet1.Cells(i, 42).Value
                        .BUNKI_DISPOSE1 = spdWork_Sheet1.Cells(i, 43).Value
                        .BUNKI_DISPOSE2 = spdWork_Sheet1.Cells(i, 44).Value
                        .BUNKI_FUKUSYOBYO = spdWork_Sheet1.Cells(i, 45).Value


                        .BUNKI_JYUSYOJCS = spdWork_Sheet1.Cells(i, 47).Value

                        ' Column 48 routes column 49 in the same way: kinds "4" to "8" each feed
                        ' one field, and any other kind leaves all five unset.
                        Select Case spdWork_Sheet1.Cells(i, 48).Value
                            Case "7"
                                .BUNKI_ICHIRYOSOKU = spdWork_Sheet1.Cells(i, 49).Value
                            Case "6"
                                .BUNKI_OPEKAISU = spdWork_Sheet1.Cells(i, 49).Value
                            Case "4"
                                .BUNKI_KATARYOGAN = spdWork_Sheet1.Cells(i, 49).Value
                            Case "5"
                                .BUNKI_KATARYOGAWA = spdWork_Sheet1.Cells(i, 49).Value
                            Case "8"
                                .BUNKI_RIHA = spdWork_Sheet1.Cells(i, 49).Value
                        End Select

                        .BUNKI_SUIEN = spdWork_Sheet1.Cells(i, 51).Value

                    End With

                    ' The number of rows returned for the assembled conditions decides which of
                    ' the three branches below completes work row i.
                    DT02 = CA.GetDpcHanteiData("2014", CAModel01, cn)

                    ' For zero rows, the message goes to column 4 and the screen ICD10 code from
                    ' column 22 is copied into column 1. The row therefore still groups and shows
                    ' in the result.
                    Select Case DT02.Rows.Count
                        Case 0
                            spdWork_Sheet1.Cells(i, 4).Value = "**診断群分類が取得できませんでした**"
                            spdWork_Sheet1.Cells(i, 1).Value = spdWork_Sheet1.Cells(i, 22).Value
                        Case 1
                            Dim DtRow0 As DataRow = DT02.Rows(0)
                            setspdHanteiWorkRow(i, DtRow0)
                        Case Else
                            For Each DtRow As DataRow In DT02.Rows
                                ' The eighth character of each candidate's DPCCD is compared with
                                ' the age-type branch value in column 41. The first match fills
                                ' the row and ends the loop, so later matches are ignored.
                                Dim Soudo As String = Mid(DtRow("MST12_CHANGE.DPCCD"), 8, 1)
                                If Soudo = spdWork_Sheet1.Cells(i, 41).Value Then
                                    setspdHanteiWorkRow(i, DtRow)
                                    Exit For
                                End If
                            Next

                            ' An empty column 3 is taken to mean no candidate matched. In VB an
                            ' unset cell (Nothing) also compares equal to String.Empty, so the row
                            ' gets the multiple-groups message and the column 22 code as its
                            ' label.
                            If spdWork_Sheet1.Cells(i, 3).Value = String.Empty Then
                                spdWork_Sheet1.Cells(i, 4).Value = "**診断群分類が複数存在します。重症度等の条件を確認してください**"
                                spdWork_Sheet1.Cells(i, 1).Value = spdWork_Sheet1.Cells(i, 22).Value
                            End If


                    End Select


                Next

                ' Closed as soon as the lookups finish, since the sort and copy below touch only
                ' the sheets. The Finally block disposes it once more.
                cn.Close()
                cn.Dispose()


                'spdWork rkb順に並び替え 同一のものをカウント

                Dim wkSortKey As FarPoint.Win.Spread.SortInfo() = New FarPoint.Win.Spread.SortInfo(0) {}
                ' A single key that sorts column 2 in descending order (the second argument is the
                ' ascending flag). Below it is applied to one block of rows at a time, never to
                ' the whole sheet.
                wkSortKey(0) = New FarPoint.Win.Spread.SortInfo(2, False)


                Dim wkGamenIcd10 As String
                ' The guard keeps the final sort and flag after the loop from addressing row 0 of
                ' an empty sheet. Groups are runs of adjacent rows with equal column 1 values, so
                ' a value that reappears after a different one starts a new group.
                If spdWork_Sheet1.RowCount > 0 Then
                    wkGamenIcd10 = CType(spdWork_Sheet1.Cells(0, 1).Value, String)
                    Dim wkRowFrom As Integer
                    Dim wkRowCount As Integer

                    wkRowFrom = 0
                    wkRowCount = 1
                    Dim row As Integer

                    For row = 1 To spdWork_Sheet1.RowCount - 1
                        ' A change of value closes the previous run. That run is sorted and its
                        ' first row flagged, which after the descending sort is the row with the
                        ' highest column 2 value. For column 1 values A, A, B, rows 0–1 are sorted
                        ' and row 0 is flagged.
                        If Not wkGamenIcd10 = spdWork_Sheet1.Cells(row, 1).Value Then
                            '前回とキーが違う場合 ソート
                            spdWork_Sheet1.SortRows(wkRowFrom, wkRowCount, wkSortKey)
                            spdWork_Sheet1.Cells(wkRowFrom, 60).Value = "1"

                            wkGamenIcd10 = CType(spdWork_Sheet1.Cells(row, 1).Value, String)
                            wkRowFrom = row
                            wkRowCount = 1
                        Else
                            '同じ傷病名ならカウントアップ
                            wkRowCount = wkRowCount + 1

                        End If
                    Next
                    ' The last run has no following change to close it, so it is sorted and
                    ' flagged here after the loop. In the A, A, B example this flags row 2 on its
                    ' own.
                    spdWork_Sheet1.SortRows(wkRowFrom, wkRowCount, wkSortKey)
                    spdWork_Sheet1.Cells(wkRowFrom, 60).Value = "1"
                End If

                '結果出力

                Dim NUM As Integer = 0
                ' Only flagged rows are copied. NUM counts output rows separately from i, so the
                ' result rows are packed with no gaps.
                For i As Integer = 0 To spdWork_Sheet1.RowCount - 1
                    If spdWork_Sheet1.Cells(i, 60).Value = "1" Then

                        rtnspdMain_Sheet1.RowCount = rtnspdMain_Sheet1.RowCount + 1

                        ' Columns 1 to 17 copy across at the same index.
                        rtnspdMain_Sheet1.Cells(NUM, 1).Value = spdWork_Sheet1.Cells(i, 1).Value '傷病名 
                        rtnspdMain_Sheet1.Cells(NUM, 2).Value = spdWork_Sheet1.Cells(i, 2).Value '状態等 
                        rtnspdMain_Sheet1.Cells(NUM, 3).Value = spdWork_Sheet1.Cells(i, 3).Value 'MDC
                        rtnspdMain_Sheet1.Cells(NUM, 4).Value = spdWork_Sheet1.Cells(i, 4).Value '診断群分類
                        rtnspdMain_Sheet1.Cells(NUM, 5).Value = spdWork_Sheet1.Cells(i, 5).Value '在院日数

                        rtnspdMain_Sheet1.Cells(NUM, 6).Value = spdWork_Sheet1.Cells(i, 6).Value '分岐
                        rtnspdMain_Sheet1.Cells(NUM, 7).Value = spdWork_Sheet1.Cells(i, 7).Value '手術等 
                        rtnspdMain_Sheet1.Cells(NUM, 8).Value = spdWork_Sheet1.Cells(i, 8).Value '処置１ 2008以降 Single
                        rtnspdMain_Sheet1.Cells(NUM, 9).Value = spdWork_Sheet1.Cells(i, 9).Value '処置２ 2008以降 Dual


                        rtnspdMain_Sheet1.Cells(NUM, 10).Value = spdWork_Sheet1.Cells(i, 10).Value '転帰 
                        rtnspdMain_Sheet1.Cells(NUM, 11).Value = spdWork_Sheet1.Cells(i, 11).Value '12才未満 

                        rtnspdMain_Sheet1.Cells(NUM, 12).Value = spdWork_Sheet1.Cells(i, 12).Value '妊娠（2013～15年度）
                        rtnspdMain_Sheet1.Cells(NUM, 13).Value = spdWork_Sheet1.Cells(i, 13).Value '胆管（2013～15年度） 

                        rtnspdMain_Sheet1.Cells(NUM, 14).Value = spdWork_Sheet1.Cells(i, 14).Value 'JCS(2011～12年度）
                        rtnspdMain_Sheet1.Cells(NUM, 15).Value = spdWork_Sheet1.Cells(i, 15).Value 'GCS(2010年度以降）
                        rtnspdMain_Sheet1.Cells(NUM, 16).Value = spdWork_Sheet1.Cells(i, 16).Value 'Burnix(2006～12年度)
                        rtnspdMain_Sheet1.Cells(NUM, 17).Value = spdWork_Sheet1.Cells(i, 17).Value 'ＧＡＦ（2008～09年度)
                        ' From here the mapping shifts. Output columns 19 to 21 come from work
                        ' columns 54 to 56, and output columns 22 to 25 come from work columns 18
                        ' to 21. Output column 18 is never written.
                        rtnspdMain_Sheet1.Cells(NUM, 19).Value = spdWork_Sheet1.Cells(i, 54).Value '１．死亡の有無 
                        rtnspdMain_Sheet1.Cells(NUM, 20).Value = spdWork_Sheet1.Cells(i, 55).Value '２．小児の有無 
                        rtnspdMain_Sheet1.Cells(NUM, 21).Value = spdWork_Sheet1.Cells(i, 56).Value '３．短期滞在の有無 
                        rtnspdMain_Sheet1.Cells(NUM, 22).Value = spdWork_Sheet1.Cells(i, 18).Value '４．合併症の有無 
                        rtnspdMain_Sheet1.Cells(NUM, 23).Value = spdWork_Sheet1.Cells(i, 19).Value '５．医療資源を最も投入する傷病名
                        rtnspdMain_Sheet1.Cells(NUM, 24).Value = spdWork_Sheet1.Cells(i, 20).Value '６．医療資源２番目投入の傷病名
                        rtnspdMain_Sheet1.Cells(NUM, 25).Value = spdWork_Sheet1.Cells(i, 21).Value '７．その他の診断群分類

                        NUM = NUM + 1
                    End If
                Next

            Catch ex As Exception
                ' A bare Throw rethrows the original exception with its stack trace intact, and
                ' the Finally block still runs.
                Throw
            Finally
                ' Covers exits that happen before the explicit close above. On the success path
                ' the connection has already been disposed, and this call repeats that.
                If cn IsNot Nothing Then cn.Dispose()
            End Try

        End Sub



#End Region

End Class
