Imports DPCSearchNet

''' <summary>The DPC tree window's exports and the --jyukeizu command line.</summary>
Public Class TreeTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each fact, so this reset runs before every test
    ''' and no state carries over from an earlier one.
    ''' </summary>
    Public Sub New()
        TestApp.Reset()
    End Sub

    ''' <summary>Runs the program itself with the given arguments; returns its exit code and error output.</summary>
    Private Shared Function RunProgram(ParamArray ByVal args() As String) As Tuple(Of Integer, String)
        ' The executable path is quoted so a directory with spaces stays one argument. The test
        ' arguments are joined with single spaces and passed as they are.
        Dim psi As New ProcessStartInfo("mono", """" & IO.Path.Combine(TestApp.AppDir, "DPCSearchNet.exe") & """ " & String.Join(" ", args)) With {
            .UseShellExecute = False, .RedirectStandardError = True, .WorkingDirectory = TestApp.AppDir}
        ' Mono's path mapping is set to "all" so the program can resolve files whose case or
        ' separators differ from how they are written.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(psi)
            ' Standard error is read to the end before waiting, so a child that fills the
            ' redirected pipe cannot block while the test waits on it.
            Dim err = p.StandardError.ReadToEnd()
            ' 120000 ms is a two-minute limit; a run still going after that fails the test instead
            ' of hanging.
            Assert.True(p.WaitForExit(120000))
            Return Tuple.Create(p.ExitCode, err)
        End Using
    End Function

    <Fact>
    Public Sub The_command_line_writes_the_tree_of_a_disease_as_a_pdf()
        Dim pdf = IO.Path.Combine(TestApp.AppDir, "tree.pdf")
        ' Any file left by an earlier run is removed, so the checks below read only what this run
        ' wrote.
        If IO.File.Exists(pdf) Then IO.File.Delete(pdf)
        Dim result = RunProgram("--jyukeizu", "shikkancd=060100", "targetdate=20240701", "papersize=A3", "outputfile=" & pdf)
        Assert.Equal(0, result.Item1)
        ' The bytes are decoded as ASCII so the PDF keywords can be matched as text.
        Dim content = System.Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(pdf))
        Assert.StartsWith("%PDF", content)
        ' The \b keeps "/Type /Pages" from counting, so at least one real page object is required.
        Assert.Matches("/Type\s*/Page\b", content)
        Assert.Matches("/Subtype\s*/Image", content)
    End Sub

    <Fact>
    Public Sub The_command_line_refuses_a_disease_code_of_the_wrong_length()
        ' "0601" has four characters instead of six, so the program must stop with exit code 1 and
        ' print the six-character rule to standard error.
        Dim result = RunProgram("--jyukeizu", "shikkancd=0601")
        Assert.Equal(1, result.Item1)
        Assert.Contains("6桁の半角英数字", result.Item2)
    End Sub

    <Fact>
    Public Sub The_tree_window_exports_an_xls_with_the_tree()
        Dim xls = IO.Path.Combine(TestApp.AppDir, "tree.xls")
        If IO.File.Exists(xls) Then IO.File.Delete(xls)
        Using frm = TestApp.OpenMain()
            TestApp.TypeInto(frm, "spdIcd10", 0, 1, "K359")
            ' The handler is registered before the button event below is raised, because that
            ' event is what opens the tree window.
            TestApp.OnDialog(Of frmJyukeizu)(Sub(tree)
                                                  ' The save dialog is answered with the path above,
                                                  ' so the export lands where the test reads it.
                                                  TestApp.OnFileDialog(xls)
                                                  tree.btnExcelSave.PerformClick()
                                                  tree.BtnClose.PerformClick()
                                              End Sub)
            TestApp.Raise(frm, "spdIcd10_ButtonClicked", New FarPoint.Win.Spread.EditorNotifyEventArgs(0, 6))
        End Using
        Assert.Contains(TestApp.Messages, Function(m) m.StartsWith("ファイルを出力しました"))
        Using fs = IO.File.OpenRead(xls)
            Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook(fs)
            Dim sheet = book.GetSheetAt(0)
            ' LastRowNum is zero-based, hence the +1, and GetRow returns Nothing for rows never
            ' created, which the filter drops.
            Dim cells = Enumerable.Range(0, sheet.LastRowNum + 1).Select(Function(r) sheet.GetRow(r)).Where(Function(r) r IsNot Nothing).
                SelectMany(Function(r) r.Cells.Select(Function(c) c.ToString())).ToList()
            Assert.Contains("手術", cells)
            Assert.Contains("060100xx01x0xx", cells)
        End Using
    End Sub

    <Fact>
    Public Sub A_disease_with_a_blank_name_still_gets_its_whole_tree()
        ' The disease name in the test database is set to a single space to check that a blank
        ' name does not cut the tree short.
        TestApp.ExecuteOnMdb("DPC2024.mdb", "UPDATE MST02_MDCBUNRUI SET MDCBUNRUINAME = ' ' WHERE MDCCD = '06' AND MDCBUNRUICD = '0200'")
        Dim ageName As String = Nothing
        Using frm = TestApp.OpenMain()
            TestApp.TypeInto(frm, "spdIcd10", 0, 1, "K800")
            TestApp.OnDialog(Of frmJyukeizu)(Sub(tree)
                                                  ageName = CStr(tree.spdJyukeizu_Sheet1.Cells(0, 5).Value)
                                                  tree.BtnClose.PerformClick()
                                              End Sub)
            TestApp.Raise(frm, "spdIcd10_ButtonClicked", New FarPoint.Win.Spread.EditorNotifyEventArgs(0, 6))
        End Using
        Assert.DoesNotContain(TestApp.Messages, Function(m) m.StartsWith("予期せぬエラー"))
        Assert.Equal("サンプル疾患B", ageName)
    End Sub

    <Fact>
    Public Sub The_print_preview_shows_the_page_of_the_shown_tree()
        Dim page As Drawing.Bitmap = Nothing
        Using frm = TestApp.OpenMain()
            TestApp.TypeInto(frm, "spdIcd10", 0, 1, "K359")
            TestApp.OnDialog(Of frmJyukeizu)(Sub(tree)
                                                  TestApp.OnDialog(Of Form)(Sub(preview)
                                                                                ' The preview image is copied into a new bitmap so
                                                                                ' it stays usable after the preview closes.
                                                                                page = New Drawing.Bitmap(TestApp.AllControls(preview).OfType(Of PictureBox)().Single().Image)
                                                                                preview.Close()
                                                                            End Sub, Function(f) f.Text = "印刷プレビュー")
                                                  tree.btnPrint.PerformClick()
                                                  tree.BtnClose.PerformClick()
                                              End Sub)
            TestApp.Raise(frm, "spdIcd10_ButtonClicked", New FarPoint.Win.Spread.EditorNotifyEventArgs(0, 6))
        End Using
        ' A wider-than-tall page means the preview is laid out in landscape.
        Assert.True(page.Width > page.Height)
        ' Every fourth pixel in each direction is sampled; for an 800×600 page that is 200×150 =
        ' 30000 samples, and at least one with red below 128 proves something dark was drawn.
        Assert.Contains(Enumerable.Range(0, page.Width \ 4).SelectMany(Function(x) Enumerable.Range(0, page.Height \ 4).Select(Function(y) page.GetPixel(x * 4, y * 4))), Function(c) c.R < 128)
    End Sub

End Class
