' A stand-in for Excel (Microsoft.Office.Interop.Excel): there is no Excel and no COM on these
' machines. It holds only the members that ClsCheckExcel_InvoiceXML calls, and does their work on
' the workbook file itself through ClosedXML.

Public Enum XlDirection
    xlUp = -4162
End Enum

Public Enum XlHAlign
    xlHAlignCenter = -4108
End Enum

Public Enum XlBordersIndex
    xlEdgeLeft = 7
    xlEdgeTop = 8
    xlEdgeBottom = 9
    xlEdgeRight = 10
    xlInsideVertical = 11
    xlInsideHorizontal = 12
End Enum

Public Class Application
    Private _visible As Boolean

    Public ReadOnly Property Workbooks As New Workbooks()
    Public Property DisplayAlerts As Boolean = True
    Public Property EnableEvents As Boolean = True
    Public Property ScreenUpdating As Boolean = True

    ''' <summary>
    ''' A stand-in has no screen: showing the workbooks saves each open one to its own file, where
    ''' the user reads the result.
    ''' </summary>
    Public Property Visible As Boolean
        Get
            Return _visible
        End Get
        Set(value As Boolean)
            _visible = value
            If value Then Workbooks.SaveAll()
        End Set
    End Property

    ''' <summary>Ends this Excel: its open workbooks are closed unsaved.</summary>
    Public Sub Quit()
        Workbooks.CloseAll()
    End Sub
End Class

Public Class Workbooks
    Private ReadOnly _books As New List(Of XLWorkbook)

    Public Function Open(Filename As String) As Workbook
        Dim book As New XLWorkbook(Filename)
        _books.Add(book)
        Return New Workbook(book)
    End Function

    Friend Sub SaveAll()
        For Each book As XLWorkbook In _books
            book.Save()
        Next
    End Sub

    Friend Sub CloseAll()
        For Each book As XLWorkbook In _books
            book.Dispose()
        Next
        _books.Clear()
    End Sub
End Class

Public Class Workbook
    Private ReadOnly _book As XLWorkbook

    Friend Sub New(book As XLWorkbook)
        _book = book
    End Sub

    Public ReadOnly Property Worksheets As Sheets
        Get
            Return New Sheets(_book)
        End Get
    End Property
End Class

Public Class Sheets
    Private ReadOnly _book As XLWorkbook

    Friend Sub New(book As XLWorkbook)
        _book = book
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return _book.Worksheets.Count
        End Get
    End Property

    ''' <summary>1-based, in tab order.</summary>
    Default Public ReadOnly Property Item(Index As Integer) As Worksheet
        Get
            Return New Worksheet(_book.Worksheet(Index))
        End Get
    End Property
End Class

Public Class Worksheet
    Private ReadOnly _sheet As IXLWorksheet

    Friend Sub New(sheet As IXLWorksheet)
        _sheet = sheet
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return _sheet.Name
        End Get
    End Property

    ''' <summary>"C1", "C1","C9" or whole columns such as "F:J".</summary>
    Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
        Get
            Return New Range(_sheet.Range(If(Cell2 Is Nothing, CStr(Cell1), CStr(Cell1) & ":" & CStr(Cell2))))
        End Get
    End Property

    ''' <summary>Whole rows such as "3:5".</summary>
    Public ReadOnly Property Rows(RowIndex As Object) As Range
        Get
            Return New Range(_sheet.Range(CStr(RowIndex)))
        End Get
    End Property

    Public ReadOnly Property HPageBreaks As HPageBreaks
        Get
            Return New HPageBreaks(_sheet)
        End Get
    End Property
End Class

