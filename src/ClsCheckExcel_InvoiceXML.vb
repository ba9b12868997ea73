' Reads invoice registration numbers from one column of an existing Excel workbook, looks each one
' up through ModMain.InvoiceXML, and writes five result columns beside the data in the same sheet.
' ActCheckExcel_Invoice checks the file, opens Excel through Interop, chooses the worksheets and
' calls SetSheet_InvoiceCheck for each one. SetSheet_InvoiceCheck reads the column in one block,
' writes a header row, then fills and formats one result row per number that starts with "T". The
' two column-letter properties must be set before the run, because the sheet code builds cell
' addresses directly from their backing fields. Every COM object is handed to MRComObject in
' nested Finally blocks, in the reverse order of acquisition, so that each reference is released
' even when a step throws.
Imports Microsoft.Office.Interop

Public Class ClsCheckExcel_InvoiceXML
  ''' <summary>
  ''' 背景色:タイトル
  ''' </summary>
  Public Color_Background_タイトル As Color = Color.FromArgb(&HFFCCCCCC)

  ''' <summary>
  ''' 背景色:データセット枠
  ''' </summary>
  Public Color_Background_データセット枠 As Color = Color.FromArgb(&HFFFFFFD0)


  ''' <summary>
  ''' クラス内のActへ遷移中に中断したか？を示す
  ''' </summary>
  Public Property blCancelFlag As Boolean

#Region "プロパティ宣言"
  ''' <summary>
  ''' Read元:Excelファイル
  ''' </summary>
  Public Property strReadFile_CheckExcel_InvoiceNo As String

  ''' <summary>
  ''' エクセル列指定 Invoice番号
  ''' </summary>
  Public Property strColumnInfo_InvoiceNo As String
    Set
      ' A string compared with Nothing in VB also matches "", so both end up as "". The value is
      ' then narrowed and upper-cased, so a full-width "ｂ" is stored as "B" and can be used in
      ' cell addresses such as "B1".
      If value = Nothing Then value = ""
      ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
      '*機能:文字列を半角に変換します 
      'StrConv()は、他にも全角、半角文字の大文字小文字の変換、
      'ひらかな・カタカナの全角半角など相互変換が可能です。
      ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
      '英数字を半角に変換＆大文字にする
      value = StrConv(value, VbStrConv.Narrow)
      value = value.ToUpper
      ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
      _strColumnInfo_InvoiceNo = value
    End Set
    Get
      Return _strColumnInfo_InvoiceNo
    End Get
  End Property
  Private _strColumnInfo_InvoiceNo As String

  ''' <summary>
  ''' エクセル列指定　結果#1
  ''' </summary>
  Public Property strColumnInfo_Result_1 As String
    Set
      ' Normalised the same way as strColumnInfo_InvoiceNo; SetSheet_InvoiceCheck converts this
      ' letter to a column number letter by letter, which needs upper-case A–Z.
      If value = Nothing Then value = ""
      ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
      '*機能:文字列を半角に変換します 
      'StrConv()は、他にも全角、半角文字の大文字小文字の変換、
      'ひらかな・カタカナの全角半角など相互変換が可能です。
      ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
      '英数字を半角に変換＆大文字にする
      value = StrConv(value, VbStrConv.Narrow)
      value = value.ToUpper
      ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
      _strColumnInfo_Result_1 = value
    End Set
    Get
      Return _strColumnInfo_Result_1
    End Get
  End Property
  Private _strColumnInfo_Result_1 As String

  ''' <summary>
  ''' シート名指定方法:1=指定シートを出力,0=全てのシートを出力
  ''' </summary>
  ''' <returns></returns>
  Public Property intRdoSheetShiteiType As Integer

  ''' <summary>
  ''' シート名指定一覧
  ''' </summary>
  ''' <returns></returns>
  Public Property ArSheetShitei_SheetName As New List(Of String)
