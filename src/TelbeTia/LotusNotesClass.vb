Imports Domino

Namespace TelbeTia
Public Class LotusNotesClass
    Inherits CObjectDispose

    ''' <summary>
    ''' Both SendEmailLotusNotes overloads share these fields. Each call overwrites them and clears
    ''' them in its Finally block, so one instance holds the state of only one send at a time.
    ''' </summary>
    Private objNotesSession As Domino.NotesSession
    Private objNotesDatabase As Domino.NotesDatabase
    Private objNotesDocument As Domino.NotesDocument
    Private objNotesRichTextItem As Domino.NotesRichTextItem
    Private objNotesItem As Domino.NotesItem
    Private objNotesBody As Domino.NotesStream
    Private objNotesMIMEEntity As Domino.NotesMIMEEntity

    ''' <summary>
    ''' Sends an HTML body as a MIME entity instead of rich text, and uses local variables rather
    ''' than the shared fields. There is no Try block, so any Notes error propagates to the caller.
    ''' </summary>
    Sub lotus_HTTP(ByVal pPasswordString As String, _
                    ByVal pServerString As String, _
                    ByVal pDatabaseString As String, _
                    ByVal pSendToString As String, _
                    ByVal pSubjectString As String, _
                    ByVal pBodyString As String, _
                    ByRef pErrorMessageString As String)

        'Initialize a Notes Session object
        Dim notesSession As New Domino.NotesSession
        Dim notesObjMime As NotesMIMEEntity
        Dim Db As NotesDatabase
        ' Initialize authenticates with the password before any database can be opened.
        notesSession.Initialize(pPasswordString)
        Db = notesSession.GetDatabase(pServerString, pDatabaseString)
        ' With ConvertMime off, Notes leaves the MIME body as MIME while it is built instead of
        ' converting it to rich text. The setting is switched back on at the end.
        notesSession.ConvertMime = False

        Dim tmpDoc As NotesDocument
        tmpDoc = Db.CreateDocument

        Dim tmpStream As NotesStream

        With tmpDoc
            .SendTo = pSendToString
            .Subject = pSubjectString
            ' The form "Memo" makes the document a standard mail message.
            .Form = "Memo"
        End With

        tmpStream = notesSession.CreateStream()
        notesObjMime = tmpDoc.CreateMIMEEntity("Body")
        ' The text goes into a stream first, because SetContentFromText reads its content from a
        ' stream. EOL_NONE adds no line ending.
        tmpStream.WriteText(pBodyString, EOL_TYPE.EOL_NONE)
        ' The content is declared as HTML, and identity 8-bit encoding passes the bytes through
        ' without transfer encoding.
        notesObjMime.SetContentFromText(tmpStream, "text/html;charset=iso-8859-1", MIME_ENCODING.ENC_IDENTITY_8BIT)
        ' Send(False, "") does not attach the form and takes its recipients from the SendTo item
        ' set above.
        tmpDoc.Send(False, "")
        tmpDoc = Nothing
        notesObjMime = Nothing
        tmpStream = Nothing
        ' Restores session conversion. An exception in any earlier step skips this line.
        notesSession.ConvertMime = True

    End Sub

    ''' <summary>
    ''' This overload builds a rich-text body and can add CC and an attachment. Exceptions are
    ''' caught and their message is returned through pErrorMessageString, which is left unchanged on
    ''' success.
    ''' </summary>
    Public Overridable Overloads Sub SendEmailLotusNotes(ByVal pPasswordString As String, _
                                                         ByVal pServerString As String, _
                                                         ByVal pDatabaseString As String, _
                                                         ByVal pSendToString As String, _
                                                         ByVal pCcToString As String, _
                                                         ByVal pSubjectString As String, _
                                                         ByVal pBodyString As String, _
                                                         ByVal pAttachFileString As String, _
                                                         ByRef pErrorMessageString As String)

        Try
            'Initialize a Notes Session object
            objNotesSession = New NotesSession

            'Initialize the Session (password is required for authentication)
            objNotesSession.Initialize(pPasswordString)

            'Set the Mail Server of the Database
            objNotesDatabase = objNotesSession.GetDatabase(pServerString, _
                                                           pDatabaseString)

            'Create a Document and Initialize Fields
            objNotesDocument = objNotesDatabase.CreateDocument
            ' ReplaceItemValue creates or overwrites each field. objNotesItem keeps only the item
            ' returned by the last call.
            objNotesItem = objNotesDocument.ReplaceItemValue("Form", _
                                                             "Memo")
            objNotesItem = objNotesDocument.ReplaceItemValue("Subject", _
                                                               pSubjectString)
            objNotesItem = objNotesDocument.ReplaceItemValue("SendTo", _
                                                             pSendToString)
            objNotesItem = objNotesDocument.ReplaceItemValue("CopyTo", _
                                                             pCcToString)

            objNotesRichTextItem = objNotesDocument.CreateRichTextItem("Body")
            ' Two line breaks after the body separate the text from the attachment that may be
            ' embedded next.
            objNotesRichTextItem.AppendText(pBodyString & System.Environment.NewLine & System.Environment.NewLine)

            'Determine if there is an attachment
            If pAttachFileString.Length > 0 Then
                ' Runs only for a non-empty path. A Nothing path throws at the Length check, and
                ' that error is reported through pErrorMessageString. The empty class and name
                ' arguments leave the file's own name in use.
                objNotesRichTextItem.EmbedObject(EMBED_TYPE.EMBED_ATTACHMENT, _
                                                 "", _
                                                 pAttachFileString, _
                                                 "")
            End If

            'Send the Document
            objNotesDocument.Send(False, "")
        Catch ex As Exception
            pErrorMessageString = ex.Message
        Finally
            'Clean up
            If Not objNotesItem Is Nothing Then objNotesItem = Nothing
            ' Setting the fields to Nothing only drops this instance's references, so the next
            ' call starts from fresh objects.
            If Not objNotesRichTextItem Is Nothing Then objNotesRichTextItem = Nothing
            If Not objNotesDocument Is Nothing Then objNotesDocument = Nothing
            If Not objNotesDatabase Is Nothing Then objNotesDatabase = Nothing
            If Not objNotesSession Is Nothing Then objNotesSession = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' This shorter overload has no CC or attachment and adds no trailing blank lines to the body.
    ''' Recipients are passed straight to Send instead of being stored in a SendTo item.
    ''' </summary>
    Public Overridable Overloads Sub SendEmailLotusNotes(ByVal pPasswordString As String, _
                                                         ByVal pServerString As String, _
                                                         ByVal pDatabaseString As String, _
                                                         ByVal pSendToString As String, _
                                                         ByVal pSubjectString As String, _
                                                         ByVal pBodyString As String, _
                                                         ByRef pErrorMessageString As String)
        Try
            'Initialize a Notes Session object
            objNotesSession = New NotesSession

            'Initialize the Session (password is required for authentication)
            objNotesSession.Initialize(pPasswordString)

            'Set the Mail Server of the Database
            objNotesDatabase = objNotesSession.GetDatabase(pServerString, _
                                                           pDatabaseString)

            'Create a Document and Initialize Fields
            objNotesDocument = objNotesDatabase.CreateDocument
            objNotesItem = objNotesDocument.ReplaceItemValue("Form", _
                                                             "Memo")
            objNotesItem = objNotesDocument.ReplaceItemValue("Subject", _
                                                             pSubjectString)
            objNotesRichTextItem = objNotesDocument.CreateRichTextItem("Body")
            objNotesRichTextItem.AppendText(pBodyString)
            ' The second argument of Send supplies the recipient list for this message.
            objNotesDocument.Send(False, pSendToString)

        Catch ex As Exception
            ' Any failure from session setup through sending is reported only as this message; the
            ' caller must check it.
            pErrorMessageString = ex.Message
        Finally
            'Clean up
            If Not objNotesItem Is Nothing Then objNotesItem = Nothing
            If Not objNotesRichTextItem Is Nothing Then objNotesRichTextItem = Nothing
            If Not objNotesDocument Is Nothing Then objNotesDocument = Nothing
            If Not objNotesDatabase Is Nothing Then objNotesDatabase = Nothing
            If Not objNotesSession Is Nothing Then objNotesSession = Nothing
        End Try

    End Sub

End Class
End Namespace