Public Class Range
    Private ReadOnly _range As IXLRange

    Friend Sub New(range As IXLRange)
        _range = range
    End Sub

    Public ReadOnly Property Row As Integer
        Get
            Return _range.RangeAddress.FirstAddress.RowNumber
        End Get
    End Property

    ''' <summary>The last non-empty cell of this column at or above the first cell, else row 1.</summary>
    Public ReadOnly Property [End](Direction As XlDirection) As Range
        Get
            Dim first As IXLCell = _range.FirstCell()
            ' Direction is ignored here. Starting from a filled cell that has filled cells above
            ' it, Excel stops at the top of that block. This stub instead gives the last filled
            ' cell at or above the start, which may be the start cell itself.
            Dim lastUsed As IXLCell = first.WorksheetColumn().CellsUsed(XLCellsUsedOptions.Contents).
                LastOrDefault(Function(cell) cell.Address.RowNumber <= first.Address.RowNumber)
            Return New Range(If(lastUsed, _range.Worksheet.Cell(1, first.Address.ColumnNumber)).AsRange())
        End Get
    End Property

    ''' <summary>
    ''' One cell: its value (Nothing when empty, Double for a number, else its text). Several cells:
    ''' a 1-based Object(rows, columns) array. Setting takes one value for every cell, or a 2-D array
    ''' written from the top-left cell.
    ''' </summary>
    Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
        Get
            Dim rowCount As Integer = _range.RowCount()
            Dim columnCount As Integer = _range.ColumnCount()
            ' RangeValueDataType is ignored, and dates and booleans come back as text in this
            ' stub, where Excel returns Date and Boolean values.
            If rowCount = 1 AndAlso columnCount = 1 Then Return GetCellValue(_range.FirstCell())
            Dim values As Array = Array.CreateInstance(GetType(Object), {rowCount, columnCount}, {1, 1})
            For r As Integer = 1 To rowCount
                For c As Integer = 1 To columnCount
                    values.SetValue(GetCellValue(_range.Cell(r, c)), r, c)
                Next
            Next
            Return values
        End Get
        Set(value As Object)
            Dim values As Array = TryCast(value, Array)
            If values Is Nothing OrElse values.Rank <> 2 Then
                For r As Integer = 1 To _range.RowCount()
                    For c As Integer = 1 To _range.ColumnCount()
                        SetCellValue(_range.Cell(r, c), value)
                    Next
                Next
                Return
            End If
            For r As Integer = 0 To values.GetLength(0) - 1
                For c As Integer = 0 To values.GetLength(1) - 1
                    SetCellValue(_range.Cell(r + 1, c + 1), values.GetValue(values.GetLowerBound(0) + r, values.GetLowerBound(1) + c))
                Next
            Next
        End Set
    End Property

    Public Property Formula As Object
        Get
            Return _range.FirstCell().FormulaA1
        End Get
        Set(value As Object)
            _range.FormulaA1 = CStr(value)
        End Set
    End Property

    ''' <summary>Hides or shows the rows of this range.</summary>
    Public WriteOnly Property Hidden As Boolean
        Set(value As Boolean)
            Dim rows As IXLRows = _range.Worksheet.Rows(Row, _range.RangeAddress.LastAddress.RowNumber)
            If value Then rows.Hide() Else rows.Unhide()
        End Set
    End Property

    Public ReadOnly Property Interior As Interior
        Get
            Return New Interior(_range)
        End Get
    End Property

    ''' <summary>
    ''' Any value centres the cells in this stub, where Excel applies the alignment it is given.
    ''' </summary>
    Public WriteOnly Property HorizontalAlignment As XlHAlign
        Set(value As XlHAlign)
            ' xlHAlignCenter is the only alignment the program sets.
            _range.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Center
        End Set
    End Property

    Public ReadOnly Property Borders(Index As XlBordersIndex) As Border
        Get
            Return New Border(_range, Index)
        End Get
    End Property

    Public ReadOnly Property EntireColumn As Range
        Get
            Return New Range(_range.Worksheet.Range(1, _range.RangeAddress.FirstAddress.ColumnNumber,
                                                    XLHelper.MaxRowNumber, _range.RangeAddress.LastAddress.ColumnNumber))
        End Get
    End Property

    ''' <summary>Fits the widths of this range's columns to their contents.</summary>
    Public Sub AutoFit()
        _range.Worksheet.Columns(_range.RangeAddress.FirstAddress.ColumnNumber, _range.RangeAddress.LastAddress.ColumnNumber).AdjustToContents()
    End Sub

    Private Shared Function GetCellValue(cell As IXLCell) As Object
        Dim cellValue As XLCellValue = cell.Value
        If cellValue.IsBlank Then Return Nothing
        If cellValue.IsNumber Then Return cellValue.GetNumber()
        Return cellValue.ToString()
    End Function

    ''' <summary>A text that begins with an apostrophe is stored as text without it, as Excel does.</summary>
    Private Shared Sub SetCellValue(cell As IXLCell, value As Object)
        If value Is Nothing OrElse TypeOf value Is DBNull Then
            cell.Value = Blank.Value
        ElseIf TypeOf value Is String Then
            Dim text As String = CStr(value)
            ' Other text is stored as text here, while Excel turns text that reads as a number or
            ' date into that number or date.
            cell.Value = If(text.StartsWith("'"), text.Substring(1), text)
        Else
            ' A Boolean becomes 1 or 0 and a Date throws InvalidCastException here, where Excel
            ' stores TRUE or FALSE and the date.
            cell.Value = Convert.ToDouble(value)
        End If
    End Sub
