' Registers a toolbar button for the tool when the program is installed and removes it on
' uninstall, by editing a toolbar XML file at a fixed path. Install first streams through the file
' with a reader to look for an existing button with the tool's tooltip, then closes it and appends
' a new Button element only when none was found. Uninstall deletes every Button whose Action text
' matches the executable path that Install writes. Both call the base installer first.
Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.Xml
''' <summary>
''' RunInstaller(True) lets installation tools find this class and run its Install and Uninstall.
''' </summary>
<System.ComponentModel.RunInstaller(True)> Public Class Installer1
    Inherits System.Configuration.Install.Installer

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'Installer overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub
    Public Overrides Sub Install(ByVal stateSaver As System.Collections.IDictionary)
        MyBase.Install(stateSaver)
        Dim blnFound As Boolean
        'Now check if already entry has been updated in ViewpoitnToolbar Builder

        Dim oXmlTr As New System.Xml.XmlTextReader("C:\fp\swdir\vptoolbar.XML")
        ' Without whitespace nodes, Read and ReadElementString land straight on elements.
        oXmlTr.WhitespaceHandling = System.Xml.WhitespaceHandling.None

        ' These two reads move past the first two nodes before the search for buttons begins.
        oXmlTr.Read()
        oXmlTr.Read()

        ' Walks the Button elements until the Boomerang one is found; each must begin with
        ' Picture and hold a ToolTip, or ReadElementString throws.
        While Not oXmlTr.EOF
            ' At the end of the file this returns False and leaves the reader where IsStartElement
            ' is False, which ends the loop.
            oXmlTr.ReadToFollowing("Button")
            If Not oXmlTr.IsStartElement Then
                Exit While
            End If
            ' Steps from the Button start tag into its first child.
            oXmlTr.Read()
            oXmlTr.ReadElementString("Picture")
            ' ReadElementString leaves the reader on the next sibling, so other elements between
            ' Picture and ToolTip are skipped here.
            If oXmlTr.LocalName <> "ToolTip" Then oXmlTr.ReadToNextSibling("ToolTip")
            Dim sToolTip = oXmlTr.ReadElementString("ToolTip")
            If sToolTip = "Boomerang" Then
                blnFound = True
                Exit While
            Else
                blnFound = False
            End If
        End While

        ' Closed before the XmlDocument loads the same file and later saves over it.
        oXmlTr.Close()

        If Not blnFound Then
            Dim oXD As XmlDocument = New XmlDocument()
            oXD.Load("C:\fp\swdir\vptoolbar.XML")
            Dim newButton, buttonPicture, buttonTransparent, buttonActionType, buttonAction, buttonArgument, buttonToolTip As XmlNode

            newButton = oXD.CreateElement("Button")
            buttonPicture = oXD.CreateElement("Picture")
            buttonTransparent = oXD.CreateElement("Transparent")
            buttonTransparent.InnerText = "Y"
            buttonActionType = oXD.CreateElement("ActionType")
            buttonActionType.InnerText = "E"
            buttonAction = oXD.CreateElement("Action")
            buttonArgument = oXD.CreateElement("Argument")
            buttonToolTip = oXD.CreateElement("ToolTip")

            ' Paths are kept in CDATA sections, so their backslashes and any special characters
            ' stay literal.
            buttonPicture.AppendChild(oXD.CreateCDataSection("C:\fp\swdir\Boomerang\images\Boomerang.bmp"))

            newButton.AppendChild(buttonPicture)
            newButton.AppendChild(buttonTransparent)
            newButton.AppendChild(buttonActionType)
            buttonAction.AppendChild(oXD.CreateCDataSection("c:\fp\swdir\Boomerang\boomerang.exe"))
            newButton.AppendChild(buttonAction)
            buttonArgument.AppendChild(oXD.CreateCDataSection(""))
            newButton.AppendChild(buttonArgument)
            buttonToolTip.AppendChild(oXD.CreateCDataSection("Boomerang"))
            newButton.AppendChild(buttonToolTip)

            ' Appended to the root's last child; Uninstall looks under /ViewpointToolbar/Buttons,
            ' so the two only match when Buttons is that last child.
            oXD.DocumentElement.LastChild.AppendChild(newButton)
            oXD.Save("C:\fp\swdir\vptoolbar.XML")

        End If
    End Sub
    Public Overrides Sub Uninstall(ByVal stateSaver As System.Collections.IDictionary)
        MyBase.Uninstall(stateSaver)
        Dim strACT As String

        Dim toolbarDoc As XmlDocument = New XmlDocument
        toolbarDoc.Load("C:\fp\swdir\vptoolbar.XML")
        Dim x As XmlNodeList = toolbarDoc.SelectNodes("/ViewpointToolbar/Buttons/Button")

        ' Iterates a copied list, so removing nodes does not disturb the enumeration.
        For Each itemNode As XmlNode In x.Cast(Of XmlNode)().ToList()
            ' A Button without an Action element makes this throw, which stops the uninstall.
            strACT = itemNode.SelectSingleNode("Action").InnerText
            ' The comparison is exact and case-sensitive, matching the lowercase path that Install
            ' writes; duplicates are all removed, with a save after each.
            If strACT = "c:\fp\swdir\Boomerang\boomerang.exe" Then
                itemNode.ParentNode.RemoveChild(itemNode)
                toolbarDoc.Save("C:\fp\swdir\vptoolbar.XML")
            End If
        Next itemNode

    End Sub
End Class
