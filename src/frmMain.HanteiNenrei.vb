' Looks up a DPC judgment value for a given MDC code and MDC classification code by reading a
' condition row from the database and testing one input value against up to five numeric ranges
' stored in it. The data access class returns the matching rows, only the first is used, and
' set_getDpcHantei_Nenrei_row is called with it and the result model before JYOKENKBN is examined.
' JYOKENKBN picks which argument (wk_Age, wk_Jcs, wk_Weight, wk_Burnix, wk_Gaf, wk_Age as months,
' wk_Ninshinsyusu or wk_BunbenjiSyukketu) is compared, and RtnValue on the returned model carries
' the outcome. The connection is passed straight to the data access call; this code neither opens
' nor closes it.
Imports Common
Imports Common.Utility
Imports System.Data.OleDb
Imports DPCSearchNet.Model

Partial Public Class frmMain
    Inherits BaseForm


    ''' <summary>
    ''' MDCコードとMDC分類コードの条件区分に応じて、年齢等の範囲からDPC判定値を取得します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getDpcHantei_Nenrei(ByVal wk_MDCCD As String, ByVal wk_MDCBUNRUICD As String, ByVal wk_Age As String, ByVal wk_Ninshinsyusu As String, ByVal wk_Weight As String, ByVal wk_BunbenjiSyukketu As String, ByVal wk_Jcs As String, ByVal wk_Gaf As String, ByVal wk_Burnix As String, ByVal wk_SuienA As String, ByVal wk_SuienB As String, ByVal MdbConnection As OleDbConnection) As MST05_NENREITOUModel

        Try

            ' strDpcHantei only carries the two codes used as the lookup key; everything read back
            ' from the database goes into getResult instead, which is the object returned.
            Dim strDpcHantei As New MST05_NENREITOUModel
            Dim getResult As New MST05_NENREITOUModel
            Dim daDpcHantei As New MST05_NENREITOUDA
            Dim dtDpcHantei As New DataTable
            Dim drDpcHantei As DataRow
            ' Used only in case 6, where wk_Age is held as a Decimal before being turned into a
            ' month count in int_Dpc_Buun.
            Dim dec_Dpc_Age As Decimal
            Dim int_Dpc_Buun As Integer

            strDpcHantei.MDCCD = wk_MDCCD
            strDpcHantei.MDCBUNRUICD = wk_MDCBUNRUICD
            ' The query is keyed on wk_MDCCD and wk_MDCBUNRUICD and may return zero or more rows.
            dtDpcHantei = daDpcHantei.GetDpcHanteiData(strDpcHantei, MdbConnection)

            ' With no matching condition row, RtnValue is set to an empty string and no range test
            ' runs.
            If dtDpcHantei.Rows.Count = 0 Then
                getResult.RtnValue = ""
            Else
                ' Only the first row is read; any further rows for the same codes are ignored, so
                ' the row order returned by the query decides which condition set applies.
                drDpcHantei = dtDpcHantei.Rows(0)
                ' Must run before the Select Case, because JYOKENKBN and every JYOKENn_IJYO,
                ' JYOKENn_MIMAN and JYOKENn_VALUE field tested below are read from getResult.
                Call set_getDpcHantei_Nenrei_row(getResult, drDpcHantei)

                With getResult
                    ' Chooses which argument the ranges are compared against. Values 1 to 8 each
                    ' have a case; for any other value no case runs and RtnValue is not assigned
                    ' in this method.
                    Select Case .JYOKENKBN

                        ' Every case follows the same pattern. Range n matches when both of its
                        ' bounds are non-empty and IJYO <= value < MIMAN, a half-open interval;
                        ' ranges are tried from 1 to 5 and the first match wins, so overlapping
                        ' ranges resolve to the lower number. Example: JYOKEN1 is 15 to 65 and
                        ' JYOKEN2 is 65 to 120, and wk_Age "65" fails range 1 because 65 < 65 is
                        ' false, then matches range 2.
                        Case 1 '(wk_Age)
                            ' Each case sets its own default before testing; it is what the caller
                            ' receives when no range matches.
                            .RtnValue = "aa"
                            ' Val parses only the leading numeric part and yields 0 when there is
                            ' none, so an empty or non-numeric wk_Age is compared as 0 and a bound
                            ' such as "10x" counts as 10. A range with either bound empty is
                            ' skipped entirely rather than treated as open-ended.
                            If .JYOKEN1_IJYO <> String.Empty AndAlso .JYOKEN1_MIMAN <> String.Empty AndAlso Val(.JYOKEN1_IJYO) <= Val(wk_Age) AndAlso Val(wk_Age) < Val(.JYOKEN1_MIMAN) Then
                                .RtnValue = .JYOKEN1_VALUE
                            ElseIf .JYOKEN2_IJYO <> String.Empty AndAlso .JYOKEN2_MIMAN <> String.Empty AndAlso Val(.JYOKEN2_IJYO) <= Val(wk_Age) AndAlso Val(wk_Age) < Val(.JYOKEN2_MIMAN) Then
                                .RtnValue = .JYOKEN2_VALUE
                            ElseIf .JYOKEN3_IJYO <> String.Empty AndAlso .JYOKEN3_MIMAN <> String.Empty AndAlso Val(.JYOKEN3_IJYO) <= Val(wk_Age) AndAlso Val(wk_Age) < Val(.JYOKEN3_MIMAN) Then
                                .RtnValue = .JYOKEN3_VALUE
                            ElseIf .JYOKEN4_IJYO <> String.Empty AndAlso .JYOKEN4_MIMAN <> String.Empty AndAlso Val(.JYOKEN4_IJYO) <= Val(wk_Age) AndAlso Val(wk_Age) < Val(.JYOKEN4_MIMAN) Then
                                .RtnValue = .JYOKEN4_VALUE
                            ElseIf .JYOKEN5_IJYO <> String.Empty AndAlso .JYOKEN5_MIMAN <> String.Empty AndAlso Val(.JYOKEN5_IJYO) <= Val(wk_Age) AndAlso Val(wk_Age) < Val(.JYOKEN5_MIMAN) Then
                                .RtnValue = .JYOKEN5_VALUE
                            End If

                        ' Same five-range test, applied to wk_Jcs.
                        Case 2 '(wk_Jcs)
                            .RtnValue = "aaa"
                            If .JYOKEN1_IJYO <> String.Empty AndAlso .JYOKEN1_MIMAN <> String.Empty AndAlso Val(.JYOKEN1_IJYO) <= Val(wk_Jcs) AndAlso Val(wk_Jcs) < Val(.JYOKEN1_MIMAN) Then
                                .RtnValue = .JYOKEN1_VALUE
                            ElseIf .JYOKEN2_IJYO <> String.Empty AndAlso .JYOKEN2_MIMAN <> String.Empty AndAlso Val(.JYOKEN2_IJYO) <= Val(wk_Jcs) AndAlso Val(wk_Jcs) < Val(.JYOKEN2_MIMAN) Then
                                .RtnValue = .JYOKEN2_VALUE
                            ElseIf .JYOKEN3_IJYO <> String.Empty AndAlso .JYOKEN3_MIMAN <> String.Empty AndAlso Val(.JYOKEN3_IJYO) <= Val(wk_Jcs) AndAlso Val(wk_Jcs) < Val(.JYOKEN3_MIMAN) Then
                                .RtnValue = .JYOKEN3_VALUE
                            ElseIf .JYOKEN4_IJYO <> String.Empty AndAlso .JYOKEN4_MIMAN <> String.Empty AndAlso Val(.JYOKEN4_IJYO) <= Val(wk_Jcs) AndAlso Val(wk_Jcs) < Val(.JYOKEN4_MIMAN) Then
                                .RtnValue = .JYOKEN4_VALUE
                            ElseIf .JYOKEN5_IJYO <> String.Empty AndAlso .JYOKEN5_MIMAN <> String.Empty AndAlso Val(.JYOKEN5_IJYO) <= Val(wk_Jcs) AndAlso Val(wk_Jcs) < Val(.JYOKEN5_MIMAN) Then
                                .RtnValue = .JYOKEN5_VALUE
                            End If

                        ' Same five-range test, applied to wk_Weight; bounds and input may be
                        ' fractional because Val returns a Double.
                        Case 3 '(wk_Weight)
                            .RtnValue = "aaaa"
                            If .JYOKEN1_IJYO <> String.Empty AndAlso .JYOKEN1_MIMAN <> String.Empty AndAlso Val(.JYOKEN1_IJYO) <= Val(wk_Weight) AndAlso Val(wk_Weight) < Val(.JYOKEN1_MIMAN) Then
                                .RtnValue = .JYOKEN1_VALUE
                            ElseIf .JYOKEN2_IJYO <> String.Empty AndAlso .JYOKEN2_MIMAN <> String.Empty AndAlso Val(.JYOKEN2_IJYO) <= Val(wk_Weight) AndAlso Val(wk_Weight) < Val(.JYOKEN2_MIMAN) Then
                                .RtnValue = .JYOKEN2_VALUE
                            ElseIf .JYOKEN3_IJYO <> String.Empty AndAlso .JYOKEN3_MIMAN <> String.Empty AndAlso Val(.JYOKEN3_IJYO) <= Val(wk_Weight) AndAlso Val(wk_Weight) < Val(.JYOKEN3_MIMAN) Then
                                .RtnValue = .JYOKEN3_VALUE
                            ElseIf .JYOKEN4_IJYO <> String.Empty AndAlso .JYOKEN4_MIMAN <> String.Empty AndAlso Val(.JYOKEN4_IJYO) <= Val(wk_Weight) AndAlso Val(wk_Weight) < Val(.JYOKEN4_MIMAN) Then
                                .RtnValue = .JYOKEN4_VALUE
                            ElseIf .JYOKEN5_IJYO <> String.Empty AndAlso .JYOKEN5_MIMAN <> String.Empty AndAlso Val(.JYOKEN5_IJYO) <= Val(wk_Weight) AndAlso Val(wk_Weight) < Val(.JYOKEN5_MIMAN) Then
                                .RtnValue = .JYOKEN5_VALUE
                            End If

                        ' Same five-range test, applied to wk_Burnix, with the same default string
                        ' as case 3.
                        Case 4 '(wk_Burnix)
                            .RtnValue = "aaaa"
                            If .JYOKEN1_IJYO <> String.Empty AndAlso .JYOKEN1_MIMAN <> String.Empty AndAlso Val(.JYOKEN1_IJYO) <= Val(wk_Burnix) AndAlso Val(wk_Burnix) < Val(.JYOKEN1_MIMAN) Then
                                .RtnValue = .JYOKEN1_VALUE
                            ElseIf .JYOKEN2_IJYO <> String.Empty AndAlso .JYOKEN2_MIMAN <> String.Empty AndAlso Val(.JYOKEN2_IJYO) <= Val(wk_Burnix) AndAlso Val(wk_Burnix) < Val(.JYOKEN2_MIMAN) Then
                                .RtnValue = .JYOKEN2_VALUE
                            ElseIf .JYOKEN3_IJYO <> String.Empty AndAlso .JYOKEN3_MIMAN <> String.Empty AndAlso Val(.JYOKEN3_IJYO) <= Val(wk_Burnix) AndAlso Val(wk_Burnix) < Val(.JYOKEN3_MIMAN) Then
                                .RtnValue = .JYOKEN3_VALUE
                            ElseIf .JYOKEN4_IJYO <> String.Empty AndAlso .JYOKEN4_MIMAN <> String.Empty AndAlso Val(.JYOKEN4_IJYO) <= Val(wk_Burnix) AndAlso Val(wk_Burnix) < Val(.JYOKEN4_MIMAN) Then
                                .RtnValue = .JYOKEN4_VALUE
                            ElseIf .JYOKEN5_IJYO <> String.Empty AndAlso .JYOKEN5_MIMAN <> String.Empty AndAlso Val(.JYOKEN5_IJYO) <= Val(wk_Burnix) AndAlso Val(wk_Burnix) < Val(.JYOKEN5_MIMAN) Then
                                .RtnValue = .JYOKEN5_VALUE
                            End If

                        ' Same five-range test, applied to wk_Gaf.
                        Case 5 '(wk_Gaf)
                            .RtnValue = "aaa"
                            If .JYOKEN1_IJYO <> String.Empty AndAlso .JYOKEN1_MIMAN <> String.Empty AndAlso Val(.JYOKEN1_IJYO) <= Val(wk_Gaf) AndAlso Val(wk_Gaf) < Val(.JYOKEN1_MIMAN) Then
                                .RtnValue = .JYOKEN1_VALUE
                            ElseIf .JYOKEN2_IJYO <> String.Empty AndAlso .JYOKEN2_MIMAN <> String.Empty AndAlso Val(.JYOKEN2_IJYO) <= Val(wk_Gaf) AndAlso Val(wk_Gaf) < Val(.JYOKEN2_MIMAN) Then
                                .RtnValue = .JYOKEN2_VALUE
                            ElseIf .JYOKEN3_IJYO <> String.Empty AndAlso .JYOKEN3_MIMAN <> String.Empty AndAlso Val(.JYOKEN3_IJYO) <= Val(wk_Gaf) AndAlso Val(wk_Gaf) < Val(.JYOKEN3_MIMAN) Then
                                .RtnValue = .JYOKEN3_VALUE
                            ElseIf .JYOKEN4_IJYO <> String.Empty AndAlso .JYOKEN4_MIMAN <> String.Empty AndAlso Val(.JYOKEN4_IJYO) <= Val(wk_Gaf) AndAlso Val(wk_Gaf) < Val(.JYOKEN4_MIMAN) Then
                                .RtnValue = .JYOKEN4_VALUE
                            ElseIf .JYOKEN5_IJYO <> String.Empty AndAlso .JYOKEN5_MIMAN <> String.Empty AndAlso Val(.JYOKEN5_IJYO) <= Val(wk_Gaf) AndAlso Val(wk_Gaf) < Val(.JYOKEN5_MIMAN) Then
                                .RtnValue = .JYOKEN5_VALUE
                            End If

                        ' Here the ranges are compared against wk_Age converted to a whole number
                        ' of months instead of the raw age string.
                        Case 6 '(wk_Age_Month)
                            .RtnValue = "aaa"
                            ' Unlike Val, CDec throws on an empty or non-numeric wk_Age; that
                            ' exception leaves through the Catch below instead of being compared
                            ' as 0.
                            dec_Dpc_Age = CDec(wk_Age)
                            ' Age in years times 12 is passed to Utility.Round with 1, then
                            ' Convert.ToInt32 rounds any fraction still left to the nearest even
                            ' integer. Example: wk_Age "1.5" gives 18.0 and so 18 months, which
                            ' falls in a range 12 to 24 but not in 0 to 12.
                            int_Dpc_Buun = Convert.ToInt32(Utility.Round(dec_Dpc_Age * 12, 1))

                            ' The integer month count goes through Val like the other inputs, so
                            ' it is compared as its plain numeric value under the same half-open
                            ' rule.
                            If .JYOKEN1_IJYO <> String.Empty AndAlso .JYOKEN1_MIMAN <> String.Empty AndAlso Val(.JYOKEN1_IJYO) <= Val(int_Dpc_Buun) AndAlso Val(int_Dpc_Buun) < Val(.JYOKEN1_MIMAN) Then
                                .RtnValue = .JYOKEN1_VALUE
                            ElseIf .JYOKEN2_IJYO <> String.Empty AndAlso .JYOKEN2_MIMAN <> String.Empty AndAlso Val(.JYOKEN2_IJYO) <= Val(int_Dpc_Buun) AndAlso Val(int_Dpc_Buun) < Val(.JYOKEN2_MIMAN) Then
                                .RtnValue = .JYOKEN2_VALUE
                            ElseIf .JYOKEN3_IJYO <> String.Empty AndAlso .JYOKEN3_MIMAN <> String.Empty AndAlso Val(.JYOKEN3_IJYO) <= Val(int_Dpc_Buun) AndAlso Val(int_Dpc_Buun) < Val(.JYOKEN3_MIMAN) Then
                                .RtnValue = .JYOKEN3_VALUE
                            ElseIf .JYOKEN4_IJYO <> String.Empty AndAlso .JYOKEN4_MIMAN <> String.Empty AndAlso Val(.JYOKEN4_IJYO) <= Val(int_Dpc_Buun) AndAlso Val(int_Dpc_Buun) < Val(.JYOKEN4_MIMAN) Then
                                .RtnValue = .JYOKEN4_VALUE
                            ElseIf .JYOKEN5_IJYO <> String.Empty AndAlso .JYOKEN5_MIMAN <> String.Empty AndAlso Val(.JYOKEN5_IJYO) <= Val(int_Dpc_Buun) AndAlso Val(int_Dpc_Buun) < Val(.JYOKEN5_MIMAN) Then
                                .RtnValue = .JYOKEN5_VALUE
                            End If

                        ' Same five-range test, applied to wk_Ninshinsyusu.
                        Case 7 '(wk_Ninshinsyusu)
                            .RtnValue = "aa"
                            If .JYOKEN1_IJYO <> String.Empty AndAlso .JYOKEN1_MIMAN <> String.Empty AndAlso Val(.JYOKEN1_IJYO) <= Val(wk_Ninshinsyusu) AndAlso Val(wk_Ninshinsyusu) < Val(.JYOKEN1_MIMAN) Then
                                .RtnValue = .JYOKEN1_VALUE
                            ElseIf .JYOKEN2_IJYO <> String.Empty AndAlso .JYOKEN2_MIMAN <> String.Empty AndAlso Val(.JYOKEN2_IJYO) <= Val(wk_Ninshinsyusu) AndAlso Val(wk_Ninshinsyusu) < Val(.JYOKEN2_MIMAN) Then
                                .RtnValue = .JYOKEN2_VALUE
                            ElseIf .JYOKEN3_IJYO <> String.Empty AndAlso .JYOKEN3_MIMAN <> String.Empty AndAlso Val(.JYOKEN3_IJYO) <= Val(wk_Ninshinsyusu) AndAlso Val(wk_Ninshinsyusu) < Val(.JYOKEN3_MIMAN) Then
                                .RtnValue = .JYOKEN3_VALUE
                            ElseIf .JYOKEN4_IJYO <> String.Empty AndAlso .JYOKEN4_MIMAN <> String.Empty AndAlso Val(.JYOKEN4_IJYO) <= Val(wk_Ninshinsyusu) AndAlso Val(wk_Ninshinsyusu) < Val(.JYOKEN4_MIMAN) Then
                                .RtnValue = .JYOKEN4_VALUE
                            ElseIf .JYOKEN5_IJYO <> String.Empty AndAlso .JYOKEN5_MIMAN <> String.Empty AndAlso Val(.JYOKEN5_IJYO) <= Val(wk_Ninshinsyusu) AndAlso Val(wk_Ninshinsyusu) < Val(.JYOKEN5_MIMAN) Then
                                .RtnValue = .JYOKEN5_VALUE
                            End If

                        ' Same five-range test, applied to wk_BunbenjiSyukketu, the last condition
                        ' kind handled.
                        Case 8 '(wk_BunbenjiSyukketu)
                            .RtnValue = "aa"
                            If .JYOKEN1_IJYO <> String.Empty AndAlso .JYOKEN1_MIMAN <> String.Empty AndAlso Val(.JYOKEN1_IJYO) <= Val(wk_BunbenjiSyukketu) AndAlso Val(wk_BunbenjiSyukketu) < Val(.JYOKEN1_MIMAN) Then
                                .RtnValue = .JYOKEN1_VALUE
                            ElseIf .JYOKEN2_IJYO <> String.Empty AndAlso .JYOKEN2_MIMAN <> String.Empty AndAlso Val(.JYOKEN2_IJYO) <= Val(wk_BunbenjiSyukketu) AndAlso Val(wk_BunbenjiSyukketu) < Val(.JYOKEN2_MIMAN) Then
                                .RtnValue = .JYOKEN2_VALUE
                            ElseIf .JYOKEN3_IJYO <> String.Empty AndAlso .JYOKEN3_MIMAN <> String.Empty AndAlso Val(.JYOKEN3_IJYO) <= Val(wk_BunbenjiSyukketu) AndAlso Val(wk_BunbenjiSyukketu) < Val(.JYOKEN3_MIMAN) Then
                                .RtnValue = .JYOKEN3_VALUE
                            ElseIf .JYOKEN4_IJYO <> String.Empty AndAlso .JYOKEN4_MIMAN <> String.Empty AndAlso Val(.JYOKEN4_IJYO) <= Val(wk_BunbenjiSyukketu) AndAlso Val(wk_BunbenjiSyukketu) < Val(.JYOKEN4_MIMAN) Then
                                .RtnValue = .JYOKEN4_VALUE
                            ElseIf .JYOKEN5_IJYO <> String.Empty AndAlso .JYOKEN5_MIMAN <> String.Empty AndAlso Val(.JYOKEN5_IJYO) <= Val(wk_BunbenjiSyukketu) AndAlso Val(wk_BunbenjiSyukketu) < Val(.JYOKEN5_MIMAN) Then
                                .RtnValue = .JYOKEN5_VALUE
                            End If

                    End Select
                End With

            End If

            ' getResult is returned on every path that does not throw, including the no-row case
            ' where only RtnValue has been set.
            Return getResult

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace,
            ' so query and conversion errors reach the caller unchanged.
            Throw
        End Try

    End Function

End Class
