' Stand-in for the SOAP web service: its data (accounts, stored messages, versions, ads), kept in
' <dataDir>/store.xml. Created at first start from seed.xml beside the exe; ad banners are generated
' there as blank placeholder JPEG images. Delete the data folder to start again from the seed.
Imports System.Drawing
Imports System.IO

Module Store
    Public Data As DataSet
    Dim storeFile As String

    Sub Open(dataDir As String)
        Data = New DataSet("Store")
        AddTable(Data, "Account", "UserName", "Password", "MobileNo", "GTID", "QuotaAssigned:Int32", "QuotaLeft:Int32")
        AddTable(Data, "Message", "ID:Int32", "UserName", "MobileNo", "TextMsg", "ApplicationID", "ReminderSent:Boolean", "SMSDueTime:DateTime", "SavedOn:DateTime")
        AddTable(Data, "AppVersion", "AppID", "AppVersion", "URL")
        AddTable(Data, "FileVersion", "AppID", "FileName", "AppVersion", "URL")
        AddTable(Data, "Ad", "ID:Int32", "AppID", "URL", "Ad_Duration:Int32", "StartDate:DateTime", "EndDate:DateTime", "City_Code", "Country_Code", "IsDefault:Boolean", "Banner:Byte[]")
        AddTable(Data, "PrintAd", "AppID", "PCC", "StartDate:DateTime", "EndDate:DateTime", "AdText")
        Directory.CreateDirectory(dataDir)
        storeFile = Path.Combine(dataDir, "store.xml")
        If File.Exists(storeFile) Then
            Data.ReadXml(storeFile, XmlReadMode.IgnoreSchema)
        Else
            Data.ReadXml(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.xml"), XmlReadMode.IgnoreSchema)
            For Each ad As DataRow In Data.Tables("Ad").Rows
                ad("Banner") = BlankBanner()
            Next
            Save()
        End If
    End Sub

    Sub Save()
        Data.WriteXml(storeFile)
    End Sub

    ' Columns are "Name" (String) or "Name:Type" with a System type name.
    Function AddTable(ds As DataSet, name As String, ParamArray columns As String()) As DataTable
        Dim t = ds.Tables.Add(name)
        For Each c In columns
            Dim parts = c.Split(":"c)
            t.Columns.Add(parts(0), If(parts.Length > 1, Type.GetType("System." & parts(1)), GetType(String)))
        Next
        Return t
    End Function

    Function BlankBanner() As Byte()
        Using bmp As New Bitmap(468, 60), g = Graphics.FromImage(bmp), ms As New MemoryStream
            g.Clear(Color.WhiteSmoke)
            bmp.Save(ms, Imaging.ImageFormat.Jpeg)
            Return ms.ToArray()
        End Using
    End Function
End Module
