' Determines the fiscal 2022 diagnosis-group classification for a set of diagnosis, operation and
' treatment inputs, and writes the chosen rows into the caller's sheet.
' Mimizuku_setHaiteiWorkModel turns the inputs into work models. Each work model goes through the
' getDpcHantei_* lookups, and the cross product of its operation, Dispose1 and Dispose2 candidates
' is staged in spdWork_Sheet1, columns 22 to 53. A second pass builds a MST12_CHANGEModel per
' staged row, asks MST12_CHANGEDA.GetDpcHanteiData for matching 2022 records, and fills the row
' through setspdHanteiWorkRow or with an error message. Rows are then grouped by runs of equal
' column 1 values and each run is sorted on column 2; only the first row of each run is copied to
' rtnspdMain_Sheet1, and one OleDb connection serves every lookup.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits BaseForm

#Region "関数定義"

    '*******************************************************************************
    '機能:2022年度の診断群分類を判定し、結果をシートに設定するメソッド
    '********************************************************************************
    Public Sub Mimizuku_btnRun_Click_2022(ByVal listIcd10 As List(Of MAINIcd10Model),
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

        ' Declared outside Try so that Finally can still dispose the connection when a lookup or
        ' sheet step throws.
        Dim dbMain As OleDb.OleDbConnection = Nothing
        Try
            ' The result sheet is emptied first because rows are later appended by incrementing
            ' RowCount and writing at index j.
            rtnspdMain_Sheet1.RowCount = 0

            Dim rtnIcd10 As String = String.Empty
            Dim rtnMdc As String = String.Empty
            Dim rtnMdcbunruiCd As String = String.Empty
            Dim rtnKCd As String = String.Empty
            Dim rtnSokusu As String = String.Empty
            Dim rtnDispose1Cd As String = String.Empty
            Dim rtnDispose2Cd As String = String.Empty
            Dim rtnFukusyobyoIcd10 As String = String.Empty

            Dim getDpcInfo As New MST12_CHANGEDA
            Dim getDpcInfoList As New DataTable

            ' Each returned work model supplies the screen codes read in the loop below; an empty
            ' list stages no rows, and the result sheet stays empty.
            Dim list As List(Of MainHanteiWorkModel) = Mimizuku_setHaiteiWorkModel(listIcd10, listOpe, listDispose1, listDispose2, listFukusyobyoIcd10)

            ' spdWork_Sheet1 is the staging sheet shared by both passes and the grouping step, so
            ' rows from an earlier run must be cleared or they would be regrouped and copied
            ' again.
            spdWork_Sheet1.RowCount = 0

            ' One connection serves every lookup in both loops below. It is closed after the
            ' last GetDpcHanteiData call, or in Finally if a step fails.
            dbMain = New OleDb.OleDbConnection(wk_ConnectionString)
            'ＤＢコネクション接続
            dbMain.Open()

            ' First pass: run every per-branch lookup for this work model, then stage one row per
            ' candidate combination.
            For Each wk As MainHanteiWorkModel In list
                rtnIcd10 = wk.GAMEN_ICD10CD
                rtnMdc = wk.GAMEN_MDC
                rtnMdcbunruiCd = wk.GAMEN_MDCBUNRUICD
                rtnKCd = wk.GAMEN_KCD
                rtnSokusu = wk.GAMEN_SOKUSU
                rtnDispose1Cd = wk.GAMEN_DISPOSE1CD                   '手術等３
                rtnDispose2Cd = wk.GAMEN_DISPOSE2CD                   '手術等４
                rtnFukusyobyoIcd10 = wk.GAMEN_FUKUSYOBYOICD10

                '年齢・・・列0
                Dim getNenrei As New MST05_NENREITOUModel
                ' The returned JYOKENKBN says which condition kind RtnValue holds, and the second
                ' pass uses that kind to choose the MST12_CHANGEModel field that receives the
                ' value.
                getNenrei = getDpcHantei_Nenrei(rtnMdc, rtnMdcbunruiCd, wk_Age, wk_Ninshinsyusu, wk_Weight, wk_BunbenjiSyukketu, wk_Jcs, wk_Gaf, wk_Burnix, wk_SuienA, wk_SuienB, dbMain)

                '神経筋NCSで衝撃の発現が中等度の神経筋以上の機能障害の場合もJCSで判定する
                If rtnMdc = "01" AndAlso rtnMdcbunruiCd = "0060" Then
                    ' For MDC 01 / 0060 only RtnValue is overridden from the JCS value, and
                    ' JYOKENKBN stays as the lookup returned it. Val reads the leading number, so
                    ' an empty or non-numeric wk_Jcs counts as 0 and takes the below-10 branch.
                    Select Case wk_NosoccyuHasyo
                        ' Severity "1" maps to "2"/"3", while every other value maps to "0"/"1".
                        ' For example, wk_Jcs "30" gives Val 30, which is not below 10, so
                        ' RtnValue becomes "3" here and "1" in the other cases.
                        Case "1"
                            'GCS(E+V+M)15〜13点か12〜3点以下の場合
                            '100列目が「７」の場合が「GCS（E＋V＋M）15〜13点」
                            '100列目が「８」の場合が「GCS（E＋V＋M）12〜3点以下」
                            If Val(wk_Jcs) < 10 Then
                                'GCS(E+V+M)12〜3点以下
                                getNenrei.RtnValue = "2"
                            Else
                                'GCS(E+V+M)15〜13点
                                getNenrei.RtnValue = "3"
                            End If
                        Case "2"
                            'GCS(E+V+M)15〜13点か12〜9点の場合
                            '100列目が「７」の場合が「GCS（E＋V＋M）15〜13点」
                            '100列目が「６」の場合が「GCS（E＋V＋M）10〜3点以下」
                            If Val(wk_Jcs) < 10 Then
                                'GCS(E+V+M)12〜3点以下
                                getNenrei.RtnValue = "0"
                            Else
                                'GCS(E+V+M)15〜13点
                                getNenrei.RtnValue = "1"
                            End If
                        Case "3"
                            'GCS(E+V+M)15〜13点か10〜9点の場合
                            '100列目が「６」の場合が「GCS（E＋V＋M）10〜3点以下」
                            '100列目が「５」の場合が「GCS（E＋V＋M）10〜9点」
                            If Val(wk_Jcs) < 10 Then
                                getNenrei.RtnValue = "0"
                            Else
                                getNenrei.RtnValue = "1"
                            End If
                        ' Any value other than "1", "2" or "3", including an empty string, uses
                        ' the same "0"/"1" split as cases "2" and "3".
                        Case Else
                            'GCS(E+V+M)15〜13点か12〜3点以下の場合
                            '上と同じ
                            If Val(wk_Jcs) < 10 Then
                                'GCS(E+V+M)12〜3点以下
                                getNenrei.RtnValue = "0"
                            Else
                                'GCS(E+V+M)15〜13点
                                getNenrei.RtnValue = "1"
                            End If
                    End Select
                End If

                '手術等の内容・・・列1
                Dim getOpeList As List(Of MST06_OPEModel) =
         getDpcHantei_Ope(rtnMdc, rtnMdcbunruiCd, rtnKCd, listOpe, dbMain)

                '放射線治療・・・列2
                Dim getDispose1List As List(Of MST07_DISPOSE1Model) =
                    getDpcHantei_Dispose1(rtnMdc, rtnMdcbunruiCd, rtnDispose1Cd, listDispose1, dbMain)

                '肺移植の識別・・・列3
                Dim getDispose2List As List(Of MST08_DISPOSE2Model) =
                    getDpcHantei_Dispose2(rtnMdc, rtnMdcbunruiCd, rtnDispose2Cd, listDispose2, dbMain)

                '副傷病名の内容・・・列4
                Dim getFukusyobyo As New MST09_FUKUSYOBYOModel
                ' The comorbidity string may end in a "$" separator, and one trailing "$" is
                ' removed before the lookup. An empty string skips this and is passed on
                ' unchanged.
                If rtnFukusyobyoIcd10 <> String.Empty Then
                    '最後の$を削除の必要あり

                    If Mid(rtnFukusyobyoIcd10.ToString, Len(rtnFukusyobyoIcd10.ToString), 1) = "$" Then
                        ' Mid is 1-based, so this keeps characters 1 to Len-1; for example
                        ' "A123$B456$" becomes "A123$B456". Only a single trailing "$" is
                        ' stripped.
                        rtnFukusyobyoIcd10 = Mid(rtnFukusyobyoIcd10.ToString, 1, Len(rtnFukusyobyoIcd10.ToString) - 1)
                    End If
                End If

                ' The cleaned string is both what is sent here and what is staged in column 29, so
                ' the two agree.
                getFukusyobyo = getDpcHantei_Fukusyobyo(rtnMdc, rtnMdcbunruiCd, rtnFukusyobyoIcd10, rtnKCd, dbMain)

                '入院時意識レベル・・・列5
                Dim getJyusyo1Jcs As New MST10_JYUSYO1JCSModel
                getJyusyo1Jcs = getDpcHantei_Jyusyo1Jcs(rtnMdc, rtnMdcbunruiCd, wk_Age, wk_Jcs, dbMain)

                '医療資源を最も投入した傷病名の内容・・・列6
                Dim getJyusyo2Ope As New MST10_JYUSYO2OPEModel
                getJyusyo2Ope = getDpcHantei_Jyusyo2Ope(rtnMdc, rtnMdcbunruiCd, rtnSokusu, wk_Tenin, dbMain)

                '気管挿管・陽圧人工呼吸・・・列7
                Dim getJyusyo3Suien As New MST10_JYUSYO3SUIENModel
                getJyusyo3Suien = getDpcHantei_Jyusyo3Suien(rtnMdc, rtnMdcbunruiCd, wk_SuienA, wk_SuienB, dbMain)

                'ADROP・中毒老年スケール・・・列8
                Dim getJyusyo4RankinScale As New MST10_JYUSYO4RankinScaleModel
                ' The four severity lookups run once per work model, and their results are copied
                ' unchanged into every row staged by the combination loop below.
                getJyusyo4RankinScale = getDpcHantei_Jyusyo4RankingScale(rtnMdc, rtnMdcbunruiCd, wk_HassyomaeRankingScale, wk_HaienJyusyoADROP, wk_NosoccyuHasyo, wk_ChildPugh, dbMain)

                ' Stages the cross product of the three candidate lists. With 2 operation
                ' candidates, 1 Dispose1 and 3 Dispose2 this adds 2 x 1 x 3 = 6 rows; if any list
                ' is empty, nothing is staged for this work model.
                For Each getOpe As MST06_OPEModel In getOpeList
                    For Each getDispose1 As MST07_DISPOSE1Model In getDispose1List
                        For Each getDispose2 As MST08_DISPOSE2Model In getDispose2List
                            ' RowCount grows by one before the writes, so RowCount - 1 is the new
                            ' row's index. Columns 22 to 29 repeat the work model's screen codes
                            ' on each combination row.
                            spdWork_Sheet1.RowCount += 1
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 22).Value = rtnIcd10
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 23).Value = rtnMdc
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 24).Value = rtnMdcbunruiCd
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 25).Value = rtnKCd
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 26).Value = rtnSokusu
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 27).Value = rtnDispose1Cd
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 28).Value = rtnDispose2Cd
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 29).Value = rtnFukusyobyoIcd10
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 30).Value = getOpe.OPE1_KCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 31).Value = getOpe.OPE2_KCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 32).Value = getOpe.OPE3_KCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 33).Value = getOpe.OPE4_KCD
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 34).Value = getOpe.OPE5_KCD

                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 35).Value = getDispose1.DISPOSECD1
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 36).Value = getDispose1.DISPOSECD2

                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 37).Value = getDispose2.DISPOSECD1
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 38).Value = getDispose2.DISPOSECD2
                            ' The admission-purpose class is set here for column 39 and recomputed
                            ' by the same rules in the second pass, where it goes into the lookup
                            ' model. Under Option Strict Off, wk_Age < 15 converts the string to a
                            ' number at run time, so wk_Age must hold a number whenever this
                            ' branch is reached.
                            If rtnMdc = "04" AndAlso rtnMdcbunruiCd = "0080" Then
                                'MDC04「循環器系の疾患」
                                '   II 中分類「急性心筋梗塞」区（100列目が「５」の中分類の傷病の場合）
                                '       入院の目的・・・列９
                                If wk_Age < 15 Then
                                    '年齢（入院時）が１５歳未満である場合は区分１とする。
                                    wk_Nyuinmokuteki = "1"
                                Else
                                    ' At 15 or older, only wk_HaienJyusyo8 "5" gives class "1";
                                    ' for example, age "40" with "3" gives "0".
                                    Select Case wk_HaienJyusyo8
                                        Case "5"
                                            '患者の分類（34.陽圧換気開始）に対応する値
                                            'が教育又は緩和の目的のために入院した者以外の者
                                            '区分１とする。
                                            wk_Nyuinmokuteki = "1"
                                        Case Else
                                            '区分０とする。
                                            wk_Nyuinmokuteki = "0"
                                    End Select
                                End If
                            Else
                                ' Any other MDC pair leaves the admission purpose empty.
                                ' wk_Nyuinmokuteki is ByVal, so reassigning it never reaches the
                                ' caller.
                                wk_Nyuinmokuteki = String.Empty
                            End If
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 39).Value = wk_Nyuinmokuteki


                            ' Columns 40/41 hold the age-type condition kind and value. The second
                            ' pass uses column 41 both as a model field and as the character
                            ' matched against DPC codes.
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 40).Value = getNenrei.JYOKENKBN             '年齢条件区分
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 41).Value = getNenrei.RtnValue              '年齢等

                            ' Columns 42 to 53 hold the branch values. Pairs 46/47, 48/49, 50/51
                            ' and 52/53 are a kind plus a value, decoded by Select Case in the
                            ' second pass.
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 42).Value = getOpe.RtnValue                       '分岐：手術等
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 43).Value = getDispose1.RtnValue                  '分岐：放射線治療　①②
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 44).Value = getDispose2.RtnValue                  '分岐：同種死後　心死後 肺移植術
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 45).Value = getFukusyobyo.RtnValue          '分岐：副傷病名

                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 46).Value = getJyusyo1Jcs.JYOKENKBN          '入院時意識レベル区分
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 47).Value = getJyusyo1Jcs.RtnValue            '入院時意識レベル

                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 48).Value = getJyusyo2Ope.JYOKENKBN          '医療資源を最も投入した傷病名の内容条件区分
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 49).Value = getJyusyo2Ope.RtnValue            '医療資源を最も投入した傷病名の内容条件

                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 50).Value = getJyusyo3Suien.JYOKENKBN        '気管挿管・陽圧人工呼吸条件区分
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 51).Value = getJyusyo3Suien.RtnValue          '気管挿管・陽圧人工呼吸条件

                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 52).Value = getJyusyo4RankinScale.JYOKENKBN          'ADROP・中毒老年スケール条件区分
                            spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 53).Value = getJyusyo4RankinScale.RtnValue            'ADROP・中毒老年スケール条

                        Next
                    Next
                Next


            Next

            ' Second pass: each staged row is looked up on its own. The outcome is written back
            ' into the same row, either through setspdHanteiWorkRow or as an error message in
            ' column 4 with the ICD10 code in column 1.
            For i As Integer = 0 To spdWork_Sheet1.RowCount - 1
                'この年度の診断群分類情報をメモリに入れる
                Dim getDpcInfoModel As New MST12_CHANGEModel
                Dim setKikan As New MST12_CHANGEModel
                ' A fresh model is built per row, so fields not set by the Select Case branches
                ' below keep their defaults instead of carrying over from the previous row.
                With getDpcInfoModel
                    .MDCCD = spdWork_Sheet1.Cells(i, 23).Value
                    .MDCBUNRUICD = spdWork_Sheet1.Cells(i, 24).Value
                    '入院の目的（年齢・項目  年齢（入院時）が１５歳未満である
                    '場合は区分１とする。）
                    If .MDCCD = "04" AndAlso
                        .MDCBUNRUICD = "0080" Then
                        'MDC04「循環器系の疾患」
                        '   II 中分類「急性心筋梗塞」区（100列目が「５」の中分類の傷病の場合）
                        '       入院の目的・・・列９
                        If wk_Age < 15 Then
                            '年齢（入院時）が１５歳未満である場合は区分１とする。
                            wk_Nyuinmokuteki = "1"
                        Else
                            Select Case wk_HaienJyusyo8
                                Case "5"
                                    '患者の分類（34.陽圧換気開始）に対応する値
                                    'が教育又は緩和の目的のために入院した者以外の者
                                    '区分１とする。
                                    wk_Nyuinmokuteki = "1"
                                Case Else
                                    '区分０とする。
                                    wk_Nyuinmokuteki = "0"
                            End Select
                        End If
                    Else
                        wk_Nyuinmokuteki = String.Empty
                    End If
                    .BUNKI_NYUINMOKUTEKI = wk_Nyuinmokuteki
                    ' Column 40 decides which single NENREITOU field receives column 41. A kind
                    ' not listed here, including empty, sets no age-type field, and the lookup
                    ' runs without one.
                    Select Case spdWork_Sheet1.Cells(i, 40).Value
                        '値が２通り存在する列を確認
                        '年齢/月齢/BMI/GCSの値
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
                        Case "7"
                            .BUNKI_NENREITOU_NINSHINSYUSU = spdWork_Sheet1.Cells(i, 41).Value
                        Case "8"
                            .BUNKI_NENREITOU_BUNBENJISYUKKETU = spdWork_Sheet1.Cells(i, 41).Value
                    End Select

                    '手術・・・列43

                    .BUNKI_OPE = spdWork_Sheet1.Cells(i, 42).Value

                    '放射線（１）・・・列56

                    .BUNKI_DISPOSE1 = spdWork_Sheet1.Cells(i, 43).Value

                    '放射線（２）・・・列57
                    .BUNKI_DISPOSE2 = spdWork_Sheet1.Cells(i, 44).Value

                    '副傷病名・・・列61
                    .BUNKI_FUKUSYOBYO = spdWork_Sheet1.Cells(i, 45).Value

                    ' Kind "1" in column 46 fills the admission-age field and kind "2" the JCS
                    ' field; any other kind leaves both unset.
                    Select Case spdWork_Sheet1.Cells(i, 46).Value
                        '入院時意識レベル区分
                        '入院時年齢・・・列62
                        '年齢/月齢/BMI/GCSの値
                        Case "1"
                            .BUNKI_JYUSYONENREI = spdWork_Sheet1.Cells(i, 47).Value
                        '入院時意識レベル（JCS）・・・列63
                        Case "2"
                            .BUNKI_JYUSYOJCS = spdWork_Sheet1.Cells(i, 47).Value
                    End Select

                    ' Column 48's kind routes column 49 to one of six fields, and the value is
                    ' dropped for kinds not listed.
                    Select Case spdWork_Sheet1.Cells(i, 48).Value
                        '医療資源を最も投入した傷病名
                        '造影剤使用見直し後の手術コード・・・列90
                        Case "7"
                            .BUNKI_ICHIRYOSOKU = spdWork_Sheet1.Cells(i, 49).Value

                        Case "6"
                            '手術の区分（１～５）・・・列91
                            .BUNKI_OPEKAISU = spdWork_Sheet1.Cells(i, 49).Value

                        Case "4"
                            '入院契機となった傷病の発症時の行われる処置等 
                            '経管栄養・・・列67
                            .BUNKI_KATARYOGAN = spdWork_Sheet1.Cells(i, 49).Value
                        Case "5"
                            '入院契機となった傷病の発症時の行われる処置等 人工肺の使用
                            '経腸栄養・・・列68
                            .BUNKI_KATARYOGAWA = spdWork_Sheet1.Cells(i, 49).Value
                        Case "8"
                            '入院契機となった傷病の発症時の行われる処置等
                            '人工肺の使用・・・列86
                            '離床・・・列92
                            .BUNKI_RIHA = spdWork_Sheet1.Cells(i, 49).Value
                        Case "13"
                            '介護保険要支援・要介護度(医科診療報)・・・列79
                            .BUNKI_TENIN = spdWork_Sheet1.Cells(i, 49).Value
                    End Select
                    '気管挿管・陽圧人工呼吸・・・列94
                    .BUNKI_SUIEN = spdWork_Sheet1.Cells(i, 51).Value

                    ' Column 51 is sent as BUNKI_SUIEN whatever the kind in column 50. Column 53,
                    ' by contrast, is used only for kind "11" (Rankin scale field) or "12" (ADROP
                    ' field).
                    Select Case spdWork_Sheet1.Cells(i, 52).Value
                        '入院時意識レベル区分
                        'ランキンスケール（3点）・・・列93
                        Case "11"
                            .BUNKI_RANKINSCALE = spdWork_Sheet1.Cells(i, 53).Value
                        'ADROP（0～8点）・・・列95
                        Case "12"
                            .BUNKI_ADROP = spdWork_Sheet1.Cells(i, 53).Value
                    End Select

                    Dim existDpcCD As String

                    '年度 > 診断群分類名
                    getDpcInfoList = getDpcInfo.GetDpcHanteiData("2022", getDpcInfoModel, dbMain)

                    ' The number of records returned decides the outcome: none, exactly one, or
                    ' several that must be narrowed down.
                    Select Case getDpcInfoList.Rows.Count
                        Case 0
                            '該当なし
                            spdWork_Sheet1.Cells(i, 4).Value = "**診断群分類が取得できませんでした**"

                            ' Column 1 gets the ICD10 code from column 22 so the failed row still
                            ' carries a grouping key for the key-break step below.
                            spdWork_Sheet1.Cells(i, 1).Value = spdWork_Sheet1.Cells(i, 22).Value

                        Case 1
                            '分岐が年齢なしの場合（該当１件）
                            Dim getDpcInfoRow As DataRow
                            getDpcInfoRow = getDpcInfoList.Rows(0)
                            setspdHanteiWorkRow(i, getDpcInfoRow)
                        ' Several matches are narrowed by comparing character 8 of each DPCCD with
                        ' the age-type value in column 41. For example, with column 41 "1", the
                        ' first code whose 8th character is "1" is taken, and Exit For stops the
                        ' search there.
                        Case Else
                            '該当は複数レコードがヒットする場合の処理
                            For Each getDpcInfoRow As DataRow In getDpcInfoList.Rows
                                '診断群分類コードの８文字目を確認する
                                existDpcCD = Mid(getDpcInfoRow.Item("MST12_CHANGE.DPCCD"), 8, 1)
                                '一致すればその１レコードをセットする
                                If existDpcCD = spdWork_Sheet1.Cells(i, 41).Value Then
                                    setspdHanteiWorkRow(i, getDpcInfoRow)
                                    Exit For '強制break;
                                End If
                            Next
                            '８文字目とシートの一文字がどれも一致しない場合、
                            '発生するデータ不備
                            If spdWork_Sheet1.Cells(i, 3).Value = String.Empty Then
                                ' A still-empty column 3 is taken to mean that no candidate
                                ' matched. The row then gets the multiple-candidates message, and
                                ' column 22's ICD10 code goes into column 1.
                                spdWork_Sheet1.Cells(i, 4).Value = "**診断群分類が複数存在します。重症度等の条件を確認してください**"

                                spdWork_Sheet1.Cells(i, 1).Value = spdWork_Sheet1.Cells(i, 22).Value
                            End If


                    End Select

                End With

            Next

            ' ＤＢコネクションクローズ
            dbMain.Close()
            'コネクションのリソースを開放
            dbMain.Dispose()

            ' SortInfo on column 2 with the ascending flag False sorts each group in descending
            ' order, so the flagged first row of a group holds its largest column 2 value.
            Dim SortColumn2(0) As FarPoint.Win.Spread.SortInfo
            SortColumn2(0) = New FarPoint.Win.Spread.SortInfo(2, False)

            ' Groups are runs of consecutive rows with equal column 1 values: datBefor is the
            ' run's first row and datHantei its length. Equal keys separated by a different key
            ' form separate groups.
            If spdWork_Sheet1.RowCount > 0 Then
                Dim strBefor As String = spdWork_Sheet1.Cells(0, 1).Value
                Dim datBefor As Integer = 0
                Dim datHantei As Integer = 1

                For i As Integer = 1 To spdWork_Sheet1.RowCount - 1
                    ' On a key break, sort and flag the run that just ended, then start a new run
                    ' at row i with length 1.
                    If strBefor <> spdWork_Sheet1.Cells(i, 1).Value Then
                        'キーブレイク

                        'ブレイクまでの行をソート

                        spdWork_Sheet1.SortRows(datBefor, datHantei, SortColumn2)
                        'フラグを入れる
                        spdWork_Sheet1.Cells(datBefor, 60).Value = "1"
                        strBefor = spdWork_Sheet1.Cells(i, 1).Value
                        datBefor = i
                        datHantei = 1
                    Else
                        datHantei = datHantei + 1
                    End If
                Next

                ' The last run never meets a key break inside the loop, so it is sorted and
                ' flagged here. For example, keys A, A, B give runs (0, 2) and (2, 1), and rows 0
                ' and 2 are flagged.
                spdWork_Sheet1.SortRows(datBefor, datHantei, SortColumn2)
                spdWork_Sheet1.Cells(datBefor, 60).Value = "1"
            End If

            ' j counts rows written to the result sheet, so flagged rows are packed without gaps.
            Dim j As Integer = 0

            For i As Integer = 0 To spdWork_Sheet1.RowCount - 1
                ' Only the first row of each run carries the flag, so the result sheet gets one
                ' row per run.
                If spdWork_Sheet1.Cells(i, 60).Value = "1" Then
                    rtnspdMain_Sheet1.RowCount += 1

                    rtnspdMain_Sheet1.Cells(j, 1).Value = spdWork_Sheet1.Cells(i, 1).Value   '変換
                    rtnspdMain_Sheet1.Cells(j, 2).Value = spdWork_Sheet1.Cells(i, 2).Value   '再入院
                    rtnspdMain_Sheet1.Cells(j, 3).Value = spdWork_Sheet1.Cells(i, 3).Value    'コード
                    rtnspdMain_Sheet1.Cells(j, 4).Value = spdWork_Sheet1.Cells(i, 4).Value      '傷病名
                    rtnspdMain_Sheet1.Cells(j, 5).Value = spdWork_Sheet1.Cells(i, 5).Value    '手術
                    rtnspdMain_Sheet1.Cells(j, 6).Value = spdWork_Sheet1.Cells(i, 6).Value    '手術（２）
                    rtnspdMain_Sheet1.Cells(j, 7).Value = spdWork_Sheet1.Cells(i, 7).Value    '手術（３）

                    rtnspdMain_Sheet1.Cells(j, 8).Value = spdWork_Sheet1.Cells(i, 8).Value   '放射線（１）
                    rtnspdMain_Sheet1.Cells(j, 9).Value = spdWork_Sheet1.Cells(i, 9).Value    '放射線（２）

                    rtnspdMain_Sheet1.Cells(j, 10).Value = spdWork_Sheet1.Cells(i, 10).Value  '移植1
                    rtnspdMain_Sheet1.Cells(j, 11).Value = spdWork_Sheet1.Cells(i, 11).Value  '移植2

                    rtnspdMain_Sheet1.Cells(j, 12).Value = spdWork_Sheet1.Cells(i, 12).Value '副傷病名

                    rtnspdMain_Sheet1.Cells(j, 13).Value = spdWork_Sheet1.Cells(i, 13).Value '入院時意識条件区分
                    rtnspdMain_Sheet1.Cells(j, 14).Value = spdWork_Sheet1.Cells(i, 14).Value '入院時意識

                    rtnspdMain_Sheet1.Cells(j, 15).Value = spdWork_Sheet1.Cells(i, 15).Value '資源傷病名区分
                    rtnspdMain_Sheet1.Cells(j, 16).Value = spdWork_Sheet1.Cells(i, 16).Value '資源傷病名

                    rtnspdMain_Sheet1.Cells(j, 17).Value = spdWork_Sheet1.Cells(i, 17).Value 'NO. 分岐
                    ' Result columns 19 to 21 come from work columns 54 to 56, and 22 to 25 from
                    ' 18 to 21; result column 18 is not written.
                    rtnspdMain_Sheet1.Cells(j, 19).Value = spdWork_Sheet1.Cells(i, 54).Value '年齢等　  分岐
                    rtnspdMain_Sheet1.Cells(j, 20).Value = spdWork_Sheet1.Cells(i, 55).Value   '手術（１）分岐
                    rtnspdMain_Sheet1.Cells(j, 21).Value = spdWork_Sheet1.Cells(i, 56).Value   '資源別傷病名分岐
                    rtnspdMain_Sheet1.Cells(j, 22).Value = spdWork_Sheet1.Cells(i, 18).Value  '回復期（発症日）
                    rtnspdMain_Sheet1.Cells(j, 23).Value = spdWork_Sheet1.Cells(i, 19).Value '回復期（発症年）
                    rtnspdMain_Sheet1.Cells(j, 24).Value = spdWork_Sheet1.Cells(i, 20).Value '回復期
                    rtnspdMain_Sheet1.Cells(j, 25).Value = spdWork_Sheet1.Cells(i, 21).Value '肺炎（器具関連）の確認

                    j = j + 1
                End If
            Next

            ' Exit Sub still passes through Finally before the method returns.
            Exit Sub

        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its stack trace. Both sheets
            ' keep whatever rows were written before the failure.
            Throw
        Finally
            ' The connection is disposed on every exit path once it has been created, including
            ' when Open or a lookup throws.
            If dbMain IsNot Nothing Then
                dbMain.Dispose()
            End If
        End Try


    End Sub

#End Region
End Class
