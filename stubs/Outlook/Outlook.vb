' Stand-in for Microsoft.Office.Interop.Outlook: no Outlook here, so a mail item that is displayed is
' written as a .eml file (MimeKit) into the folder "outbox" beside the exe.
Imports System.Collections.Generic
Imports System.IO
Imports MimeKit

Namespace Microsoft.Office.Interop.Outlook
    Public Enum OlItemType
        olMailItem
    End Enum
    Public Enum OlBodyFormat
        olFormatHTML
    End Enum
    Public Enum OlImportance
        olImportanceNormal = 1 ' same number as MimeKit.MessageImportance.Normal
    End Enum

    Public Class Application
        Public Function CreateItem(itemType As OlItemType) As Object
            Return New MailItem()
        End Function
    End Class

    Public Class Attachments
        Inherits List(Of String)
    End Class

    Public Class MailItem
        Public Property Subject As String = ""
        Public Property [To] As String = ""
        Public Property HTMLBody As String = ""
        Public Property BodyFormat As OlBodyFormat
        Public Property Importance As OlImportance = OlImportance.olImportanceNormal
        Public ReadOnly Property Attachments As New Attachments

        ''' <summary>Writes the item to outbox\yyyyMMdd-HHmmss-xxxxxxxx.eml and returns (modal or not).</summary>
        Public Sub Display(Optional modal As Object = Nothing)
            Dim message As New MimeMessage() With {.Subject = Subject, .Importance = CType(Importance, MessageImportance)}
            Dim list As InternetAddressList = Nothing
            If InternetAddressList.TryParse([To].Replace(";", ","), list) Then message.To.AddRange(list)
            Dim body As New BodyBuilder() With {.HtmlBody = If(HTMLBody = "", Nothing, HTMLBody)}
            For Each path In Attachments
                body.Attachments.Add(path)
            Next
            message.Body = body.ToMessageBody()
            Dim folder = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "outbox")
            Directory.CreateDirectory(folder)
            message.WriteTo(System.IO.Path.Combine(folder, DateTime.Now.ToString("yyyyMMdd-HHmmss-") & Guid.NewGuid().ToString("N").Substring(0, 8) & ".eml"))
        End Sub
    End Class
End Namespace
