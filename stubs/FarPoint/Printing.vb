' Stand-in for FarPoint Spread printing, PDF and Excel export, and the sheet serializer.
' Pages are drawn with System.Drawing; a PDF holds each page as an image (PDFsharp); the Excel
' file is written with NPOI.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Xml.Linq

Namespace Global.FarPoint.Win.Spread

    Partial Public Class FpSpread

        ''' <summary>
        ''' Prints the sheet as its PrintInfo says: to a PDF file, in a preview, through the print
        ''' dialog, or straight to the printer. PrintMessageBox tells the start and the end.
        ''' </summary>
        Public Sub PrintSheet(sheetIndex As Integer)
            Dim sheet = Sheets(sheetIndex)
            Dim info = If(sheet.PrintInfo, New PrintInfo)
            OnPrintMessageBox(True)
            Try
                Dim job As New SheetPrintJob(sheet, info)
                If info.PrintToPdf Then
                    job.SavePdf(info.PdfFileName)
                Else
                    Using doc = job.CreateDocument()
                        If info.Preview Then
                            Using dlg As New PreviewForm(job, doc)
                                dlg.ShowDialog()
                            End Using
                        ElseIf info.ShowPrintDialog Then
                            Using dlg As New PrintDialog With {.Document = doc}
                                If dlg.ShowDialog() = DialogResult.OK Then doc.Print()
                            End Using
                        Else
                            doc.Print()
                        End If
                    End Using
                End If
            Finally
                OnPrintMessageBox(False)
            End Try
        End Sub

        ''' <summary>Writes the active sheet's cells, colours and widths as an Excel 97-2003 file.</summary>
        Public Function SaveExcel(fileName As String, headers As FarPoint.Win.Spread.Model.IncludeHeaders) As Boolean
            ' The headers argument is never read, so header cells are not written. The function
            ' returns True whenever it finishes, so a failure shows only as a thrown exception.
            ' FarPoint Spread honours IncludeHeaders and reports success through the returned
            ' value.
            Dim sheet = ActiveSheet
            Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook
            Dim xs = book.CreateSheet(If(sheet.SheetName, "Sheet1"))
            Dim styles As New Dictionary(Of String, NPOI.SS.UserModel.ICellStyle)
            Dim palette = book.GetCustomPalette()
            For c = 0 To sheet.ColumnCount - 1
                xs.SetColumnWidth(c, Math.Min(255 * 256, CInt(sheet.Columns(c).Width / 7 * 256)))
                xs.SetColumnHidden(c, Not sheet.Columns(c).Visible)
            Next
            For Each t In sheet.StoredCells()
                Dim r = t.Item1, c = t.Item2, cell = t.Item3
                If r >= sheet.RowCount OrElse c >= sheet.ColumnCount Then Continue For
                Dim xr = If(xs.GetRow(r), xs.CreateRow(r))
                Dim xc = xr.CreateCell(c)
                Dim v = cell.Value
                If v IsNot Nothing AndAlso Not TypeOf v Is String AndAlso IsNumeric(v) Then
                    xc.SetCellValue(CDbl(v))
                ElseIf v IsNot Nothing Then
                    xc.SetCellValue(CStr(v))
                End If
                Dim key = cell.BackColorValue.ToArgb() & "|" & cell.ForeColorValue.ToArgb() & "|" & (cell.BorderValue IsNot Nothing)
                Dim style As NPOI.SS.UserModel.ICellStyle = Nothing
                If Not styles.TryGetValue(key, style) Then
                    style = book.CreateCellStyle()
                    If cell.BackColorValue <> Color.Empty Then
                        Dim pc = palette.FindSimilarColor(cell.BackColorValue.R, cell.BackColorValue.G, cell.BackColorValue.B)
                        style.FillForegroundColor = pc.Indexed
                        style.FillPattern = NPOI.SS.UserModel.FillPattern.SolidForeground
                    End If
                    If cell.ForeColorValue <> Color.Empty Then
                        Dim font = book.CreateFont()
                        font.Color = palette.FindSimilarColor(cell.ForeColorValue.R, cell.ForeColorValue.G, cell.ForeColorValue.B).Indexed
                        style.SetFont(font)
                    End If
                    If cell.BorderValue IsNot Nothing Then
                        style.BorderTop = NPOI.SS.UserModel.BorderStyle.Thin : style.BorderBottom = NPOI.SS.UserModel.BorderStyle.Thin
                        style.BorderLeft = NPOI.SS.UserModel.BorderStyle.Thin : style.BorderRight = NPOI.SS.UserModel.BorderStyle.Thin
                    End If
                    styles(key) = style
                End If
                xc.CellStyle = style
            Next
            Using fs As New IO.FileStream(fileName, IO.FileMode.Create, IO.FileAccess.Write)
                book.Write(fs)
            End Using
            Return True
        End Function

    End Class

    ''' <summary>Lays a sheet out on pages and draws them, in hundredths of an inch.</summary>
    Friend Class SheetPrintJob
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _info As PrintInfo
        Private ReadOnly _cols As New List(Of Integer)
        Private ReadOnly _rows As New List(Of Integer)
        Private ReadOnly _header As Boolean
        Private _zoom As Single = 1
        Private _pageSize As Size
        Private _body As Rectangle
        Private ReadOnly _pages As New List(Of Tuple(Of Integer, Integer, Integer, Integer))

        Public Sub New(sheet As SheetView, info As PrintInfo)
            _sheet = sheet
            _info = info
            For c = 0 To sheet.ColumnCount - 1
                If sheet.Columns(c).Visible Then _cols.Add(c)
            Next
            For r = 0 To sheet.RowCount - 1
                _rows.Add(r)
            Next
            _header = sheet.ColumnHeader.Visible AndAlso info.ShowColumnHeader <> PrintHeader.Hide
            Dim paper = If(info.PaperSize, New PaperSize("A4", 827, 1169))
            _pageSize = If(info.Orientation = PrintOrientation.Landscape, New Size(paper.Height, paper.Width), New Size(paper.Width, paper.Height))
            Dim m = If(info.Margin, New PrintMargin)
            Dim top = Math.Max(m.Top, 20) + TextBlockHeight(info.Header)
            Dim bottom = Math.Max(m.Bottom, 20) + TextBlockHeight(info.Footer)
            _body = New Rectangle(Math.Max(m.Left, 20), top, _pageSize.Width - Math.Max(m.Left, 20) - Math.Max(m.Right, 20), _pageSize.Height - top - bottom)
            If info.UseSmartPrint Then
                ' Only the first ScaleRule in SmartPrintRules is used here, and other rule kinds
                ' such as LandscapeRule and BestFitColumnRule are passed over, while FarPoint
                ' Spread applies each rule in turn.
                Dim rule = info.SmartPrintRules.OfType(Of ScaleRule)().FirstOrDefault()
                Dim wide = Math.Max(1, info.SmartPrintPagesWide)
                If rule IsNot Nothing Then
                    _zoom = rule.StartFactor
                    While _zoom - rule.Interval >= rule.EndFactor - 0.0001 AndAlso TotalWidth() * _zoom > _body.Width * wide
                        _zoom -= rule.Interval
                    End While
                End If
            ElseIf info.ZoomFactor > 0 Then
                _zoom = info.ZoomFactor
            End If
            Paginate()
        End Sub

        ''' <summary>Hundredths of an inch for a length in screen pixels, at the zoom.</summary>
        Private Function Scale(px As Single) As Single
            Return px * 100.0F / 96.0F * _zoom
        End Function

        Private Function TotalWidth() As Single
            Return _cols.Sum(Function(c) _sheet.Columns(c).Width) * 100.0F / 96.0F
        End Function

        Private Function RowHeight(r As Integer) As Single
            Return Scale(_sheet.Rows(r).Height)
        End Function

        Private Function HeaderHeight() As Single
            Return If(_header, Scale(20 * _sheet.ColumnHeader.RowCount), 0)
        End Function

        ''' <summary>Pages as (first column, last column, first row, last row) of the visible lists, down then across.</summary>
        Private Sub Paginate()
            Dim colBands As New List(Of Tuple(Of Integer, Integer))
            Dim start = 0
            While start < _cols.Count
                Dim w = 0.0F, last = start
                While last < _cols.Count AndAlso (last = start OrElse w + Scale(_sheet.Columns(_cols(last)).Width) <= _body.Width)
                    w += Scale(_sheet.Columns(_cols(last)).Width)
                    last += 1
                End While
                colBands.Add(Tuple.Create(start, last - 1))
                start = last
            End While
            If colBands.Count = 0 Then colBands.Add(Tuple.Create(0, -1))
            For Each band In colBands
                Dim first = 0
                Do
                    Dim h = HeaderHeight(), last = first
                    While last < _rows.Count AndAlso (last = first OrElse h + RowHeight(_rows(last)) <= _body.Height)
                        h += RowHeight(_rows(last))
                        last += 1
                    End While
                    _pages.Add(Tuple.Create(band.Item1, band.Item2, first, last - 1))
                    first = last
                Loop While first < _rows.Count
            Next
        End Sub

        Public ReadOnly Property PageCount As Integer
            Get
                Return _pages.Count
            End Get
        End Property

        Public Function CreateDocument() As PrintDocument
            Dim doc As New PrintDocument
            Dim index = 0
            doc.DefaultPageSettings.Landscape = (_info.Orientation = PrintOrientation.Landscape)
            If _info.PaperSize IsNot Nothing Then doc.DefaultPageSettings.PaperSize = _info.PaperSize
            AddHandler doc.BeginPrint, Sub() index = 0
            AddHandler doc.PrintPage, Sub(s, e)
                                          e.Graphics.PageUnit = GraphicsUnit.Display
                                          DrawPage(e.Graphics, index)
                                          index += 1
                                          e.HasMorePages = index < _pages.Count
                                      End Sub
            Return doc
        End Function

        ''' <summary>A page drawn on a white bitmap at the given resolution.</summary>
        Public Function RenderPage(index As Integer, dpi As Integer) As Bitmap
            Dim bmp As New Bitmap(_pageSize.Width * dpi \ 100, _pageSize.Height * dpi \ 100)
            bmp.SetResolution(dpi, dpi)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.PageUnit = GraphicsUnit.Pixel
                g.ScaleTransform(dpi / 100.0F, dpi / 100.0F)
                DrawPage(g, index)
            End Using
            Return bmp
        End Function

        ''' <summary>Each page drawn at 150 dpi and placed whole on a PDF page of the paper's size.</summary>
        Public Sub SavePdf(fileName As String)
            Using pdf As New PdfSharp.Pdf.PdfDocument
                For i = 0 To _pages.Count - 1
                    Using bmp = RenderPage(i, 150)
                        Dim png As New IO.MemoryStream
                        bmp.Save(png, Imaging.ImageFormat.Png)
                        png.Position = 0
                        Dim page = pdf.AddPage()
                        page.Width = PdfSharp.Drawing.XUnit.FromPoint(_pageSize.Width * 0.72)
                        page.Height = PdfSharp.Drawing.XUnit.FromPoint(_pageSize.Height * 0.72)
                        Using xg = PdfSharp.Drawing.XGraphics.FromPdfPage(page), img = PdfSharp.Drawing.XImage.FromStream(png)
                            xg.DrawImage(img, 0, 0, page.Width.Point, page.Height.Point)
                        End Using
                    End Using
                Next
                pdf.Save(fileName)
            End Using
        End Sub

        ''' <summary>A font in world units (hundredths of an inch) at the zoom.</summary>
        Private Function PrintFont(f As Font) As Font
            Return New Font(f.FontFamily, f.SizeInPoints * 100.0F / 72.0F * _zoom, f.Style, GraphicsUnit.World)
        End Function

        Private Sub DrawPage(g As Graphics, index As Integer)
            Dim p = _pages(index)
            DrawText(g, _info.Header, index, New Rectangle(_body.Left, 0, _body.Width, _body.Top), True)
            DrawText(g, _info.Footer, index, New Rectangle(_body.Left, _body.Bottom, _body.Width, _pageSize.Height - _body.Bottom), False)
            Dim y = CSng(_body.Top)
            If _header Then
                Dim x = CSng(_body.Left)
                For ci = p.Item1 To p.Item2
                    Dim c = _cols(ci)
                    Dim rc As New RectangleF(x, y, Scale(_sheet.Columns(c).Width), HeaderHeight())
                    g.FillRectangle(Brushes.Gainsboro, rc)
                    g.DrawRectangle(Pens.Gray, rc.X, rc.Y, rc.Width, rc.Height)
                    Using f = PrintFont(Control.DefaultFont), sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                        Dim text = String.Join(vbLf, Enumerable.Range(0, _sheet.ColumnHeader.RowCount).Select(Function(hr) _sheet.ColumnHeader.Cells(hr, c).Value & "").Where(Function(t) t <> ""))
                        g.DrawString(text, f, Brushes.Black, rc, sf)
                    End Using
                    x += rc.Width
                Next
                y += HeaderHeight()
            End If
            ' Rows are drawn here without any row header, whereas FarPoint Spread can print row
            ' headers on each page.
            Dim grid = _info.ShowGrid AndAlso _sheet.HorizontalGridLine.Type <> GridLineType.None
            For ri = p.Item3 To p.Item4
                Dim r = _rows(ri)
                Dim x = CSng(_body.Left)
                Dim h = RowHeight(r)
                For ci = p.Item1 To p.Item2
                    Dim c = _cols(ci)
                    Dim rc As New RectangleF(x, y, Scale(_sheet.Columns(c).Width), h)
                    DrawCell(g, r, c, rc)
                    If grid Then g.DrawRectangle(Pens.LightGray, rc.X, rc.Y, rc.Width, rc.Height)
                    x += rc.Width
                Next
                y += h
            Next
        End Sub

        Private Sub DrawCell(g As Graphics, r As Integer, c As Integer, rc As RectangleF)
            Dim cell = _sheet.FindCell(r, c)
            If cell Is Nothing Then Return
            If _info.ShowColor AndAlso cell.BackColorValue <> Color.Empty Then
                Using b As New SolidBrush(cell.BackColorValue)
                    g.FillRectangle(b, rc)
                End Using
            End If
            If cell.BorderValue IsNot Nothing Then
                Using pen As New Pen(If(_info.ShowColor, cell.BorderValue.LineColor, Color.Black), Scale(1))
                    g.DrawRectangle(pen, rc.X + Scale(1), rc.Y + Scale(1), rc.Width - Scale(2), rc.Height - Scale(2))
                End Using
            End If
            Dim text = cell.Text
            If text = String.Empty OrElse TypeOf _sheet.EffectiveCellType(r, c) Is FarPoint.Win.Spread.CellType.CheckBoxCellType Then Return
            Dim wrap = TryCast(_sheet.EffectiveCellType(r, c), FarPoint.Win.Spread.CellType.TextCellType)
            Using f = PrintFont(_sheet.EffectiveFont(r, c)), sf As New StringFormat
                If wrap Is Nothing OrElse Not wrap.WordWrap Then sf.FormatFlags = StringFormatFlags.NoWrap
                sf.LineAlignment = StringAlignment.Center
                Dim align = If(cell.HAlign.HasValue, cell.HAlign.Value, _sheet.Columns(c).HorizontalAlignment)
                sf.Alignment = If(align = CellHorizontalAlignment.Center, StringAlignment.Center, If(align = CellHorizontalAlignment.Right, StringAlignment.Far, StringAlignment.Near))
                Using b As New SolidBrush(If(_info.ShowColor AndAlso cell.ForeColorValue <> Color.Empty, cell.ForeColorValue, Color.Black))
                    g.DrawString(text, f, b, rc, sf)
                End Using
            End Using
        End Sub

        ' ---- header and footer: /l /c /r sections, /n new line, /p page, /pc pages, /ds date, /tl time, /fz"n" size ----

        Private Shared Function FontSize(spec As String) As Single
            ' A /fz code here sets a single size for the whole header or footer, taken from its
            ' first occurrence, while in FarPoint Spread the code changes the size only for the
            ' text after it.
            Dim m = System.Text.RegularExpressions.Regex.Match(If(spec, ""), "/fz""(\d+(\.\d+)?)""")
            Return If(m.Success, CSng(Val(m.Groups(1).Value)), 10.0F)
        End Function

        Private Shared Function TextBlockHeight(spec As String) As Integer
            If String.IsNullOrEmpty(spec) Then Return 0
            Dim lines = System.Text.RegularExpressions.Regex.Matches(spec, "/n").Count + 1
            Return CInt(lines * FontSize(spec) * 100 / 72 * 1.3)
        End Function

        Private Function Lines(spec As String, index As Integer) As List(Of String())
            Dim result As New List(Of String()) From {New String() {"", "", ""}}
            Dim section = 0
            Dim i = 0
            While i < spec.Length
                Dim rest = spec.Substring(i)
                ' Codes outside this pattern, such as the font name and colour codes, are not
                ' recognised here and are copied into the text as they stand, while FarPoint
                ' Spread reads them as formatting.
                Dim code = System.Text.RegularExpressions.Regex.Match(rest, "^/(fz""[^""]*""|pc|p|ds|tl|n|l|c|r)")
                If code.Success Then
                    Select Case code.Groups(1).Value
                        Case "l" : section = 0
                        Case "c" : section = 1
                        Case "r" : section = 2
                        Case "n" : result.Add(New String() {"", "", ""})
                        Case "p" : result.Last()(section) &= (index + 1).ToString()
                        Case "pc" : result.Last()(section) &= _pages.Count.ToString()
                        Case "ds" : result.Last()(section) &= Date.Now.ToString("yyyy/MM/dd")
                        Case "tl" : result.Last()(section) &= Date.Now.ToString("HH:mm:ss")
                    End Select
                    i += code.Length
                Else
                    result.Last()(section) &= spec(i)
                    i += 1
                End If
            End While
            Return result
        End Function

        Private Sub DrawText(g As Graphics, spec As String, index As Integer, area As Rectangle, top As Boolean)
            If String.IsNullOrEmpty(spec) Then Return
            Dim size = FontSize(spec) * 100.0F / 72.0F
            Dim lineHeight = size * 1.3F
            Dim all = Lines(spec, index)
            Dim y = If(top, area.Bottom - lineHeight * all.Count, area.Top)
            Using f As New Font(Control.DefaultFont.FontFamily, size, FontStyle.Regular, GraphicsUnit.World)
                For Each line In all
                    For s = 0 To 2
                        Using sf As New StringFormat With {.Alignment = CType(s, StringAlignment), .FormatFlags = StringFormatFlags.NoWrap}
                            g.DrawString(line(s).Trim(), f, Brushes.Black, New RectangleF(area.Left, y, area.Width, lineHeight), sf)
                        End Using
                    Next
                    y += lineHeight
                Next
            End Using
        End Sub

    End Class

    ''' <summary>The print preview: the pages one under the other, with print and close.</summary>
    Friend Class PreviewForm
        Inherits Form

        Public Sub New(job As SheetPrintJob, doc As PrintDocument)
            Text = "印刷プレビュー"
            Font = New Font("MS UI Gothic", 9.0F)
            Width = 1000
            Height = 750
            StartPosition = FormStartPosition.CenterScreen
            Dim pages As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .BackColor = Color.Gray}
            For i = 0 To job.PageCount - 1
                Dim bmp = job.RenderPage(i, 75)
                pages.Controls.Add(New PictureBox With {.Image = bmp, .Size = bmp.Size, .Margin = New Padding(10)})
            Next
            Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 34}
            ' AutoSize: under Mono a Japanese caption's line is taller than a default button, and is then not drawn.
            Dim print As New Button With {.Text = "印刷", .Width = 90, .AutoSize = True}
            Dim closeButton As New Button With {.Text = "閉じる", .Width = 90, .AutoSize = True}
            AddHandler print.Click, Sub()
                                        Using dlg As New PrintDialog With {.Document = doc}
                                            If dlg.ShowDialog(Me) = DialogResult.OK Then doc.Print()
                                        End Using
                                    End Sub
            AddHandler closeButton.Click, Sub() Me.Close()
            bar.Controls.AddRange(New Control() {print, closeButton})
            Controls.Add(pages)
            Controls.Add(bar)
        End Sub
    End Class

