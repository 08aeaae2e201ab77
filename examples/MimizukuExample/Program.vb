Imports DPCSearchNet

' Determines the DPC code of K359 with operation K7181 on a year MDB, as another program calls
' DPCSearchNet, and prints the result rows and the first code's record.
' Usage: mono MimizukuExample.exe <path to DPC2022.mdb>
Module Program

    Sub Main(ByVal args As String())
        Dim connection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & args(0)
        Using frm As New frmMain
            Dim sheet As New FarPoint.Win.Spread.SheetView
            Dim icd10 As New List(Of MAINIcd10Model) From {New MAINIcd10Model With {.ICD10CD = "K359", .MDCCD = "06", .MDCBUNRUICD = "0100"}}
            Dim ope As New List(Of MAINOpeModel) From {New MAINOpeModel With {.SEL = True, .KCD = "K7181"}}
            frm.Mimizuku_btnRun_Click_2022(icd10, ope, New List(Of MAINDispose1Model), New List(Of MAINDispose2Model), New List(Of String),
                                            "40", "0", "0", "0", "0", "0", "0", "0", "0", "0", "1", "0", "0", "", "", "", connection, sheet)
            For r = 0 To sheet.RowCount - 1
                Console.WriteLine(String.Join(vbTab, Enumerable.Range(1, 16).Select(Function(c) sheet.Cells(r, c).Text)))
            Next
            Dim dpc = frm.Mimizuku_GetDpccdData(CStr(sheet.Cells(0, 3).Value), connection)
            Console.WriteLine(dpc.DPCCD & vbTab & dpc.DPCSYOBYONAME & vbTab & dpc.DPCOPENAME & vbTab & dpc.DPCTENSU1)
        End Using
    End Sub

End Module
