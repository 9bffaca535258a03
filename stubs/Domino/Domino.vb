' Stand-in for the Lotus Notes interop (Domino): no Notes here, so a sent memo is stored as a text file
' (its items, then the Body, attachments copied beside it) in the folder "outbox" beside the exe.
' A database with an empty server or file name cannot be opened, as a missing one.
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Domino
    Public Enum EOL_TYPE
        EOL_NONE
    End Enum
    Public Enum MIME_ENCODING
        ENC_IDENTITY_8BIT
    End Enum
    Public Enum EMBED_TYPE
        EMBED_ATTACHMENT
    End Enum

    Public Class NotesSession
        Public Property ConvertMime As Boolean = True
        Public ReadOnly Property CurrentDatabase As New NotesDatabase

        ''' <summary>
        ''' The password is ignored and nothing is set up here, whereas Notes initializes the COM
        ''' session from the current user ID with it.
        ''' </summary>
        Public Sub Initialize(Optional password As String = "")
        End Sub

        Public Function GetDatabase(server As String, dbFile As String) As NotesDatabase
            If String.IsNullOrEmpty(server) OrElse String.IsNullOrEmpty(dbFile) Then
                Throw New COMException("Database " & server & "!!" & dbFile & " could not be opened: no such database.")
            End If
            Return New NotesDatabase
        End Function

        Public Function CreateStream() As NotesStream
            Return New NotesStream
        End Function
    End Class

    Public Class NotesDatabase
        Public Function CreateDocument() As NotesDocument
            Return New NotesDocument
        End Function
    End Class

    Public Class NotesItem
        Public Property Name As String
        Public Property Text As String = ""
    End Class

    Public Class NotesRichTextItem
        Inherits NotesItem
        Friend ReadOnly Files As New List(Of String)
        Public Sub AppendText(value As String)
            Text &= value
        End Sub
        ''' <summary>
        ''' Only the source path is kept and the type, class and name are ignored, while Notes
        ''' embeds the file itself in the rich text item.
        ''' </summary>
        Public Sub EmbedObject(type As EMBED_TYPE, objClass As String, source As String, Optional objName As String = "")
            Files.Add(source)
        End Sub
    End Class

    Public Class NotesStream
        Friend ReadOnly Buffer As New StringBuilder
        Public Sub WriteText(value As String, Optional eol As EOL_TYPE = EOL_TYPE.EOL_NONE)
            Buffer.Append(value)
        End Sub
    End Class

    Public Class NotesMIMEEntity
        Friend Item As NotesItem
        Public Sub SetContentFromText(stream As NotesStream, contentType As String, encoding As MIME_ENCODING)
            Item.Text = "Content-Type: " & contentType & vbCrLf & vbCrLf & stream.Buffer.ToString()
        End Sub
    End Class

    Public Class NotesDocument
        Private ReadOnly items As New List(Of NotesItem)

        Private Function Add(Of T As {NotesItem, New})(name As String, value As String) As T
            items.RemoveAll(Function(i) String.Equals(i.Name, name, StringComparison.OrdinalIgnoreCase))
            Dim item As New T With {.Name = name, .Text = value}
            items.Add(item)
            Return item
        End Function

        Public Function ReplaceItemValue(name As String, value As Object) As NotesItem
            Return Add(Of NotesItem)(name, CStr(value))
        End Function
        Public Function CreateRichTextItem(name As String) As NotesRichTextItem
            Return Add(Of NotesRichTextItem)(name, "")
        End Function
        Public Function CreateMIMEEntity(Optional name As String = "Body") As NotesMIMEEntity
            Return New NotesMIMEEntity With {.Item = Add(Of NotesItem)(name, "")}
        End Function

        Public WriteOnly Property SendTo As String
            Set(value As String)
                ReplaceItemValue("SendTo", value)
            End Set
        End Property
        Public WriteOnly Property Subject As String
            Set(value As String)
                ReplaceItemValue("Subject", value)
            End Set
        End Property
        Public WriteOnly Property Form As String
            Set(value As String)
                ReplaceItemValue("Form", value)
            End Set
        End Property

        ''' <summary>Stores the memo as outbox\memo-yyyyMMdd-HHmmss-xxxxxxxx.txt; recipients, when given, replace SendTo.</summary>
        Public Sub Send(attachForm As Boolean, Optional recipients As Object = Nothing)
            ' attachForm is ignored and recipients is read as one string through CStr, while Notes
            ' stores the form with the document when attachForm is True and also accepts an array
            ' of recipient names.
            If recipients IsNot Nothing AndAlso CStr(recipients) <> "" Then ReplaceItemValue("SendTo", recipients)
            Dim folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "outbox")
            Directory.CreateDirectory(folder)
            Dim stamp = "memo-" & DateTime.Now.ToString("yyyyMMdd-HHmmss-") & Guid.NewGuid().ToString("N").Substring(0, 8)
            Dim head As New StringBuilder, body As New StringBuilder
            For Each item In items
                If Not String.Equals(item.Name, "Body", StringComparison.OrdinalIgnoreCase) Then
                    head.AppendLine(item.Name & ": " & item.Text)
                    Continue For
                End If
                body.AppendLine(item.Text)
                If TypeOf item Is NotesRichTextItem Then
                    For Each file In DirectCast(item, NotesRichTextItem).Files
                        Dim copy = stamp & "-" & Path.GetFileName(file)
                        IO.File.Copy(file, Path.Combine(folder, copy))
                        head.AppendLine("Attachment: " & copy)
                    Next
                End If
            Next
            IO.File.WriteAllText(Path.Combine(folder, stamp & ".txt"), head.ToString() & vbCrLf & body.ToString())
        End Sub
    End Class
End Namespace