End Namespace

Namespace Global.FarPoint.Win

    ''' <summary>Copies a sheet through XML: its counts, cells, columns, rows and headers.</summary>
    Public NotInheritable Class Serializer

        Public Shared Function GetObjectXml(o As Object, name As String) As String
            ' Only a SheetView is accepted here, and anything else fails the cast. The XML uses
            ' this stub's own element layout, so it does not match FarPoint Spread's serializer,
            ' which also handles its other serializable objects.
            Dim sheet = DirectCast(o, FarPoint.Win.Spread.SheetView)
            Return New XElement(name, SheetXml(sheet)).ToString()
        End Function

        Public Shared Function SetObjectXml(o As Object, xml As String, name As String) As Boolean
            Dim sheet = DirectCast(o, FarPoint.Win.Spread.SheetView)
            ' The name argument is ignored here: the first sheet element under the root is read
            ' whatever the root is called, and True is returned whenever nothing throws.
            ReadSheet(sheet, XElement.Parse(xml).Element("sheet"))
            Return True
        End Function

        Private Shared Function SheetXml(s As FarPoint.Win.Spread.SheetView) As XElement
            Dim x As New XElement("sheet",
                New XAttribute("name", If(s.SheetName, "")), New XAttribute("rows", s.RowCount), New XAttribute("cols", s.ColumnCount),
                New XAttribute("colHeader", s.ColumnHeader.Visible), New XAttribute("rowHeader", s.RowHeader.Visible),
                New XAttribute("headerRows", s.ColumnHeader.RowCount), New XAttribute("grid", s.HorizontalGridLine.Type.ToString()))
            For c = 0 To s.ColumnCount - 1
                Dim col = s.Columns(c)
                x.Add(New XElement("col", New XAttribute("i", c), New XAttribute("w", col.Width), New XAttribute("visible", col.Visible),
                                   New XAttribute("align", col.HorizontalAlignment.ToString()), New XAttribute("wrap", IsWrap(col.CellType))))
            Next
            For r = 0 To s.RowCount - 1
                If s.HasRowHeight(r) Then x.Add(New XElement("row", New XAttribute("i", r), New XAttribute("h", s.Rows(r).Height)))
            Next
            For Each t In s.StoredCells()
                x.Add(CellXml("cell", t.Item1, t.Item2, t.Item3, IsWrap(t.Item3.CellTypeValue)))
            Next
            For Each t In s.ColumnHeader.Area.StoredCells()
                x.Add(CellXml("head", t.Item1, t.Item2, t.Item3, False))
            Next
            Return x
        End Function

        Private Shared Function IsWrap(ct As FarPoint.Win.Spread.CellType.CellTypeBase) As Boolean
            Dim tt = TryCast(ct, FarPoint.Win.Spread.CellType.TextCellType)
            Return tt IsNot Nothing AndAlso tt.WordWrap
        End Function

        Private Shared Function CellXml(tag As String, r As Integer, c As Integer, cell As FarPoint.Win.Spread.Cell, wrap As Boolean) As XElement
            Dim x As New XElement(tag, New XAttribute("r", r), New XAttribute("c", c))
            Dim v = cell.Value
            If v IsNot Nothing AndAlso Not TypeOf v Is DBNull Then
                x.Add(New XAttribute("type", v.GetType().FullName), New XAttribute("v", Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
            End If
            If cell.BackColorValue <> Color.Empty Then x.Add(New XAttribute("back", cell.BackColorValue.ToArgb()))
            If cell.ForeColorValue <> Color.Empty Then x.Add(New XAttribute("fore", cell.ForeColorValue.ToArgb()))
            If cell.FontValue IsNot Nothing Then x.Add(New XAttribute("font", cell.FontValue.Name & "|" & cell.FontValue.SizeInPoints.ToString(Globalization.CultureInfo.InvariantCulture) & "|" & CInt(cell.FontValue.Style)))
            If cell.HAlign.HasValue Then x.Add(New XAttribute("align", cell.HAlign.Value.ToString()))
            If cell.LockedValue.HasValue Then x.Add(New XAttribute("locked", cell.LockedValue.Value))
            If cell.BorderValue IsNot Nothing Then x.Add(New XAttribute("border", cell.BorderValue.GetType().Name), New XAttribute("borderColor", cell.BorderValue.LineColor.ToArgb()))
            If wrap Then x.Add(New XAttribute("wrap", True))
            Return x
        End Function

        Private Shared Sub ReadCell(cell As FarPoint.Win.Spread.Cell, x As XElement)
            If x.Attribute("type") IsNot Nothing Then
                cell.Value = Convert.ChangeType(x.Attribute("v").Value, Type.GetType(x.Attribute("type").Value), Globalization.CultureInfo.InvariantCulture)
            End If
            If x.Attribute("back") IsNot Nothing Then cell.BackColor = Color.FromArgb(CInt(x.Attribute("back").Value))
            If x.Attribute("fore") IsNot Nothing Then cell.ForeColor = Color.FromArgb(CInt(x.Attribute("fore").Value))
            If x.Attribute("font") IsNot Nothing Then
                Dim f = x.Attribute("font").Value.Split("|"c)
                cell.Font = New Font(f(0), CSng(Double.Parse(f(1), Globalization.CultureInfo.InvariantCulture)), CType(CInt(f(2)), FontStyle))
            End If
            If x.Attribute("align") IsNot Nothing Then cell.HorizontalAlignment = CType([Enum].Parse(GetType(FarPoint.Win.Spread.CellHorizontalAlignment), x.Attribute("align").Value), FarPoint.Win.Spread.CellHorizontalAlignment)
            If x.Attribute("locked") IsNot Nothing Then cell.Locked = CBool(x.Attribute("locked").Value)
            If x.Attribute("border") IsNot Nothing Then
                Dim bc = Color.FromArgb(CInt(x.Attribute("borderColor").Value))
                Select Case x.Attribute("border").Value
                    Case "DoubleLineBorder" : cell.Border = New DoubleLineBorder(bc)
                    Case "RoundedLineBorder" : cell.Border = New RoundedLineBorder(bc)
                    Case Else : cell.Border = New LineBorder(bc)
                End Select
            End If
            If x.Attribute("wrap") IsNot Nothing Then cell.CellType = New FarPoint.Win.Spread.CellType.TextCellType With {.WordWrap = True}
        End Sub

        Private Shared Sub ReadSheet(s As FarPoint.Win.Spread.SheetView, x As XElement)
            s.Reset()
            s.SheetName = x.Attribute("name").Value
            s.ColumnCount = CInt(x.Attribute("cols").Value)
            s.RowCount = CInt(x.Attribute("rows").Value)
            s.ColumnHeader.RowCount = CInt(x.Attribute("headerRows").Value)
            s.ColumnHeader.Visible = CBool(x.Attribute("colHeader").Value)
            s.RowHeader.Visible = CBool(x.Attribute("rowHeader").Value)
            If x.Attribute("grid").Value = "None" Then
                s.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
                s.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
            End If
            For Each c In x.Elements("col")
                Dim col = s.Columns(CInt(c.Attribute("i").Value))
                col.Width = CSng(Double.Parse(c.Attribute("w").Value, Globalization.CultureInfo.InvariantCulture))
                col.Visible = CBool(c.Attribute("visible").Value)
                col.HorizontalAlignment = CType([Enum].Parse(GetType(FarPoint.Win.Spread.CellHorizontalAlignment), c.Attribute("align").Value), FarPoint.Win.Spread.CellHorizontalAlignment)
                If CBool(c.Attribute("wrap").Value) Then col.CellType = New FarPoint.Win.Spread.CellType.TextCellType With {.WordWrap = True}
            Next
            For Each r In x.Elements("row")
                s.Rows(CInt(r.Attribute("i").Value)).Height = CSng(Double.Parse(r.Attribute("h").Value, Globalization.CultureInfo.InvariantCulture))
            Next
            For Each c In x.Elements("cell")
                ReadCell(s.Cells(CInt(c.Attribute("r").Value), CInt(c.Attribute("c").Value)), c)
            Next
            For Each c In x.Elements("head")
                ReadCell(s.ColumnHeader.Cells(CInt(c.Attribute("r").Value), CInt(c.Attribute("c").Value)), c)
            Next
        End Sub

    End Class

End Namespace