End Class

Public Class Interior
    Private ReadOnly _range As IXLRange

    Friend Sub New(range As IXLRange)
        _range = range
    End Sub

    Public WriteOnly Property Color As System.Drawing.Color
        Set(value As System.Drawing.Color)
            _range.Style.Fill.BackgroundColor = XLColor.FromColor(value)
        End Set
    End Property
End Class

Public Class Border
    Private ReadOnly _range As IXLRange
    Private ReadOnly _index As XlBordersIndex

    Friend Sub New(range As IXLRange, index As XlBordersIndex)
        _range = range
        _index = index
    End Sub

    ''' <summary>1 (continuous) draws a thin line on this edge, or between the cells for the inside indices.</summary>
    Public WriteOnly Property LineStyle As Object
        Set(value As Object)
            ' Any value other than 1, such as Excel's dashed or dotted styles, removes the line
            ' here, where Excel draws that style.
            Dim style As XLBorderStyleValues = If(CInt(value) = 1, XLBorderStyleValues.Thin, XLBorderStyleValues.None)
            Select Case _index
                Case XlBordersIndex.xlEdgeTop
                    _range.FirstRow().Style.Border.TopBorder = style
                Case XlBordersIndex.xlEdgeBottom
                    _range.LastRow().Style.Border.BottomBorder = style
                Case XlBordersIndex.xlEdgeLeft
                    _range.FirstColumn().Style.Border.LeftBorder = style
                Case XlBordersIndex.xlEdgeRight
                    _range.LastColumn().Style.Border.RightBorder = style
                Case XlBordersIndex.xlInsideHorizontal
                    For Each rangeRow As IXLRangeRow In _range.Rows().Take(_range.RowCount() - 1)
                        rangeRow.Style.Border.BottomBorder = style
                    Next
                Case XlBordersIndex.xlInsideVertical
                    For Each rangeColumn As IXLRangeColumn In _range.Columns().Take(_range.ColumnCount() - 1)
                        rangeColumn.Style.Border.RightBorder = style
                    Next
            End Select
        End Set
    End Property
End Class

Public Class HPageBreaks
    Private ReadOnly _sheet As IXLWorksheet

    Friend Sub New(sheet As IXLWorksheet)
        _sheet = sheet
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            ' Only the row breaks saved in the workbook are counted, while Excel's collection also
            ' holds the automatic breaks it works out from the page setup.
            Return _sheet.PageSetup.RowBreaks.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Integer) As HPageBreak
        Get
            Return New HPageBreak(_sheet, _sheet.PageSetup.RowBreaks(Index - 1))
        End Get
    End Property
End Class

Public Class HPageBreak
    Private ReadOnly _sheet As IXLWorksheet
    Private ReadOnly _rowAbove As Integer

    Friend Sub New(sheet As IXLWorksheet, rowAbove As Integer)
        _sheet = sheet
        _rowAbove = rowAbove
    End Sub

    ''' <summary>The first cell below the break.</summary>
    Public ReadOnly Property Location As Range
        Get
            Return New Range(_sheet.Cell(_rowAbove + 1, 1).AsRange())
        End Get
    End Property

    Public Sub Delete()
        _sheet.PageSetup.RowBreaks.Remove(_rowAbove)
    End Sub
End Class
