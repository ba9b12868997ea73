' The database build and the search of one number (ClsInvoiceXML), and the cancel of a build.
Public Class InvoiceXMLTests
    Private ReadOnly _home As String = UseTempFolders()

    Private Function Search(invoiceXML As ClsInvoiceXML, number As String, ByRef found As ClsInvoiceXML.tpInvoiceData) As Integer
        ' A fresh Label takes the progress messages, and found is filled in place through ByRef.
        Return invoiceXML.ActSearch(New Label(), found, number)
    End Function

    <Fact>
    Public Sub Build_KeepsTheTickedPrefecturesRowsOfTheThreeFileKindsAndSavesBothFiles()
        ' 4 is the Tokyo rows of the h_all_, j_all_ and k_all_ files: T1000000000001,
        ' T1000000000002, T1000000000004 and T1000000000003. The Osaka row and the other_ file are
        ' left out.
        Dim count As Long = BuildDatabase(WriteDownloadFolder(_home), New List(Of Integer) From {13}, New Label())

        Assert.Equal(4, count)
        Assert.Equal(4, ModMain.InvoiceXML.intInvoiceDataCount)
        ' UseTempFolders pointed ModMain's document folders at _home, so the saved database lands
        ' under it.
        Dim database As String = Path.Combine(_home, "CyrotiaSystem", "InvoiceData")
        Assert.True(File.Exists(Path.Combine(database, "InvoiceData_XMLData.xml")))
        Assert.True(File.Exists(Path.Combine(database, "InvoiceData_XMLSchema.xml")))
        Dim found As New ClsInvoiceXML.tpInvoiceData
        Assert.Equal(0, Search(ModMain.InvoiceXML, "T2700000000001", found)) ' Osaka: not ticked
        Assert.Equal(0, Search(ModMain.InvoiceXML, "T1000000000009", found)) ' a file of another name
    End Sub

    <Fact>
    Public Sub Search_ShowsAHitsSixFields_AMissLeavesNothing_AndTheSavedDatabaseServesAfterARestart()
        BuildDatabase(WriteDownloadFolder(_home), New List(Of Integer) From {13})
        Dim found As New ClsInvoiceXML.tpInvoiceData

        Assert.Equal(1, Search(ModMain.InvoiceXML, "T1000000000003", found))
        Assert.Equal("T1000000000003", found.str適格請求書_登録番号)
        Assert.Equal(1, found.int適格請求書_事業者区分) ' process 3
        Assert.Equal("2023-10-01", found.str適格請求書_登録日)
        Assert.Equal("2024-12-31", found.str適格請求書_失効日)
        Assert.Equal("東京太郎", found.str会社名)
        Assert.Equal("東京太郎の住所", found.str住所)

        Assert.Equal(1, Search(ModMain.InvoiceXML, "T1000000000002", found))
        Assert.Equal(0, found.int適格請求書_事業者区分) ' process 2
        Assert.Equal("", found.str適格請求書_失効日)

        Assert.Equal(0, Search(ModMain.InvoiceXML, "T9999999999999", found))
        ' found still held the previous hit, so a miss clears its fields rather than leaving them
        ' as they were.
        Assert.Null(found.str適格請求書_登録番号)
        Assert.Null(found.str会社名)

        ' A restart: a new instance reads the saved files on its first search.
        Assert.Equal(1, Search(New ClsInvoiceXML(), "T1000000000001", found))
        Assert.Equal("東京商事株式会社", found.str会社名)
    End Sub

    <Fact>
    Public Sub Cancel_ABuildWithTheFlagSetKeepsNoRows_AndStillSaves()
        ModMain.InvoiceXML = New ClsInvoiceXML
        With ModMain.InvoiceXML
            .strReadPath_インボイス登録番号_XML = WriteDownloadFolder(_home)
            .ArShoriKenList = New List(Of Integer) From {13}
            .blCancelFlag = True
            Assert.Equal(0, .ActMakeInvoiceDataBase(New Label()))
            Assert.Equal(0, .intInvoiceDataCount)
        End With
        Assert.True(File.Exists(Path.Combine(_home, "CyrotiaSystem", "InvoiceData", "InvoiceData_XMLData.xml")))
    End Sub

    <Fact>
    Public Sub Cancel_DuringAFileStopsBeforeItsNextRow_AndBeforeTheNextFile()
        ' The label's first progress message of a file stands in for the confirmed click.
        Dim label As New Label()
        ' Sets the flag at the first progress message, which comes while the first file, h_all_,
        ' is being read.
        AddHandler label.TextChanged, Sub() If label.Text.StartsWith("データの判定中") Then ModMain.InvoiceXML.blCancelFlag = True

        ' Only the first h_all_ row is kept. T2700000000001 is never read, although with 27 ticked
        ' it would have been kept.
        Assert.Equal(1, BuildDatabase(WriteDownloadFolder(_home), New List(Of Integer) From {13, 27}, label))

        Dim found As New ClsInvoiceXML.tpInvoiceData
        Assert.Equal(1, Search(ModMain.InvoiceXML, "T1000000000001", found)) ' h_all_, row 1
        Assert.Equal(0, Search(ModMain.InvoiceXML, "T2700000000001", found)) ' h_all_, row 2
        ' A new instance reads the saved files, so this shows the cancelled build was saved
        ' without any j_all_ row.
        Assert.Equal(0, Search(New ClsInvoiceXML(), "T1000000000002", found)) ' j_all_, from the saved files
    End Sub
End Class
