Imports DPCSearchNet

''' <summary>Saving, recalling, copying and deleting cases and patients, through the program's forms.</summary>
Public Class KarteTests

    ''' <summary>
    ''' Reset empties the case store before each test, so the first save here gets case number 1, as
    ''' the tests assert.
    ''' </summary>
    Public Sub New()
        TestApp.Reset()
    End Sub

    ''' <summary>A searched case for patient 1001, saved.</summary>
    Private Shared Function SavedCase() As frmMain
        ' Fills the patient, a diagnosis, an operation and a procedure, searches, then saves. The
        ' form is returned still open, so the caller disposes it.
        Dim frm = TestApp.OpenMain()
        frm.txtPtNo.Text = "1001"
        frm.txtPtName.Text = "テスト太郎"
        frm.txtNyuinDate.Text = "20240610"
        frm.txtAge.Text = "40"
        TestApp.TypeInto(frm, "spdIcd10", 0, 1, "K359")
        TestApp.TypeInto(frm, "spdOpe", 0, 1, "K7181")
        TestApp.TypeInto(frm, "spdDispose2", 0, 1, "G0051")
        frm.btnRun.PerformClick()
        frm.btnDataSave.PerformClick()
        Return frm
    End Function

    ''' <summary>「データ呼出」: searches the patient's cases and takes the first with the given button.</summary>
    Private Shared Sub Recall(ByVal frm As frmMain, ByVal button As String)
        ' Armed before btnDataCall because the search dialog is modal. Any button name other than
        ' "btnOk" takes the copy path.
        TestApp.OnDialog(Of frmKarteSearch)(Sub(dlg)
                                                 dlg.txtPtNo.Text = "1001"
                                                 dlg.btnSearch.PerformClick()
                                                 If button = "btnOk" Then dlg.btnOk.PerformClick() Else dlg.btnCopy.PerformClick()
                                             End Sub)
        frm.btnDataCall.PerformClick()
    End Sub

    <Fact>
    Public Sub A_saved_case_comes_back_field_for_field_and_is_searched_again()
        Using frm = SavedCase()
            Assert.Contains("データを登録しました", TestApp.Messages)
            Assert.Equal("1", frm.txtKarteNo.Text)
            ' Clearing first shows that the recalled fields come from the saved data, not from
            ' what was left on screen. The default Yes accepts Clear's confirmation.
            frm.btnClear.PerformClick()
            Recall(frm, "btnOk")
            Assert.Equal("1001", frm.txtPtNo.Text)
            Assert.Equal("テスト太郎", frm.txtPtName.Text)
            Assert.Equal("20240610", frm.txtNyuinDate.Text)
            Assert.Equal("40", frm.txtAge.Text)
            Assert.Equal("K359", frm.spdIcd10_Sheet1.Cells(0, 1).Value)
            Assert.Equal("K7181", frm.spdOpe_Sheet1.Cells(0, 1).Value)
            Assert.Equal("G0051", frm.spdDispose2_Sheet1.Cells(0, 1).Value)
            ' Recall fills the result grid again with the code from the saved search.
            Assert.Equal("060100xx01x1xx", frm.spdMain_Sheet1.Cells(0, 3).Value)
        End Using
    End Sub

    <Fact>
    Public Sub Saving_again_updates_the_case_and_a_copy_saves_as_a_new_one()
        Using frm = SavedCase()
            ' Case number 1 is still shown, so this save updates that case: the stored age becomes
            ' 41 and the patient keeps one case.
            frm.txtAge.Text = "41"
            frm.btnRun.PerformClick()
            frm.btnDataSave.PerformClick()
            Assert.Contains("データを更新しました", TestApp.Messages)
            Assert.Equal("41", New KarteDA().GetKarte("1001", "1").AGE)
            Assert.Equal(1, New KarteDA().GetKarteCnt("1001", ""))

            ' A copy loads the case without its number, so the next save inserts a new case.
            Recall(frm, "btnCopy")
            Assert.Equal("", frm.txtKarteNo.Text)
            frm.btnDataSave.PerformClick()
            ' The same admission date raises a confirmation. Yes lets the save go on, and the case
            ' becomes number 2 with its diagnosis stored under it.
            Assert.Contains("同じ入院年月日のデータがあります。" & vbCrLf & "処理を継続してもよろしいですか？", TestApp.Messages)
            Assert.Equal("2", frm.txtKarteNo.Text)
            Assert.Equal(2, New KarteDA().GetKarteCnt("1001", ""))
            Assert.Equal({"K359"}, New Karte_SYOBYODA().GetKarte_SYOBYO("1001", "2").Select(Function(s) s.ICD10CD).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Deleting_the_shown_case_clears_the_screen()
        Using frm = SavedCase()
            ' Deleting the case that is on screen clears the main window. The dialog stays open,
            ' so Cancel closes it.
            TestApp.OnDialog(Of frmKarteSearch)(Sub(dlg)
                                                     dlg.txtPtNo.Text = "1001"
                                                     dlg.btnSearch.PerformClick()
                                                     dlg.btnDelete.PerformClick()
                                                     dlg.BtnCancel.PerformClick()
                                                 End Sub)
            frm.btnDataCall.PerformClick()
            Assert.Equal(0, New KarteDA().GetKarteCnt("1001", ""))
            Assert.Equal("", frm.txtPtNo.Text)
            Assert.Equal(0, frm.spdMain_Sheet1.RowCount)
        End Using
    End Sub

    <Fact>
    Public Sub A_patient_is_found_by_number_and_deleted_with_their_cases()
        Using frm = SavedCase()
            frm.btnClear.PerformClick()
            frm.txtPtNo.Text = "1001"
            ' Validated is raised directly because focus never leaves the box in a test. It fills
            ' the name from the patient master.
            TestApp.Raise(frm, "txtPtNo_Validated", EventArgs.Empty)
            Assert.Equal("テスト太郎", frm.txtPtName.Text)
            TestApp.OnDialog(Of frmPtSearch)(Sub(dlg)
                                                  ' A partial number is enough: "10" brings 1001 back
                                                  ' in the first row.
                                                  dlg.txtPtNo.Text = "10"
                                                  dlg.btnSearch.PerformClick()
                                                  Assert.Equal("1001", dlg.spdPt_Sheet1.Cells(0, 0).Value)
                                                  dlg.btnDelete.PerformClick()
                                                  dlg.BtnCancel.PerformClick()
                                              End Sub)
            frm.btnPt.PerformClick()
            ' The confirmation counts the one case belonging to the patient, and both that case
            ' and the master row are removed.
            Assert.Contains(TestApp.Messages, Function(m) m.StartsWith("選択した患者と、患者のカルテ情報(1件)を削除します。"))
            Assert.Equal(0, New KarteDA().GetKarteCnt("1001", ""))
            Assert.Equal(0, New MST_KANJYADA().GetListData(New MST_KANJYAModel With {.PTNO = "1001"}).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Closing_after_a_save_compacts_the_data_mdb_and_keeps_the_changed_coefficient()
        ' Not in a Using block, because Close itself must run before the files are checked.
        Dim frm = SavedCase()
        frm.txtKeisu.Text = "1.2500"
        frm.Close()
        ' Reset deleted this file, so its single line can only come from closing with the changed
        ' coefficient.
        Assert.Equal({"1.2500"}, IO.File.ReadAllLines(IO.Path.Combine(TestApp.AppDir, "KeisuEntry.txt")))
        ' Compacting leaves no Work.mdb behind and keeps the saved case.
        Assert.False(IO.File.Exists(IO.Path.Combine(TestApp.MdbDir, "Work.mdb")))
        Assert.Equal(1, New KarteDA().GetKarteCnt("1001", ""))
        Assert.DoesNotContain(TestApp.Messages, Function(m) m.StartsWith("予期せぬエラー"))
    End Sub

    <Fact>
    Public Sub A_save_without_a_patient_number_is_refused()
        ' The exact array means the refusal is the first and only message.
        Using frm = TestApp.OpenMain()
            frm.btnDataSave.PerformClick()
            Assert.Equal({"患者番号を入力してください"}, TestApp.Messages.ToArray())
        End Using
    End Sub

End Class
