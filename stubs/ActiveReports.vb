' Stand-in for the report engine DataDynamics.ActiveReports (a plain stand-in, not a rebuild):
' a layout read from the embedded rpx, the DataInitialize / FetchData / Format cycle, sections
' stacked onto pages drawn with System.Drawing, a preview control, PDF export (PDFsharp) and a
' print that writes the pages into a spool folder, since this machine has no printer.

Namespace DataDynamics.ActiveReports

    ''' <summary>A report control; sizes are pixels of a 100 dpi page.</summary>
    Public MustInherit Class ARControl
        Public Name As String = ""
        Public Text As String = ""
        Public Visible As Boolean = True
        Public DataField As String = ""
        Public Left, Top, Width, Height As Single
        Public FontSize As Single = 9
        Public Bold As Boolean
        Public Align As StringAlignment = StringAlignment.Near
    End Class

    Public Class Label
        Inherits ARControl
    End Class

    Public Class TextBox
        Inherits ARControl
    End Class

    ''' <summary>A line from (Left, Top) to (Left + Width, Top + Height).</summary>
    Public Class Line
        Inherits ARControl
    End Class

    Public Class Section
        Public Name As String = ""
        Public Height As Single
        Public BackColor As Color = Color.Empty
        Public ReadOnly Controls As New List(Of ARControl)
        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)
        Friend Bookmarks As List(Of String)

        Friend Sub OnFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Adds an entry to the document map of the page being built.</summary>
        Public Sub AddBookmark(ByVal text As String)
            If Bookmarks IsNot Nothing Then Bookmarks.Add(text)
        End Sub
    End Class

    Public Class GroupHeader
        Inherits Section
    End Class

    Public Class Detail
        Inherits Section
    End Class

    Public Class GroupFooter
        Inherits Section
    End Class

    Public Class Field
        Public Name As String
        Public Value As Object
    End Class

    Public Class FieldCollection
        Private ReadOnly mItems As New Dictionary(Of String, Field)(StringComparer.OrdinalIgnoreCase)

        Public Sub Add(ByVal name As String)
            mItems(name) = New Field With {.Name = name}
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Field
            Get
                Return mItems(name)
            End Get
        End Property

        Friend Function Contains(ByVal name As String) As Boolean
            Return mItems.ContainsKey(name)
        End Function
    End Class

    Public Class ActiveReport
        Public Class FetchEventArgs
            Inherits EventArgs
            Public EOF As Boolean
        End Class

        Public ReadOnly Sections As New Dictionary(Of String, Section)
        Public ReadOnly Fields As New FieldCollection
        Public ReadOnly Document As New Document.Document
        Public PageWidth As Single = 1169
        Public PageHeight As Single = 827
        Public PageMargin As Single = 40
        Public Event DataInitialize(ByVal sender As Object, ByVal e As EventArgs)
        Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)

        ''' <summary>Reads the sections and their controls from the embedded layout resourceName.</summary>
        Public Sub LoadLayout(ByVal t As Type, ByVal resourceName As String)
            Dim xml As New System.Xml.XmlDocument
            Using st As Stream = t.Assembly.GetManifestResourceStream(resourceName)
                xml.Load(st)
            End Using
            Dim root As System.Xml.XmlElement = xml.DocumentElement
            PageWidth = Num(root, "PageWidth", PageWidth)
            PageHeight = Num(root, "PageHeight", PageHeight)
            For Each xs As System.Xml.XmlElement In root.SelectNodes("Section")
                Dim sec As Section
                Select Case xs.GetAttribute("Type")
                    Case "GroupHeader" : sec = New GroupHeader
                    Case "GroupFooter" : sec = New GroupFooter
                    Case Else : sec = New Detail
                End Select
                sec.Name = xs.GetAttribute("Name")
                sec.Height = Num(xs, "Height", 0)
                For Each xc As System.Xml.XmlElement In xs.SelectNodes("Control")
                    Dim c As ARControl
                    Select Case xc.GetAttribute("Type")
                        Case "TextBox" : c = New TextBox
                        Case "Line" : c = New Line
                        Case Else : c = New Label
                    End Select
                    c.Name = xc.GetAttribute("Name")
                    c.Text = xc.GetAttribute("Text")
                    c.DataField = xc.GetAttribute("DataField")
                    c.Visible = xc.GetAttribute("Visible") <> "0"
                    c.Bold = xc.GetAttribute("Bold") = "1"
                    c.Left = Num(xc, "L", 0) : c.Top = Num(xc, "T", 0) : c.Width = Num(xc, "W", 0) : c.Height = Num(xc, "H", 0)
                    c.FontSize = Num(xc, "Size", 9)
                    If xc.GetAttribute("Align") = "Right" Then c.Align = StringAlignment.Far
                    If xc.GetAttribute("Align") = "Center" Then c.Align = StringAlignment.Center
                    sec.Controls.Add(c)
                Next
                Sections(sec.Name) = sec
            Next
        End Sub

        Private Shared Function Num(ByVal x As System.Xml.XmlElement, ByVal name As String, ByVal dflt As Single) As Single
            Dim s As String = x.GetAttribute(name)
            Return If(s = "", dflt, Single.Parse(s, Globalization.CultureInfo.InvariantCulture))
        End Function

        ''' <summary>
        ''' DataInitialize, then FetchData until EOF: each record binds and formats the detail and
        ''' stacks it on the page; a full page starts a new one under the group header.
        ''' </summary>
        Public Sub Run()
            Dim head As Section = Sections.Values.OfType(Of GroupHeader)().FirstOrDefault()
            Dim foot As Section = Sections.Values.OfType(Of GroupFooter)().FirstOrDefault()
            Dim det As Section = Sections.Values.OfType(Of Detail)().FirstOrDefault()
            Dim page As Document.Page = Nothing
            Dim y As Single
            Dim footH As Single = If(foot Is Nothing, 0, foot.Height)
            Document.Pages.Clear()
            RaiseEvent DataInitialize(Me, EventArgs.Empty)
            Do
                Dim e As New FetchEventArgs
                RaiseEvent FetchData(Me, e)
                If e.EOF Then Exit Do
                If page Is Nothing OrElse y + det.Height > PageHeight - PageMargin - footH Then
                    If page IsNot Nothing Then subDraw(page, foot, y)
                    page = subNewPage(head, y)
                End If
                subDraw(page, det, y)
            Loop
            If page Is Nothing Then page = subNewPage(head, y)
            subDraw(page, foot, y)
            For Each p As Document.Page In Document.Pages
                For Each it As Document.PageItem In p.Items
                    it.Text = it.Text.Replace(ChrW(1), CStr(Document.Pages.Count))
                Next
            Next
        End Sub

        Private Function subNewPage(ByVal head As Section, ByRef y As Single) As Document.Page
            Dim page As New Document.Page With {.Width = PageWidth, .Height = PageHeight}
            Document.Pages.Add(page)
            y = PageMargin
            subDraw(page, head, y)
            Return page
        End Function

        ''' <summary>Binds the section's controls to the fields, raises Format and draws it at y.</summary>
        Private Sub subDraw(ByVal page As Document.Page, ByVal sec As Section, ByRef y As Single)
            If sec Is Nothing Then Exit Sub
            For Each c As ARControl In sec.Controls
                If c.DataField = "PageNumber" Then
                    c.Text = CStr(Document.Pages.Count)
                ElseIf c.DataField = "PageCount" Then
                    c.Text = ChrW(1)
                ElseIf c.DataField <> "" AndAlso Fields.Contains(c.DataField) Then
                    c.Text = CStr(If(Fields(c.DataField).Value, ""))
                End If
            Next
            sec.Bookmarks = page.Bookmarks
            sec.OnFormat()
            sec.Bookmarks = Nothing
            If sec.BackColor <> Color.Empty AndAlso sec.BackColor <> Color.Transparent Then
                page.Items.Add(New Document.PageItem With {.Rect = New RectangleF(PageMargin, y, PageWidth - 2 * PageMargin, sec.Height), .Back = sec.BackColor, .Text = ""})
            End If
            For Each c As ARControl In sec.Controls
                If c.Visible Then
                    page.Items.Add(New Document.PageItem With {.Rect = New RectangleF(PageMargin + c.Left, y + c.Top, c.Width, c.Height),
                        .Text = If(TypeOf c Is Line, "", c.Text), .IsLine = TypeOf c Is Line, .FontSize = c.FontSize, .Bold = c.Bold, .Align = c.Align})
                End If
            Next
            y += sec.Height
        End Sub
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Document

    Public Class PageItem
        Public Rect As RectangleF
        Public Text As String = ""
        Public IsLine As Boolean
        Public Back As Color = Color.Empty
        Public FontSize As Single = 9
        Public Bold As Boolean
        Public Align As StringAlignment
    End Class

    ''' <summary>One page: what is drawn on it, and its document map entries.</summary>
    Public Class Page
        Public Width, Height As Single
        Public ReadOnly Items As New List(Of PageItem)
        Public ReadOnly Bookmarks As New List(Of String)

        ''' <summary>The page's text, one item a line.</summary>
        Public ReadOnly Property Text As String
            Get
                Return String.Join(vbLf, Items.Where(Function(i) i.Text <> "").Select(Function(i) i.Text))
            End Get
        End Property

        Public Function Render() As Bitmap
            Dim bmp As New Bitmap(CInt(Width), CInt(Height))
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                For Each it As PageItem In Items
                    If it.Back <> Color.Empty Then
                        Using b As New SolidBrush(it.Back)
                            g.FillRectangle(b, it.Rect)
                        End Using
                    ElseIf it.IsLine Then
                        g.DrawLine(Pens.Black, it.Rect.Left, it.Rect.Top, it.Rect.Right, it.Rect.Bottom)
                    ElseIf it.Text <> "" Then
                        ' Every text is drawn in IPAGothic whatever the layout says, because
                        ' LoadLayout reads no font name; ActiveReports draws each control in that
                        ' control's own font.
                        Using f As New Font("IPAGothic", it.FontSize, If(it.Bold, FontStyle.Bold, FontStyle.Regular)),
                              sf As New StringFormat(StringFormatFlags.NoWrap) With {.Alignment = it.Align, .LineAlignment = StringAlignment.Center}
                            g.DrawString(it.Text, f, Brushes.Black, it.Rect, sf)
                        End Using
                    End If
                Next
            End Using
            Return bmp
        End Function
    End Class

    ''' <summary>The printer a document prints on; a blank name is the default printer.</summary>
    Public Class Printer
        Public PrinterName As String = ""
    End Class

    Public Class Document
        Public ReadOnly Pages As New List(Of Page)
        Public ReadOnly Printer As New Printer
        ''' <summary>Where Print writes the pages; set from the initial settings.</summary>
        Public Shared SpoolFolder As String = "spool"

        ''' <summary>
        ''' "Prints" to the spool folder: one PNG a page under a folder named after the printer, or
        ''' 既定のプリンター when its name is blank. This machine has no print or status dialog to show.
        ''' </summary>
        Public Function Print(ByVal showPrintDialog As Boolean, ByVal showStatusDialog As Boolean) As Boolean
            ' Both dialog flags are ignored and True is returned every time, even for an empty
            ' document; ActiveReports shows the print and status dialogs when these flags are
            ' True.
            Dim dir As String = Path.Combine(SpoolFolder, If(Trim(Printer.PrinterName) = "", "既定のプリンター", Trim(Printer.PrinterName)))
            Directory.CreateDirectory(dir)
            Dim job As String = Now.ToString("yyyyMMddHHmmssfff")
            For n As Integer = 0 To Pages.Count - 1
                Using bmp As Bitmap = Pages(n).Render()
                    bmp.Save(Path.Combine(dir, job & "_" & (n + 1) & ".png"), ImageFormat.Png)
                End Using
            Next
            Return True
        End Function
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Export.Pdf
    ''' <summary>Writes the document's pages as page images into a PDF file (PDFsharp).</summary>
    Public Class PdfExport
        Public Sub Export(ByVal doc As Document.Document, ByVal fileName As String)
            Using pdf As New PdfSharp.Pdf.PdfDocument
                For Each p As Document.Page In doc.Pages
                    Dim pg As PdfSharp.Pdf.PdfPage = pdf.AddPage()
                    pg.Width = PdfSharp.Drawing.XUnit.FromPoint(p.Width * 72 / 100)
                    pg.Height = PdfSharp.Drawing.XUnit.FromPoint(p.Height * 72 / 100)
                    Using bmp As Bitmap = p.Render(), ms As New MemoryStream
                        bmp.Save(ms, ImageFormat.Png)
                        ms.Position = 0
                        Using img = PdfSharp.Drawing.XImage.FromStream(ms), gfx = PdfSharp.Drawing.XGraphics.FromPdfPage(pg)
                            gfx.DrawImage(img, 0, 0, pg.Width.Point, pg.Height.Point)
                        End Using
                    End Using
                Next
                pdf.Save(fileName)
            End Using
        End Sub
    End Class
End Namespace

Namespace DataDynamics.ActiveReports.Viewer
    ''' <summary>The preview: the document's pages one under the other.</summary>
    Public Class Viewer
        Inherits Panel
        Private mDoc As Document.Document

        ''' <summary>
        ''' Only scrolling and a grey background are set up: unlike the ActiveReports viewer there
        ''' is no toolbar, zoom or page navigation, and every page is rendered to a bitmap as soon
        ''' as Document is set.
        ''' </summary>
        Public Sub New()
            AutoScroll = True
            BackColor = Color.DimGray
        End Sub

        Public Property Document As Document.Document
            Get
                Return mDoc
            End Get
            Set(ByVal value As Document.Document)
                mDoc = value
                Controls.Clear()
                Dim y As Integer = 8
                For Each p As Document.Page In value.Pages
                    Dim pic As New PictureBox With {.Image = p.Render(), .SizeMode = PictureBoxSizeMode.AutoSize, .Location = New Point(8, y)}
                    Controls.Add(pic)
                    y += pic.Height + 8
                Next
            End Set
        End Property
    End Class
End Namespace
