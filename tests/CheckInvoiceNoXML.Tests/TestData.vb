' What the tests share: a temporary home for ModMain's folders, registration XML files, and the
' database built as the ① tab builds it.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module TestData
    ''' <summary>Points ModMain's two folders at a new temporary folder, and returns it.</summary>
    Friend Function UseTempFolders() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "CheckInvoiceNoXML.Tests", Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(folder)
        ModMain.strSpecialFolder_MyDocuments = folder
        ModMain.strSpecialFolder_PublicDocuments = folder
        Return folder
    End Function

    ''' <summary>One row of a downloaded registration file, with every element the files hold.</summary>
    Friend Function Announcement(number As String, process As Integer, prefecture As Integer, name As String, Optional expireDate As String = "") As String
        Return "<announcement><sequenceNumber>1</sequenceNumber><registratedNumber>" & number & "</registratedNumber>" &
            "<process>" & process.ToString("00") & "</process><correct>0</correct><kind>1</kind><country>1</country><latest>1</latest>" &
            "<registrationDate>2023-10-01</registrationDate><updateDate>2023-10-02</updateDate><disposalDate></disposalDate>" &
            "<expireDate>" & expireDate & "</expireDate><address>" & name & "の住所</address>" &
            "<addressPrefectureCode>" & prefecture.ToString("00") & "</addressPrefectureCode><addressCityCode>101</addressCityCode>" &
            "<name>" & name & "</name></announcement>"
    End Function

    Friend Sub WriteXmlFile(folder As String, fileName As String, ParamArray rows As String())
        File.WriteAllText(Path.Combine(folder, fileName),
                          "<?xml version=""1.0"" encoding=""UTF-8""?><announcements>" & String.Concat(rows) & "</announcements>")
    End Sub

    ''' <summary>
    ''' A download folder: Tokyo (13) rows in the h_all_, j_all_ and k_all_ files, an Osaka (27) row,
    ''' and a Tokyo row in a file of another name, which the build ignores.
    ''' </summary>
    Friend Function WriteDownloadFolder(home As String) As String
        Dim folder As String = Path.Combine(home, "download")
        Directory.CreateDirectory(folder)
        WriteXmlFile(folder, "h_all_20231031.xml", Announcement("T1000000000001", 1, 13, "東京商事株式会社"), Announcement("T2700000000001", 1, 27, "大阪商事株式会社"))
        WriteXmlFile(folder, "j_all_20231031.xml", Announcement("T1000000000002", 2, 13, "東京組合"), Announcement("T1000000000004", 1, 13, "東京協会"))
        WriteXmlFile(folder, "k_all_20231031.xml", Announcement("T1000000000003", 3, 13, "東京太郎", "2024-12-31"))
        WriteXmlFile(folder, "other_20231031.xml", Announcement("T1000000000009", 1, 13, "無関係"))
        Return folder
    End Function

    ''' <summary>Creates ModMain.InvoiceXML and builds the database as BtnMakeDataBase does.</summary>
    Friend Function BuildDatabase(sourceFolder As String, prefectures As List(Of Integer), Optional label As Label = Nothing) As Long
        ModMain.InvoiceXML = New ClsInvoiceXML
        With ModMain.InvoiceXML
            .blCancelFlag = False
            .strReadPath_インボイス登録番号_XML = sourceFolder
            .ArShoriKenList = prefectures
            Return .ActMakeInvoiceDataBase(label)
        End With
    End Function
End Module
