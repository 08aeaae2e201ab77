' Turns severity-rule master rows into a single RtnValue code per lookup, and separately drives
' the form's "running" indicator. Each getDpcHantei_* function builds a key model from the MDC
' code and classification code, asks its data-access object for matching rows over the given OleDb
' connection, and copies a row into a result model through the matching set_*_row helper. It then
' compares caller-supplied values with that row's conditions to choose RtnValue. An empty RtnValue
' means no rule row was found or a required input was empty. With Option Strict Off, the JYOKENKBN
' values are compared against integer Case labels through implicit conversion.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports System.Threading

Partial Public Class frmMain
    Inherits BaseForm

    '============================================================================
    '### MST10_JYUSYO1JCSゲッタ-(select処理)
    '============================================================================
    Private Sub set_getDpcHantei_Jyusyo1Jcs_row(ByRef mRet As MST10_JYUSYO1JCSModel, ByVal row As DataRow)

        ' Appending "" turns a DBNull column into an empty string before Trim, so every copied
        ' field ends up a non-null trimmed string. A missing column name raises an exception,
        ' which the Catch rethrows unchanged.
        Try
            With mRet
                .MDCCD = Trim(row("MDCCD") & "")
                .MDCBUNRUICD = Trim(row("MDCBUNRUICD") & "")
                .JYOKENKBN = Trim(row("JYOKENKBN") & "")
                .JYOKENNAME = Trim(row("JYOKENNAME") & "")
                .JYOKEN1_IJYO = Trim(row("JYOKEN1_IJYO") & "")
                .JYOKEN1_MIMAN = Trim(row("JYOKEN1_MIMAN") & "")
                .JYOKEN1_VALUE = Trim(row("JYOKEN1_VALUE") & "")
                .JYOKEN2_IJYO = Trim(row("JYOKEN2_IJYO") & "")
                .JYOKEN2_MIMAN = Trim(row("JYOKEN2_MIMAN") & "")
                .JYOKEN2_VALUE = Trim(row("JYOKEN2_VALUE") & "")
                .CHANGEKBN = Trim(row("CHANGEKBN") & "")
                .YUKODTS = Trim(row("YUKODTS") & "")
                .YUKODTE = Trim(row("YUKODTE") & "")
                .UPDDT = Trim(row("UPDDT") & "")
                ' Clearing RtnValue here means any value the caller set on mRet beforehand is lost
                ' once this helper runs.
                .RtnValue = ""
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub


    '============================================================================
    '### MST10_JYUSYO2OPEゲッタ-(条件比較1:①②③の順で１件を返す)
    '============================================================================
    Private Function getDpcHantei_Jyusyo2Ope(ByVal wk_MDCCD As String, _
                                             ByVal wk_MDCBUNRUICD As String, _
                                             ByVal wk_Sokusu As String, _
                                             ByVal wk_Tenin As String, _
                                             ByVal MdbConnection As OleDb.OleDbConnection) As MST10_JYUSYO2OPEModel

        ' Only the first returned row is evaluated, so which rule applies depends on the row order
        ' the data-access query produces.
        Try
            Dim wkJyoken As New MST10_JYUSYO2OPEModel
            Dim mRet As New MST10_JYUSYO2OPEModel
            Dim objDataA As New MST10_JYUSYO2OPEDA
            Dim dt As DataTable = New DataTable()

            With wkJyoken
                .MDCCD = wk_MDCCD
                .MDCBUNRUICD = wk_MDCBUNRUICD
            End With

            '************************ 1.MST10_JYUSYO2OPEより段階選択型手術・処置等の患者数区分取得
            dt = objDataA.GetDpcHanteiData(wkJyoken, MdbConnection)
            ' When no rule row exists, only RtnValue is set and the other model fields keep their
            ' defaults.
            If dt.Rows.Count = 0 Then
                '条件が取得できないときは「空白」を返します. 
                mRet.RtnValue = ""
            Else
                ' The setter copies this row and also resets RtnValue to "", so categories without
                ' a Case below return an empty RtnValue.
                Dim row As DataRow = dt.Rows(0)

                '取得条件結果を変数にセット
                With mRet
                    '行から各項目を出力
                    set_getDpcHantei_Jyusyo2Ope_row(mRet, row)

                    '判定基準
                    Select Case mRet.JYOKENKBN
                        ' Category 2 returns the fixed code "aaa" without looking at wk_Sokusu or
                        ' wk_Tenin.
                        Case 2                                      '2:使用医薬品
                            .RtnValue = "aaa"
                        Case 4                                      '4:出来高・包括への移行患者数、通則45回数
                            ' An empty count returns "" early, which keeps a missing input
                            ' distinct from the "a" result that means no value matched.
                            If wk_Sokusu = String.Empty Then
                                mRet.RtnValue = ""
                                Return mRet
                            End If

                            '...比較条件による区分の再セット
                            .RtnValue = "a"
                            ' The result is the table's own value, not the caller's. For example,
                            ' with JYOKEN1_VALUE "1", JYOKEN2_VALUE "2" and wk_Sokusu "02", Val
                            ' gives 1, 2 and 2, so RtnValue becomes "2". With wk_Sokusu "3",
                            ' neither matches and RtnValue stays "a".
                            If .JYOKEN1_VALUE <> String.Empty AndAlso Val(.JYOKEN1_VALUE) = Val(wk_Sokusu) Then
                                .RtnValue = .JYOKEN1_VALUE
                            ElseIf .JYOKEN2_VALUE <> String.Empty AndAlso Val(.JYOKEN2_VALUE) = Val(wk_Sokusu) Then
                                .RtnValue = .JYOKEN2_VALUE
                            End If

                        ' Categories 5 to 8 only require wk_Sokusu to be non-empty; they set "a"
                        ' without comparing it with the row's JYOKEN values.
                        Case 5                                      '5:　連続する医療機関からの患者数
                            '連続する医療機関(0:含む / 1:含まない)
                            If wk_Sokusu = String.Empty Then
                                mRet.RtnValue = ""
                                Return mRet
                            End If

                            '...比較条件による区分の再セット
                            .RtnValue = "a"

                        Case 6                                      '6:　同一の傷病に係る再診の場合
                            '過去14日以内の再診
                            If wk_Sokusu = String.Empty Then
                                mRet.RtnValue = ""
                                Return mRet
                            End If

                            '...比較条件による区分の再セット
                            .RtnValue = "a"

                        Case 7                                      '7:　同一の傷病に係る再診ではない場合
                            '過去14日以内の初診・入院
                            If wk_Sokusu = String.Empty Then
                                mRet.RtnValue = ""
                                Return mRet
                            End If

                            '...比較条件による区分の再セット
                            .RtnValue = "a"

                        Case 8

                            If wk_Sokusu = String.Empty Then
                                mRet.RtnValue = ""
                                Return mRet
                            End If

                            .RtnValue = "a"
                        ' Categories 9 and 10 set "a" without checking any input.
                        Case 9

                            mRet.RtnValue = "a"

                        Case 10

                            mRet.RtnValue = "a"

                        Case 13                                      '13	：　施設基準の届け出医師数

                            '...比較条件による区分の再セット
                            .RtnValue = "a"
                            ' Category 13 compares against wk_Tenin and has no empty-input guard.
                            ' Because Val("") is 0, an empty wk_Tenin matches a table value of
                            ' "0".
                            If .JYOKEN1_VALUE <> String.Empty AndAlso Val(.JYOKEN1_VALUE) = Val(wk_Tenin) Then
                                .RtnValue = .JYOKEN1_VALUE
                            ElseIf .JYOKEN2_VALUE <> String.Empty AndAlso Val(.JYOKEN2_VALUE) = Val(wk_Tenin) Then
                                .RtnValue = .JYOKEN2_VALUE
                            End If

                    End Select
                End With

            End If

            Return mRet

        Catch ex As Exception
            Throw
        End Try
    End Function

    '============================================================================
    '### MST10_JYUSYO2OPEゲッタ-(select処理)
    '============================================================================
    Private Sub set_getDpcHantei_Jyusyo2Ope_row(ByRef mRet As MST10_JYUSYO2OPEModel, ByVal row As DataRow)

        ' Copies only the single-value JYOKEN1 and JYOKEN2 columns, with no range bounds. It uses
        ' the same DBNull-to-empty and trim handling and also clears RtnValue.
        Try
            With mRet
                .MDCCD = Trim(row("MDCCD") & "")
                .MDCBUNRUICD = Trim(row("MDCBUNRUICD") & "")
                .JYOKENKBN = Trim(row("JYOKENKBN") & "")
                .JYOKENNAME = Trim(row("JYOKENNAME") & "")
                .JYOKEN1 = Trim(row("JYOKEN1") & "")
                .JYOKEN1_VALUE = Trim(row("JYOKEN1_VALUE") & "")
                .JYOKEN2 = Trim(row("JYOKEN2") & "")
                .JYOKEN2_VALUE = Trim(row("JYOKEN2_VALUE") & "")
                .CHANGEKBN = Trim(row("CHANGEKBN") & "")
                .YUKODTS = Trim(row("YUKODTS") & "")
                .YUKODTE = Trim(row("YUKODTE") & "")
                .UPDDT = Trim(row("UPDDT") & "")
                .RtnValue = ""
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub


    '============================================================================
    '### MST10_JYUSYO3SUIENゲッタ-(条件比較2:水液漏(A)とのランク)
    '============================================================================
    Private Function getDpcHantei_Jyusyo3Suien(ByVal wk_MDCCD As String, _
                                               ByVal wk_MDCBUNRUICD As String, _
                                               ByVal wk_SuienA As String, _
                                               ByVal wk_SuienB As String, _
                                               ByVal MdbConnection As OleDb.OleDbConnection) As MST10_JYUSYO3SUIENModel

        Try
            Dim wkJyoken As New MST10_JYUSYO3SUIENModel
            Dim mRet As New MST10_JYUSYO3SUIENModel
            Dim objDataA As New MST10_JYUSYO3SUIENDA
            Dim dt As DataTable = New DataTable()

            With wkJyoken
                .MDCCD = wk_MDCCD
                .MDCBUNRUICD = wk_MDCBUNRUICD

                ' 水液漏のとき "9" それ以外は "10"
                If 0 <= Val(wk_SuienA) AndAlso Val(wk_SuienA) <= 2 Then
                    .JYOKENKBN = "9"
                Else
                    .JYOKENKBN = "10"
                End If
            End With

            '************************ 1.MST10_JYUSYO3SUIENの条件を取得
            dt = objDataA.GetDpcHanteiData(wkJyoken, MdbConnection)
            ' An empty RtnValue here means no rule row exists for this MDC, classification and
            ' category combination.
            If dt.Rows.Count = 0 Then
                '条件が取得できないときは「空白」を返します. 
                mRet.RtnValue = ""
            Else
                With mRet
                    '### 寸断要素に違いがある場合
                    '初期値(0:含む)
                    .RtnValue = "0"

                    ' The setter called next resets RtnValue to "", replacing the "0" just
                    ' assigned. As a result, a wk_SuienB that falls in none of the three ranges
                    ' returns an empty RtnValue.
                    Dim row As DataRow = dt.Rows(0)

                    '行から各項目を出力
                    set_getDpcHantei_Jyusyo3Suien_row(mRet, row)

                    '比較
                    '[1]比較条件1－比較対象が対象の場合の戻り値 ： 含めない
                    '[2]比較条件2－比較対象が対象の場合の戻り値 ： 含める
                    '[3]比較条件3－比較対象が対象の場合の戻り値 ： 含めない

                    '[1]比較条件1以上　と　２以上3未満　の場合
                    If .JYOKEN1_IJYO <> String.Empty AndAlso .JYOKEN1_MIMAN <> String.Empty AndAlso Val(.JYOKEN1_IJYO) <= Val(wk_SuienB) AndAlso Val(wk_SuienB) < Val(.JYOKEN1_MIMAN) Then
                        ' Each range is half-open, from IJYO inclusive to MIMAN exclusive, and a
                        ' range is skipped if either bound is empty. Ranges are tested in order 1,
                        ' 2, 3 and the first hit wins. For example, with bounds 2–3, 3–10 and
                        ' 10–17, a wk_SuienB of "5" fails 2≤5<3, passes 3≤5<10, and returns
                        ' JYOKEN2_VALUE.
                        .RtnValue = .JYOKEN1_VALUE                  '1:含めない

                    '[2]比較条件2以上　と　３以上１０未満　の場合
                    ElseIf .JYOKEN2_IJYO <> String.Empty AndAlso .JYOKEN2_MIMAN <> String.Empty AndAlso Val(.JYOKEN2_IJYO) <= Val(wk_SuienB) AndAlso Val(wk_SuienB) < Val(.JYOKEN2_MIMAN) Then
                        .RtnValue = .JYOKEN2_VALUE                  '1:含める

                    '[3]比較条件3以上　と　１０以上１７未満　の場合
                    ElseIf .JYOKEN3_IJYO <> String.Empty AndAlso .JYOKEN3_MIMAN <> String.Empty AndAlso Val(.JYOKEN3_IJYO) <= Val(wk_SuienB) AndAlso Val(wk_SuienB) < Val(.JYOKEN3_MIMAN) Then
                        .RtnValue = .JYOKEN3_VALUE                  '1:含めない
                    End If
                End With
            End If

            ' On success, mRet also carries every column of the first row, whatever RtnValue is.
            Return mRet

        Catch ex As Exception
            Throw
        End Try
    End Function

    '============================================================================
    '### MST10_JYUSYO3SUIENゲッタ-(select処理)
    '============================================================================
    Private Sub set_getDpcHantei_Jyusyo3Suien_row(ByRef mRet As MST10_JYUSYO3SUIENModel, ByVal row As DataRow)

        ' Same copy pattern as the other setters, with a third IJYO/MIMAN/VALUE range added.
        Try
            With mRet
                .MDCCD = Trim(row("MDCCD") & "")
                .MDCBUNRUICD = Trim(row("MDCBUNRUICD") & "")
                .JYOKENKBN = Trim(row("JYOKENKBN") & "")
                .JYOKENNAME = Trim(row("JYOKENNAME") & "")
                .JYOKEN1_IJYO = Trim(row("JYOKEN1_IJYO") & "")
                .JYOKEN1_MIMAN = Trim(row("JYOKEN1_MIMAN") & "")
                .JYOKEN1_VALUE = Trim(row("JYOKEN1_VALUE") & "")
                .JYOKEN2_IJYO = Trim(row("JYOKEN2_IJYO") & "")
                .JYOKEN2_MIMAN = Trim(row("JYOKEN2_MIMAN") & "")
                .JYOKEN2_VALUE = Trim(row("JYOKEN2_VALUE") & "")
                .JYOKEN3_IJYO = Trim(row("JYOKEN3_IJYO") & "")
                .JYOKEN3_MIMAN = Trim(row("JYOKEN3_MIMAN") & "")
                .JYOKEN3_VALUE = Trim(row("JYOKEN3_VALUE") & "")
                .CHANGEKBN = Trim(row("CHANGEKBN") & "")
                .YUKODTS = Trim(row("YUKODTS") & "")
                .YUKODTE = Trim(row("YUKODTE") & "")
                .UPDDT = Trim(row("UPDDT") & "")
                .RtnValue = ""
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub


    '============================================================================
    '### MST10_JYUSYO4RankinScaleゲッタ-(条件比較3:該当する場合、状態別コードを返す)
    '============================================================================
    Private Function getDpcHantei_Jyusyo4RankingScale(ByVal wk_MDCCD As String, _
                                                      ByVal wk_MDCBUNRUICD As String, _
                                                      ByVal wk_RankingScale As String, _
                                                      ByVal wk_ADROP As String, _
                                                      ByVal wk_NosoccyuHasyo As String, _
                                                      ByVal wk_ChildPugh As String, _
                                                      ByVal MdbConnection As OleDb.OleDbConnection) As MST10_JYUSYO4RankinScaleModel

        Try
            Dim wkJyoken As New MST10_JYUSYO4RankinScaleModel
            Dim mRet As New MST10_JYUSYO4RankinScaleModel
            Dim objDataA As New MST10_JYUSYO4RankingScaleDA
            Dim dt As DataTable = New DataTable()

            With wkJyoken
                .MDCCD = wk_MDCCD
                .MDCBUNRUICD = wk_MDCBUNRUICD
            End With

            '************************ 1.MST10_JYUSYO4RankingScaleの条件を取得
            dt = objDataA.GetDpcHanteiData(wkJyoken, MdbConnection)
            If dt.Rows.Count = 0 Then
                '条件が取得できないときは「空白」を返します. 
                mRet.RtnValue = ""
            Else
                ' Each setter call inside the loop resets RtnValue to "". So when rows exist but
                ' none matches, the function returns "" and the fields of the last row read.
                mRet.RtnValue = "a"        '初期値(０で設定して該当データがないときは無視する)

                ' Rows are scanned in query order, and the first row whose KBN equals the input
                ' for its category returns at once with that row's TAIOCD.
                For i As Integer = 0 To dt.Rows.Count - 1
                    With mRet
                        Dim row As DataRow = dt.Rows(i)

                        '行から各項目を出力
                        set_getDpcHantei_Jyusyo4RankinScale_row(mRet, row)

                        ' Each row's category picks which input it is tested against: 11 uses
                        ' wk_RankingScale, 12 wk_ADROP, 14 wk_NosoccyuHasyo and 15 wk_ChildPugh.
                        ' Rows in other categories never match.
                        Select Case .JYOKENKBN
                            Case 11                     'ランキンスケール
                                ' This is an exact string comparison. Only the table side is
                                ' trimmed, so an input carrying spaces or a different format, such
                                ' as "01" against "1", does not match.
                                If .KBN = wk_RankingScale Then
                                    .RtnValue = .TAIOCD
                                    Return mRet
                                End If

                            Case 12                     '意識レベル
                                If .KBN = wk_ADROP Then
                                    .RtnValue = .TAIOCD
                                    Return mRet
                                End If

                            Case 14                     '【脳卒中】発症
                                If .KBN = wk_NosoccyuHasyo Then
                                    .RtnValue = .TAIOCD
                                    Return mRet
                                End If

                            Case 15                     'Child-Pugh分類
                                If .KBN = wk_ChildPugh Then
                                    .RtnValue = .TAIOCD
                                    Return mRet
                                End If

                        End Select
                    End With
                Next
            End If

            Return mRet

        Catch ex As Exception
            Throw
        End Try
    End Function

    '============================================================================
    '### MST10_JYUSYO4RankinScaleゲッタ-(select処理)
    '============================================================================
    Private Sub set_getDpcHantei_Jyusyo4RankinScale_row(ByRef mRet As MST10_JYUSYO4RankinScaleModel, ByVal row As DataRow)

        ' Besides the condition columns, copies TAIOCD (the code returned on a match) and the KBN
        ' value that is compared with the caller's input.
        Try
            With mRet
                .MDCCD = Trim(row("MDCCD") & "")
                .MDCBUNRUICD = Trim(row("MDCBUNRUICD") & "")
                .TAIOCD = Trim(row("TAIOCD") & "")
                .JYUSYODOFLG = Trim(row("JYUSYODOFLG") & "")
                .JYOKENKBN = Trim(row("JYOKENKBN") & "")
                .JYOKENKNAME = Trim(row("JYOKENKNAME") & "")
                .KBN = Trim(row("KBN") & "")
                .KBNNAME = Trim(row("KBNNAME") & "")
                .CHANGEKBN = Trim(row("CHANGEKBN") & "")
                .YUKODTS = Trim(row("YUKODTS") & "")
                .YUKODTE = Trim(row("YUKODTE") & "")
                .UPDDT = Trim(row("UPDDT") & "")
                .RtnValue = ""
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '============================================================================
    '### 変更フラグ設定
    '============================================================================
    Private Sub setHenkoFlg(ByVal blnHenkoFlg As Boolean)

        Try
            ' Calling with the value already held does nothing, so repeated calls do not touch the
            ' label or timer.
            If _HenkouFlag = blnHenkoFlg Then
                Exit Sub
            End If

            ' The label's visibility and TimerRunMsg's enabled state are both driven by the
            ' requested flag value.
            If blnHenkoFlg Then
                lblRunMsg.Visible = True
                TimerRunMsg.Enabled = True
            Else
                lblRunMsg.Visible = False
                TimerRunMsg.Enabled = False
            End If

            ' The form-level flag is stored only after the UI update succeeds. If that update
            ' throws, the flag keeps its old value and the next call retries the change.
            _HenkouFlag = blnHenkoFlg

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