#End Region

  ''' <summary>
  ''' Excelファイル作成
  ''' </summary>
  ''' <param name="targetMessageLabel"></param>
  ''' <returns></returns>
  Public Function ActCheckExcel_Invoice(ByRef targetMessageLabel As Label) As Integer
    ' Returns the number of invoice numbers looked up across all processed sheets, 0 when the file
    ' check fails before Excel starts, and -1 when an exception reaches the outer Catch.
    Dim intRecordCount As Integer = 0
    Dim intRecordGoukei As Integer = 0
    Dim strMsg As String

    Try
      If String.IsNullOrEmpty(_strReadFile_CheckExcel_InvoiceNo) Then
        strMsg = "読込ファイル名が空白です。"
        If targetMessageLabel IsNot Nothing Then targetMessageLabel.Text = strMsg
        Application.DoEvents()
        MessageBox.Show(strMsg, "FileName Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return 0
      End If
      If System.IO.File.Exists(_strReadFile_CheckExcel_InvoiceNo) = False Then
        strMsg = "読込ファイルが見つかりません。"
        strMsg &= vbCrLf & "  File = [" & System.IO.Path.GetFileName(_strReadFile_CheckExcel_InvoiceNo) & "]"
        If targetMessageLabel IsNot Nothing Then targetMessageLabel.Text = strMsg
        Application.DoEvents()
        MessageBox.Show(strMsg, "FileName Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return 0
      End If


      ' Called with "Excel" before a new Excel instance is created.
      Call GetProcessRunedNow("Excel")

      'メッセージ表示
      If targetMessageLabel IsNot Nothing Then
        targetMessageLabel.Text = "エクセル初期処理中"
        Application.DoEvents()
      End If


      Dim xlApplication As Excel.Application = Nothing
      Try
        '★重要★　Excel立上時、必ず、Type（型）をしっかり定義するべし！
        xlApplication = New Excel.Application
        '*************************************************************************************************


        Dim xlBooks As Excel.Workbooks = xlApplication.Workbooks
        Try
          ' Each COM object opened from here on is released in its own Finally, innermost first:
          ' sheet, sheets, book, books, then the application.
          Dim xlBook As Excel.Workbook = xlBooks.Open(_strReadFile_CheckExcel_InvoiceNo)
          Try
            With xlApplication
              .DisplayAlerts = False
              .EnableEvents = False
              .ScreenUpdating = False
            End With


            Dim xlSheets As Excel.Sheets = xlBook.Worksheets
            Try
              ' With sheet selection on and a non-empty list, every worksheet is visited and only
              ' those whose name is in the list are processed. List.Contains compares names
              ' exactly, so the case and width must match the tab names.
              If intRdoSheetShiteiType = 1 AndAlso ArSheetShitei_SheetName.Count > 0 Then
                'シート数指定数（1件以上）
                '対象シートは指定分だけ　全部のシート転記処理を繰り返し行う
                Dim intSheetCnt As Integer = xlSheets.Count
                For index As Integer = 1 To intSheetCnt
                  Dim xlSheet As Excel.Worksheet = CType(xlSheets(index), Excel.Worksheet)
                  Try
                    Dim strSheetName As String = xlSheet.Name
                    If ArSheetShitei_SheetName.Contains(strSheetName) Then
                      'Sheet1行目からデータセット--------------------------------------------------------
                      intRecordCount += SetSheet_InvoiceCheck(xlSheet, targetMessageLabel)
                    End If
                    ' The short sleeps between COM calls slow the loop down; each sheet costs at
                    ' least 600 ms even when it is skipped.
                    System.Threading.Thread.Sleep(300)
                  Finally
                    '******************************************************************************
                    MRComObject(xlSheet, False, NameOf(xlSheet))
                  End Try
                  System.Threading.Thread.Sleep(300)

                  ' The flag is checked only after a sheet has finished and its COM reference is
                  ' released, so a cancel stops the remaining sheets but not the one in progress.
                  If blCancelFlag Then
                    Exit For
                  End If
                Next

              Else
                ' In every other case, including an empty name list with selection on, only the
                ' first worksheet is processed.
                Dim xlSheet As Excel.Worksheet = CType(xlSheets(1), Excel.Worksheet)
                Try
                  'Sheet1行目からデータセット--------------------------------------------------------
                  intRecordCount = SetSheet_InvoiceCheck(xlSheet, targetMessageLabel)
                Finally
                  '******************************************************************************
                  MRComObject(xlSheet, False, NameOf(xlSheet))
                  System.Threading.Thread.Sleep(300)
                End Try

              End If
            Finally
              MRComObject(xlSheets, False, NameOf(xlSheets))
              System.Threading.Thread.Sleep(300)
            End Try


            'Sheetを見える化
            xlApplication.Visible = True

          Finally
            MRComObject(xlBook, False, NameOf(xlBook))
            System.Threading.Thread.Sleep(300)
          End Try

        Finally
          MRComObject(xlBooks, False, NameOf(xlBooks))
          System.Threading.Thread.Sleep(300)
        End Try

        'Excelの終了
        With xlApplication
          ' Restores the alerts, events and screen updating that were switched off after the book
          ' was opened, because the instance stays open for the user.
          .DisplayAlerts = True
          .EnableEvents = True
          .ScreenUpdating = True
        End With

      Finally
        ' Only the reference is released. The Excel instance keeps running with the workbook
        ' visible; one that an error left hidden is quit.
        If xlApplication IsNot Nothing AndAlso xlApplication.Visible = False Then xlApplication.Quit()
        MRComObject(xlApplication, False, NameOf(xlApplication))
      End Try

      ' The count is shown with thousands separators, e.g. 1234 becomes "1,234件".
      If targetMessageLabel IsNot Nothing Then targetMessageLabel.Text = "エクセル作成終了　" & intRecordCount.ToString("#,##0") & "件"

      intRecordGoukei = intRecordCount

    Catch ex As Exception
      ' -1 tells the caller the run failed, and the cancel flag is set as well so that callers
      ' checking it also stop.
      intRecordGoukei = -1
      Me.blCancelFlag = True
      MessageBox.Show(ex.Message, "エクセルを作成エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

    Return intRecordGoukei

  End Function

  ''' <summary>
  ''' Excelシート　データ調査シートにデータログセット
  ''' </summary>
  ''' <param name="targetMessageLabel"></param>
  ''' <returns></returns>
  Private Function SetSheet_InvoiceCheck(ByRef xlSheet As Microsoft.Office.Interop.Excel.Worksheet, ByRef targetMessageLabel As Label) As Integer
    ' Returns the number of rows that were sent to ActSearch on this sheet. An exception shows a
    ' message and returns the rows counted so far.
    Dim intDataLastRowPos As Integer
    Dim intRecordCount As Integer = 0
    Dim intRowPos As Integer
    Dim datWork(,) As Object
    Dim strSheetName As String
    Dim strCellPosS As String     'データ読込範囲開始位置
    Dim strCellPosE As String     'データ読込範囲終了位置
    Dim xl_Range As Excel.Range = Nothing
    Dim arInvoiceColumnName() As String         'Invoice列の値配列
    Dim intWork As Integer
    Dim intUBound As Integer      '配列のUBound
    Dim intRowPos_Excel As Integer
    Dim intColPos_Excel As Integer
    Dim strColumnName_S As String
    Dim strColumnName_E As String
    Dim strInvoiceNoWrite As String


    Dim tpInvoiceDat As ClsInvoiceXML.tpInvoiceData = Nothing


    Try
      'レコードカウンタ
      intRecordCount = 0

      'シート名
      strSheetName = xlSheet.Name

      'メッセージ表示
      If targetMessageLabel IsNot Nothing Then
        targetMessageLabel.Text = "シート処理中　　[" & strSheetName & "]"
        Application.DoEvents()
      End If


      'このシートのデータが書き込まれている最終行を取得する
      strCellPosE = _strColumnInfo_InvoiceNo & "65536"
      'データが書き込まれている最終行をを取得する
      intDataLastRowPos = xlSheet.Range(strCellPosE).End(Excel.XlDirection.xlUp).Row
      If intDataLastRowPos < 1 Then Return 0


      Try

        'Invoice列(読込対象)にセットされたデータの読込
        strCellPosS = _strColumnInfo_InvoiceNo & "1"
        ' At least two rows, so that Value is always an array; an empty row 2 is skipped below.
        strCellPosE = _strColumnInfo_InvoiceNo & Math.Max(intDataLastRowPos, 2).ToString("0")

        xl_Range = xlSheet.Range(strCellPosS, strCellPosE)
        ' A multi-cell Range.Value returns a 1-based two-dimensional array, hence the loop from 1
        ' and the column index 1.
        datWork = xl_Range.Value()

        intUBound = 0
        ReDim arInvoiceColumnName(intUBound)
        For intRowPos = 1 To UBound(datWork)
          ' Half-width and full-width spaces are trimmed; the value is read through
          ' ModMain.GetMyStr with "" as its second argument.
          strInvoiceNoWrite = ModMain.GetMyStr(datWork(intRowPos, 1), "").Trim(" "c, "　"c)
          ' The array grows by one each pass, so index 0 holds row 1 and index n holds row n + 1.
          ' The write loop relies on this mapping.
          ReDim Preserve arInvoiceColumnName(intUBound)
          arInvoiceColumnName(intUBound) = strInvoiceNoWrite
          intUBound += 1
        Next

      Finally
        MRComObject(xl_Range)
        datWork = Nothing
        System.Threading.Thread.Sleep(500)
      End Try


      Try
        'カラム名称$を書き込み
        ReDim datWork(0, 4)
        ' The leading apostrophe makes Excel store each header as text; vbCrLf puts a line break
        ' inside the cell. The header overwrites row 1 of the five result columns.
        datWork(0, 0) = "'適格請求書" & vbCrLf & "事業者区分"
        datWork(0, 1) = "'適格請求書" & vbCrLf & "登録日"
        datWork(0, 2) = "'適格請求書" & vbCrLf & "失効日"
        datWork(0, 3) = "'会社名"
        datWork(0, 4) = "'住所"

        '書込列位置(終端列)
        ' Every letter counts, so "AA" is column 27 and the end column is AE.
        intColPos_Excel = 0
        For Each chrColumn As Char In _strColumnInfo_Result_1
          ' Reads the letters as base 26 with A = 1: "C" gives 3, and the + 4 that follows makes
          ' 7, so the block runs from C to G.
          intColPos_Excel = intColPos_Excel * 26 + Asc(chrColumn) - 64
        Next
        intColPos_Excel += 4
        '適格請求番号の列(先頭列)
        strColumnName_S = _strColumnInfo_Result_1
        strColumnName_E = GetExcelColumnName(intColPos_Excel)
        intRowPos_Excel = 1

        strCellPosS = strColumnName_S & intRowPos_Excel.ToString("0")
        strCellPosE = strColumnName_E & intRowPos_Excel.ToString("0")

        xl_Range = xlSheet.Range(strCellPosS, strCellPosE)
        With xl_Range
          .Value() = datWork

          '背景色
          .Interior.Color = Me.Color_Background_タイトル

          .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

          '囲み罫　表示
          .Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
          .Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
          .Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
          .Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
          .Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = 1
          .Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = 1
        End With
      Finally
        MRComObject(xl_Range)
        System.Threading.Thread.Sleep(100)
      End Try


      intUBound = UBound(arInvoiceColumnName)
      ' Row 1 is included, so a header cell in the invoice column that starts with "T" is also
      ' looked up, and its result replaces the header written above.
      For intWork = 0 To intUBound
        intRowPos_Excel = intWork + 1
        strInvoiceNoWrite = arInvoiceColumnName(intWork)
        If String.IsNullOrEmpty(strInvoiceNoWrite) Then Continue For
        ' Only values starting with "T" after narrowing and upper-casing are looked up, e.g.
        ' "ｔ1234" becomes "T1234". Blank or other rows leave their result cells untouched.
        If StrConv(strInvoiceNoWrite, VbStrConv.Narrow).ToUpper.StartsWith("T") = False Then Continue For

        strInvoiceNoWrite = StrConv(strInvoiceNoWrite, VbStrConv.Narrow)
        strInvoiceNoWrite = strInvoiceNoWrite.ToUpper

        If strInvoiceNoWrite.StartsWith("T") = False Then Continue For

        '該当検索
        With ModMain.InvoiceXML
          ' The shared search object's cancel flag is cleared before every lookup, so a cancel
          ' left over from an earlier search does not affect this one.
          .blCancelFlag = False
          ' tpInvoiceDat is declared once per sheet and is read straight after this call for the
          ' five result cells.
          .ActSearch(Nothing, tpInvoiceDat, strInvoiceNoWrite)

          Try
            ReDim datWork(0, 4)
            datWork(0, 0) = tpInvoiceDat.int適格請求書_事業者区分
            datWork(0, 1) = tpInvoiceDat.str適格請求書_登録日
            datWork(0, 2) = tpInvoiceDat.str適格請求書_失効日
            datWork(0, 3) = tpInvoiceDat.str会社名
            datWork(0, 4) = tpInvoiceDat.str住所

            strCellPosS = strColumnName_S & intRowPos_Excel.ToString("0")
            strCellPosE = strColumnName_E & intRowPos_Excel.ToString("0")

            xl_Range = xlSheet.Range(strCellPosS, strCellPosE)
            With xl_Range
              .Value() = datWork

              '背景色
              .Interior.Color = Me.Color_Background_データセット枠

              '囲み罫　表示
              .Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
              .Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
              .Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
              .Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
              .Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = 1
              .Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = 1
            End With
          Finally
            MRComObject(xl_Range)
            System.Threading.Thread.Sleep(100)
          End Try
        End With
        ' Counted once the row has been written, whether or not the search found a match.
        intRecordCount += 1

      Next

      Try
        ' Builds a whole-column address such as "C:G", so AutoFit covers the header and all data
        ' rows.
        xl_Range = xlSheet.Range(strColumnName_S & ":" & strColumnName_E)
        xl_Range.EntireColumn.AutoFit()
      Finally
        MRComObject(xl_Range)
        System.Threading.Thread.Sleep(300)
      End Try


      'メッセージ表示
      If targetMessageLabel IsNot Nothing Then
        targetMessageLabel.Text = "シート処理終了　[" & strSheetName & "]"
        Application.DoEvents()
      End If

    Catch ex As Exception
      MessageBox.Show(ex.Message, "シートに値をセットエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
      datWork = Nothing
    End Try


    Return intRecordCount
  End Function

#Region "エクセル系補助プロシージャ"
  ''' <summary>
  ''' 行指定　エクセルRange　非表示処理
  ''' </summary>
  ''' <param name="xlSheet"></param>
  ''' <param name="intRowPos_非表示_S">行指定　非表示　範囲先頭</param>
  ''' <param name="intRowPos_非表示_E">行指定　非表示　範囲終端</param>
  ''' <param name="blHiddenFlag">[ture でセルの内容などを非表示], [false で再表示]</param>
  Private Sub SetExcelRangeHidden_Row指定(ByRef xlSheet As Excel.Worksheet, ByVal intRowPos_非表示_S As Integer, ByVal intRowPos_非表示_E As Integer, ByVal blHiddenFlag As Boolean)
    Dim xl_Range As Excel.Range = Nothing
    Dim i As Integer
    Dim intRow As Integer

    Try
      ' Runs from the last page break to the first because Delete removes an item and shifts the
      ' later indexes. The row above each break is checked, so with S = 5 and E = 10 a break at
      ' row 5 (4 ≥ 4) is removed and a break at row 11 (10 < 10 is false) is kept.
      For i = xlSheet.HPageBreaks.Count To 1 Step -1
        intRow = xlSheet.HPageBreaks(i).Location.Row - 1
        If intRowPos_非表示_S - 1 <= intRow AndAlso intRow < intRowPos_非表示_E Then xlSheet.HPageBreaks(i).Delete()
      Next

      '行指定　非表示　範囲を指定
      xl_Range = xlSheet.Rows(intRowPos_非表示_S & ":" & intRowPos_非表示_E)
      '非表示フラグセット
      xl_Range.Hidden = blHiddenFlag

    Finally
      MRComObject(xl_Range)
    End Try
  End Sub

  ''' <summary>
  ''' 空白セット
  ''' </summary>
  ''' <param name="strDat"></param>
  Private Sub NothingStrDat(ByRef strDat(,) As Object)

    ' Sets every element to Nothing and keeps the array's dimensions, walking column by column; a
    ' Nothing array is left alone.
    If strDat Is Nothing Then Exit Sub

    Dim intRow As Integer
    Dim intCol As Integer
    For intCol = 0 To UBound(strDat, 2)
      For intRow = 0 To UBound(strDat, 1)
        strDat(intRow, intCol) = Nothing
      Next
    Next
  End Sub

  ''' <summary>
  ''' Excelシート　セルの値を取得
  ''' </summary>
  ''' <param name="xlRange">対象シートのRange</param>
  ''' <returns></returns>
  Private Function GetExcelRangeValue(ByVal xlRange As Excel.Range) As Object
    Dim objRet As Object
    Try
      ' The range passed in is released in the Finally below, so the caller must not use its own
      ' reference to it after this call. The three helpers that follow work the same way.
      objRet = xlRange.Value()

    Finally
      MRComObject(xlRange)
    End Try

    Return objRet
  End Function

  ''' <summary>
  ''' Excelシート　セルの関数取得
  ''' </summary>
  ''' <param name="xlRange">対象シートのRange</param>
  ''' <returns></returns>
  Private Function GetExcelRangeFormula(ByVal xlRange As Excel.Range) As Object
    Dim objRet As Object

    Try
      objRet = xlRange.Formula

    Finally
      MRComObject(xlRange)
    End Try

    Return objRet
  End Function

  ''' <summary>
  ''' Excelシート　セルの値をセット
  ''' </summary>
  ''' <param name="xlRange">対象シートのRange</param>
  ''' <param name="objValue">セットする値</param>
  Private Sub SetExcelRangeValue(ByVal xlRange As Excel.Range, ByVal objValue As Object)
    Try
      xlRange.Value() = objValue

    Finally
      MRComObject(xlRange)
    End Try
  End Sub

  ''' <summary>
  ''' Excelシート　セルの関数をセット
  ''' </summary>
  ''' <param name="xlRange">対象シートのRange</param>
  ''' <param name="objValue">セットする値</param>
  Private Sub SetExcelRangeFormula(ByVal xlRange As Excel.Range, ByVal objValue As Object)
    Try
      xlRange.Formula = objValue

    Finally
      MRComObject(xlRange)
    End Try
  End Sub

  ''' <summary> 
  ''' Excel範囲指定取得　シート列位置 ～ シート列位置
  ''' </summary>
  ''' <param name="intColPos_S"></param>
  ''' <param name="intColPos_E"></param>
  ''' <returns></returns>
  Private Function GetExcelColumnNameHani(ByVal intColPos_S As Integer, ByVal intColPos_E As Integer) As String
    Dim strRet As String = ""
    Dim strReturn_S As String = ""
    Dim strReturn_E As String = ""

    strReturn_S = GetExcelColumnName(intColPos_S)
    strReturn_E = GetExcelColumnName(intColPos_E)

    strRet = strReturn_S & ":" & strReturn_E

    Return strRet
  End Function

  ''' <summary>
  ''' Excelセル名取得　シート列行位置
  ''' </summary>
  ''' <param name="intRowPos"></param>
  ''' <param name="intColPos"></param>
  ''' <returns></returns>
  Private Function GetExcelCellName(ByVal intRowPos As Integer, ByVal intColPos As Integer) As String
    Dim strColName As String = GetExcelColumnName(intColPos)
    Dim strRowName As String = intRowPos.ToString("0")
    Return strColName & strRowName
  End Function

  ''' <summary> 
  ''' Excel列指定 列記号取得
  ''' </summary>
  ''' <param name="intColPos"></param>
  ''' <returns></returns>
  Private Function GetExcelColumnName(ByVal intColPos As Integer) As String
    Dim strRet As String = ""
    Dim intWork As Integer = intColPos         '列
    Dim intOrign As Integer = Asc("A")              '列の先頭のテキストコード
    Dim intAmari As Integer                         '余り
    Dim intCode() As Integer
    Dim intCalc As Integer

    strRet = ""           '返値初期化

    '列指定を値変換
    If intWork <= 26 Then 'A～Z
      ' Handles columns 1–26 directly, e.g. 3 gives "C".
      strRet = Chr(intOrign + (intWork) - 1)
      Return strRet
    End If

    If 27 <= intWork AndAlso intWork <= (26 * 26 + 26) Then       'AA～ZZ
      ' For two letters the value is shifted so that 27 ("AA") becomes 0, then written as two
      ' base-26 digits with A = 0. 28 → 1 → digits (1, 0) → "AB", and 702 → 675 → (25, 25) → "ZZ".
      intWork = intWork - 26 - 1
      ReDim intCode(1)
    Else      'AAA～ZZZ
      ' Three letters start after 26 + 676 columns, so 703 becomes 0 and yields "AAA".
      intWork = CInt(intWork - 26 ^ 2 - 26 - 1)
      ReDim intCode(2)
    End If

    intCalc = 0
    ' The loop stops when the value reaches 0 or the array is full; digits not reached stay 0,
    ' which prints as "A".
    Do While intWork > 0
      intAmari = intWork Mod 26
      intWork = intWork \ 26
      intCode(intCalc) = intAmari
      intCalc += 1
      If intCalc > UBound(intCode) Then Exit Do
    Loop

    strRet = ""
    ' intCode holds the least significant digit at index 0, so it is read backwards to build the
    ' name from left to right.
    For intCalc = UBound(intCode) To 0 Step -1
      strRet &= Chr(intOrign + (intCode(intCalc)))
    Next

    Return strRet
  End Function
#End Region

  ''' <summary>
  ''' COMの開放
  ''' </summary>
  ''' <typeparam name="T"></typeparam>
  ''' <param name="objCom"></param>
  ''' <param name="force">強制的に開放</param>
  Private Sub MRComObject(Of T As Class)(ByRef objCom As T, Optional force As Boolean = False, Optional ByVal strObjectName As String = "")

    If objCom Is Nothing Then
      Return
    End If

    Try
      ' Only runtime-callable wrappers are released; for any other object the variable is just
      ' cleared in the Finally. force calls FinalReleaseComObject once; otherwise ReleaseComObject
      ' is called until its count reaches 0.
      If System.Runtime.InteropServices.Marshal.IsComObject(objCom) Then
        If force Then
          System.Runtime.InteropServices.Marshal.FinalReleaseComObject(objCom)
        Else
          If objCom IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(objCom) Then
            Dim ret As Integer
            Do
              ret = System.Runtime.InteropServices.Marshal.ReleaseComObject(objCom)
            Loop While ret > 0
          End If
        End If
      End If
    Finally
      ' objCom is ByRef, so the caller's own variable is set to Nothing.
      objCom = Nothing
    End Try

  End Sub

End Class
