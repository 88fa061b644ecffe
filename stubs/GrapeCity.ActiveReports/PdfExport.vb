' Stand-in for the vendor's section-report engine: PDF export of a finished document.
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.Export.Pdf

Namespace GrapeCity.ActiveReports.Export.Pdf

    ''' <summary>Writes numbered PDF objects to a stream and closes the file with its cross-reference table.</summary>
    Public Class PdfWriter
        Private ReadOnly mStream As Stream
        Private ReadOnly mOffsets As New SortedDictionary(Of Integer, Long)

        Public Sub New(stream As Stream)
            mStream = stream
            WriteText("%PDF-1.4" & vbLf)
            mStream.Write({&H25, &HE2, &HE3, &HCF, &HD3, &HA}, 0, 6)    ' binary marker comment
        End Sub

        Public Sub WriteObject(id As Integer, body As String)
            mOffsets(id) = mStream.Position
            WriteText(id & " 0 obj" & vbLf & body & vbLf & "endobj" & vbLf)
        End Sub

        ''' <summary>Writes a stream object; dictionary holds the entries other than /Length.</summary>
        Public Sub WriteStream(id As Integer, dictionary As String, data As Byte())
            mOffsets(id) = mStream.Position
            WriteText(id & " 0 obj" & vbLf & "<< " & dictionary & " /Length " & data.Length & " >>" & vbLf & "stream" & vbLf)
            mStream.Write(data, 0, data.Length)
            WriteText(vbLf & "endstream" & vbLf & "endobj" & vbLf)
        End Sub

        ''' <summary>Writes the xref table for objects 1..n (all must have been written) and the trailer.</summary>
        Public Sub Finish(rootId As Integer, infoId As Integer)
            Dim xref As Long = mStream.Position
            Dim count As Integer = mOffsets.Count + 1
            Dim sb As New StringBuilder()
            sb.Append("xref" & vbLf & "0 " & count & vbLf & "0000000000 65535 f " & vbLf)
            For id As Integer = 1 To count - 1
                sb.Append(mOffsets(id).ToString("0000000000") & " 00000 n " & vbLf)
            Next
            sb.Append("trailer" & vbLf & "<< /Size " & count & " /Root " & rootId & " 0 R /Info " & infoId & " 0 R >>" & vbLf)
            sb.Append("startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            WriteText(sb.ToString())
        End Sub

        Private Sub WriteText(s As String)
            Dim bytes As Byte() = Encoding.ASCII.GetBytes(s)
            mStream.Write(bytes, 0, bytes.Length)
        End Sub

        ''' <summary>zlib (RFC 1950) data for /FlateDecode.</summary>
        Public Shared Function Deflate(data As Byte()) As Byte()
            Using ms As New MemoryStream()
                ms.WriteByte(&H78)
                ms.WriteByte(&H9C)
                Using ds As New DeflateStream(ms, CompressionMode.Compress, True)
                    ds.Write(data, 0, data.Length)
                End Using
                Dim a As UInteger = 1, b As UInteger = 0
                For Each d As Byte In data
                    a = (a + d) Mod 65521UI
                    b = (b + a) Mod 65521UI
                Next
                Dim adler As UInteger = (b << 16) Or a
                ms.Write({CByte(adler >> 24), CByte((adler >> 16) And &HFF), CByte((adler >> 8) And &HFF), CByte(adler And &HFF)}, 0, 4)
                Return ms.ToArray()
            End Using
        End Function
    End Class

End Namespace

