Imports DPCSearchNet

''' <summary>frmMain's public calls for another program, made as that program makes them.</summary>
Public Class PublicCallTests

    ''' <summary>
    ''' Points at the 2022 year file, and each call receives it as an argument.
    ''' </summary>
    Private ReadOnly _connection As String

    Public Sub New()
        TestApp.Reset()
        _connection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IO.Path.Combine(TestApp.MdbDir, "DPC2022.mdb")
    End Sub

    <Fact>
    Public Sub The_2022_determination_fills_the_callers_sheet_with_the_dpc_code()
        ' The form is created but never shown, and the public calls run on it directly.
        Using frm As New frmMain
            Dim sheet As New FarPoint.Win.Spread.SheetView
            Dim icd10 As New List(Of MAINIcd10Model) From {New MAINIcd10Model With {.ICD10CD = "K359", .MDCCD = "06", .MDCBUNRUICD = "0100"}}
            Dim ope As New List(Of MAINOpeModel) From {New MAINOpeModel With {.SEL = True, .KCD = "K7181"}}
            ' The caller supplies an empty sheet of its own, which receives one result row with
            ' the code in column 3.
            frm.Mimizuku_btnRun_Click_2022(icd10, ope, New List(Of MAINDispose1Model), New List(Of MAINDispose2Model), New List(Of String),
                                            "40", "0", "0", "0", "0", "0", "0", "0", "0", "0", "1", "0", "0", "", "", "", _connection, sheet)
            Assert.Equal(1, sheet.RowCount)
            Assert.Equal("060100xx01x0xx", sheet.Cells(0, 3).Value)
        End Using
    End Sub

    <Fact>
    Public Sub A_dpc_code_gives_its_record_and_an_unknown_one_an_empty_record()
        Using frm As New frmMain
            ' A known code returns its record, with "-" in that points field. An unknown code
            ' returns a record whose DPCCD is "", not Nothing.
            Dim known = frm.Mimizuku_GetDpccdData("060300xx991xxx", _connection)
            Assert.Equal("サンプル疾患C", known.DPCSYOBYONAME)
            Assert.Equal("-", known.DPCTENSU3)
            Assert.Equal("", frm.Mimizuku_GetDpccdData("999999xx99x0xx", _connection).DPCCD)
        End Using
    End Sub

    <Fact>
    Public Sub The_tree_of_a_disease_opens_on_the_callers_connection()
        Using frm As New frmMain
            Dim rows = 0
            ' The tree dialog is modal, so it is armed before the call. Its row count is captured
            ' inside the action, before Close ends the dialog.
            TestApp.OnDialog(Of frmJyukeizu)(Sub(tree)
                                                  rows = tree.spdJyukeizu_Sheet1.RowCount
                                                  tree.BtnClose.PerformClick()
                                              End Sub)
            frm.Mimizuku_ShowJyukeizu("060300", "", "2022", _connection, 1)
            Assert.Equal(4, rows)
        End Using
    End Sub

End Class
