Imports DPCSearchNet

''' <summary>「DPCコード検索」and what joins it, through the main window's own handlers.</summary>
Public Class SearchTests

    ''' <summary>
    ''' Reset runs before each test, putting DPC2024.mdb in use with an empty command line.
    ''' </summary>
    Public Sub New()
        TestApp.Reset()
    End Sub

    ''' <summary>
    ''' Reads the code column, 3, of every result row in grid order.
    ''' </summary>
    Private Shared Function ResultCodes(ByVal frm As frmMain) As String()
        Return Enumerable.Range(0, frm.spdMain_Sheet1.RowCount).Select(Function(r) CStr(frm.spdMain_Sheet1.Cells(r, 3).Value)).ToArray()
    End Function

    <Fact>
    Public Sub A_diagnosis_with_its_operation_gives_the_dpc_code_with_points_and_amount()
        Using frm = TestApp.OpenMain()
            TestApp.TypeInto(frm, "spdIcd10", 0, 1, "K359")
            TestApp.TypeInto(frm, "spdOpe", 0, 1, "K7181")
            frm.txtDays.Text = "7"
            frm.txtKeisu.Text = "1.1"
            ' Worked example: the expected amount in column 18, 22000, is the 20000 points in
            ' column 16 times the coefficient 1.1.
            frm.btnRun.PerformClick()
            Assert.Equal({"060100xx01x0xx"}, ResultCodes(frm))
            Assert.Equal(20000, CInt(frm.spdMain_Sheet1.Cells(0, 16).Value))
            Assert.Equal(22000D, CDec(frm.spdMain_Sheet1.Cells(0, 18).Value))
            Assert.Equal("○", frm.spdMain_Sheet1.Cells(0, 17).Value)
        End Using
    End Sub

    <Fact>
    Public Sub An_operation_rule_that_also_needs_a_second_operation_is_not_chosen_without_it()
        ' Changes the seeded 2024 file before the form opens, so this operation's rule also names
        ' K7182, which is never entered.
        TestApp.ExecuteOnMdb("DPC2024.mdb", "UPDATE MST06_OPE SET OPE2_KCD = 'K7182' WHERE OPE1_KCD = 'K7181'")
        Using frm = TestApp.OpenMain()
            TestApp.TypeInto(frm, "spdIcd10", 0, 1, "K359")
            TestApp.TypeInto(frm, "spdOpe", 0, 1, "K7181")
            frm.btnRun.PerformClick()
            Assert.DoesNotContain("060100xx01x0xx", ResultCodes(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Two_diagnoses_resolve_along_their_own_branches()
        Using frm = TestApp.OpenMain()
            TestApp.TypeInto(frm, "spdIcd10", 0, 1, "K800")
            TestApp.TypeInto(frm, "spdIcd10", 1, 1, "K650")
            frm.txtAge.Text = "10"
            ' Each diagnosis adds a row of its own. The codes are sorted below because their order
            ' is not under test.
            frm.btnRun.PerformClick()
            ' K800 under 15 with K650 as its secondary disease; K650 with no operation.
            Assert.Equal({"060200x199xx1x", "060300xx990xxx"}, ResultCodes(frm).OrderBy(Function(c) c).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub A_non_numeric_age_stops_the_search_with_its_message()
        Using frm = TestApp.OpenMain()
            TestApp.TypeInto(frm, "spdIcd10", 0, 1, "K359")
            ' A non-numeric age stops the search with its message and no result row.
            frm.txtAge.Text = "abc"
            frm.btnRun.PerformClick()
            Assert.Contains("年齢は数字で入力してください", TestApp.Messages)
            Assert.Equal(0, frm.spdMain_Sheet1.RowCount)
        End Using
    End Sub

    <Fact>
    Public Sub A_pattern_without_a_dpc_code_says_so()
        Using frm = TestApp.OpenMain()
            ' K920 has no DPC code in the seed, so a result row carries the not-found text in
            ' column 4.
            TestApp.TypeInto(frm, "spdIcd10", 0, 1, "K920")
            frm.btnRun.PerformClick()
            Assert.Contains("**診断群分類が取得できませんでした**", Enumerable.Range(0, frm.spdMain_Sheet1.RowCount).Select(Function(r) CStr(frm.spdMain_Sheet1.Cells(r, 4).Value)))
        End Using
    End Sub

    <Fact>
    Public Sub Switching_the_year_resolves_the_codes_in_that_year_and_searches_again()
        Using frm = TestApp.OpenMain()
            TestApp.TypeInto(frm, "spdIcd10", 0, 1, "K359")
            ' Choosing the 2022 file and pressing the change button switches the year and updates
            ' GlobalInfo. The search then runs again without btnRun.
            frm.cmbChangeMDB.SelectedValue = "DPC2022.mdb"
            frm.btnCHANGEMDB.PerformClick()
            Assert.Equal("2022", frm.txtMDBVersion.Text)
            Assert.Equal("DPC2022.mdb", GlobalInfo.MdbName)
            Assert.Equal({"060100xx99x0xx"}, ResultCodes(frm))
        End Using
    End Sub

    <Fact>
    Public Sub A_discharge_date_outside_the_year_switches_to_the_year_that_holds_it()
        Using frm = TestApp.OpenMain()
            TestApp.TypeInto(frm, "spdIcd10", 0, 1, "K359")
            frm.txtNyuinDate.Text = "20221220"
            ' Entering the discharge date alone is enough. It lies outside the year on show, so a
            ' confirmation appears, and the default Yes switches to 2022 and searches again.
            frm.txtTaiinDate.Text = "20230101"
            Assert.Contains("入力された退院年月日は、表示中の年度の範囲外です。" & vbCrLf & "年度を切り替えますか？", TestApp.Messages)
            Assert.Equal("2022", frm.txtMDBVersion.Text)
            Assert.Equal({"060100xx99x0xx"}, ResultCodes(frm))
        End Using
    End Sub

    <Fact>
    Public Sub The_copy_button_puts_the_result_row_on_the_clipboard()
        Using frm = TestApp.OpenMain()
            TestApp.TypeInto(frm, "spdIcd10", 0, 1, "K359")
            frm.btnRun.PerformClick()
            ' Column 26 holds the row's copy button, reached through the grid's handler because it
            ' is not a Button control.
            TestApp.Raise(frm, "spdMain_ButtonClicked", New FarPoint.Win.Spread.EditorNotifyEventArgs(0, 26))
            Assert.Contains("060100xx99x0xx", Clipboard.GetText())
        End Using
    End Sub

    <Fact>
    Public Sub Clear_resets_conditions_and_results_after_its_confirmation()
        Using frm = TestApp.OpenMain()
            TestApp.TypeInto(frm, "spdIcd10", 0, 1, "K359")
            frm.txtAge.Text = "40"
            frm.btnRun.PerformClick()
            ' Answering No keeps the one result row, and Yes clears it. The age then shows "0",
            ' not an empty box.
            TestApp.Answer = DialogResult.No
            frm.btnClear.PerformClick()
            Assert.Equal(1, frm.spdMain_Sheet1.RowCount)
            TestApp.Answer = DialogResult.Yes
            frm.btnClear.PerformClick()
            Assert.Equal(0, frm.spdMain_Sheet1.RowCount)
            Assert.Equal("", frm.spdIcd10_Sheet1.Cells(0, 1).Value & "")
            Assert.Equal("0", frm.txtAge.Text)
        End Using
    End Sub

    <Fact>
    Public Sub A_search_condition_file_on_the_command_line_fills_the_form_and_searches()
        ' The file is named on the command line before the form opens. It sets patient, age, a
        ' diagnosis, an operation and a procedure, and the search runs without a click.
        Dim file = IO.Path.Combine(TestApp.AppDir, "jyoken.xml")
        IO.File.WriteAllText(file, "<dpcSearch nendo=""2024""><kanjya no=""123""><name value=""テスト""/></kanjya>" &
                             "<jyoken><age value=""40"" kbn=""1""/></jyoken>" &
                             "<syobyos><syobyo saikohi=""true""><icd10cd value=""K359""/></syobyo></syobyos>" &
                             "<opes><ope><kcd value=""K7182""/></ope></opes>" &
                             "<syochis><syochi2><syochi><cd value=""G0051""/></syochi></syochi2></syochis></dpcSearch>")
        TestApp.SetCommandLine(file)
        Using frm = TestApp.OpenMain()
            Assert.Equal("123", frm.txtPtNo.Text)
            Assert.Equal("40", frm.txtAge.Text)
            Assert.Equal({"060100xx02x1xx"}, ResultCodes(frm))
        End Using
    End Sub

End Class
