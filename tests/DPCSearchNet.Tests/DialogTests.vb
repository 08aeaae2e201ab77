Imports DPCSearchNet

''' <summary>The main window's pickers and code searches, opened and read by its own handlers.</summary>
Public Class DialogTests

    ''' <summary>
    ''' xUnit creates a new instance for each test, so Reset runs before every one. Each test starts
    ''' with fresh year files, no DPCData.mdb, an empty Messages list and Answer set back to Yes.
    ''' </summary>
    Public Sub New()
        TestApp.Reset()
    End Sub

    <Fact>
    Public Sub A_score_picker_returns_the_chosen_row_into_its_field()
        Using frm = TestApp.OpenMain()
            ' Armed before the click below, because that click shows the picker modally and
            ' returns only once it closes. The timer fires inside that modal loop and drives the
            ' dialog.
            TestApp.OnDialog(Of frmJCSSearch)(Sub(dlg)
                                                   Assert.Equal(10, dlg.spdJCS_Sheet1.RowCount)
                                                   ' The field receives the value the seeded list holds
                                                   ' for the chosen row, "10" here, not the row index.
                                                   dlg.spdJCS_Sheet1.ActiveRowIndex = 4
                                                   dlg.btnOk.PerformClick()
                                               End Sub)
            frm.btnJCS.PerformClick()
            Assert.Equal("10", frm.txtJcs.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Burn_index_is_the_third_degree_area_plus_half_the_second_degree_area()
        Using frm = TestApp.OpenMain()
            ' Worked example: the third-degree area of 10 plus half of the second-degree 25 gives
            ' 10 + 12.5 = 22.5, the text expected in the main field.
            TestApp.OnDialog(Of frmBurnIndex)(Sub(dlg)
                                                   dlg.txtBurn3.Text = "10"
                                                   dlg.txtBurn2.Text = "25"
                                                   dlg.btnOk.PerformClick()
                                               End Sub)
            frm.btnBurnix.PerformClick()
            Assert.Equal("22.5", frm.txtBurnix.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Burn_areas_over_the_whole_body_are_refused()
        Using frm = TestApp.OpenMain()
            ' 60 + 50 = 110 is more than the whole body. OK only shows the message and the dialog
            ' stays open, so Cancel closes it and the field keeps "0".
            TestApp.OnDialog(Of frmBurnIndex)(Sub(dlg)
                                                   dlg.txtBurn3.Text = "60"
                                                   dlg.txtBurn2.Text = "50"
                                                   dlg.btnOk.PerformClick()
                                                   dlg.btnCancel.PerformClick()
                                               End Sub)
            frm.btnBurnix.PerformClick()
            ' The exact array means the refusal must be the only message shown during the
            ' exchange.
            Assert.Equal({"熱傷面積の合計は100%以下で入力してください"}, TestApp.Messages.ToArray())
            Assert.Equal("0", frm.txtBurnix.Text)
        End Using
    End Sub

    <Fact>
    Public Sub The_pancreatitis_picker_joins_its_two_parts()
        Using frm = TestApp.OpenMain()
            ' Each grid keeps its own active row, and the expected text depends on both choices in
            ' the seeded data.
            TestApp.OnDialog(Of frmSUIENSearch)(Sub(dlg)
                                                     dlg.spdSuienA_Sheet1.ActiveRowIndex = 3
                                                     dlg.spdSuienB_Sheet1.ActiveRowIndex = 1
                                                     dlg.btnOk.PerformClick()
                                                 End Sub)
            frm.btnSuien.PerformClick()
            Assert.Equal("32", frm.txtSuien.Text)
        End Using
    End Sub

    <Fact>
    Public Sub A_code_search_finds_a_disease_by_part_of_its_name()
        Using frm = TestApp.OpenMain()
            TestApp.OnDialog(Of frmICD10Search)(Sub(dlg)
                                                     dlg.txtByoname.Text = "病名A"
                                                     ' Part of the name matches two seeded rows. Choosing
                                                     ' the first fills both the code cell and column 5 of
                                                     ' the same diagnosis row.
                                                     dlg.btnSearch.PerformClick()
                                                     Assert.Equal(2, dlg.spdByo_Sheet1.RowCount)
                                                     dlg.spdByo_Sheet1.ActiveRowIndex = 0
                                                     dlg.btnOk.PerformClick()
                                                 End Sub)
            ' A grid button cell is not a Button control, so its handler is called directly, for
            ' row 0, column 3.
            TestApp.Raise(frm, "spdIcd10_ButtonClicked", New FarPoint.Win.Spread.EditorNotifyEventArgs(0, 3))
            Assert.Equal("K358", frm.spdIcd10_Sheet1.Cells(0, 1).Value)
            Assert.Equal("060100", frm.spdIcd10_Sheet1.Cells(0, 5).Value)
        End Using
    End Sub

    <Fact>
    Public Sub An_empty_list_answers_OK_with_the_selection_message()
        Using frm = TestApp.OpenMain()
            ' "Z9" matches nothing, so OK on the empty list gives the selection message and leaves
            ' the dialog open until Cancel.
            TestApp.OnDialog(Of frmOpeSearch)(Sub(dlg)
                                                   dlg.txtKcd.Text = "Z9"
                                                   dlg.btnSearch.PerformClick()
                                                   dlg.btnOk.PerformClick()
                                                   dlg.BtnCancel.PerformClick()
                                               End Sub)
            TestApp.Raise(frm, "spdOpe_ButtonClicked", New FarPoint.Win.Spread.EditorNotifyEventArgs(0, 3))
            Assert.Contains("一覧の行を選択してください", TestApp.Messages)
            ' Appending "" turns an empty cell's Nothing into a string, so an untouched cell
            ' compares equal to "".
            Assert.Equal("", frm.spdOpe_Sheet1.Cells(0, 1).Value & "")
        End Using
    End Sub

    <Fact>
    Public Sub Operations_related_to_the_diagnoses_fill_the_operation_grid()
        Using frm = TestApp.OpenMain()
            ' The diagnosis is typed before the dialog opens, so its search has something to
            ' relate to.
            TestApp.TypeInto(frm, "spdIcd10", 0, 1, "K359")
            TestApp.OnDialog(Of frmICD10Ope)(Sub(dlg)
                                                  dlg.btnSearch.PerformClick()
                                                  ' Every listed row is ticked in column 0, so all of
                                                  ' them are carried back into the operation grid.
                                                  For r = 0 To dlg.spdIcd10Ope_Sheet1.RowCount - 1
                                                      dlg.spdIcd10Ope_Sheet1.Cells(r, 0).Value = True
                                                  Next
                                                  dlg.btnOk.PerformClick()
                                              End Sub)
            frm.btnIcd10Ope.PerformClick()
            ' Blank rows of the operation grid are dropped, leaving the filled codes in grid
            ' order.
            Dim codes = Enumerable.Range(0, frm.spdOpe_Sheet1.RowCount).Select(Function(r) frm.spdOpe_Sheet1.Cells(r, 1).Value & "").Where(Function(c) c <> "").ToArray()
            Assert.Equal({"K7181", "K7182", "KKK1"}, codes)
        End Using
    End Sub

    <Fact>
    Public Sub The_help_window_lists_the_version_history_and_marks_the_chosen_version()
        Using frm = TestApp.OpenMain()
            ' The help window is not modal. The click returns at once, and Pump lets the window
            ' load before the default instance is read.
            frm.btnHelp.PerformClick()
            TestApp.Pump()
            Dim help = DPCSearchNet.My.MyProject.Forms.frmHelp
            ' With False, Find looks only at top-level nodes. Selecting this one shows its panel
            ' and fills the version list, whose last row is index 40 of 41.
            help.TrvHelp.SelectedNode = help.TrvHelp.Nodes.Find("Node2", False).Single()
            Assert.True(help.pnlNode2.Visible)
            Assert.Equal(41, help.spdVer_Sheet1.RowCount)
            Assert.Equal("6.0.3", help.spdVer_Sheet1.Cells(40, 0).Value)
            Assert.Equal("2025/04/03", help.spdVer_Sheet1.Cells(40, 1).Value)
            ' With True, Find also searches child nodes. A version node moves the active row to
            ' that version and colours its column 2, while the row above keeps its colour.
            help.TrvHelp.SelectedNode = help.TrvHelp.Nodes.Find("Node2_3.0.1", True).Single()
            Assert.Equal(18, help.spdVer_Sheet1.ActiveRowIndex)
            Assert.Equal(Drawing.Color.Aqua, help.spdVer_Sheet1.Cells(18, 2).BackColor)
            Assert.NotEqual(Drawing.Color.Aqua, help.spdVer_Sheet1.Cells(17, 2).BackColor)
            ' The help window is closed explicitly, because the Using block disposes only the main
            ' form.
            help.Close()
        End Using
    End Sub

End Class
