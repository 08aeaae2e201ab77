' Builds a print copy of the first spdJyukeizu sheet, optionally places the four detail lists
' beside it, and sends that copy to a print preview, an Excel file or a PDF file.
' createPrintJyukeizu has to run before any output step, because every output routine reads
' spdPrintWork.Sheets(_pSheetIndex) and not the on-screen spread. The Excel path copies the print
' sheet again into a throwaway spread, drops hidden columns and saves it. The PDF path reports
' problems on standard error and waits on a Tag handshake that spdPrintWork_PrintMessageBox
' completes. JyukeizuCommandModel is a plain holder for a details flag, an output file, a paper
' size and a result.
Option Explicit On 

Imports System.IO
Imports System.Collections.Generic
Imports System.Linq
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType


Partial Public Class frmJyukeizu
    Inherits DPCSearchNet.BaseForm

    '変更前の疾患コードを保持

    ''印刷プレビューする最終のページを定めるための変数

    ''' <summary>
    ''' 印刷する樹形図シートを作成するメソッド
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub createPrintJyukeizu()

        Dim sheetPrint As SheetView              '元表示用スプレッドシートから複製する印刷用スプレッドワークシート
        Dim sheetWork As SheetView               '印刷用スプレッドシートを削除したりするためのワーク用スプレッドシート
        Dim i, iColStart, iRowStart, iRowCount As Integer  '列追加用カウンタ
        Dim fmcell As System.Drawing.Font        'セルフォント用の変数
        Dim objColumn As Column

        Try

            '印刷ダミーシートが存在する場合　削除
            If Not spdPrintWork.Sheets.Find(_pSheetNm) Is Nothing Then
                ' A sheet named _pSheetNm from an earlier call is removed first, so spdPrintWork
                ' holds a single print sheet and each call starts again from the current display.
                sheetWork = New SheetView
                sheetWork = spdPrintWork.Sheets(_pSheetNm)
                spdPrintWork.Sheets.Remove(sheetWork)
            End If

            '印刷用ワークシートトに印刷用シートを複製
            sheetPrint = New SheetView

            '樹形図スプレッドのデータでプリント用スプレッドシートの初期化
            FarPoint.Win.Serializer.SetObjectXml( _
                        sheetPrint, _
                        FarPoint.Win.Serializer.GetObjectXml(spdJyukeizu.Sheets(0), "temp"), _
                        "temp")

            ' The XML round trip above builds an independent copy of the displayed sheet, so the
            ' rows, columns and cells added below change only the print copy. The name set here is
            ' what the next call looks up in order to delete it.
            sheetPrint.SheetName = _pSheetNm    '印刷用スプレッドシートシート名

            spdPrintWork.Sheets.Insert(0, sheetPrint)
            ' Insert(0) puts the copy first, and all code below writes through ActiveSheet, so
            ' _pSheetIndex has to select this inserted sheet. The output methods also print
            ' spdPrintWork.Sheets(_pSheetIndex).
            spdPrintWork.ActiveSheetIndex = _pSheetIndex

            '詳細表示チェックボックスが選択されていたらデータを付加する
            If chkHyoji.CheckState = CheckState.Checked Then

                '樹形図の右に２列追加する
                '２つの列グループに分けて印刷する
                '詳細データにしたがって追加する行数をかえる

                spdPrintWork.ActiveSheet.AddColumns(45, 2)

                ' Two blank columns were inserted at index 45, so the first detail column is 46.
                ' colStart2 stays 0 unless a second column group is opened below.
                Dim colStart1 = 46
                Dim colStart2 = 0

                iColStart = 0
                iRowStart = 0
                iRowCount = 0

                iColStart = colStart1
                ' New rows are inserted after the last tree row, so the tree itself keeps its row
                ' positions.
                iRowStart = spdJyukeizu_Sheet1.RowCount      '最終行

                'データを追加する

                iRowCount = spdShikkanOpe_Sheet1.RowCount + _
                            spdShikkanDispose1_Sheet1.RowCount + _
                            spdShikkanDispose2_Sheet1.RowCount + _
                            spdShikkanFukusyobyo_Sheet1.RowCount + 7

                ' iRowCount is the number of rows the details use: the rows of each list, plus one
                ' label row per list (4) and one blank row between lists (3), as the filling code
                ' below spends them. Rows are added only when the tree is shorter than that.
                If spdJyukeizu_Sheet1.RowCount < iRowCount Then
                    ' LimitRowCount is 50 or the tree's row count, whichever is larger, and it
                    ' picks the layout. Up to LimitRowCount the details fit in one column; up to
                    ' twice that, a second column pair is opened. Example: a 30-row tree with 45
                    ' detail rows gets 15 rows added and uses one column.
                    Dim LimitRowCount = 50
                    If spdJyukeizu_Sheet1.RowCount > LimitRowCount Then
                        LimitRowCount = spdJyukeizu_Sheet1.RowCount
                    End If
                    If iRowCount <= LimitRowCount Then
                        'テキスト行数が元の行数+追加できる行数以下の場合は行追加で対応
                        iRowCount = iRowCount - spdJyukeizu_Sheet1.RowCount
                        spdPrintWork.ActiveSheet.AddRows(iRowStart, iRowCount)
                    ElseIf iRowCount <= LimitRowCount * 2 Then
                        ' Example: a 30-row tree with 80 detail rows gives LimitRowCount 50, so 20
                        ' rows are added to reach 50. Columns 47–48 are then inserted, and the
                        ' overflow restarts at row 0 of column 48. When the tree already has
                        ' LimitRowCount rows, no rows are added.
                        If LimitRowCount > spdJyukeizu_Sheet1.RowCount Then
                            iRowCount = LimitRowCount - spdJyukeizu_Sheet1.RowCount
                            spdPrintWork.ActiveSheet.AddRows(iRowStart, iRowCount)
                        End If

                        spdPrintWork.ActiveSheet.AddColumns(47, 2)
                        colStart2 = 48      '通常２列目の開始列

                    Else
                        ' Example: a 30-row tree with 120 detail rows gives LimitRowCount 50 and
                        ' 120 − 50 − 30 = 40 added rows, for 70 in total. A second column group at
                        ' 48 is opened as in the branch above.
                        iRowCount = iRowCount - LimitRowCount - spdJyukeizu_Sheet1.RowCount
                        spdPrintWork.ActiveSheet.AddRows(iRowStart, iRowCount)
                        spdPrintWork.ActiveSheet.AddColumns(47, 2)
                        colStart2 = 48      '通常２列目の開始列
                    End If
                End If

                ' i is the current row of the print sheet and iColStart the current column. Every
                ' section advances with the same step: move down one row, or, once i is on the
                ' last row, jump back to row 0 of colStart2.
                i = 0

                ' One 9-point font object is shared by every detail cell written below.
                fmcell = New System.Drawing.Font(New FontFamily("ＭＳ Ｐゴシック"), 9, System.Drawing.FontStyle.Regular)


                ' Each section starts with the label of its source sheet's first column header on
                ' a light gray background. Then, for each source row, it copies the value, back
                ' color and fore color from column 0.
                spdPrintWork.ActiveSheet.Cells(i, iColStart).Value = spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label
                spdPrintWork.ActiveSheet.Cells(i, iColStart).BackColor = Color.LightGray
                spdPrintWork.ActiveSheet.Cells(i, iColStart).Font = fmcell

                For j = 0 To spdShikkanOpe_Sheet1.RowCount - 1

                    If i >= spdPrintWork.ActiveSheet.RowCount - 1 Then
                        i = 0
                        iColStart = colStart2
                    Else
                        i = i + 1
                    End If

                    spdPrintWork.ActiveSheet.Cells(i, iColStart).Value = spdShikkanOpe_Sheet1.Cells(j, 0).Value
                    spdPrintWork.ActiveSheet.Cells(i, iColStart).BackColor = spdShikkanOpe_Sheet1.Cells(j, 0).BackColor
                    spdPrintWork.ActiveSheet.Cells(i, iColStart).Font = fmcell
                    spdPrintWork.ActiveSheet.Cells(i, iColStart).ForeColor = spdShikkanOpe_Sheet1.Cells(j, 0).ForeColor

                Next

                ' Two steps follow each list. The first leaves one blank row, and the second lands
                ' on the row for the next section's label. Either step can wrap into colStart2
                ' just like the steps inside the loop.
                If i >= spdPrintWork.ActiveSheet.RowCount - 1 Then
                    i = 0
                    iColStart = colStart2
                Else
                    i = i + 1
                End If

                If i >= spdPrintWork.ActiveSheet.RowCount - 1 Then
                    i = 0
                    iColStart = colStart2
                Else
                    i = i + 1
                End If

                '-------------------------------------------------------------

                spdPrintWork.ActiveSheet.Cells(i, iColStart).Value = spdShikkanDispose1_Sheet1.ColumnHeader.Columns(0).Label
                spdPrintWork.ActiveSheet.Cells(i, iColStart).BackColor = Color.LightGray
                spdPrintWork.ActiveSheet.Cells(i, iColStart).Font = fmcell

                For j = 0 To spdShikkanDispose1_Sheet1.RowCount - 1

                    If i >= spdPrintWork.ActiveSheet.RowCount - 1 Then
                        i = 0
                        iColStart = colStart2
                    Else
                        i = i + 1
                    End If

                    spdPrintWork.ActiveSheet.Cells(i, iColStart).Value = spdShikkanDispose1_Sheet1.Cells(j, 0).Value
                    spdPrintWork.ActiveSheet.Cells(i, iColStart).BackColor = spdShikkanDispose1_Sheet1.Cells(j, 0).BackColor
                    spdPrintWork.ActiveSheet.Cells(i, iColStart).Font = fmcell
                    spdPrintWork.ActiveSheet.Cells(i, iColStart).ForeColor = spdShikkanDispose1_Sheet1.Cells(j, 0).ForeColor

                Next

                ' Same two-step gap as after the first list, keeping one blank row between
                ' sections.
                If i >= spdPrintWork.ActiveSheet.RowCount - 1 Then
                    i = 0
                    iColStart = colStart2
                Else
                    i = i + 1
                End If

                If i >= spdPrintWork.ActiveSheet.RowCount - 1 Then
                    i = 0
                    iColStart = colStart2
                Else
                    i = i + 1
                End If

                '-------------------------------------------------------------

                spdPrintWork.ActiveSheet.Cells(i, iColStart).Value = spdShikkanDispose2_Sheet1.ColumnHeader.Columns(0).Label
                spdPrintWork.ActiveSheet.Cells(i, iColStart).BackColor = Color.LightGray
                spdPrintWork.ActiveSheet.Cells(i, iColStart).Font = fmcell

                For j = 0 To spdShikkanDispose2_Sheet1.RowCount - 1

                    If i >= spdPrintWork.ActiveSheet.RowCount - 1 Then
                        i = 0
                        iColStart = colStart2
                    Else
                        i = i + 1
                    End If

                    spdPrintWork.ActiveSheet.Cells(i, iColStart).Value = spdShikkanDispose2_Sheet1.Cells(j, 0).Value
                    spdPrintWork.ActiveSheet.Cells(i, iColStart).BackColor = spdShikkanDispose2_Sheet1.Cells(j, 0).BackColor
                    spdPrintWork.ActiveSheet.Cells(i, iColStart).Font = fmcell
                    spdPrintWork.ActiveSheet.Cells(i, iColStart).ForeColor = spdShikkanDispose2_Sheet1.Cells(j, 0).ForeColor

                Next

                If i >= spdPrintWork.ActiveSheet.RowCount - 1 Then
                    i = 0
                    iColStart = colStart2
                Else
                    i = i + 1
                End If

                If i >= spdPrintWork.ActiveSheet.RowCount - 1 Then
                    i = 0
                    iColStart = colStart2
                Else
                    i = i + 1
                End If

                '-------------------------------------------------------------

                spdPrintWork.ActiveSheet.Cells(i, iColStart).Value = spdShikkanFukusyobyo_Sheet1.ColumnHeader.Columns(0).Label
                spdPrintWork.ActiveSheet.Cells(i, iColStart).BackColor = Color.LightGray
                spdPrintWork.ActiveSheet.Cells(i, iColStart).Font = fmcell

                ' The last list has no trailing gap, which matches the three blank rows counted in
                ' iRowCount.
                For j = 0 To spdShikkanFukusyobyo_Sheet1.RowCount - 1

                    If i >= spdPrintWork.ActiveSheet.RowCount - 1 Then
                        i = 0
                        iColStart = colStart2
                    Else
                        i = i + 1
                    End If

                    spdPrintWork.ActiveSheet.Cells(i, iColStart).Value = spdShikkanFukusyobyo_Sheet1.Cells(j, 0).Value
                    spdPrintWork.ActiveSheet.Cells(i, iColStart).BackColor = spdShikkanFukusyobyo_Sheet1.Cells(j, 0).BackColor
                    spdPrintWork.ActiveSheet.Cells(i, iColStart).Font = fmcell
                    spdPrintWork.ActiveSheet.Cells(i, iColStart).ForeColor = spdShikkanFukusyobyo_Sheet1.Cells(j, 0).ForeColor

                Next


                '増量した列幅を内容に合わせる
                objColumn = spdPrintWork.ActiveSheet.Columns(colStart1)
                ' GetPreferredWidth measures the widest content in the column. The first detail
                ' column gets 20 extra units, and the second gets only its measured width.
                Dim width As Single = objColumn.GetPreferredWidth()
                objColumn.Width = width + 20

                ' colStart2 is nonzero only when one of the two overflow branches above opened a
                ' second column group.
                If colStart2 <> 0 Then
                    objColumn = spdPrintWork.ActiveSheet.Columns(colStart2)
                    width = objColumn.GetPreferredWidth()
                    objColumn.Width = width
                End If
            End If

        Catch ex As Exception
            ' Throw without an argument rethrows with the original stack, so the caller decides
            ' how to report the failure.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 樹形図を印刷するメソッド
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PrintJyukeizu()
        ' Opens a print dialog and a landscape preview of the print sheet without color or
        ' borders, letting smart printing choose column widths, orientation and scale. It relies
        ' on createPrintJyukeizu having built the sheet at _pSheetIndex.
        Dim myPrintMargin As PrintMargin
        Dim smartRules As SmartPrintRulesCollection
        Dim myPrintInfo As PrintInfo

        Try
            ' Set up the print rules for landscape expanding.
            smartRules = New SmartPrintRulesCollection()
            ' Best-fit columns and landscape come first, then a ScaleRule that shrinks from 1
            ' toward 0.1 in 0.05 steps.
            smartRules.Add(New BestFitColumnRule(ResetOption.None))
            smartRules.Add(New LandscapeRule(ResetOption.None))
            smartRules.Add(New ScaleRule(ResetOption.All, 1, 0.1F, 0.05F))

            ' Set up the print margins.  
            myPrintMargin = New PrintMargin()
            myPrintMargin.Left = 20
            myPrintMargin.Top = 30
            myPrintMargin.Right = 10
            myPrintMargin.Header = 10

            ' Set up the print info for on screen preview.
            myPrintInfo = New PrintInfo()
            myPrintInfo.ShowPrintDialog = True
            myPrintInfo.Margin = myPrintMargin
            myPrintInfo.ShowColor = False
            myPrintInfo.ShowBorder = False
            ' The header puts txtMDBVersion with the 年度版 suffix on the right and, after a line
            ' break, txtShikkanCd and txtShikkanName two spaces apart on the left, at font size
            ' 10.
            myPrintInfo.Header = "/fz""10"" /r" & txtMDBVersion.Text & "年度版/n /l" & txtShikkanCd.Text & Space(2) & txtShikkanName.Text
            myPrintInfo.Preview = True
            myPrintInfo.Orientation = PrintOrientation.Landscape

            myPrintInfo.SmartPrintRules = smartRules
            myPrintInfo.UseSmartPrint = True
            ' The PrintInfo is attached to the sheet before PrintSheet, so the print uses these
            ' settings.
            spdPrintWork.Sheets(_pSheetIndex).PrintInfo = myPrintInfo
            spdPrintWork.PrintSheet(_pSheetIndex)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' 樹形図を印刷するメソッド
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PrintJyukeizu_Zoom(ByVal znum As Single)
        ' Gives the same preview as PrintJyukeizu but at a fixed scale instead of smart-print
        ' rules. znum becomes ZoomFactor, so 0.5 prints at half size, and a small right-aligned
        ' footer with page number and page count is added.
        Dim myPrintMargin As PrintMargin
        Dim myPrintInfo As PrintInfo

        Try

            ' Set up the print margins.  
            myPrintMargin = New PrintMargin()
            myPrintMargin.Left = 20
            myPrintMargin.Top = 30
            myPrintMargin.Right = 10
            myPrintMargin.Header = 10

            ' Set up the print info for on screen preview.
            myPrintInfo = New PrintInfo()
            myPrintInfo.ShowPrintDialog = True
            myPrintInfo.Margin = myPrintMargin
            myPrintInfo.ShowColor = False
            myPrintInfo.ShowBorder = False
            myPrintInfo.Header = "/fz""10"" /r" & txtMDBVersion.Text & "年度版/n /l" & txtShikkanCd.Text & Space(2) & txtShikkanName.Text
            myPrintInfo.Preview = True
            myPrintInfo.Orientation = PrintOrientation.Landscape
            myPrintInfo.ZoomFactor = znum
            myPrintInfo.Footer = "/r/fz""6""/p / /pc "

            spdPrintWork.Sheets(_pSheetIndex).PrintInfo = myPrintInfo
            spdPrintWork.PrintSheet(_pSheetIndex)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' 樹形図をエクセル出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnExcelSave_Click(sender As System.Object, e As System.EventArgs) Handles btnExcelSave.Click
        ' _eventCancelFlg blocks a second run while one is in progress. It is set inside the Try
        ' and cleared in Finally, so every return below, early or not, releases it.
        If _eventCancelFlg = True Then
            Return
        End If

        ' Both objects are created before the Try so that Finally can dispose them on every path.
        Dim spdExcelWork As New FpSpread  'Excel出力用のシートを生成するワーク用シートを定義
        Dim sheetExcel As New SheetView  'Excel出力用の樹形図スプレッドシート

        Try

            _eventCancelFlg = True

            Dim excelName As String
            Dim i, j As Integer

            '入力チェック
            If Len(Trim(txtShikkanCd.Text.ToString())) <> 6 Then
                ' A code whose trimmed length is not 6 is rejected, and the box is reset to
                ' _beforeShikkancd.
                MsgUtility.ShowErrMessage(Me, "疾患コードは６桁で入力してください", "入力チェックエラー")
                txtShikkanCd.Text = _beforeShikkancd
                txtShikkanCd.Focus()
                Return
            End If

            ' An empty tree sheet means nothing is displayed, so there is nothing to export.
            If spdJyukeizu_Sheet1.RowCount = 0 Then
                MsgUtility.ShowErrMessage(Me, "印刷する樹形図が表示されていません。", "印刷チェックエラー")
                txtShikkanCd.Focus()
                Return
            End If

            ' ファイル保存ダイアログの作成
            Dim ofd As New SaveFileDialog()
            '保存ダイアログの filter を設定
            ofd.Filter = "Excel97-2003ブック(*.xls)|*.xls"
            ofd.FilterIndex = 0

            ' [ファイルの場所]ににカレントディレクトリを表示する
            ofd.RestoreDirectory = True

            ' ダイアログを表示する
            If ofd.ShowDialog() <> DialogResult.OK Then
                Return
            End If

            excelName = ofd.FileName

            ' 拡張子の確認
            If excelName Like "*.xls" = False Then
                ' The chosen name must end in .xls. For example, a name ending in .xlsx fails the
                ' Like pattern, and nothing is written.
                MsgUtility.ShowErrMessage(Me, "拡張子(.xls)以外は指定できません。" & vbCrLf & "再度保存ファイルを指定してください。", "Excelファイルチェック")
                Return
            End If

            '印刷用スプレッドシートを作成
            createPrintJyukeizu()

            'Excel用に作成した印刷用シートのコピーを発行する
            'Excel用に複製抽出するための専用のシートを定義し、プリント用シートの内容をコピーしてシート名を付ける
            FarPoint.Win.Serializer.SetObjectXml(sheetExcel, FarPoint.Win.Serializer.GetObjectXml(spdPrintWork.Sheets(_pSheetIndex), "temp"), "temp")
            ' A second XML copy of the print sheet is made, so removing hidden columns and
            ' unlocking cells affect only the file and not the sheet used for printing.
            sheetExcel.SheetName = _pSheetNm & "Excel"

            'セル保護解除（必要だった！）
            sheetExcel.Protect = False
            ' Unlocks the whole used range, from cell (0,0) to the last row and column.
            sheetExcel.Cells(0, 0, sheetExcel.RowCount - 1, sheetExcel.ColumnCount - 1).Locked = False

            '列ヘッダーと行ヘッダーの表示設定（全列非表示になるエクセルは存在しない）
            sheetExcel.ColumnHeaderVisible = True
            sheetExcel.RowHeaderVisible = True

            '非表示列の削除（列の削除をパスしてやれば非表示列もエクセルシートに表示される）
            Dim intVisibleCount As Integer = 0

            ' Hidden columns are counted first and then removed one per pass.
            For i = 0 To sheetExcel.ColumnCount - 1
                If sheetExcel.Columns(i).Visible = False Then
                    intVisibleCount = intVisibleCount + 1
                End If
            Next

            ' Each pass rescans from column 0 and stops after one removal, because RemoveColumns
            ' shifts later columns left. For example, hidden columns 3 and 5 are removed as 3 and
            ' then 4. The loop ends when the count reaches 0.
            While intVisibleCount > 0
                For j = 0 To sheetExcel.ColumnCount - 1
                    If sheetExcel.Columns(j).Visible = False Then
                        sheetExcel.RemoveColumns(j, 1)
                        intVisibleCount = intVisibleCount - 1
                        Exit For
                    End If
                Next
            End While

            ' The sheet is placed in the throwaway spread, so SaveExcel writes it without touching
            ' spdPrintWork.
            spdExcelWork.Sheets.Add(sheetExcel)

            ' Set up the print rules for landscape expanding.
            Dim excelSmartRules As New SmartPrintRulesCollection()
            excelSmartRules.Add(New BestFitColumnRule(ResetOption.None))
            excelSmartRules.Add(New LandscapeRule(ResetOption.None))
            excelSmartRules.Add(New ScaleRule(ResetOption.All, 1, 0.1F, 0.05F))

            ' Set up the print margins.  
            Dim excelPrintMargin As New PrintMargin()
            excelPrintMargin.Left = 20
            excelPrintMargin.Top = 50
            excelPrintMargin.Right = 10
            excelPrintMargin.Header = 20

            ' Set up the print info for on screen preview.
            Dim excelPrintInfo As New PrintInfo()
            ' These settings differ from the preview: color on, grid and border off, row and
            ' column headers shown, a larger top margin, and a header that labels the code with
            ' 【疾患コード】. They are attached to the sheet before saving.
            excelPrintInfo.Margin = excelPrintMargin
            excelPrintInfo.ShowColor = True
            excelPrintInfo.ShowBorder = False
            excelPrintInfo.ShowGrid = False

            excelPrintInfo.ShowColumnHeader = PrintHeader.Show
            excelPrintInfo.ShowRowHeader = PrintHeader.Show

            excelPrintInfo.Header = "/fz""10"" /r" & txtMDBVersion.Text & "年度版/n /l【疾患コード】　" & txtShikkanCd.Text & Space(2) & txtShikkanName.Text
            excelPrintInfo.Orientation = PrintOrientation.Landscape
            excelPrintInfo.SmartPrintRules = excelSmartRules
            excelPrintInfo.UseSmartPrint = True

            spdExcelWork.Sheets(0).PrintInfo = excelPrintInfo

            Try
                ' SaveExcel reports failure either by returning False or by throwing. Both end in
                ' the same message, the second with the exception text, and neither reaches the
                ' outer Catch.
                Dim blnResult As Boolean = spdExcelWork.SaveExcel(excelName, FarPoint.Win.Spread.Model.IncludeHeaders.None)
                If blnResult Then
                    MsgUtility.ShowInfoMessage(Me, "ファイルを出力しました" & vbCrLf & excelName & "", "出力完了メッセージ")
                Else
                    MsgUtility.ShowErrMessage(Me, "ファイルの保存に失敗しました。" & vbCrLf & vbCrLf & _
                                    "ファイルが開かれていないか確認してください。", _
                                    "Excelファイル出力エラー")
                End If
            Catch ex As Exception
                MsgUtility.ShowErrMessage(Me, "ファイルの保存に失敗しました。" & vbCrLf & "(" & ex.Message & ")" & vbCrLf & vbCrLf & _
                                "ファイルが開かれていないか確認してください。", _
                                "Excelファイル出力エラー")
            End Try

        Catch ex As Exception
            ' Any other failure shows the full exception text, with the form title and method name
            ' as the caption.
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            ' Runs on every path, including the early returns, freeing the work sheet and spread
            ' and releasing the click guard.
            sheetExcel.Dispose()
            sheetExcel = Nothing
            spdExcelWork.Dispose()
            spdExcelWork = Nothing
            _eventCancelFlg = False
        End Try

    End Sub

    ''' <summary>
    ''' Writes the print sheet to a PDF at filePath. It returns True only when printing ended
    ''' without an ERROR tag and the file exists afterwards. Each failure writes a line to standard
    ''' error through outputCmdErrMessage and returns False instead of showing a dialog.
    ''' </summary>
    Private Function printJyukeizu_PDF(filePath As String, paperSize As String) As Boolean

        Try
            If Len(Trim(txtShikkanCd.Text & "")) <> 6 Then
                outputCmdErrMessage("疾患コードは６桁で入力してください。")
                Return False
            End If

            If spdJyukeizu_Sheet1.RowCount <= 0 Then
                outputCmdErrMessage("印刷する樹形図が表示されていません。")
                Return False
            End If

            ' 拡張子の確認
            If filePath Like "*.pdf" = False Then
                outputCmdErrMessage("拡張子が「.pdf」のファイルを指定してください。")
                Return False
            End If

            ' 出力先を確認
            Dim pdfFileInfo As New System.IO.FileInfo(filePath)
            ' Directory is the parent folder of filePath, so a missing folder stops the run here
            ' instead of failing inside printing.
            If pdfFileInfo.Directory.Exists = False Then
                outputCmdErrMessage("出力先のフォルダが存在しません。" & vbCrLf & pdfFileInfo.DirectoryName & "）")
                Return False
            End If

            ' Deleting an existing file first means the File.Exists check at the end shows that
            ' this run wrote the PDF.
            If pdfFileInfo.Exists Then
                Try
                    pdfFileInfo.Delete()
                Catch ex As Exception
                    outputCmdErrMessage("ファイルの削除に失敗しました。" & vbCrLf & pdfFileInfo.FullName & vbCrLf & ex.ToString())
                    Return False
                End Try
            End If

            '印刷ダミーシートを作成
            createPrintJyukeizu()

            ' Set up the print rules for landscape expanding.
            Dim PDFSmartRules As New SmartPrintRulesCollection()
            PDFSmartRules.Add(New BestFitColumnRule(ResetOption.None))
            PDFSmartRules.Add(New LandscapeRule(ResetOption.None))
            PDFSmartRules.Add(New ScaleRule(ResetOption.All, 1, 0.1F, 0.05F))

            ' Set up the print margins.  
            Dim pdfPrintMargin As New PrintMargin()
            pdfPrintMargin.Left = 20
            pdfPrintMargin.Top = 30
            pdfPrintMargin.Right = 10
            pdfPrintMargin.Header = 10

            ' Set up the print info for on screen preview.

            Dim pdfPrintInfo As New PrintInfo()
            pdfPrintInfo.Margin = pdfPrintMargin
            pdfPrintInfo.ShowColor = True
            pdfPrintInfo.ShowBorder = False

            pdfPrintInfo.Header = "/fz""10"" /r" & txtMDBVersion.Text & "年度版/n /l【疾患コード】　" & txtShikkanCd.Text & Space(2) & txtShikkanName.Text
            pdfPrintInfo.Footer = "/fz""10"" /l 出力日時：/ds /tl /c /p / /pc /r ふくろうさん Ver " & Utilitys.AppVersion() & " Copyright 2014 DORRODOR Corporation."
            pdfPrintInfo.Orientation = PrintOrientation.Landscape
            pdfPrintInfo.PrintToPdf = True
            pdfPrintInfo.PdfFileName = filePath
            ' Paper sizes are in hundredths of an inch and given portrait, while Orientation is
            ' Landscape. Any other value, such as "B5", keeps the PrintInfo's default paper. A
            ' Nothing paperSize throws, and the outer Catch returns False.
            Select Case paperSize.ToUpper()
                Case "A3"
                    pdfPrintInfo.PaperSize = New System.Drawing.Printing.PaperSize("A3", 1169, 1654)
                Case "A4"
                    pdfPrintInfo.PaperSize = New System.Drawing.Printing.PaperSize("A4", 827, 1169)
            End Select
            ' One page wide and any number of pages tall: columns are fitted to the page width,
            ' and rows flow onto as many pages as needed.
            pdfPrintInfo.SmartPrintPagesWide = 1
            pdfPrintInfo.SmartPrintPagesTall = Integer.MaxValue
            pdfPrintInfo.SmartPrintRules = PDFSmartRules
            pdfPrintInfo.UseSmartPrint = True

            spdPrintWork.Sheets(_pSheetIndex).PrintInfo = pdfPrintInfo

            ' 印刷タグを保存
            Dim beforePrintTag As Object = spdPrintWork.Sheets(_pSheetIndex).Tag

            Try
                ' タグに印刷中フラグを設定
                spdPrintWork.Sheets(_pSheetIndex).Tag = "PRINTING"
                ' The loop pumps messages with DoEvents while the tag is still PRINTING, so the
                ' method waits here until spdPrintWork_PrintMessageBox sets COMPLETE or ERROR.
                spdPrintWork.PrintSheet(_pSheetIndex)
                Do While spdPrintWork.Sheets(_pSheetIndex).Tag = "PRINTING"
                    Application.DoEvents()
                Loop
                If spdPrintWork.Sheets(_pSheetIndex).Tag = "ERROR" Then
                    outputCmdErrMessage("印刷ジョブでエラーが発生しました。")
                    Return False
                End If
            Catch ex As Exception
                outputCmdErrMessage("PDFファイルの出力に失敗しました。" & vbCrLf & filePath & vbCrLf & ex.ToString())
                Return False
            Finally
                ' The sheet's previous Tag is restored on every path, so the PRINTING flag never
                ' outlives this call.
                spdPrintWork.Sheets(_pSheetIndex).Tag = beforePrintTag
            End Try
            ' 出力されたPDFファイルを確認する
            If System.IO.File.Exists(filePath) = False Then
                outputCmdErrMessage("PDFファイルの存在を確認できませんでした。" & vbCrLf & filePath)
                Return False
            End If

        Catch ex As Exception
            outputCmdErrMessage("予期せぬエラーが発生しました。" & vbCrLf & ex.ToString())
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Ends the tag handshake started by printJyukeizu_PDF. The begin-printing notification is
    ''' ignored, and the later one marks COMPLETE only if the tag is still PRINTING, so prints
    ''' started without that flag leave the tag alone.
    ''' </summary>
    Private Sub spdPrintWork_PrintMessageBox(sender As Object, e As PrintMessageBoxEventArgs) Handles spdPrintWork.PrintMessageBox
        Dim objSheet As SheetView = spdPrintWork.Sheets(_pSheetIndex)
        If objSheet Is Nothing Then
            Return
        End If
        Try
            If e.BeginPrinting Then
                Return
            End If
            If objSheet.Tag = "PRINTING" Then
                objSheet.Tag = "COMPLETE"
            End If
        Catch ex As Exception
            ' An exception inside the handler marks the job ERROR, so the waiting loop in
            ' printJyukeizu_PDF ends and reports a failure.
            If objSheet.Tag = "PRINTING" Then
                objSheet.Tag = "ERROR"
            End If
        End Try
    End Sub

    '------------------------------------------------------------------
    ' outputMsg
    ' コマンドラインにWarning/Errorメッセージを出力する
    '------------------------------------------------------------------
    Private Sub outputCmdWarnMessage(ByVal message As String)
        ' Writes "<assembly file name>:Warning: <message>" to standard output and flushes at once,
        ' so the line is written immediately.
        Const defaultType As String = "Warning"
        Dim assm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim appName As String = System.IO.Path.GetFileName(assm.Location)
        Console.Out.WriteLine(appName & ":" & defaultType & ": " & message)
        Console.Out.Flush()
    End Sub

    ''' <summary>
    ''' Uses the same format with Error but writes to standard error. Every failure in
    ''' printJyukeizu_PDF goes through here.
    ''' </summary>
    Private Sub outputCmdErrMessage(ByVal message As String)
        Const defaultType As String = "Error"
        Dim assm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim appName As String = System.IO.Path.GetFileName(assm.Location)
        Console.Error.WriteLine(appName & ":" & defaultType & ": " & message)
        Console.Error.Flush()
    End Sub
    '<summary>
    '印刷するものに関する情報を保持するモデル
    '</summary>
    Public Class JyukeizuCommandModel
        ''' <summary>
        ''' Defaults: no detail display, empty strings rather than Nothing for the file and paper
        ''' size, and Result False until something sets it.
        ''' </summary>
        Public Sub New()
            Me.ShosaiHyoji = False
            Me.OutputFile = String.Empty
            Me.PaperSize = String.Empty
            Me.Result = False
        End Sub

        Private _ShosaiHyoji As Boolean
        Private _OutputFile As String
        Private _PaperSize As String
        Private _Result As Boolean

        Public Property ShosaiHyoji() As Boolean
            Get
                Return _ShosaiHyoji
            End Get
            Set(ByVal value As Boolean)
                _ShosaiHyoji = value
            End Set
        End Property

        Public Property OutputFile() As String
            Get
                Return _OutputFile
            End Get
            Set(ByVal value As String)
                _OutputFile = value
            End Set
        End Property

        Public Property PaperSize() As String
            Get
                Return _PaperSize
            End Get
            Set(ByVal value As String)
                _PaperSize = value
            End Set
        End Property

        Public Property Result() As Boolean
            Get
                Return _Result
            End Get
            Set(ByVal value As Boolean)
                _Result = value
            End Set
        End Property

    End Class
End Class
