' Stand-in for the html_to_mht library: writes an MHTML document (multipart/related: the HTML,
' then each image as a part) with MimeKit. Image references in the HTML point at their parts (cid:).
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports MimeKit

Namespace html_to_mht.html_to_mht
    Public Class mhtImage
        Public ReadOnly Image As Image, Path As String, Format As ImageFormat
        Public Sub New(img As Image, imgPath As String, imgFormat As ImageFormat)
            Image = img : Path = imgPath : Format = imgFormat
        End Sub
    End Class

    Public Class mhtImageCollection
        Inherits List(Of mhtImage)
    End Class

    Public Class mht
        ''' <summary>Returns the MHTML text of the page with its images.</summary>
        Public Function convertHTMLToMHTString(html As String, images As mhtImageCollection) As String
            Dim related As New MultipartRelated()
            Dim parts As New List(Of MimePart)
            For Each img In images
                Dim data As New MemoryStream()
                img.Image.Save(data, img.Format)
                data.Position = 0
                Dim part As New MimePart("image", img.Format.ToString().ToLowerInvariant()) With {
                    .Content = New MimeContent(data), .ContentTransferEncoding = ContentEncoding.Base64,
                    .ContentId = Utils.MimeUtils.GenerateMessageId(), .ContentLocation = New Uri(System.IO.Path.GetFileName(img.Path), UriKind.Relative)}
                html = html.Replace(img.Path, "cid:" & part.ContentId)
                parts.Add(part)
            Next
            Dim page As New TextPart("html") With {.Text = html, .ContentTransferEncoding = ContentEncoding.QuotedPrintable}
            page.ContentType.Charset = "utf-8"
            related.Add(page)
            For Each part In parts
                related.Add(part)
            Next
            Dim message As New MimeMessage() With {.Body = related}
            Using buffer As New MemoryStream()
                message.WriteTo(buffer)
                Return System.Text.Encoding.ASCII.GetString(buffer.ToArray())
            End Using
        End Function

        ''' <summary>Writes the MHTML text to the file (a relative name is taken from the current folder).</summary>
        Public Sub sendMHTFile(mhtText As String, fileName As String)
            File.WriteAllText(fileName, mhtText)
        End Sub
    End Class
End Namespace
