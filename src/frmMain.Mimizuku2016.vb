' Works out the DPC diagnosis group (2016 table) for each candidate combination of diagnosis,
' operation and treatment codes, and returns one best row per group into the caller's spreadsheet.
' Mimizuku_setHaiteiWorkModel expands the screen inputs into candidate models, and the
' getDpcHantei_* lookups turn each candidate into branch codes and branch results over one shared
' OleDb connection. Those are written to the form-level work sheet spdWork_Sheet1, where each row
' is resolved through MST12_CHANGEDA.GetDpcHanteiData. Each run of rows with the same column 1
' value is then sorted on column 2, and only its first row is copied out. The work sheet is
' cleared and rebuilt on every call, so its contents are valid only after this method finishes.
Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports DPCSearchNet.DPC
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Runtime.InteropServices


Partial Public Class frmMain
    Inherits BaseForm

    ''' <summary>
    ''' Patient attributes arrive as strings and are passed to the lookup helpers unchanged, apart
    ''' from the numeric checks made here. wk_Nyuinmokuteki is ByVal, so the values computed for it
    ''' below never reach the caller. rtnspdMain_Sheet1 is emptied first and then receives only the
    ''' winning rows.
    ''' </summary>
    Public Sub Mimizuku_btnRun_Click_2016(ByVal listIcd10 As List(Of MAINIcd10Model), _
                                       ByVal listOpe As List(Of MAINOpeModel), _
                                       ByVal listDispose1 As List(Of MAINDispose1Model), _
                                       ByVal listDispose2 As List(Of MAINDispose2Model), _
                                       ByVal listFukusyobyoIcd10 As List(Of String), _
                                       ByVal wk_Age As String, _
                                       ByVal wk_Ninshinsyusu As String, _
                                       ByVal wk_Weight As String, _
                                       ByVal wk_BunbenjiSyukketu As String, _
                                       ByVal wk_Tenin As String, _
                                       ByVal wk_Jcs As String, _
                                       ByVal wk_Gaf As String, _
                                       ByVal wk_Burnix As String, _
                                       ByVal wk_SuienA As String, _
                                       ByVal wk_SuienB As String, _
                                       ByVal wk_Nyuinmokuteki As String, _
                                       ByVal wk_HassyomaeRankingScale As String, _
                                       ByVal wk_HaienJyusyoADROP As String, _
                                       ByVal wk_HaienJyusyo8 As String, _
                                       ByVal wk_NosoccyuHasyo As String, _
                                       ByVal wk_ChildPugh As String, _
                                       ByVal wk_ConnectionString As String, _
                                       ByRef rtnspdMain_Sheet1 As FarPoint.Win.Spread.SheetView)

        Dim wk_ICD10 As String = String.Empty
        Dim wk_MDC As String = String.Empty
        Dim wk_MDCBUNRUI As String = String.Empty
        Dim wk_KCD As String = String.Empty
        Dim wk_Sokusu As String = String.Empty
        Dim wk_Dispose1 As String = String.Empty
        Dim wk_Dispose2 As String = String.Empty
        Dim wk_Fukusyobyo As String = String.Empty
        ' One data-access instance serves every GetDpcHanteiData call in the resolution loop.
        Dim MST12_CHANGEDA As New MST12_CHANGEDA
        Dim data As New DataTable
        Dim oleCon As OleDb.OleDbConnection = Nothing
        Try
            ' The output sheet is reset before any work, so a failure part-way leaves it empty or
            ' partly filled rather than holding stale results.
            rtnspdMain_Sheet1.RowCount = 0

            ' Each returned model is one candidate combination; its GAMEN_* fields feed every
            ' lookup in the loop below.
            Dim listHantei As List(Of MainHanteiWorkModel) = Mimizuku_setHaiteiWorkModel(listIcd10, listOpe, listDispose1, listDispose2, listFukusyobyoIcd10)

            ' spdWork_Sheet1 is shared form state, so rows from an earlier run must be cleared
            ' before new ones are appended.
            spdWork_Sheet1.RowCount = 0

            ' A single connection is opened once and passed to every lookup and to
            ' GetDpcHanteiData, then closed after the resolution loop.
            oleCon = New OleDb.OleDbConnection(wk_ConnectionString)
            oleCon.Open()

            ' Each candidate adds as many work rows as the product of its operation, treatment-1
            ' and treatment-2 result counts.
            For Each model As MainHanteiWorkModel In listHantei
                wk_ICD10 = model.GAMEN_ICD10CD
                wk_MDC = model.GAMEN_MDC
                wk_MDCBUNRUI = model.GAMEN_MDCBUNRUICD
                wk_KCD = model.GAMEN_KCD
                wk_Sokusu = model.GAMEN_SOKUSU
                wk_Dispose1 = model.GAMEN_DISPOSE1CD
                wk_Dispose2 = model.GAMEN_DISPOSE2CD
                wk_Fukusyobyo = model.GAMEN_FUKUSYOBYOICD10

                Dim MST05_NENREIMODEL As New MST05_NENREITOUModel
                ' Returns both a condition code (JYOKENKBN) and a branch result (RtnValue) for the
                ' age-type branch; both are stored in columns 40 and 41.
                MST05_NENREIMODEL = getDpcHantei_Nenrei(wk_MDC, wk_MDCBUNRUI, wk_Age, wk_Ninshinsyusu, _
                                                        wk_Weight, wk_BunbenjiSyukketu, wk_Jcs, wk_Gaf, _
                                                        wk_Burnix, wk_SuienA, wk_SuienB, oleCon)

                ' For MDC 01 / 0060 the age-type branch result is replaced by one derived from
                ' wk_NosoccyuHasyo and the JCS value. Val reads only the leading number, and an
                ' empty string gives 0. For example, with NosoccyuHasyo "1" and JCS "20" the
                ' result is "3", and with JCS "" it is "2". Every other NosoccyuHasyo value gives
                ' "0" below 10 and "1" from 10 up.
                If wk_MDC = "01" AndAlso wk_MDCBUNRUI = "0060" Then
                    Select Case wk_NosoccyuHasyo
                        Case "1"
                            If Val(wk_Jcs) < 10 Then
                                MST05_NENREIMODEL.RtnValue = "2"
                            Else
                                MST05_NENREIMODEL.RtnValue = "3"
                            End If
                        Case "2"
                            If Val(wk_Jcs) < 10 Then
                                MST05_NENREIMODEL.RtnValue = "0"
                            Else
                                MST05_NENREIMODEL.RtnValue = "1"
                            End If
                        Case "3"
                            If Val(wk_Jcs) < 10 Then
                                MST05_NENREIMODEL.RtnValue = "0"
                            Else
                                MST05_NENREIMODEL.RtnValue = "1"
                            End If
                        Case Else
                            If Val(wk_Jcs) < 10 Then
                                MST05_NENREIMODEL.RtnValue = "0"
                            Else
                                MST05_NENREIMODEL.RtnValue = "1"
                            End If
                    End Select
                End If

                ' Each of the three lookups returns a list. An empty list means the nested loops
                ' below add no work rows for this candidate.
                Dim MST06_OPEModels As List(Of MST06_OPEModel) = getDpcHantei_Ope(wk_MDC, wk_MDCBUNRUI, _
                                                                                  wk_KCD, listOpe, oleCon)

                Dim MST07_DISPOSE1Models As List(Of MST07_DISPOSE1Model) = getDpcHantei_Dispose1(wk_MDC, wk_MDCBUNRUI, _
                                                                                                wk_Dispose1, _
                                                                                                listDispose1, oleCon)
                Dim MST08_DISPOSE2Models As List(Of MST08_DISPOSE2Model) = getDpcHantei_Dispose2(wk_MDC, wk_MDCBUNRUI, _
                                                                                                wk_Dispose2, _
                                                                                                listDispose2, oleCon)

                Dim MST09_FUKUSYOBYOModel As New MST09_FUKUSYOBYOModel
                ' A trailing "$" is dropped before the comorbidity lookup, so "I10$" becomes
                ' "I10". The stripped value is also the one written to column 29.
                If wk_Fukusyobyo <> String.Empty AndAlso Mid(wk_Fukusyobyo.ToString, Len(wk_Fukusyobyo.ToString), 1) = "$" Then
                    wk_Fukusyobyo = Mid(wk_Fukusyobyo.ToString, 1, Len(wk_Fukusyobyo.ToString) - 1)
                End If
                ' The comorbidity lookup also receives the candidate's procedure code, wk_KCD.
                MST09_FUKUSYOBYOModel = getDpcHantei_Fukusyobyo(wk_MDC, wk_MDCBUNRUI, wk_Fukusyobyo, _
                                                                wk_KCD, oleCon)

                Dim MST10_JYUSYO1JCSModel As New MST10_JYUSYO1JCSModel
                ' The four severity lookups each return a condition code and a result, and these
                ' fill the column pairs 46/47, 48/49, 50/51 and 52/53.
                MST10_JYUSYO1JCSModel = getDpcHantei_Jyusyo1Jcs(wk_MDC, wk_MDCBUNRUI, _
                                                                wk_Age, wk_Jcs, oleCon)

                Dim MST10_JYUSYO2OPEModel As New MST10_JYUSYO2OPEModel
                MST10_JYUSYO2OPEModel = getDpcHantei_Jyusyo2Ope(wk_MDC, wk_MDCBUNRUI, _
                                                                wk_Sokusu, wk_Tenin, oleCon)

                Dim MST10_JYUSYO3SUIENModel As New MST10_JYUSYO3SUIENModel
                MST10_JYUSYO3SUIENModel = getDpcHantei_Jyusyo3Suien(wk_MDC, wk_MDCBUNRUI, _
                                                                    wk_SuienA, wk_SuienB, oleCon)

                Dim MST10_JYUSYO4RankinScaleModel As New MST10_JYUSYO4RankinScaleModel
                MST10_JYUSYO4RankinScaleModel = getDpcHantei_Jyusyo4RankingScale(wk_MDC, wk_MDCBUNRUI, _
                                                                                 wk_HassyomaeRankingScale, wk_HaienJyusyoADROP, wk_NosoccyuHasyo, wk_ChildPugh, oleCon)


                ' This loop writes the full cross product. For example, 2 operation results × 1
                ' treatment-1 result × 3 treatment-2 results gives 6 work rows, all sharing the
                ' candidate's inputs and single-valued results.
                For Each MST06_OPEModel In MST06_OPEModels
                    For Each MST07_DISPOSE1Model In MST07_DISPOSE1Models
                        For Each MST08_DISPOSE2Model In MST08_DISPOSE2Models
                            spdWork_Sheet1.RowCount += 1

                            ' Columns 22–38 hold the candidate's inputs and the matched operation
                            ' and treatment codes, and column 22 later serves as the fallback
                            ' group label in column 1.
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 22).Value = wk_ICD10
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 23).Value = wk_MDC
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 24).Value = wk_MDCBUNRUI
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 25).Value = wk_KCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 26).Value = wk_Sokusu
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 27).Value = wk_Dispose1
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 28).Value = wk_Dispose2
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 29).Value = wk_Fukusyobyo
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 30).Value = MST06_OPEModel.OPE1_KCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 31).Value = MST06_OPEModel.OPE2_KCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 32).Value = MST06_OPEModel.OPE3_KCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 33).Value = MST06_OPEModel.OPE4_KCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 34).Value = MST06_OPEModel.OPE5_KCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 35).Value = MST07_DISPOSE1Model.DISPOSECD1
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 36).Value = MST07_DISPOSE1Model.DISPOSECD2
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 37).Value = MST08_DISPOSE2Model.DISPOSECD1
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 38).Value = MST08_DISPOSE2Model.DISPOSECD2

                            ' For MDC 04 / 0080 the admission-purpose branch is "1" when the age
                            ' is under 15 or HaienJyusyo8 is "5", and "0" otherwise. wk_Age is a
                            ' string compared numerically with 15. Every other group gets an empty
                            ' value.
                            If wk_MDC = "04" AndAlso wk_MDCBUNRUI = "0080" Then
                                If wk_Age < 15 Then
                                    wk_Nyuinmokuteki = "1"
                                Else
                                    Select Case wk_HaienJyusyo8
                                        Case "5"
                                            wk_Nyuinmokuteki = "1"
                                        Case Else
                                            wk_Nyuinmokuteki = "0"
                                    End Select
                                End If
                            Else
                                wk_Nyuinmokuteki = String.Empty
                            End If
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 39).Value = wk_Nyuinmokuteki
                            ' Columns 40–53 hold condition-code/result pairs; the resolution loop
                            ' reads each condition code to decide which search field receives the
                            ' result.
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 40).Value = MST05_NENREIMODEL.JYOKENKBN
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 41).Value = MST05_NENREIMODEL.RtnValue
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 42).Value = MST06_OPEModel.RtnValue
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 43).Value = MST07_DISPOSE1Model.RtnValue
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 44).Value = MST08_DISPOSE2Model.RtnValue
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 45).Value = MST09_FUKUSYOBYOModel.RtnValue
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 46).Value = MST10_JYUSYO1JCSModel.JYOKENKBN
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 47).Value = MST10_JYUSYO1JCSModel.RtnValue
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 48).Value = MST10_JYUSYO2OPEModel.JYOKENKBN
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 49).Value = MST10_JYUSYO2OPEModel.RtnValue
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 50).Value = MST10_JYUSYO3SUIENModel.JYOKENKBN
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 51).Value = MST10_JYUSYO3SUIENModel.RtnValue
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 52).Value = MST10_JYUSYO4RankinScaleModel.JYOKENKBN
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 53).Value = MST10_JYUSYO4RankinScaleModel.RtnValue
                        Next
                    Next
                Next
            Next

            ' Second pass: each work row is turned into an MST12_CHANGEModel search key, and the
            ' matching diagnosis group is written back into the same row.
            For i As Integer = 0 To spdWork_Sheet1.RowCount - 1
                Dim MST12_CHANGE As New MST12_CHANGEModel
                Dim MST12_CHANGE_OUT As New MST12_CHANGEModel
                With MST12_CHANGE
                    .MDCCD = spdWork_Sheet1.Cells(i, 23).Value
                    .MDCBUNRUICD = spdWork_Sheet1.Cells(i, 24).Value
                    ' The admission-purpose value is recomputed from the row's own MDC columns
                    ' with the same rule used for column 39, because wk_Nyuinmokuteki still holds
                    ' whatever the last written row left in it.
                    If .MDCCD = "04" AndAlso .MDCBUNRUICD = "0080" Then
                        If wk_Age < 15 Then
                            wk_Nyuinmokuteki = "1"
                        Else
                            Select Case wk_HaienJyusyo8
                                Case "5"
                                    wk_Nyuinmokuteki = "1"
                                Case Else
                                    wk_Nyuinmokuteki = "0"
                            End Select
                        End If
                    Else
                        wk_Nyuinmokuteki = String.Empty
                    End If
                    .BUNKI_NYUINMOKUTEKI = wk_Nyuinmokuteki

                    ' The column 40 code chooses which age-type field gets the column 41 result.
                    ' For example, code "3" puts it in BUNKI_NENREITOU_WEIGHT. An unlisted code
                    ' leaves all six fields unset.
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

                    ' Only codes "1" and "2" map the first severity result; any other code leaves
                    ' both fields unset.
                    Select Case spdWork_Sheet1.Cells(i, 46).Value
                        Case "1"
                            .BUNKI_JYUSYONENREI = spdWork_Sheet1.Cells(i, 47).Value
                        Case "2"
                            .BUNKI_JYUSYOJCS = spdWork_Sheet1.Cells(i, 47).Value
                    End Select

                    ' The second severity result goes to one of five fields by code 4–8; other
                    ' codes set nothing.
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
                    ' The third severity result is used directly, without checking its condition
                    ' code in column 50.
                    .BUNKI_SUIEN = spdWork_Sheet1.Cells(i, 51).Value

                    ' The fourth severity result goes to the Rankin-scale field for code "11" or
                    ' the A-DROP field for code "12".
                    Select Case spdWork_Sheet1.Cells(i, 52).Value
                        Case "11"
                            .BUNKI_RANKINSCALE = spdWork_Sheet1.Cells(i, 53).Value
                        Case "12"
                            .BUNKI_ADROP = spdWork_Sheet1.Cells(i, 53).Value
                    End Select

                    ' The search is fixed to the "2016" table set and reuses the open connection.
                    data = MST12_CHANGEDA.GetDpcHanteiData("2016", MST12_CHANGE, oleCon)

                    ' The number of matching rows decides the outcome: none gives an error row,
                    ' exactly one is taken as is, and several are narrowed by the age-type result.
                    Select Case data.Rows.Count
                        Case 0
                            ' On no match, column 4 carries the message and column 1 gets the
                            ' diagnosis code from column 22. The row therefore still forms its own
                            ' group and can reach the output.
                            spdWork_Sheet1.Cells(i, 4).Value = "**診断群分類が取得できませんでした**"
                            spdWork_Sheet1.Cells(i, 1).Value = spdWork_Sheet1.Cells(i, 22).Value
                            Continue For
                        Case 1
                            ' Continue For skips the ambiguity check below, so that check runs
                            ' only for the multi-row case.
                            setspdHanteiWorkRow(i, data.Rows(0))
                            Continue For
                        Case Else
                            ' With several candidates, the first row whose DPCCD has the column 41
                            ' result as its 8th character is taken; later matches are ignored.
                            For Each rows As DataRow In data.Rows
                                ' Mid is 1-based, so for a DPCCD of "ABCDEFGHIJ" kensa is "H". A
                                ' code shorter than 8 characters gives an empty string.
                                Dim kensa As String = Mid(CType(rows("MST12_CHANGE.DPCCD"), String), 8, 1)
                                If kensa = spdWork_Sheet1.Cells(i, 41).Value Then
                                    setspdHanteiWorkRow(i, rows)
                                    Exit For
                                End If
                            Next
                    End Select

                    ' An empty column 3 here means no candidate row matched the age-type result.
                    ' The row is then flagged as ambiguous and labelled with its diagnosis code,
                    ' like the no-match case.
                    If spdWork_Sheet1.Cells(i, 3).Value = String.Empty Then
                        spdWork_Sheet1.Cells(i, 4).Value = "**診断群分類が複数存在します。重症度等の条件を確認してください**"
                        spdWork_Sheet1.Cells(i, 1).Value = spdWork_Sheet1.Cells(i, 22).Value
                    End If
                End With
            Next
            ' The connection is closed as soon as database work ends; the sorting and copying
            ' below use only the sheets.
            oleCon.Close()
            oleCon.Dispose()

            ' SortInfo(2, False) sorts on column 2 in descending order, so the largest value in
            ' each group comes first.
            Dim SortOrder(0) As SortInfo
            SortOrder(0) = New SortInfo(2, False)

            ' Groups are runs of consecutive rows with equal column 1 values, not all rows sharing
            ' a value. For example, labels A, A, B, A form three groups, and each group's first
            ' row is marked.
            If spdWork_Sheet1.RowCount > 0 Then
                Dim wk_Group As String = spdWork_Sheet1.Cells(0, 1).Value
                Dim wk_index As Integer = 0
                Dim wk_count As Integer = 1
                ' Each time the label changes, the finished run is sorted in place and its first
                ' row is marked in column 60. The scan then starts counting the next run from row
                ' ri.
                For ri As Integer = 1 To spdWork_Sheet1.RowCount - 1
                    If wk_Group <> spdWork_Sheet1.Cells(ri, 1).Value Then
                        ' Sorting only within a run does not move rows across run boundaries, so
                        ' the saved indexes stay valid.
                        spdWork_Sheet1.SortRows(wk_index, wk_count, SortOrder)
                        spdWork_Sheet1.Cells(wk_index, 60).Value = "1"

                        wk_Group = spdWork_Sheet1.Cells(ri, 1).Value
                        wk_index = ri
                        wk_count = 1
                    Else
                        wk_count += 1
                    End If
                Next

                ' The last run never meets a label change inside the loop, so it is sorted and
                ' marked here.
                spdWork_Sheet1.SortRows(wk_index, wk_count, SortOrder)
                spdWork_Sheet1.Cells(wk_index, 60).Value = "1"
            End If

            ' wk_SPDindex is the next output row; it grows in step with rtnspdMain_Sheet1.RowCount
            ' because the output sheet was emptied at the start.
            Dim wk_SPDindex As Integer = 0
            For i As Integer = 0 To spdWork_Sheet1.RowCount - 1
                ' Only rows marked "1" are copied, giving one row per group.
                If spdWork_Sheet1.Cells(i, 60).Value = "1" Then
                    rtnspdMain_Sheet1.RowCount += 1
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 1).Value = spdWork_Sheet1.Cells(i, 1).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 2).Value = spdWork_Sheet1.Cells(i, 2).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 3).Value = spdWork_Sheet1.Cells(i, 3).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 4).Value = spdWork_Sheet1.Cells(i, 4).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 5).Value = spdWork_Sheet1.Cells(i, 5).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 6).Value = spdWork_Sheet1.Cells(i, 6).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 7).Value = spdWork_Sheet1.Cells(i, 7).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 8).Value = spdWork_Sheet1.Cells(i, 8).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 9).Value = spdWork_Sheet1.Cells(i, 9).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 10).Value = spdWork_Sheet1.Cells(i, 10).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 11).Value = spdWork_Sheet1.Cells(i, 11).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 12).Value = spdWork_Sheet1.Cells(i, 12).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 13).Value = spdWork_Sheet1.Cells(i, 13).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 14).Value = spdWork_Sheet1.Cells(i, 14).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 15).Value = spdWork_Sheet1.Cells(i, 15).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 16).Value = spdWork_Sheet1.Cells(i, 16).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 17).Value = spdWork_Sheet1.Cells(i, 17).Value
                    ' Work columns 54–56 go to output columns 19–21, and work columns 18–21 shift
                    ' to 22–25; output column 18 is left unset.
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 19).Value = spdWork_Sheet1.Cells(i, 54).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 20).Value = spdWork_Sheet1.Cells(i, 55).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 21).Value = spdWork_Sheet1.Cells(i, 56).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 22).Value = spdWork_Sheet1.Cells(i, 18).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 23).Value = spdWork_Sheet1.Cells(i, 19).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 24).Value = spdWork_Sheet1.Cells(i, 20).Value
                    rtnspdMain_Sheet1.Cells(wk_SPDindex, 25).Value = spdWork_Sheet1.Cells(i, 21).Value
                    wk_SPDindex += 1
                End If
            Next

        Catch ex As Exception
            ' Throw without an argument rethrows with the original stack trace. The caller sees
            ' the failure while the Finally block still releases the connection.
            Throw
        Finally
            ' This covers an exception thrown before the explicit close. On the normal path the
            ' connection has already been closed and disposed.
            If oleCon IsNot Nothing Then
                oleCon.Dispose()
            End If
        End Try

    End Sub

End Class
