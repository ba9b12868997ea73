' The Excel check (ClsCheckExcel_InvoiceXML through the Excel stand-in), and its cancel between
' named sheets.
Public Class ExcelCheckTests
    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test points ModMain at its own fresh
    ''' temporary folder and writes its own check.xlsx there.
    ''' </summary>
    Private ReadOnly _home As String = UseTempFolders()
    Private ReadOnly _workbook As String = Path.Combine(_home, "check.xlsx")

    Public Sub New()
        ' The database holds only the Tokyo (13) rows, so T1000000000001 and T1000000000003 are
        ' found and T9999999999999 is not.
        BuildDatabase(WriteDownloadFolder(_home), New List(Of Integer) From {13})
    End Sub

    ''' <summary>
    ''' Each named sheet: a header in C1, a hit, a blank row, a number the database lacks, then a hit
    ''' written in full-width and lower case.
    ''' </summary>
    Private Sub WriteWorkbook(ParamArray sheetNames As String())
        Using book As New XLWorkbook()
            For Each sheetName As String In sheetNames
                Dim sheet As IXLWorksheet = book.Worksheets.Add(sheetName)
                sheet.Cell("C1").Value = "登録番号"
                sheet.Cell("C2").Value = "T1000000000003"
                sheet.Cell("C4").Value = "T9999999999999"
                ' This is the full-width, lower-case form of T1000000000001, and the first test
                ' expects it to be matched as that number.
                sheet.Cell("C5").Value = "ｔ１０００００００００００１"
            Next
            book.SaveAs(_workbook)
        End Using
    End Sub

    Private Function Check(label As Label, Optional sheetNames As List(Of String) = Nothing, Optional resultColumn As String = "F",
                           Optional checker As ClsCheckExcel_InvoiceXML = Nothing) As Integer
        ' Passing in a checker lets a test attach its handlers before the run; otherwise a new
        ' checker is made.
        With If(checker, New ClsCheckExcel_InvoiceXML)
            .blCancelFlag = False
            .strReadFile_CheckExcel_InvoiceNo = _workbook
            ' The number column is given as a full-width lower-case letter, and the results show
            ' it is read as column C.
            .strColumnInfo_InvoiceNo = "ｃ"
            .strColumnInfo_Result_1 = resultColumn
            ' 0 checks only the leftmost sheet and 1 checks the sheets named in the list, as the
            ' first two tests show.
            .intRdoSheetShiteiType = If(sheetNames Is Nothing, 0, 1)
            .ArSheetShitei_SheetName = If(sheetNames, New List(Of String))
            Return .ActCheckExcel_Invoice(label)
        End With
    End Function

    Private Shared Function Row(sheet As IXLWorksheet, rowNumber As Integer, Optional firstColumn As Integer = 6) As String()
        ' Returns five formatted cells starting at firstColumn: 6 gives F to J, and 27 gives AA to
        ' AE.
        Return Enumerable.Range(firstColumn, 5).Select(Function(column) sheet.Cell(rowNumber, column).GetFormattedString()).ToArray()
    End Function

    <Fact>
    Public Sub LeftmostSheet_GetsTheHeaderAndFiveResultColumnsBesideEachNumber()
        WriteWorkbook("Sheet1", "Sheet2")

        ' 3 counts the numbers checked in C2, C4 and C5; the header in C1 and the blank C3 are not
        ' counted.
        Assert.Equal(3, Check(New Label()))

        Using book As New XLWorkbook(_workbook)
            Dim sheet As IXLWorksheet = book.Worksheet(1)
            Assert.Equal({"適格請求書" & vbLf & "事業者区分", "適格請求書" & vbLf & "登録日", "適格請求書" & vbLf & "失効日", "会社名", "住所"}, Row(sheet, 1))
            Assert.Equal({"1", "2023-10-01", "2024-12-31", "東京太郎", "東京太郎の住所"}, Row(sheet, 2))
            Assert.Equal({"", "", "", "", ""}, Row(sheet, 3))
            Assert.Equal({"0", "", "", "", ""}, Row(sheet, 4))
            Assert.Equal({"0", "2023-10-01", "", "東京商事株式会社", "東京商事株式会社の住所"}, Row(sheet, 5))
            Assert.True(sheet.Cell("F2").Value.IsNumber)
            Assert.Equal(XLBorderStyleValues.Thin, sheet.Cell("G2").Style.Border.TopBorder)
            Assert.True(book.Worksheet(2).Cell("F1").IsEmpty())
        End Using
    End Sub

    <Fact>
    Public Sub NamedSheets_OnlyTheNamedSheetsAreWritten_AndTheirRowsAddUp_FromATwoLetterColumn()
        WriteWorkbook("Sheet1", "対象1", "対象2")

        ' 6 is three numbers on each of the two named sheets.
        Assert.Equal(6, Check(New Label(), New List(Of String) From {"対象1", "対象2"}, "AA"))

        Using book As New XLWorkbook(_workbook)
            Assert.True(book.Worksheet("Sheet1").Cell("AA1").IsEmpty())
            Assert.Equal({"1", "2023-10-01", "2024-12-31", "東京太郎", "東京太郎の住所"}, Row(book.Worksheet("対象1"), 2, 27))
            Assert.Equal({"0", "", "", "", ""}, Row(book.Worksheet("対象2"), 4, 27))
            ' AF, one past the five result columns AA to AE, stays empty.
            Assert.True(book.Worksheet("対象2").Cell("AF4").IsEmpty())
        End Using
    End Sub

    <Fact>
    Public Sub Cancel_ConfirmedAtTheFirstNamedSheetsEndStopsBeforeTheNextSheet()
        WriteWorkbook("対象1", "対象2")
        ' The label's end message of a sheet stands in for the confirmed click, which reaches
        ' FrmMain through that message's DoEvents.
        Dim label As New Label()
        Dim checker As New ClsCheckExcel_InvoiceXML
        ' Sets the flag as soon as the first sheet's end message appears, so the check sees it
        ' before moving on.
        AddHandler label.TextChanged, Sub() If label.Text.StartsWith("シート処理終了") Then checker.blCancelFlag = True

        Check(label, New List(Of String) From {"対象1", "対象2"}, checker:=checker)

        Using book As New XLWorkbook(_workbook)
            Assert.False(book.Worksheet("対象1").Cell("F1").IsEmpty())
            Assert.True(book.Worksheet("対象2").Cell("F1").IsEmpty())
        End Using
    End Sub
End Class

