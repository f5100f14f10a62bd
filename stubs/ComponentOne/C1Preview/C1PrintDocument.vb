' Stand-in for ComponentOne C1.C1Preview.C1PrintDocument (not served by any registry): a document of render objects
' (Body, page header and footer, watermark) that is laid out into pages and previewed through a
' System.Drawing.Printing.PrintDocument on the printer of DocumentPrinterSettings.
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace C1.C1Preview

    ' The page of the document: orientation, paper size (A4 when not set) and margins (3/4 inch when not set).
    Public Class C1PageSettings
        Public Property Landscape As Boolean
        Public Property Width As Unit
        Public Property Height As Unit
        Public Property LeftMargin As Unit
        Public Property TopMargin As Unit
        Public Property RightMargin As Unit
        Public Property BottomMargin As Unit

        Friend Shared Function Size(u As Unit, otherwise As Single) As Single
            Return If(u.Fixed, u.Hundredths, otherwise)
        End Function
    End Class

    Public Class PageLayout
        Public ReadOnly Property PageSettings As New C1PageSettings
    End Class

    ' Page column definitions: with more than one the body flows in as many columns of equal width side by side
    ' on each page, a quarter inch apart.
    Public Class PageColumnDefCollection
        Inherits System.Collections.ObjectModel.Collection(Of PageColumnDef)
    End Class

    Public Class PageColumnDef
    End Class

    Public Class C1PrintDocument
        Inherits Component

        Private WithEvents _pd As New PrintDocument()
        Private _flow As Flow
        Private _pageIndex As Integer
        Private _headerHeight, _footerHeight As Single

        ' Turns the page to landscape when the body is wider than a portrait page.
        Public Property AutoRotate As Boolean = True
        Public Property PageHeader As RenderObject
        Public Property PageFooter As RenderObject
        Public Property WaterMark As RenderObject
        ' Name of the printer's paper source (tray) to print from; empty for the printer's default.
        Public Property PaperSource As String
        Public ReadOnly Property Columns As New PageColumnDefCollection
        Public ReadOnly Property PageLayout As New PageLayout
        Public ReadOnly Property Body As New RenderArea

        Public ReadOnly Property DocumentPrinterSettings As PrinterSettings
            Get
                Return _pd.PrinterSettings
            End Get
        End Property

        ' Through the printer's preview; without a valid printer (none installed) the pages are drawn on A4 bitmaps.
        Public Sub PrintPreview()
            If _pd.PrinterSettings.IsValid Then
                Using dlg As New PrintPreviewDialog() With {.Document = _pd, .UseAntiAlias = True}
                    dlg.ShowDialog()
                End Using
                Return
            End If
            Using f As New Form() With {.Text = "Print Preview", .Width = 900, .Height = 700, .StartPosition = FormStartPosition.CenterScreen}
                Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .BackColor = Color.Gray}
                For Each page In RenderPages()
                    panel.Controls.Add(New PictureBox With {.Image = page, .SizeMode = PictureBoxSizeMode.AutoSize})
                Next
                f.Controls.Add(panel)
                f.ShowDialog()
            End Using
        End Sub

        ' Prints the pages on the printer of DocumentPrinterSettings (InvalidPrinterException when there is none).
        Public Sub Print()
            _pd.Print()
        End Sub

        Friend Function RenderPages() As List(Of Bitmap)
            Dim p = PageLayout.PageSettings
            Dim pw = C1PageSettings.Size(p.Width, 827), ph = C1PageSettings.Size(p.Height, 1169)
            Dim ml = C1PageSettings.Size(p.LeftMargin, 75), mt = C1PageSettings.Size(p.TopMargin, 75)
            Dim land = Landscape(pw - ml - C1PageSettings.Size(p.RightMargin, 75))
            Dim size = If(land, New Size(CInt(ph), CInt(pw)), New Size(CInt(pw), CInt(ph)))
            Dim m As New RectangleF(ml, mt, size.Width - ml - C1PageSettings.Size(p.RightMargin, 75), size.Height - mt - C1PageSettings.Size(p.BottomMargin, 75))
            Dim pages As New List(Of Bitmap)
            _flow = Nothing
            _pageIndex = 0
            Dim more As Boolean
            Do
                Dim bmp As New Bitmap(size.Width, size.Height)
                bmp.SetResolution(100, 100)
                Using g = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    more = RenderPage(g, m)
                End Using
                pages.Add(bmp)
            Loop While more
            Return pages
        End Function

        ' The page setting, or landscape when AutoRotate is on and the body is wider than the portrait width.
        Private Function Landscape(portraitWidth As Single) As Boolean
            If PageLayout.PageSettings.Landscape OrElse Not AutoRotate Then Return PageLayout.PageSettings.Landscape
            Using bmp As New Bitmap(1, 1), g = Graphics.FromImage(bmp)
                Return Body.NaturalWidth(g) > portraitWidth
            End Using
        End Function

        Private Sub OnBeginPrint(sender As Object, e As PrintEventArgs) Handles _pd.BeginPrint
            _flow = Nothing
            _pageIndex = 0
            Dim ps = _pd.DefaultPageSettings
            Dim p = PageLayout.PageSettings
            ps.Margins = New Margins(CInt(C1PageSettings.Size(p.LeftMargin, ps.Margins.Left)), CInt(C1PageSettings.Size(p.RightMargin, ps.Margins.Right)),
                                     CInt(C1PageSettings.Size(p.TopMargin, ps.Margins.Top)), CInt(C1PageSettings.Size(p.BottomMargin, ps.Margins.Bottom)))
            ps.Landscape = Landscape(ps.PaperSize.Width - ps.Margins.Left - ps.Margins.Right)
            If Not String.IsNullOrEmpty(PaperSource) Then
                For Each src As PaperSource In _pd.PrinterSettings.PaperSources
                    If src.SourceName = PaperSource Then ps.PaperSource = src
                Next
            End If
        End Sub

        Private Sub OnPrintPage(sender As Object, e As PrintPageEventArgs) Handles _pd.PrintPage
            e.HasMorePages = RenderPage(e.Graphics, e.MarginBounds)
        End Sub

        ' Lays the document out on the first page, then draws page _pageIndex; True while pages follow.
        Private Function RenderPage(g As Graphics, m As RectangleF) As Boolean
            If _flow Is Nothing Then
                _headerHeight = If(PageHeader Is Nothing, 0, PageHeader.Measure(g, m.Width))
                _footerHeight = If(PageFooter Is Nothing, 0, PageFooter.Measure(g, m.Width))
                Dim n = Math.Max(1, Columns.Count)
                _flow = New Flow With {.G = g, .Top = m.Top + _headerHeight, .Bottom = m.Bottom - _footerHeight, .Columns = n, .ColumnStep = (m.Width + 25) / n}
                _flow.NewPage()
                Body.Flow(_flow, m.Left, (m.Width + 25) / n - 25)
                _flow.G = Nothing
            End If
            RenderObject.PageNo = _pageIndex + 1
            RenderObject.PageCount = _flow.Pages.Count
            If WaterMark IsNot Nothing Then
                Dim h = WaterMark.Measure(g, m.Width)
                WaterMark.Draw(g, New RectangleF(m.Left, m.Top + (m.Height - h) / 2, m.Width, h))
            End If
            If PageHeader IsNot Nothing Then PageHeader.Draw(g, New RectangleF(m.Left, m.Top, m.Width, _headerHeight))
            If PageFooter IsNot Nothing Then PageFooter.Draw(g, New RectangleF(m.Left, m.Bottom - _footerHeight, m.Width, _footerHeight))
            For Each draw In _flow.Pages(_pageIndex)
                draw(g)
            Next
            _pageIndex += 1
            Return _pageIndex < _flow.Pages.Count
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _pd.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
