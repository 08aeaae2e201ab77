' Fills one row of the spdWork sheet from a database row and from values already in that sheet
' row. Columns 2–15 copy fields from the DataRow. The day count in txtDays is spread over three
' tiers, and the tier results go to columns 54–59 with their total in column 16. Codes already in
' columns 30–38 are joined into columns 18–20, and columns 22 and 29 are copied to 1 and 21, so
' those cells must be filled before this is called.
Imports System.Data.SqlClient
Imports DPCSearchNet.Common
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Partial Public Class frmMain
    Inherits DPCSearchNet.BaseForm

    ''' <summary>
    ''' spd(Work)№２ΚΤLόΩs
    ''' </summary>
    ''' <param name="i">sΤ</param>
    ''' <param name="row">DB[hΨ±f[^</param>
    ''' <remarks>=========================================================</remarks>
    Private Sub setspdHanteiWorkRow(ByVal i As Integer, ByVal row As DataRow)
        ' Any failure is passed to the caller unchanged, and cells written before the failure keep
        ' their new values.
        Try
            '0.ΐΤ
            spdWork_Sheet1.Cells(i, 1).Value = spdWork_Sheet1.Cells(i, 22).Value
            '2.DPCSEQNO()
            spdWork_Sheet1.Cells(i, 2).Value = CInt(Val(row("DPCSEQNO")))
            '3.DPCo^ΤΨ\Ό()
            spdWork_Sheet1.Cells(i, 3).Value = row("MST12_CHANGE.DPCCD") & ""
            '4.aΐUΌΜΨ\Ό()
            spdWork_Sheet1.Cells(i, 4).Value = row("DPCSYOBYONAME") & ""
            '5.OpΌ()
            spdWork_Sheet1.Cells(i, 5).Value = row("DPCOPENAME") & ""
            '6.±£ΉΜΨ\Ό1()
            spdWork_Sheet1.Cells(i, 6).Value = row("DPCDISPOSE1NAME") & ""
            '7.±£ΉΜΨ\Ό2(ϊϊ)
            spdWork_Sheet1.Cells(i, 7).Value = row("DPCDISPOSE2NAME") & ""
            '8.μaΐUΜΨ\Ό(ϊϊ)
            spdWork_Sheet1.Cells(i, 8).Value = row("DPCFUKUSYOBYONAME") & ""
            '9.QΔΜΨ\Ό(ϊϊ)
            spdWork_Sheet1.Cells(i, 9).Value = row("DPCJYUSYONAME") & ""
            '10.DPCNYUIN1
            spdWork_Sheet1.Cells(i, 10).Value = row("DPCNYUIN1") & ""
            '11.DPCNYUIN2
            spdWork_Sheet1.Cells(i, 11).Value = row("DPCNYUIN2") & ""
            '12.DPCNYUIN3
            spdWork_Sheet1.Cells(i, 12).Value = row("DPCNYUIN3") & ""

            '← vZiϊwθ
            Dim Days As Integer = Val(CType(txtDays.Text, String))
            Dim Ten1 As Integer = 0
            Dim Ten2 As Integer = 0
            Dim Ten3 As Integer = 0
            Dim Day1 As Integer = 0
            Dim Day2 As Integer = 0
            Dim Day3 As Integer = 0

            ' Each TenN_Days holds the days used in tier N multiplied by that tier's per-day value
            ' DayN.
            Dim Ten1_Days As Integer = 0
            Dim Ten2_Days As Integer = 0
            Dim Ten3_Days As Integer = 0

            '13.DPCTENSU1
            If (CType(row("DPCTENSU1") & "", String) = "-" Or CType(row("DPCTENSU1") & "", String) = String.Empty) Then
                Ten1 = 0
                Day1 = 0
                spdWork_Sheet1.Cells(i, 13).Value = CType(row("DPCTENSU1") & "", String)
            Else
                ' Ten1 takes the first DPCNYUIN boundary, while Day1 takes the DPCTENSU value,
                ' used as a per-day multiplier.
                Ten1 = Val(row("DPCNYUIN1"))
                Day1 = Val(row("DPCTENSU1"))
                spdWork_Sheet1.Cells(i, 13).Value = CInt(Val(row("DPCTENSU1")))
            End If
            '14.DPCTENSU2
            If (CType(row("DPCTENSU2") & "", String) = "-" Or CType(row("DPCTENSU2") & "", String) = String.Empty) Then
                Ten2 = 0
                Day2 = 0
                spdWork_Sheet1.Cells(i, 14).Value = CType(row("DPCTENSU2") & "", String)
            Else
                ' The DPCNYUIN values are cumulative, so the tier length is this boundary minus
                ' the earlier tiers. For example, NYUIN1=5 and NYUIN2=12 give Ten2=7.
                Ten2 = CInt(Val(row("DPCNYUIN2"))) - Ten1
                Day2 = Val(row("DPCTENSU2"))
                spdWork_Sheet1.Cells(i, 14).Value = CInt(Val(row("DPCTENSU2")))
            End If
            '15.DPCTENSU3
            If (CType(row("DPCTENSU3") & "", String) = "-" Or CType(row("DPCTENSU3") & "", String) = String.Empty) Then
                Ten3 = 0
                Day3 = 0
                spdWork_Sheet1.Cells(i, 15).Value = CType(row("DPCTENSU3") & "", String)
            Else
                Ten3 = CInt(Val(row("DPCNYUIN3"))) - Ten1 - Ten2
                Day3 = Val(row("DPCTENSU3"))
                spdWork_Sheet1.Cells(i, 15).Value = CInt(Val(row("DPCTENSU3")))
            End If

            '← zΜ§ΎΜ_&&Retime=90Ϊς
            If (Days <= Ten1) Then
                ' The remaining days fit inside this tier. Setting Days to 0 makes the later tiers
                ' add nothing.
                Ten1_Days = Days * Day1
                spdWork_Sheet1.Cells(i, 54).Value = Days
                Days = 0
            Else
                ' Example: Days=20, Ten1=5, Ten2=7, Ten3=18, with Day values 100/80/60. Tier 1
                ' uses 5 days for 500, tier 2 uses 7 for 560 and tier 3 uses 8 for 480, so column
                ' 16 gets 1540.
                Ten1_Days = Ten1 * Day1
                spdWork_Sheet1.Cells(i, 54).Value = Ten1
                Days = Days - Ten1
            End If
            If (Days <= Ten2) Then
                Ten2_Days = Days * Day2
                spdWork_Sheet1.Cells(i, 55).Value = Days
                Days = 0
            Else
                Ten2_Days = Ten2 * Day2
                spdWork_Sheet1.Cells(i, 55).Value = Ten2
                Days = Days - Ten2
            End If
            ' Days left over beyond Ten3 stay in Days and are not counted anywhere.
            If (Days <= Ten3) Then
                Ten3_Days = Days * Day3
                spdWork_Sheet1.Cells(i, 56).Value = Days
                Days = 0
            Else
                Ten3_Days = Ten3 * Day3
                spdWork_Sheet1.Cells(i, 56).Value = Ten3
                Days = Days - Ten3
            End If

            '← 'ΨΜ§ΎΜ {TR βΎΜ_&&Retime=90Ϊς
            '16.Retime=90Ϊς
            spdWork_Sheet1.Cells(i, 16).Value = (Ten1_Days + Ten2_Days + Ten3_Days)
            ' Columns 57–59 keep the per-tier products whose sum was written to column 16.
            spdWork_Sheet1.Cells(i, 57).Value = Ten1_Days
            spdWork_Sheet1.Cells(i, 58).Value = Ten2_Days
            spdWork_Sheet1.Cells(i, 59).Value = Ten3_Days

            '17.zΈDΩ{
            If (CType(row("HOKATSUFLG") & "", String)) = "1" Then
                ' For any flag value other than "1", column 17 is not written, so its earlier
                ' value remains.
                spdWork_Sheet1.Cells(i, 17).Value = "○"
            End If

            ' Declared without a type and inferred as String from its initializer. It is reused to
            ' build each joined code string below.
            Dim TMPCd = String.Empty  'uspΞπTMPCɨ[

            '18.ρaΐ±£Ή
            TMPCd = spdWork_Sheet1.Cells(i, 30).Value
            ' Column 30 is the base, and each non-empty column from 31 to 34 is appended after " +
            ' ". For example, "A", "", "B" gives "A + B".
            If spdWork_Sheet1.Cells(i, 31).Value <> String.Empty Then
                TMPCd = TMPCd & " + " & spdWork_Sheet1.Cells(i, 31).Value
            End If
            If spdWork_Sheet1.Cells(i, 32).Value <> String.Empty Then
                TMPCd = TMPCd & " + " & spdWork_Sheet1.Cells(i, 32).Value
            End If
            If spdWork_Sheet1.Cells(i, 33).Value <> String.Empty Then
                TMPCd = TMPCd & " + " & spdWork_Sheet1.Cells(i, 33).Value
            End If
            If spdWork_Sheet1.Cells(i, 34).Value <> String.Empty Then
                TMPCd = TMPCd & " + " & spdWork_Sheet1.Cells(i, 34).Value
            End If
            spdWork_Sheet1.Cells(i, 18).Value = TMPCd

            '19.EΑN±£Ή
            TMPCd = spdWork_Sheet1.Cells(i, 35).Value
            ' Same joining rule for the pair 35/36.
            If spdWork_Sheet1.Cells(i, 36).Value <> String.Empty Then
                TMPCd = TMPCd & " + " & spdWork_Sheet1.Cells(i, 36).Value
            End If
            spdWork_Sheet1.Cells(i, 19).Value = TMPCd

            '20.DΑN±£Ή
            TMPCd = spdWork_Sheet1.Cells(i, 37).Value
            ' Same joining rule for the pair 37/38.
            If spdWork_Sheet1.Cells(i, 38).Value <> String.Empty Then
                TMPCd = TMPCd & " + " & spdWork_Sheet1.Cells(i, 38).Value
            End If
            spdWork_Sheet1.Cells(i, 20).Value = TMPCd

            '21.XΦeΝ
            spdWork_Sheet1.Cells(i, 21).Value = spdWork_Sheet1.Cells(i, 29).Value

        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace.
            Throw

        End Try

    End Sub

End Class