Namespace GrapeCity.ActiveReports.Export.Pdf.Section

    ''' <summary>
    ''' Writes a SectionDocument as PDF: one PDF page per report page, the page image drawn over the
    ''' whole page, and the page's ASCII text laid on top as invisible text so it can be searched
    ''' and extracted.
    ''' </summary>
    Public Class PdfExport

        Public Sub Export(document As SectionDocument, filePath As String)
            Using fs As New FileStream(filePath, FileMode.Create, FileAccess.Write)
                Export(document, fs)
            End Using
        End Sub

        Public Sub Export(document As SectionDocument, stream As Stream)
            Dim size As SizeF = document.PageSettings.PageSize
            Dim w As String = Num(size.Width * 72), h As String = Num(size.Height * 72)
            Dim n As Integer = document.Pages.Count
            ' Objects: 1 catalog, 2 page tree, 3 font, 4 info, then page, contents and image per page.
            Dim kids As New StringBuilder()
            For p As Integer = 0 To n - 1
                kids.Append(5 + 3 * p & " 0 R ")
            Next
            Dim pdf As New PdfWriter(stream)
            pdf.WriteObject(1, "<< /Type /Catalog /Pages 2 0 R >>")
            pdf.WriteObject(2, "<< /Type /Pages /Kids [ " & kids.ToString() & "] /Count " & n & " >>")
            pdf.WriteObject(3, "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>")
            pdf.WriteObject(4, "<< /Producer " & PdfString("GrapeCity.ActiveReports stand-in") &
                               " /Title " & PdfString(document.Name) &
                               " /CreationDate (D:" & document.RunDateTime.ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture) & ") >>")
            For p As Integer = 0 To n - 1
                Dim id As Integer = 5 + 3 * p
                pdf.WriteObject(id, "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & w & " " & h & "]" &
                                    " /Resources << /Font << /F1 3 0 R >> /XObject << /Im1 " & id + 2 & " 0 R >> >>" &
                                    " /Contents " & id + 1 & " 0 R >>")
                ' Each page reaches the PDF only as its SectionDocument bitmap stretched over the
                ' MediaBox, so text and lines are pixels at the document's Dpi, with invisible
                ' text on top. The ActiveReports export, unlike this stub, writes text and lines
                ' as vector content in the report's fonts, so Japanese text there can be selected
                ' and searched. Here only the ASCII part of each text item is searchable.
                Dim content As String = "q " & w & " 0 0 " & h & " 0 0 cm /Im1 Do Q" & vbLf &
                                        TextLayer(document.PageItems(p), size.Height * 72)
                pdf.WriteStream(id + 1, "/Filter /FlateDecode", PdfWriter.Deflate(Encoding.ASCII.GetBytes(content)))
                Dim img As Image = document.Pages(p)
                pdf.WriteStream(id + 2, "/Type /XObject /Subtype /Image /Width " & img.Width & " /Height " & img.Height &
                                        " /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /FlateDecode",
                                PdfWriter.Deflate(PixelBytes(img)))
            Next
            pdf.Finish(1, 4)
        End Sub

        ''' <summary>Invisible (render mode 3) Helvetica text at each text item's place; characters outside ASCII are left out.</summary>
        Private Shared Function TextLayer(items As List(Of PageItem), pageHeight As Single) As String
            Dim sb As New StringBuilder("BT 3 Tr" & vbLf)
            For Each item As PageItem In items
                If item.IsLine OrElse item.Text Is Nothing Then Continue For
                Dim text As String = New String(item.Text.Where(Function(c) c >= " "c AndAlso c <= "~"c).ToArray()).Trim()
                If text = "" Then Continue For
                Dim size As Single = item.Font.SizeInPoints
                Dim r As RectangleF = item.Bounds
                Dim tw As Single = TextWidth(text, size)
                Dim x As Single = r.Left * 72 + 2
                If item.Alignment = TextAlignment.Right Then x = r.Right * 72 - 2 - tw
                If item.Alignment = TextAlignment.Center Then x = (r.Left + r.Right) * 36 - tw / 2
                Dim baseline As Single
                Select Case item.VerticalAlignment
                    Case VerticalTextAlignment.Middle : baseline = (r.Top + r.Bottom) * 36 + size * 0.35F
                    Case VerticalTextAlignment.Bottom : baseline = r.Bottom * 72 - size * 0.25F
                    Case Else : baseline = r.Top * 72 + size * 0.9F
                End Select
                sb.Append("/F1 " & Num(size) & " Tf 1 0 0 1 " & Num(x) & " " & Num(pageHeight - baseline) & " Tm " & PdfString(text) & " Tj" & vbLf)
            Next
            sb.Append("ET" & vbLf)
            Return sb.ToString()
        End Function

        ''' <summary>Approximate Helvetica width in points.</summary>
        Private Shared Function TextWidth(text As String, size As Single) As Single
            Dim em As Single = 0
            For Each c As Char In text
                Select Case c
                    Case "0"c To "9"c : em += 0.556F
                    Case " "c, ","c, "."c, "/"c, ":"c, ";"c, "!"c, "'"c, "|"c, "i"c, "l"c, "j"c : em += 0.278F
                    Case "A"c To "Z"c, "%"c, "&"c : em += 0.68F
                    Case Else : em += 0.52F
                End Select
            Next
            Return em * size
        End Function

        ''' <summary>A PDF literal string for ASCII text, or a UTF-16 hex string otherwise.</summary>
        Private Shared Function PdfString(s As String) As String
            If s Is Nothing Then s = ""
            If s.All(Function(c) c >= " "c AndAlso c <= "~"c) Then
                Return "(" & s.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ")"
            End If
            Return "<FEFF" & BitConverter.ToString(Encoding.BigEndianUnicode.GetBytes(s)).Replace("-", "") & ">"
        End Function

        Private Shared Function Num(v As Single) As String
            Return v.ToString("0.##", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>The image's pixels as top-to-bottom rows of R, G, B bytes.</summary>
        Private Shared Function PixelBytes(img As Image) As Byte()
            Dim width As Integer = img.Width, height As Integer = img.Height
            Using source As New Bitmap(width, height, PixelFormat.Format24bppRgb)
                Using g As Graphics = Graphics.FromImage(source)
                    g.DrawImage(img, New Rectangle(0, 0, width, height))
                End Using
                Dim data As BitmapData = source.LockBits(New Rectangle(0, 0, width, height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
                Dim result(width * height * 3 - 1) As Byte
                For y As Integer = 0 To height - 1
                    Runtime.InteropServices.Marshal.Copy(data.Scan0 + y * data.Stride, result, y * width * 3, width * 3)
                Next
                source.UnlockBits(data)
                For i As Integer = 0 To result.Length - 1 Step 3    ' BGR to RGB
                    Dim b As Byte = result(i)
                    result(i) = result(i + 2)
                    result(i + 2) = b
                Next
                Return result
            End Using
        End Function

    End Class

End Namespace
