' Works out diagnosis-group classification rows against the 2020 tables and writes them into the
' caller's sheet. The input lists are first expanded into work models. For each model, a set of
' getDpcHantei lookups runs over one shared OleDb connection, and their results are multiplied
' into rows of the form-level scratch sheet spdWork_Sheet1, with input keys in columns 22–38 and
' condition results in columns 39–53. A second pass turns each scratch row into a
' MST12_CHANGEModel key, queries the classification table, and writes either the hit or an error
' message back into the row. A last pass keeps one row per run of equal column-1 values and copies
' it to rtnspdMain_Sheet1.
Imports System.Data.OleDb

Partial Public Class frmMain : Inherits DPCSearchNet.BaseForm

#Region "みみずくセット"
    ''' <summary>
    ''' The string parameters are passed through to the lookups unchanged, except wk_Nyuinmokuteki,
    ''' which is recomputed per row before it is read. The results come back only through
    ''' rtnspdMain_Sheet1, and spdWork_Sheet1 is left holding the full working set.
    ''' </summary>
    Public Sub Mimizuku_btnRun_Click_2020(ByVal listIcd10 As List(Of MAINIcd10Model),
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
                                   ByVal wk_HassyomaeRankingScale As String,
                                   ByVal wk_HaienJyusyoADROP As String,
                                   ByVal wk_HaienJyusyo8 As String,
                                   ByVal wk_NosoccyuHasyo As String,
                                   ByVal wk_ChildPugh As String,
                                   ByVal wk_ConnectionString As String,
                                   ByRef rtnspdMain_Sheet1 As FarPoint.Win.Spread.SheetView)
        ' Declared outside the Try so the Finally block can dispose it even when opening or a
        ' lookup throws.
        Dim dbConnection As OleDbConnection = Nothing
        Try
            Dim wkMainHanteiWorkModelList As List(Of MainHanteiWorkModel)
            ' The output sheet is emptied first, so rows from an earlier run never remain, and
            ' rows are only appended in the final copy loop.
            rtnspdMain_Sheet1.RowCount = 0
            Dim wk_MainIcd10 As String = String.Empty
            Dim wk_MainMDC As String = String.Empty
            Dim wk_MainMDCBunrui As String = String.Empty
            Dim wk_MainKCD As String = String.Empty
            Dim wk_MainSokusu As String = String.Empty
            Dim wk_MainDispose1 As String = String.Empty
            Dim wk_MainDispose2 As String = String.Empty
            Dim wk_MainFukusyobyoIcd10 As String = String.Empty
            ' This data-access object runs the classification query in the second pass; dtDpc
            ' holds each query's result in turn.
            Dim MST12Da As New MST12_CHANGEDA
            Dim dtDpc As New DataTable
            'Worksheetに条件を格納する
            wkMainHanteiWorkModelList = Mimizuku_setHaiteiWorkModel(listIcd10, listOpe, listDispose1,
                                                             listDispose2, listFukusyobyoIcd10)

            '診断したデータをspdWorkに格納
            spdWork_Sheet1.RowCount = 0
            ' One connection is opened for the whole run and handed to every lookup and to the
            ' classification query, so it must stay open until the second pass ends.
            dbConnection = New OleDbConnection(wk_ConnectionString)
            dbConnection.Open()
            ' Each work model is one combination of main diagnosis data built from the input
            ' lists. Its fields are copied into locals so they can be written into every row that
            ' this model produces.
            For Each wkMainHanteiWorkModel As MainHanteiWorkModel In wkMainHanteiWorkModelList
                wk_MainIcd10 = wkMainHanteiWorkModel.GAMEN_ICD10CD
                wk_MainMDC = wkMainHanteiWorkModel.GAMEN_MDC
                wk_MainMDCBunrui = wkMainHanteiWorkModel.GAMEN_MDCBUNRUICD
                wk_MainKCD = wkMainHanteiWorkModel.GAMEN_KCD
                wk_MainSokusu = wkMainHanteiWorkModel.GAMEN_SOKUSU
                wk_MainDispose1 = wkMainHanteiWorkModel.GAMEN_DISPOSE1CD
                wk_MainDispose2 = wkMainHanteiWorkModel.GAMEN_DISPOSE2CD
                wk_MainFukusyobyoIcd10 = wkMainHanteiWorkModel.GAMEN_FUKUSYOBYOICD10

                '年齢等の条件の判定結果を取得する
                Dim wkMST05_NENREITOUModel As New MST05_NENREITOUModel
                ' The returned model carries a condition kind (JYOKENKBN) and a value (RtnValue).
                ' Both are written to columns 40 and 41 and decide which key field is set in the
                ' second pass.
                wkMST05_NENREITOUModel = getDpcHantei_Nenrei(wk_MainMDC, wk_MainMDCBunrui,
                                                                 wk_Age, wk_Ninshinsyusu, wk_Weight, wk_BunbenjiSyukketu,
                                                                 wk_Jcs, wk_Gaf, wk_Burnix, wk_SuienA, wk_SuienB, dbConnection)
                ' For this one group the lookup's RtnValue is replaced by a value built from
                ' wk_NosoccyuHasyo and JCS. Val turns the JCS text into a number, and empty or
                ' non-numeric text becomes 0, so it counts as below 10. Example: wk_NosoccyuHasyo
                ' "1" with JCS "20" gives "3", and with JCS "3" gives "2". Any other
                ' wk_NosoccyuHasyo value, including "2" and "3", gives "0" below 10 and "1"
                ' otherwise.
                If wk_MainMDC = "01" And wk_MainMDCBunrui = "0060" Then '01-0060脳梗塞・一過性脳虚血発作・脳血管疾患等は特別
                    Select Case wk_NosoccyuHasyo
                        Case "1"
                            If Val(wk_Jcs) < 10 Then
                                wkMST05_NENREITOUModel.RtnValue = "2"
                            Else
                                wkMST05_NENREITOUModel.RtnValue = "3"
                            End If
                        Case "2"
                            If Val(wk_Jcs) < 10 Then
                                wkMST05_NENREITOUModel.RtnValue = "0"
                            Else
                                wkMST05_NENREITOUModel.RtnValue = "1"
                            End If
                        Case "3"
                            If Val(wk_Jcs) < 10 Then
                                wkMST05_NENREITOUModel.RtnValue = "0"
                            Else
                                wkMST05_NENREITOUModel.RtnValue = "1"
                            End If
                        Case Else
                            If Val(wk_Jcs) < 10 Then
                                wkMST05_NENREITOUModel.RtnValue = "0"
                            Else
                                wkMST05_NENREITOUModel.RtnValue = "1"
                            End If
                    End Select
                End If
                '手術処置等の条件の判定結果を取得
                Dim wklistMST06_OPEModel As List(Of MST06_OPEModel)
                ' The three lists returned here are multiplied together in the nested loops below.
                ' If any one of them is empty, this work model adds no rows at all.
                wklistMST06_OPEModel = getDpcHantei_Ope(wk_MainMDC, wk_MainMDCBunrui, wk_MainKCD,
                                                             listOpe, dbConnection)
                Dim wklistMST07_DISPOSE1Model As List(Of MST07_DISPOSE1Model)
                wklistMST07_DISPOSE1Model = getDpcHantei_Dispose1(wk_MainMDC, wk_MainMDCBunrui, wk_MainDispose1,
                                                                     listDispose1, dbConnection)
                Dim wklistMST08_DISPOSE2Model As List(Of MST08_DISPOSE2Model)
                wklistMST08_DISPOSE2Model = getDpcHantei_Dispose2(wk_MainMDC, wk_MainMDCBunrui, wk_MainDispose2,
                                                                     listDispose2, dbConnection)
                Dim wkMST09_FUKUSYOBYOModel As New MST09_FUKUSYOBYOModel
                'ICD10を取得したMST09_FUKUSYOBYO　最後の$を取り除く　********************************************
                If wk_MainFukusyobyoIcd10 <> String.Empty AndAlso
                   Mid(wk_MainFukusyobyoIcd10.ToString, Len(wk_MainFukusyobyoIcd10.ToString), 1) = Global.Microsoft.VisualBasic.ChrW(36) Then
                    wk_MainFukusyobyoIcd10 = Mid(wk_MainFukusyobyoIcd10.ToString, 1, Len(wk_MainFukusyobyoIcd10.ToString) - 1)
                End If
                wkMST09_FUKUSYOBYOModel = getDpcHantei_Fukusyobyo(wk_MainMDC, wk_MainMDCBunrui,
                                                                 wk_MainFukusyobyoIcd10, wk_MainKCD, dbConnection)
                Dim wkMST10_JYUSYO1JCSModel As New MST10_JYUSYO1JCSModel
                ' This result and the three that follow are computed once per work model and
                ' repeated on every row that the model produces. Each returns a condition kind
                ' plus a value.
                wkMST10_JYUSYO1JCSModel = getDpcHantei_Jyusyo1Jcs(wk_MainMDC, wk_MainMDCBunrui,
                                                                 wk_Age, wk_Jcs, dbConnection)                         '"10":重症度等分類１
                Dim wkMST10_JYUSYO2OPEModel As New MST10_JYUSYO2OPEModel
                wkMST10_JYUSYO2OPEModel = getDpcHantei_Jyusyo2Ope(wk_MainMDC, wk_MainMDCBunrui,
                                                                 wk_MainSokusu, wk_Tenin, dbConnection)                '"20"
                Dim wkMST10_JYUSYO3SUIENModel As New MST10_JYUSYO3SUIENModel
                wkMST10_JYUSYO3SUIENModel = getDpcHantei_Jyusyo3Suien(wk_MainMDC, wk_MainMDCBunrui,
                                                                 wk_SuienA, wk_SuienB, dbConnection)                   '"30"
                Dim wkMST10_JYUSYO4RankinScaleModel As New MST10_JYUSYO4RankinScaleModel
                wkMST10_JYUSYO4RankinScaleModel = getDpcHantei_Jyusyo4RankingScale(wk_MainMDC, wk_MainMDCBunrui,
                                                                  wk_HassyomaeRankingScale, wk_HaienJyusyoADROP, wk_NosoccyuHasyo, wk_ChildPugh, dbConnection)   '"40"

                ' Every combination of operation, procedure-1 and procedure-2 result becomes its
                ' own row. For example, 2 operation rows × 1 × 3 give 6 rows, all sharing the same
                ' diagnosis keys and condition results.
                For Each wkMST06_OPEModel As MST06_OPEModel In wklistMST06_OPEModel
                    For Each wkMST07_DISPOSE1Model As MST07_DISPOSE1Model In wklistMST07_DISPOSE1Model
                        For Each wkMST08_DISPOSE2Model As MST08_DISPOSE2Model In wklistMST08_DISPOSE2Model
                            ' The row is appended first, so RowCount - 1 is the index of the new
                            ' row for all the writes that follow.
                            spdWork_Sheet1.RowCount = spdWork_Sheet1.RowCount + 1
                            ' Columns 22 to 38 record the inputs that led to this row. Column 22
                            ' is later copied into column 1 when no classification is found.
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 22).Value = wk_MainIcd10
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 23).Value = wk_MainMDC
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 24).Value = wk_MainMDCBunrui
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 25).Value = wk_MainKCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 26).Value = wk_MainSokusu
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 27).Value = wk_MainDispose1
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 28).Value = wk_MainDispose2
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 29).Value = wk_MainFukusyobyoIcd10
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 30).Value = wkMST06_OPEModel.OPE1_KCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 31).Value = wkMST06_OPEModel.OPE2_KCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 32).Value = wkMST06_OPEModel.OPE3_KCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 33).Value = wkMST06_OPEModel.OPE4_KCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 34).Value = wkMST06_OPEModel.OPE5_KCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 35).Value = wkMST07_DISPOSE1Model.DISPOSECD1
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 36).Value = wkMST07_DISPOSE1Model.DISPOSECD2
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 37).Value = wkMST08_DISPOSE2Model.DISPOSECD1
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 38).Value = wkMST08_DISPOSE2Model.DISPOSECD2

                            '1104 入院がん医療の目的　追加　始
                            If wk_MainMDC = "04" And wk_MainMDCBunrui = "0080" Then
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
                            '1104 入院がん医療の目的　追加　終
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 40).Value = wkMST05_NENREITOUModel.JYOKENKBN        '年齢等　条件区分
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 41).Value = wkMST05_NENREITOUModel.RtnValue         '年齢等　値
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 42).Value = wkMST06_OPEModel.RtnValue               '手術
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 43).Value = wkMST07_DISPOSE1Model.RtnValue          '処置1
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 44).Value = wkMST08_DISPOSE2Model.RtnValue          '処置2
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 45).Value = wkMST09_FUKUSYOBYOModel.RtnValue        '付帯病名1～3
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 46).Value = wkMST10_JYUSYO1JCSModel.JYOKENKBN               '重症度10　条件区分
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 47).Value = wkMST10_JYUSYO1JCSModel.RtnValue                '重症度10　値
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 48).Value = wkMST10_JYUSYO2OPEModel.JYOKENKBN               '重症度20　条件区分
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 49).Value = wkMST10_JYUSYO2OPEModel.RtnValue                '重症度20　値
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 50).Value = wkMST10_JYUSYO3SUIENModel.JYOKENKBN            '重症度30　条件区分
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 51).Value = wkMST10_JYUSYO3SUIENModel.RtnValue             '重症度30　値
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 52).Value = wkMST10_JYUSYO4RankinScaleModel.JYOKENKBN      '重症度40　条件区分
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 53).Value = wkMST10_JYUSYO4RankinScaleModel.RtnValue       '重症度40　値

                        Next
                    Next
                Next
            Next

            '診断した診断群分類を取得する *****************************************
            Dim wkMST12_CHANGEModel As MST12_CHANGEModel
            Dim wkMST12_CHANGEModel1 As MST12_CHANGEModel
            ' A fresh key model is built for every scratch row, so no field set for one row
            ' carries over to the next. Fields not matched by any case below keep their defaults.
            For i As Integer = 0 To spdWork_Sheet1.RowCount - 1
                wkMST12_CHANGEModel = New MST12_CHANGEModel
                wkMST12_CHANGEModel1 = New MST12_CHANGEModel
                With wkMST12_CHANGEModel
                    .MDCCD = spdWork_Sheet1.Cells(i, 23).Value
                    .MDCBUNRUICD = spdWork_Sheet1.Cells(i, 24).Value
                    '1104 入院がん医療の目的　追加　始
                    If .MDCCD = "04" And .MDCBUNRUICD = "0080" Then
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
                    '1104 入院がん医療の目的　追加　終
                    Select Case spdWork_Sheet1.Cells(i, 40).Value '年齢等　条件区分
                        Case "1"  '年齢
                            .BUNKI_NENREITOU_NENREI = spdWork_Sheet1.Cells(i, 41).Value
                        Case "6"  '月齢
                            .BUNKI_NENREITOU_GETSUREI = spdWork_Sheet1.Cells(i, 41).Value
                        Case "3"  '体重
                            .BUNKI_NENREITOU_WEIGHT = spdWork_Sheet1.Cells(i, 41).Value
                        Case "2"  'JCS
                            .BUNKI_NENREITOU_JCS = spdWork_Sheet1.Cells(i, 41).Value
                        Case "4"  'burnix
                            .BUNKI_NENREITOU_BURNIX = spdWork_Sheet1.Cells(i, 41).Value
                        Case "5"  'gaf
                            .BUNKI_NENREITOU_GAF = spdWork_Sheet1.Cells(i, 41).Value
                        Case "7"  '妊婦既往妊娠回数
                            .BUNKI_NENREITOU_NINSHINSYUSU = spdWork_Sheet1.Cells(i, 41).Value
                    End Select
                    .BUNKI_OPE = spdWork_Sheet1.Cells(i, 42).Value           '手術
                    .BUNKI_DISPOSE1 = spdWork_Sheet1.Cells(i, 43).Value      '処置1
                    .BUNKI_DISPOSE2 = spdWork_Sheet1.Cells(i, 44).Value      '処置2
                    .BUNKI_FUKUSYOBYO = spdWork_Sheet1.Cells(i, 45).Value    '付帯病名1~3
                    ' Severity results for kinds 10 and 20 are routed the same way, by their kind
                    ' column, to one key field. Unlisted kinds are dropped.
                    Select Case spdWork_Sheet1.Cells(i, 46).Value
                        Case "1"  '重症度年齢
                            .BUNKI_JYUSYONENREI = spdWork_Sheet1.Cells(i, 47).Value
                        Case "2"     '重症度等分類1
                            .BUNKI_JYUSYOJCS = spdWork_Sheet1.Cells(i, 47).Value
                    End Select

                    Select Case spdWork_Sheet1.Cells(i, 48).Value
                        Case "7"
                            .BUNKI_ICHIRYOSOKU = spdWork_Sheet1.Cells(i, 49).Value
                        Case "6" '手術回数
                            .BUNKI_OPEKAISU = spdWork_Sheet1.Cells(i, 49).Value
                        Case "4"
                            .BUNKI_KATARYOGAN = spdWork_Sheet1.Cells(i, 49).Value
                        Case "5"
                            .BUNKI_KATARYOGAWA = spdWork_Sheet1.Cells(i, 49).Value
                        Case "8"
                            .BUNKI_RIHA = spdWork_Sheet1.Cells(i, 49).Value
                    End Select
                    ' The value in column 51 is used without checking its kind in column 50.
                    .BUNKI_SUIEN = spdWork_Sheet1.Cells(i, 51).Value

                    Select Case spdWork_Sheet1.Cells(i, 52).Value
                        Case "11" 'rankinスケール
                            .BUNKI_RANKINSCALE = spdWork_Sheet1.Cells(i, 53).Value
                        Case "12" 'adropスケール
                            .BUNKI_ADROP = spdWork_Sheet1.Cells(i, 53).Value
                    End Select
                    ' The query is run per row with the fixed table set "2020". Its row count
                    ' decides the outcome below.
                    dtDpc = MST12Da.GetDpcHanteiData("2020", wkMST12_CHANGEModel, dbConnection)
                    Select Case dtDpc.Rows.Count
                        ' When nothing is found, column 4 gets the message and column 1 gets the
                        ' ICD10 code from column 22. That keeps the row grouped and shown in the
                        ' final pass.
                        Case 0
                            spdWork_Sheet1.Cells(i, 4).Value = "**診断群分類が取得できませんでした**"
                            spdWork_Sheet1.Cells(i, 1).Value = spdWork_Sheet1.Cells(i, 22).Value
                        Case 1
                            Dim dr As DataRow = dtDpc.Rows(0)
                            setspdHanteiWorkRow(i, dr)
                        Case Else
                            Dim wkType1 As String
                            ' With several candidates, the first whose DPC code has an 8th
                            ' character equal to the age-condition value in column 41 is applied.
                            ' Mid is 1-based, so index 8 is the eighth character. For example, a
                            ' code with "1" there matches column 41 holding "1", and the loop
                            ' stops at that first match.
                            For Each dr As DataRow In dtDpc.Rows
                                wkType1 = Mid(dr("MST12_CHANGE.DPCCD"), 8, 1)
                                If wkType1 = spdWork_Sheet1.Cells(i, 41).Value Then
                                    setspdHanteiWorkRow(i, dr)
                                    Exit For
                                End If
                            Next
                            ' This check relies on column 3 still being empty when no candidate
                            ' was applied. In that case the row is marked with the
                            ' multiple-candidates message instead.
                            If spdWork_Sheet1.Cells(i, 3).Value = String.Empty Then
                                spdWork_Sheet1.Cells(i, 4).Value = "**診断群分類が複数存在します。重症度等の条件を確認してください**"
                                spdWork_Sheet1.Cells(i, 1).Value = spdWork_Sheet1.Cells(i, 22).Value
                            End If
                    End Select
                End With
            Next
            ' The connection is closed here once no more queries are needed. The Finally block
            ' disposes it again on both paths.
            dbConnection.Close()
            dbConnection.Dispose()
            '診断した診断群分類を取得する *****************************************

            'DPC番号＝２のデータを削除する Start******************************************
            Dim sortinfo1(0) As FarPoint.Win.Spread.SortInfo
            ' The sort key is column 2, with the ascending flag set to False.
            sortinfo1(0) = New FarPoint.Win.Spread.SortInfo(2, False)
            Dim dpc_temp As String
            ' Rows are grouped by runs of equal column-1 values in their current order, so equal
            ' values that are not next to each other form separate groups. Each run is sorted on
            ' its own, and its first row after sorting is marked with "1" in column 60. For
            ' example, column-1 values A, A, B sort rows 0–1 and mark row 0, then mark row 2.
            If spdWork_Sheet1.RowCount > 0 Then
                dpc_temp = spdWork_Sheet1.Cells(0, 1).Value
                Dim i_start_work As Integer = 0
                Dim i_count_work As Integer = 1
                For i As Integer = 1 To spdWork_Sheet1.RowCount - 1
                    ' When the value changes, the run that just ended is rows i_start_work to i -
                    ' 1. It is sorted and marked before a new run starts at i.
                    If dpc_temp <> spdWork_Sheet1.Cells(i, 1).Value Then
                        'ソートする
                        spdWork_Sheet1.SortRows(i_start_work, i_count_work, sortinfo1)
                        spdWork_Sheet1.Cells(i_start_work, 60).Value = "1" '番号１を付与
                        dpc_temp = spdWork_Sheet1.Cells(i, 1).Value
                        i_start_work = i
                        i_count_work = 1
                    Else
                        i_count_work = i_count_work + 1
                    End If
                Next
                ' The loop only closes a run when the value changes, so the last run is sorted and
                ' marked here.
                spdWork_Sheet1.SortRows(i_start_work, i_count_work, sortinfo1)
                spdWork_Sheet1.Cells(i_start_work, 60).Value = "1" '番号１を付与
            End If

            ' Only rows marked in column 60 are copied. work_RowNo tracks the output row because
            ' the output sheet was emptied at the start.
            Dim work_RowNo As Integer = 0
            For i As Integer = 0 To spdWork_Sheet1.RowCount - 1
                If spdWork_Sheet1.Cells(i, 60).Value = "1" Then
                    '本体画面に複製
                    rtnspdMain_Sheet1.RowCount = rtnspdMain_Sheet1.RowCount + 1
                    ' Columns 1 to 17 copy across at the same index, and output column 18 is not
                    ' written. Output columns 19 to 21 come from scratch columns 54 to 56, and
                    ' output columns 22 to 25 come from scratch columns 18 to 21.
                    rtnspdMain_Sheet1.Cells(work_RowNo, 1).Value = spdWork_Sheet1.Cells(i, 1).Value '告知番号
                    rtnspdMain_Sheet1.Cells(work_RowNo, 2).Value = spdWork_Sheet1.Cells(i, 2).Value 'CODE
                    rtnspdMain_Sheet1.Cells(work_RowNo, 3).Value = spdWork_Sheet1.Cells(i, 3).Value '診断群分類名称
                    rtnspdMain_Sheet1.Cells(work_RowNo, 4).Value = spdWork_Sheet1.Cells(i, 4).Value 'メッセージ
                    rtnspdMain_Sheet1.Cells(work_RowNo, 5).Value = spdWork_Sheet1.Cells(i, 5).Value
                    rtnspdMain_Sheet1.Cells(work_RowNo, 6).Value = spdWork_Sheet1.Cells(i, 6).Value
                    rtnspdMain_Sheet1.Cells(work_RowNo, 7).Value = spdWork_Sheet1.Cells(i, 7).Value
                    rtnspdMain_Sheet1.Cells(work_RowNo, 8).Value = spdWork_Sheet1.Cells(i, 8).Value '適用開始
                    rtnspdMain_Sheet1.Cells(work_RowNo, 9).Value = spdWork_Sheet1.Cells(i, 9).Value '適用終了
                    rtnspdMain_Sheet1.Cells(work_RowNo, 10).Value = spdWork_Sheet1.Cells(i, 10).Value
                    rtnspdMain_Sheet1.Cells(work_RowNo, 11).Value = spdWork_Sheet1.Cells(i, 11).Value
                    rtnspdMain_Sheet1.Cells(work_RowNo, 12).Value = spdWork_Sheet1.Cells(i, 12).Value
                    rtnspdMain_Sheet1.Cells(work_RowNo, 13).Value = spdWork_Sheet1.Cells(i, 13).Value
                    rtnspdMain_Sheet1.Cells(work_RowNo, 14).Value = spdWork_Sheet1.Cells(i, 14).Value
                    rtnspdMain_Sheet1.Cells(work_RowNo, 15).Value = spdWork_Sheet1.Cells(i, 15).Value
                    rtnspdMain_Sheet1.Cells(work_RowNo, 16).Value = spdWork_Sheet1.Cells(i, 16).Value
                    rtnspdMain_Sheet1.Cells(work_RowNo, 17).Value = spdWork_Sheet1.Cells(i, 17).Value
                    rtnspdMain_Sheet1.Cells(work_RowNo, 19).Value = spdWork_Sheet1.Cells(i, 54).Value
                    rtnspdMain_Sheet1.Cells(work_RowNo, 20).Value = spdWork_Sheet1.Cells(i, 55).Value
                    rtnspdMain_Sheet1.Cells(work_RowNo, 21).Value = spdWork_Sheet1.Cells(i, 56).Value
                    rtnspdMain_Sheet1.Cells(work_RowNo, 22).Value = spdWork_Sheet1.Cells(i, 18).Value 'MEMO
                    rtnspdMain_Sheet1.Cells(work_RowNo, 23).Value = spdWork_Sheet1.Cells(i, 19).Value 'MEMO2
                    rtnspdMain_Sheet1.Cells(work_RowNo, 24).Value = spdWork_Sheet1.Cells(i, 20).Value 'MEMO3
                    rtnspdMain_Sheet1.Cells(work_RowNo, 25).Value = spdWork_Sheet1.Cells(i, 21).Value 'MEMO4
                    work_RowNo = work_RowNo + 1
                End If
            Next
        Catch ex As Exception
            ' The exception is rethrown unchanged, with its stack kept, so the caller sees the
            ' original failure after Finally has run.
            Throw
        Finally
            ' If opening or any lookup throws, the connection is released here. After the normal
            ' close it is disposed a second time, which OleDbConnection allows.
            If dbConnection IsNot Nothing Then
                dbConnection.Dispose()
            End If
        End Try

    End Sub
#End Region

End Class
