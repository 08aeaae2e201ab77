' Builds the work grid of candidate diagnosis-group rows from the ICD10, operation and procedure
' lists, then looks up a diagnosis group for each row and sorts the result. setHaiteiWorkModel
' first expands the inputs into patterns. For each pattern, the getDpcHantei_* lookups read master
' rows over one shared OleDb connection, and every combination of the returned operation, same-day
' and non-same-day procedure entries becomes one spread row. A second pass reads the
' classification columns back from each row into an MST12_CHANGEModel, queries GetDpcHanteiData
' and hands a single match to setspdHanteiWorkRow. Finally, rows are sorted by column 2 descending
' within each run of equal column 1 values, and several branches compare the txtMDBVersion text as
' strings.
Imports Common

Partial Public Class frmMain
    Inherits BaseForm

#Region " privateメソッド "

    ''' <summary>
    ''' Returns False only when the user declines the long-search confirmation; otherwise it returns
    ''' True after filling spdWork_Sheet1, and any exception is rethrown to the caller. The screen
    ''' fields are read once, before the loops, so every pattern uses the same age, weight, JCS and
    ''' other patient values.
    ''' </summary>
    Private Function setspdWorkHantei(ByVal listIcd10 As List(Of MAINIcd10Model), ByVal listOpe As List(Of MAINOpeModel), ByVal listDispose1 As List(Of MAINDispose1Model), ByVal listDispose2 As List(Of MAINDispose2Model)) As Boolean

        Try

            'Spread出力の変数初期化
            Dim txt5_Age As String = String.Empty '年齢
            Dim txt5_Ninshinsyusu As String = String.Empty '妊娠週数
            Dim txt5_Weight As String = String.Empty '体重
            Dim txt5_BunbenjiSyukketu As String = String.Empty '分娩時出血
            Dim txt5_Tenin As String = String.Empty '転院
            Dim txt5_Jcs As String = String.Empty '意識レベル
            Dim txt5_Gaf As String = String.Empty 'GAF
            Dim txt5_Burnx As String = String.Empty 'バーンズ
            Dim txt5_Suien1 As String = String.Empty
            Dim txt5_Suien2 As String = String.Empty
            ' Holds the admission-purpose value written to column 39 and used again in the second
            ' pass; it is recomputed for every row, so no value carries over from the previous
            ' row.
            Dim ikashugokyu As String = String.Empty

            Dim txt5_RankinScao As String = String.Empty '発症前ランキングスケール
            Dim txt5_ADROP As String = String.Empty 'ADROP
            Dim txt5_HaienJyusyo8 As String = String.Empty '肺炎重症度コード
            Dim txt5_NosoccyuHasyo As String = String.Empty '脳卒中発症後の状態
            Dim txt5_ChildPugh As String = String.Empty 'チャイルドプグショア分類

            Dim txt5_Icd10 As String = String.Empty 'ICD10
            Dim txt5_Mdc As String = String.Empty 'MDC
            Dim txt5_MdcBunrui As String = String.Empty 'MDC分類
            Dim txt5_Kcd As String = String.Empty 'K Code
            Dim txt5_Sokusu As String = String.Empty '測定値
            Dim txt5_Dispose1 As String = String.Empty '同日処置コード
            Dim txt5_Dispose2 As String = String.Empty '非同日処置コード
            Dim txt5_FukusyobyoIcd10 As String = String.Empty '副傷病

            ' The data access object is used only in the second pass, and dtHanteiData is replaced
            ' by each row's query result.
            Dim da As New MST12_CHANGEDA
            Dim dtHanteiData As New DataTable

            ' When chkMonth is checked, txtAge holds months and is converted to years: 18 becomes
            ' 18 / 12 = 1.5, rounded to 2 decimal places by Utility.Round. A non-numeric txtAge
            ' makes CType throw, which ends the method through the rethrow.
            If Me.chkMonth.CheckState = CheckState.Checked Then
                Dim tmpAge As Decimal

                tmpAge = CType(Me.txtAge.Text, Decimal)
                Dim tmpAgeRound As String = Utility.Round(tmpAge / 12, 2)

                txt5_Age = tmpAgeRound
            Else
                ' Otherwise the age text is used exactly as typed, including an empty string.
                txt5_Age = Me.txtAge.Text
            End If


            txt5_Ninshinsyusu = Me.txtNinshinsyusu.Text

            txt5_Weight = Me.txtWeight.Text
            txt5_BunbenjiSyukketu = Me.txtBunbenjiSyukketu.Text  '分娩時出血
            txt5_Tenin = "-1"
            ' Only "1" or "0" reaches the severity-2 lookup, depending on chkTenin.
            If chkTenin.Checked Then
                txt5_Tenin = "1"
            Else
                txt5_Tenin = "0"
            End If


            txt5_Jcs = Me.txtJcs.Text
            txt5_Gaf = Me.txtGaf.Text

            txt5_Burnx = Me.txtBurnix.Text
            ' txtSuien is split into its first and second characters; Mid returns an empty string
            ' for a position past the end, so the text "1" gives Suien1 "1" and an empty Suien2.
            txt5_Suien1 = Mid(Me.txtSuien.Text, 1, 1)
            txt5_Suien2 = Mid(Me.txtSuien.Text, 2, 1)

            ' These four fields feed the severity-4 lookup; txtNosoccyuHasyo is also read directly
            ' in the MDC 01 / 0060 override below.
            txt5_RankinScao = Me.txtHassyomaeRankingScale.Text
            txt5_ADROP = Me.txtHaienJyusyoADROP.Text
            txt5_HaienJyusyo8 = Me.txtHaienJyusyo8.Text
            txt5_NosoccyuHasyo = Me.txtNosoccyuHasyo.Text
            txt5_ChildPugh = Me.txtChildPugh.Text


            Dim listHanteiWork As List(Of MainHanteiWorkModel) = Me.setHaiteiWorkModel(listIcd10, listOpe, listDispose1, listDispose2)
            ' Above 1000 patterns the user is asked whether to continue. Answering No returns
            ' False before the spread is cleared, so the previous result stays on screen.
            If listHanteiWork.Count > 1000 Then
                If MsgUtility.ShowConfirmMessageYesNo(Me, listHanteiWork.Count & "件のパターンを検索します。※時間がかかる場合があります" & vbCrLf & "処理を中断する場合は「いいえ」を選択してください。", "継続確認メッセージ") = Windows.Forms.DialogResult.No Then
                    Return False
                End If
            End If

            'プログレスバーの設定
            BarRun.Maximum = listHanteiWork.Count
            ' The maximum set here is the pattern count. It is replaced with the output row count
            ' before the second pass, which is the only place PerformStep runs.
            BarRun.Value = 0
            BarRun.Step = 1

            ' Clearing the sheet matters because rows are appended by incrementing RowCount and
            ' addressed as RowCount - 1.
            spdWork_Sheet1.RowCount = 0


            'マスタ参照用コネクション
            Dim cnHantei As New OleDb.OleDbConnection
            ' One connection serves all master lookups in both passes; the Finally block closes
            ' and disposes it even when a lookup throws.
            cnHantei = MdbAccess.CreateConnection
            cnHantei.Open()
            Try

                For Each hantei In listHanteiWork

                    ' Each pattern overwrites the per-pattern values, while the patient values
                    ' read above stay the same for every pattern.
                    txt5_Icd10 = hantei.GAMEN_ICD10CD
                    txt5_Mdc = hantei.GAMEN_MDC
                    txt5_MdcBunrui = hantei.GAMEN_MDCBUNRUICD
                    txt5_Kcd = hantei.GAMEN_KCD
                    txt5_Sokusu = hantei.GAMEN_SOKUSU
                    txt5_Dispose1 = hantei.GAMEN_DISPOSE1CD
                    txt5_Dispose2 = hantei.GAMEN_DISPOSE2CD
                    txt5_FukusyobyoIcd10 = hantei.GAMEN_FUKUSYOBYOICD10

                    '項目「年齢等」マスタ参照
                    Dim mst5_NenreiTou As New MST05_NENREITOUModel

                    mst5_NenreiTou = getDpcHantei_Nenrei(txt5_Mdc, txt5_MdcBunrui, txt5_Age, txt5_Ninshinsyusu, txt5_Weight, txt5_BunbenjiSyukketu, txt5_Jcs, txt5_Gaf, txt5_Burnx, txt5_Suien1, txt5_Suien2, cnHantei)

                    ' For versions from "2016" up to but not including "2024", MDC 01 / 0060
                    ' replaces the master's age-etc classification number with one derived from
                    ' txtNosoccyuHasyo and JCS. The versions are compared as strings, so "2020"
                    ' qualifies and "2024" does not. Val of an empty or non-numeric JCS is 0,
                    ' which counts as below 10.
                    If Me.txtMDBVersion.Text >= "2016" AndAlso Me.txtMDBVersion.Text < "2024" Then
                        If txt5_Mdc = "01" AndAlso txt5_MdcBunrui = "0060" Then
                            Select Case Me.txtNosoccyuHasyo.Text
                                ' Example: state "1" with JCS "20" gives "3", and with JCS "3"
                                ' gives "2". States "2", "3" and any other value all give "0"
                                ' below JCS 10 and "1" otherwise.
                                Case "1"
                                    If Val(txt5_Jcs) < 10 Then
                                        mst5_NenreiTou.RtnValue = "2"
                                    Else
                                        mst5_NenreiTou.RtnValue = "3"
                                    End If
                                Case "2"
                                    If Val(txt5_Jcs) < 10 Then
                                        mst5_NenreiTou.RtnValue = "0"
                                    Else
                                        mst5_NenreiTou.RtnValue = "1"
                                    End If
                                Case "3"
                                    If Val(txt5_Jcs) < 10 Then
                                        mst5_NenreiTou.RtnValue = "0"
                                    Else
                                        mst5_NenreiTou.RtnValue = "1"
                                    End If
                                Case Else
                                    If Val(txt5_Jcs) < 10 Then
                                        mst5_NenreiTou.RtnValue = "0"
                                    Else
                                        mst5_NenreiTou.RtnValue = "1"
                                    End If
                            End Select
                        End If
                    End If


                    ' Each lookup returns a list, and the rows written below are their Cartesian
                    ' product, so an empty list yields no rows at all for this pattern.
                    Dim listMST6_OPE As List(Of MST06_OPEModel) = getDpcHantei_Ope(txt5_Mdc, txt5_MdcBunrui, txt5_Kcd, listOpe, cnHantei)
                    Dim listMST7_DISPOSE1 As List(Of MST07_DISPOSE1Model) = getDpcHantei_Dispose1(txt5_Mdc, txt5_MdcBunrui, txt5_Dispose1, listDispose1, cnHantei)
                    Dim listMST8_DISPOSE2 As List(Of MST08_DISPOSE2Model) = getDpcHantei_Dispose2(txt5_Mdc, txt5_MdcBunrui, txt5_Dispose2, listDispose2, cnHantei)

                    '項目「副傷病」マスタ参照
                    Dim mst9_FukusyobyO As New MST09_FUKUSYOBYOModel
                    ' A trailing "$" (Chr(36)) is removed before the lookup, so "ABC$" becomes
                    ' "ABC". The stripped value is also what column 29 shows.
                    If txt5_FukusyobyoIcd10 <> String.Empty Then
                        If Mid(txt5_FukusyobyoIcd10.ToString, Len(txt5_FukusyobyoIcd10.ToString), 1) = Chr(36) Then
                            txt5_FukusyobyoIcd10 = Mid(txt5_FukusyobyoIcd10.ToString, 1, Len(txt5_FukusyobyoIcd10.ToString) - 1)
                        End If
                    End If
                    mst9_FukusyobyO = getDpcHantei_Fukusyobyo(txt5_Mdc, txt5_MdcBunrui, txt5_FukusyobyoIcd10, txt5_Kcd, cnHantei)

                    '重症度.1 年齢・JCS
                    Dim mst10_Jyusyo1Jcs As New MST10_JYUSYO1JCSModel
                    mst10_Jyusyo1Jcs = getDpcHantei_Jyusyo1Jcs(txt5_Mdc, txt5_MdcBunrui, txt5_Age, txt5_Jcs, cnHantei)

                    '重症度.2 手術・処置等
                    Dim mst10_Jyusyo2Ope As New MST10_JYUSYO2OPEModel
                    mst10_Jyusyo2Ope = getDpcHantei_Jyusyo2Ope(txt5_Mdc, txt5_MdcBunrui, txt5_Sokusu, txt5_Tenin, cnHantei)


                    '重症度.３
                    Dim mst10_Jyusyo3Suien As New MST10_JYUSYO3SUIENModel
                    mst10_Jyusyo3Suien = getDpcHantei_Jyusyo3Suien(txt5_Mdc, txt5_MdcBunrui, txt5_Suien1, txt5_Suien2, cnHantei)

                    '画面項目（発症前ランキングスケール、ADROP、脳卒中発症後の状態、チャイルドプグショア分類）
                    Dim mst10_Jyusyo4RankinScale As New MST10_JYUSYO4RankinScaleModel
                    ' Below "2016" this lookup is skipped and the model keeps its New defaults;
                    ' columns 52 and 53 are also left unwritten for those versions.
                    If txtMDBVersion.Text >= "2016" Then
                        mst10_Jyusyo4RankinScale = getDpcHantei_Jyusyo4RankingScale(txt5_Mdc, txt5_MdcBunrui, txt5_RankinScao, txt5_ADROP, txt5_NosoccyuHasyo, txt5_ChildPugh, cnHantei)
                    End If

                    ' Example: 2 operation rows, 3 same-day rows and 1 non-same-day row produce 2
                    ' × 3 × 1 = 6 spread rows. Each of them repeats the pattern values in columns
                    ' 22 to 29 and the single-result lookups in columns 40 to 53.
                    For Each mst5_Ope As MST06_OPEModel In listMST6_OPE
                        For Each mst6_Dispose As MST07_DISPOSE1Model In listMST7_DISPOSE1
                            For Each mst7_Dispose As MST08_DISPOSE2Model In listMST8_DISPOSE2
                                'スプレッドに出力

                                spdWork_Sheet1.RowCount = spdWork_Sheet1.RowCount + 1
                                ' Columns 22 to 53 hold inputs and classification numbers that the
                                ' second pass reads back by index, so their positions must stay in
                                ' step with the indexes used there.
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 22).Value = txt5_Icd10 'ICD10
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 23).Value = txt5_Mdc 'MDC
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 24).Value = txt5_MdcBunrui 'MDC分類
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 25).Value = txt5_Kcd 'K Code
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 26).Value = txt5_Sokusu '測定値
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 27).Value = txt5_Dispose1 '同日処置1
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 28).Value = txt5_Dispose2 '非同日処置1
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 29).Value = txt5_FukusyobyoIcd10 '副傷病
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 30).Value = mst5_Ope.OPE1_KCD 'OPE1
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 31).Value = mst5_Ope.OPE2_KCD 'OPE2
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 32).Value = mst5_Ope.OPE3_KCD 'OPE3
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 33).Value = mst5_Ope.OPE4_KCD 'OPE4
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 34).Value = mst5_Ope.OPE5_KCD 'OPE5
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 35).Value = mst6_Dispose.DISPOSECD1 '同日処置コード1
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 36).Value = mst6_Dispose.DISPOSECD2 '同日処置コード2
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 37).Value = mst7_Dispose.DISPOSECD1 '非同日処置コード1
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 38).Value = mst7_Dispose.DISPOSECD2 '非同日処置コード2
                                ' Versions below "2016" take the admission purpose from txtNyuin
                                ' as typed. From "2016", only MDC 04 / 0080 gets a value: age
                                ' under 15 gives "1"; otherwise txtHaienJyusyo8 "5" gives "2" from
                                ' "2024" and "1" before it, and anything else gives "0". Other
                                ' MDCs get an empty string, and CType throws if txt5_Age is not
                                ' numeric.
                                If txtMDBVersion.Text < "2016" Then
                                    ikashugokyu = txtNyuin.Text
                                ElseIf txt5_Mdc = "04" AndAlso txt5_MdcBunrui = "0080" Then
                                    If CType(txt5_Age, Double) < 15 Then
                                        ikashugokyu = "1"
                                    Else
                                        Select Case Me.txtHaienJyusyo8.Text
                                            Case "5"
                                                If txtMDBVersion.Text >= "2024" Then
                                                    ikashugokyu = "2"
                                                Else
                                                    ikashugokyu = "1"
                                                End If
                                            Case Else
                                                ikashugokyu = "0"
                                        End Select
                                    End If

                                Else
                                    ikashugokyu = String.Empty
                                End If
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 39).Value = ikashugokyu '入院目的
                                ' Each condition-division column is paired with the classification
                                ' number in the next column; the second pass uses the division to
                                ' decide which query field receives that number.
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 40).Value = mst5_NenreiTou.JYOKENKBN '年齢等適用条件区分
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 41).Value = mst5_NenreiTou.RtnValue '年齢等適用分類番号
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 42).Value = mst5_Ope.RtnValue '手術適用分類番号
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 43).Value = mst6_Dispose.RtnValue '同日処置等適用分類番号
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 44).Value = mst7_Dispose.RtnValue '非同日処置等適用分類番号
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 45).Value = mst9_FukusyobyO.RtnValue '副傷病適用分類番号
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 46).Value = mst10_Jyusyo1Jcs.JYOKENKBN '重症度.1適用条件区分
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 47).Value = mst10_Jyusyo1Jcs.RtnValue '重症度.1 適用分類番号

                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 48).Value = mst10_Jyusyo2Ope.JYOKENKBN '重症度.2適用条件区分
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 49).Value = mst10_Jyusyo2Ope.RtnValue '重症度.2 適用分類番号

                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 50).Value = mst10_Jyusyo3Suien.JYOKENKBN '重症度.3適用条件区分
                                spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 51).Value = mst10_Jyusyo3Suien.RtnValue '重症度.3 適用分類番号

                                If txtMDBVersion.Text >= "2016" Then
                                    spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 52).Value = mst10_Jyusyo4RankinScale.JYOKENKBN '重症度.4適用条件区分
                                    spdWork_Sheet1.Cells(spdWork_Sheet1.RowCount - 1, 53).Value = mst10_Jyusyo4RankinScale.RtnValue '重症度.4 適用分類番号

                                End If

                            Next
                        Next

                    Next

                Next

                'ココから先は診断群分類名の設定
                BarRun.Maximum = spdWork_Sheet1.RowCount

                ' Every row is turned into a query model from its own cells, so the lookup depends
                ' on what columns 23 to 53 hold at this point.
                For cntP As Integer = 0 To spdWork_Sheet1.RowCount - 1

                    'DPCマスタへ行き診断群分類を取得
                    Dim dspdWork As New MST12_CHANGEModel
                    Dim dspdWork2 As New MST12_CHANGEModel

                    With dspdWork
                        .MDCCD = spdWork_Sheet1.Cells(cntP, 23).Value
                        .MDCBUNRUICD = spdWork_Sheet1.Cells(cntP, 24).Value
                        If txtMDBVersion.Text < "2016" Then
                            ikashugokyu = txtNyuin.Text
                        ' Recomputes admission purpose with the same rules as the first pass, but
                        ' from this row's MDC cells. txt5_Age still holds the single age read from
                        ' the form, so the result matches column 39.
                        ElseIf .MDCCD = "04" AndAlso .MDCBUNRUICD = "0080" Then
                            If CType(txt5_Age, Double) < 15 Then
                                ikashugokyu = "1"
                            Else
                                Select Case Me.txtHaienJyusyo8.Text
                                    Case "5"
                                        If txtMDBVersion.Text >= "2024" Then
                                            ikashugokyu = "2"
                                        Else
                                            ikashugokyu = "1"
                                        End If
                                    Case Else
                                        ikashugokyu = "0"
                                End Select
                            End If
                        Else
                            ikashugokyu = String.Empty
                        End If

                        .BUNKI_NYUINMOKUTEKI = ikashugokyu
                        ' The condition division in column 40 decides which single age-etc field
                        ' receives column 41: "1" goes to NENREI, "6" to GETSUREI, and so on. Any
                        ' other value leaves all of them at their defaults.
                        Select Case spdWork_Sheet1.Cells(cntP, 40).Value
                            Case "1"
                                .BUNKI_NENREITOU_NENREI = spdWork_Sheet1.Cells(cntP, 41).Value
                            Case "6"
                                .BUNKI_NENREITOU_GETSUREI = spdWork_Sheet1.Cells(cntP, 41).Value
                            Case "3"
                                .BUNKI_NENREITOU_WEIGHT = spdWork_Sheet1.Cells(cntP, 41).Value
                            Case "2"
                                .BUNKI_NENREITOU_JCS = spdWork_Sheet1.Cells(cntP, 41).Value
                            Case "4"
                                .BUNKI_NENREITOU_BURNIX = spdWork_Sheet1.Cells(cntP, 41).Value
                            Case "5"
                                .BUNKI_NENREITOU_GAF = spdWork_Sheet1.Cells(cntP, 41).Value
                            Case "7"
                                .BUNKI_NENREITOU_NINSHINSYUSU = spdWork_Sheet1.Cells(cntP, 41).Value
                            Case "8"
                                .BUNKI_NENREITOU_BUNBENJISYUKKETU = spdWork_Sheet1.Cells(cntP, 41).Value
                        End Select

                        ' Operation, same-day, non-same-day and comorbidity classification numbers
                        ' are copied without any division check.
                        .BUNKI_OPE = spdWork_Sheet1.Cells(cntP, 42).Value
                        .BUNKI_DISPOSE1 = spdWork_Sheet1.Cells(cntP, 43).Value
                        .BUNKI_DISPOSE2 = spdWork_Sheet1.Cells(cntP, 44).Value
                        .BUNKI_FUKUSYOBYO = spdWork_Sheet1.Cells(cntP, 45).Value
                        ' Severity 1 fills the age field for division "1" and the JCS field for
                        ' "2". Severity 2 routes column 49 by the division in column 48 in the
                        ' same way, and unlisted divisions set nothing.
                        Select Case spdWork_Sheet1.Cells(cntP, 46).Value
                            Case "1"
                                .BUNKI_JYUSYONENREI = spdWork_Sheet1.Cells(cntP, 47).Value
                            Case "2"
                                .BUNKI_JYUSYOJCS = spdWork_Sheet1.Cells(cntP, 47).Value
                        End Select

                        Select Case spdWork_Sheet1.Cells(cntP, 48).Value
                            Case "7"
                                .BUNKI_ICHIRYOSOKU = spdWork_Sheet1.Cells(cntP, 49).Value
                            Case "6"
                                .BUNKI_OPEKAISU = spdWork_Sheet1.Cells(cntP, 49).Value
                            Case "4"
                                .BUNKI_KATARYOGAN = spdWork_Sheet1.Cells(cntP, 49).Value
                            Case "5"
                                .BUNKI_KATARYOGAWA = spdWork_Sheet1.Cells(cntP, 49).Value
                            Case "8"
                                .BUNKI_RIHA = spdWork_Sheet1.Cells(cntP, 49).Value
                            Case "13"
                                .BUNKI_TENIN = spdWork_Sheet1.Cells(cntP, 49).Value
                        End Select
                        ' Severity 3 is copied from column 51 without checking its division in
                        ' column 50.
                        .BUNKI_SUIEN = spdWork_Sheet1.Cells(cntP, 51).Value

                        ' Severity 4 is read only from "2016", matching the versions for which
                        ' columns 52 and 53 were written.
                        If txtMDBVersion.Text >= "2016" Then
                            Select Case spdWork_Sheet1.Cells(cntP, 52).Value
                                Case "11"
                                    .BUNKI_RANKINSCALE = spdWork_Sheet1.Cells(cntP, 53).Value
                                Case "12"
                                    .BUNKI_ADROP = spdWork_Sheet1.Cells(cntP, 53).Value
                                Case "14"
                                    .BUNKI_NOSOCCYUHASSYO = spdWork_Sheet1.Cells(cntP, 53).Value
                                Case "15"
                                    .BUNKI_CHILDPUGH = spdWork_Sheet1.Cells(cntP, 53).Value
                            End Select
                        End If


                        ' The version text, the filled model and the shared connection go to
                        ' GetDpcHanteiData, and the number of returned rows decides which of three
                        ' outcomes is written.
                        dtHanteiData = da.GetDpcHanteiData(Me.txtMDBVersion.Text, dspdWork, cnHantei)
                        Select Case dtHanteiData.Rows.Count
                            Case 0
                                '該当なし。Spreadのセルに「**診断群分類が取得できませんでした**」をセット
                                spdWork_Sheet1.Cells(cntP, 4).Value = "**診断群分類が取得できませんでした**"
                                spdWork_Sheet1.Cells(cntP, 1).Value = spdWork_Sheet1.Cells(cntP, 22).Value
                            Case 1
                                '診断群分類設定
                                Dim drDpcHantei As DataRow = dtHanteiData.Rows(0)
                                setspdHanteiWorkRow(cntP, drDpcHantei)

                            Case Else
                                '該当ケースが複数
                                For Each drHanteiHukusu As DataRow In dtHanteiData.Rows
                                    ' With several matches, the 8th character of each DPCCD is
                                    ' compared with the age-etc classification number in column
                                    ' 41, and only the first equal row is applied.
                                    Dim dpcCdBunki As String = Mid(drHanteiHukusu("MST12_CHANGE.DPCCD"), 8, 1)
                                    If dpcCdBunki = spdWork_Sheet1.Cells(cntP, 41).Value Then
                                        '診断群分類設定
                                        setspdHanteiWorkRow(cntP, drHanteiHukusu)
                                        Exit For
                                    End If
                                Next
                                ' An empty column 3 is taken to mean no match was applied. The
                                ' ambiguity message is then written, again with column 1 set from
                                ' column 22.
                                If spdWork_Sheet1.Cells(cntP, 3).Value = String.Empty Then
                                    '該当なし。Spreadのセルに「**診断群分類が複数存在します。重症度等の条件を確認してください**」をセット
                                    spdWork_Sheet1.Cells(cntP, 4).Value = "**診断群分類が複数存在します。重症度等の条件を確認してください**"
                                    spdWork_Sheet1.Cells(cntP, 1).Value = spdWork_Sheet1.Cells(cntP, 22).Value
                                End If
                        End Select


                    End With

                    ' The bar advances once per row, and Invalidate plus Update redraw the panel
                    ' while the loop is still running.
                    BarRun.PerformStep()
                    pnlRun.Invalidate(True)
                    pnlRun.Update()

                Next

            Finally
                cnHantei.Close()
                cnHantei.Dispose()
            End Try

            Dim sortInfo(0) As FarPoint.Win.Spread.SortInfo
            ' Column 2 with ascending set to False gives a descending sort.
            sortInfo(0) = New FarPoint.Win.Spread.SortInfo(2, False)

            ' Rows are grouped into runs of consecutive equal column 1 values, not into global
            ' groups. Each run is sorted on its own, and its first row gets "1" in column 60.
            ' Example: column 1 values A, A, B, A form runs starting at rows 0, 2 and 3 with
            ' lengths 2, 1 and 1, so rows 0, 2 and 3 are marked.
            If spdWork_Sheet1.RowCount > 0 Then
                Dim tmpDpcCd As String = spdWork_Sheet1.Cells(0, 1).Value
                Dim tmpStartRow As Integer = 0
                Dim intcntRowSort As Integer = 1
                For cntRowSort As Integer = 1 To spdWork_Sheet1.RowCount - 1
                    ' A change in column 1 closes the current run. Sorting that run leaves column
                    ' 1 unchanged, because every row in it shares that value, so the new key can
                    ' be read from cntRowSort afterwards.
                    If tmpDpcCd <> spdWork_Sheet1.Cells(cntRowSort, 1).Value Then
                        spdWork_Sheet1.SortRows(tmpStartRow, intcntRowSort, sortInfo)
                        spdWork_Sheet1.Cells(tmpStartRow, 60).Value = "1"
                        tmpDpcCd = spdWork_Sheet1.Cells(cntRowSort, 1).Value
                        tmpStartRow = cntRowSort
                        intcntRowSort = 1
                    Else
                        intcntRowSort = intcntRowSort + 1
                    End If

                Next
                ' The last run is never closed inside the loop, so it is sorted and marked here; a
                ' one-row sheet skips the loop and reaches this step with a count of 1.
                spdWork_Sheet1.SortRows(tmpStartRow, intcntRowSort, sortInfo)
                spdWork_Sheet1.Cells(tmpStartRow, 60).Value = "1"
            End If
            ' True is returned even when no rows were produced.
            Return True
        Catch ex As Exception
            ' Throw without an argument rethrows with the original stack trace; by this point the
            ' inner Finally has already closed the connection.
            Throw

        End Try
    End Function

#End Region

End Class
