Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Public Class ReportManager
    Private Const Margin As Double = 50
    Private Const LineHeight As Double = 16

    Shared Sub New()
        ' Under Mono there are no system fonts to resolve; this uses the fonts shipped with PDFsharp.
        If GlobalFontSettings.FontResolver Is Nothing Then
            GlobalFontSettings.FontResolver = New PdfSharp.Snippets.Font.FailsafeFontResolver()
        End If
    End Sub

    ''' <summary>
    ''' Renders the report's title and lines as a PDF, on as many pages as they need, and returns
    ''' it as a stream at position 0.
    ''' </summary>
    Public Shared Function GetPDFStream(ByVal report As Report) As System.IO.Stream
        Dim document As New PdfDocument()
        Dim font As New XFont("Arial", 11)
        Dim page = document.AddPage()
        Dim gfx = XGraphics.FromPdfPage(page)
        gfx.DrawString(report.Title, New XFont("Arial", 16, XFontStyleEx.Bold), XBrushes.Black, Margin, Margin)
        Dim y = Margin + 2 * LineHeight

        For Each line In report.Lines
            If y > page.Height.Point - Margin Then
                gfx.Dispose()
                page = document.AddPage()
                gfx = XGraphics.FromPdfPage(page)
                y = Margin
            End If
            gfx.DrawString(line, font, XBrushes.Black, Margin, y)
            y += LineHeight
        Next
        gfx.Dispose()

        Dim stream As New System.IO.MemoryStream()
        document.Save(stream, False)
        stream.Position = 0
        Return stream
    End Function
End Class
