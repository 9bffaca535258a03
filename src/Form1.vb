' Partial half of a Windows Forms window that declares its controls, keeps per-form ticket, fare,
' passenger and update-path state in fields, and releases its component container on disposal. The
' constructor calls InitializeComponent before anything else runs on the form, so the WithEvents
' control fields hold controls only after that call.
Imports System.Xml
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed container
            ' is left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields, and assigning a new control moves
    ''' those handlers onto it.
    ''' </summary>
    Friend WithEvents chkTicketNo As System.Windows.Forms.CheckBox
    Friend WithEvents rblGroup As System.Windows.Forms.RadioButton
    Friend WithEvents chkClassCode As System.Windows.Forms.CheckBox
    Friend WithEvents btnUpdate As System.Windows.Forms.ToolStripButton
    Friend WithEvents grpUpdatePanel As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents pcbAd_Banner As System.Windows.Forms.PictureBox
    Friend WithEvents chkPSF As System.Windows.Forms.CheckBox
    Friend WithEvents grpSegmentType As System.Windows.Forms.GroupBox
    Friend WithEvents chkCarTypeSegment As System.Windows.Forms.CheckBox
    Friend WithEvents chkAirTypeSegment As System.Windows.Forms.CheckBox
    Friend WithEvents chkHotelTypeSegment As System.Windows.Forms.CheckBox
    Friend WithEvents grpCPNStatus As System.Windows.Forms.GroupBox
    Friend WithEvents clbCPNStatus As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkCPN_Status As System.Windows.Forms.CheckBox
    Friend WithEvents btnTermsCondition As System.Windows.Forms.Button
    Friend WithEvents BtnClientContact As System.Windows.Forms.ToolStripButton

#Region "User Defined Variables"
    ''' <summary>
    ''' Each form instance creates its own empty XML document here, so this field and the next are
    ''' never Nothing.
    ''' </summary>
    Private objXmlTicket As New XmlDocument
    Private objXmlFareDetail As New XmlDocument
    ''' <summary>
    ''' Shared, so one document is seen by every Form1 instance, and it stays Nothing until some
    ''' code assigns it.
    ''' </summary>
    Public Shared xmlHTE As XmlDocument
    ''' <summary>
    ''' These three strings start as Nothing, not empty, unlike Nationality below.
    ''' </summary>
    Public Terms_Of_Service, Country_Code, City_Code As String
    Dim lAirClass_SMS As Object

    Private strItinerary As String
    Dim flgIsITINInfo As Boolean = False
    Private flgINFT As Boolean = False
    Dim PassportDetails As List(Of String)
    Dim Passport_No, Passport_Expiry As String
    Dim Nationality As String = ""
    Dim dtETicket As DataTable
    Dim eTicket As String = "" '//pnr Changes //added 20110713
    Dim Fare_Con As String = "" '//Services Changes
    Dim lSegmentStatus As String
    Dim lTravelDate As String
    Dim _basicfare As Double
    Dim _totalfare As Double
    Dim _totaltaxes As String


    Private dsAppAd As DataSet '//Advertisment
    Private startIndex As Integer = 0
    Dim flgPassenger As Boolean = False '//Ticket Changes NZ

#End Region

#Region "Public Shared Variables"
#End Region

#Region "User Defined Function"

#End Region

#Region "AutoUpdate Project Varaiables"
    Dim MainAppUrl As String = ""
    Dim UpdateVersionFilePath As String = ""
    Dim UpdateVersionFileName As String = ""
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
