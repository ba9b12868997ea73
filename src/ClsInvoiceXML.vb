' Keeps a local, prefecture-filtered table of invoice registration records in a DataSet and looks
' registration numbers up in it. ActMakeInvoiceDataBase builds the table from the h_all_, j_all_
' and k_all_ XML files in the read folder, feeding each file through Read_InvoiceData_Sub, and
' then persists the result with Save_InvoiceData. Read_InvoiceData reloads the persisted schema
' and data files, and ActSearch calls it lazily before its first lookup. The read-now and
' read-complete flags are shared by all of these methods to keep a search from running against a
' table that is being cleared or refilled.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.IO.Path
Imports System.Data
Imports Microsoft.VisualBasic.Strings

Public Class ClsInvoiceXML

#Region "メンバー変数定義"
    ''' <summary>
    ''' Data and schema file paths, set by SetFileName_InvoiceData in the constructor; if that fails
    ''' they stay Nothing, File.Exists then returns False and loading finds nothing.
    ''' </summary>
    Private _strFileName_InvoiceData_XMLData As String
    Private _strFileName_InvoiceData_XMLSchema As String

    ''' <summary>
    ''' Used as both the DataSet namespace and its name, so the root element of the saved XML
    ''' matches what is read back.
    ''' </summary>
    Private Const strNamespace As String = "announcements"

    ''' <summary>
    ''' Holds the single "announcements" table; its columns come from Definition_Column, and the
    ''' table is cleared and refilled by the build and load methods.
    ''' </summary>
    Private _dataset_InvoiceData As New DataSet           'InvoiceData
    Private Const strTableName_Announcement As String = "announcements"      'InvoiceData
    ''' <summary>
    ''' The cancel flag is only reset by the constructor or the property setter, so once set it
    ''' makes every later build stop before its first file until the caller clears it.
    ''' </summary>
    Private _blCancelFlag As Boolean
    Private _blReadNowFlag As Boolean
    Private _blReadComplateFlag As Boolean
    ''' <summary>
    ''' Filled by ActSearch from the first matching row; the business class is reduced to 0 or 1.
    ''' </summary>
    Public Structure tpInvoiceData
        Public int適格請求書_事業者区分 As Integer
        Public str適格請求書_登録番号 As String
        Public str適格請求書_登録日 As String
        Public str適格請求書_失効日 As String
        Public str住所 As String
        Public str会社名 As String
    End Structure
#End Region

#Region "プロパティ定義"
    Private _strReadPath_インボイス登録番号_XML As String                 'メンバー：規定
    ''' <summary>
    ''' Prefecture codes to keep; rows whose addressPrefectureCode is not listed are skipped, so an
    ''' empty list makes every build add no rows.
    ''' </summary>
    Private _ArShoriKenList As New List(Of Integer)
    Private _intInvoiceDataCount As Integer

    ''' <summary>
    ''' Polled between files and between rows, so a cancel takes effect at the next row rather than
    ''' immediately.
    ''' </summary>
    Public Property blCancelFlag As Boolean
        Get
            Return _blCancelFlag
        End Get
        Set(ByVal value As Boolean)
            _blCancelFlag = value
        End Set
    End Property

    ''' <summary>
    ''' True while a build or a reload is running; cleared in Finally blocks, so it falls back to
    ''' False even after an error.
    ''' </summary>
    Public Property blReadNowFlag As Boolean
        Get
            Return _blReadNowFlag
        End Get
        Set(ByVal value As Boolean)
            _blReadNowFlag = value
        End Set
    End Property

    ''' <summary>
    ''' Set after a build or a reload finishes, even when it found no files; ActSearch then skips
    ''' reloading.
    ''' </summary>
    Public Property blReadComplateFlag As Boolean
        Get
            Return _blReadComplateFlag
        End Get
        Set(ByVal value As Boolean)
            _blReadComplateFlag = value
        End Set
    End Property

    ''' <summary>
    ''' Folder scanned by ActMakeInvoiceDataBase.
    ''' </summary>
    Public Property strReadPath_インボイス登録番号_XML() As String
        Get
            Return _strReadPath_インボイス登録番号_XML
        End Get
        Set(ByVal value As String)
            _strReadPath_インボイス登録番号_XML = value
            ' A non-empty path gets a trailing backslash, e.g. "D:\in" becomes "D:\in\"; Nothing
            ' or "" is stored unchanged.
            If String.IsNullOrEmpty(_strReadPath_インボイス登録番号_XML) = False Then
                If _strReadPath_インボイス登録番号_XML.EndsWith("\") = False Then
                    _strReadPath_インボイス登録番号_XML &= "\"
                End If
            End If
        End Set
    End Property
    Public Property ArShoriKenList As List(Of Integer)
        Get
            Return _ArShoriKenList
        End Get
        Set(value As List(Of Integer))
            _ArShoriKenList = value
        End Set
    End Property
    ''' <summary>
    ''' Overwritten with the table's row count at the end of each build or reload, so an externally
    ''' set value does not last.
    ''' </summary>
    Public Property intInvoiceDataCount As Integer
        Get
            Return _intInvoiceDataCount
        End Get
        Set(ByVal value As Integer)
            _intInvoiceDataCount = value
        End Set
    End Property

#End Region

#Region "処理"
    ''' <summary>
    ''' Returns 1 on a hit, 0 on no hit or while loading is in progress, and -1 on an error; the
    ''' result is written to the ByRef InvoiceData.
    ''' </summary>
    Public Function ActSearch(ByRef LblShoriMessage1 As Label, ByRef InvoiceData As tpInvoiceData, ByVal strSearch_InvoiceNo As String) As Integer
        Dim intHitCount As Integer = 0
        Dim i As Integer
        Dim strSelect As String
        Dim ArRow(-1) As DataRow

        Try
            ' Not while a build or load is running: that would clear and reload the dataset under it.
            If _blReadComplateFlag = False AndAlso _blReadNowFlag = False Then
                Read_InvoiceData(LblShoriMessage1)
            End If
            ' Reached when a load was already running on entry, since the lazy load above clears
            ' this flag in its Finally block.
            If _blReadNowFlag = True Then
                MessageBox.Show("現在、データベース読込中。" & vbCrLf & "　少し待ってから、検索してみて下さい。")
                Return (0)
            End If

            If LblShoriMessage1 IsNot Nothing Then
                LblShoriMessage1.Text = "検索処理の実行"
                Application.DoEvents()
            End If

            ' Resets the structure to its defaults, so on no hit the caller gets empty strings and
            ' a 0 class rather than stale data.
            InvoiceData = Nothing
            intHitCount = 0
            For i = 0 To _dataset_InvoiceData.Tables.Count - 1
                ' Single quotes are doubled so a number containing one cannot break the DataTable
                ' filter expression.
                strSelect = "([registratedNumber] = '" & Replace(strSearch_InvoiceNo, "'", "''") & "')"
                ArRow = _dataset_InvoiceData.Tables(i).Select(strSelect)
                If ArRow.Length > 0 Then
                    ' The process value is mapped to the class by a threshold: 3 or more gives 1,
                    ' and 2 gives 0.
                    InvoiceData.int適格請求書_事業者区分 = If(GetMyVal(ArRow(0)("process")) >= 3, 1, 0)
                    ' CStr on a DBNull field raises an error, which the Catch turns into a -1
                    ' result.
                    InvoiceData.str適格請求書_登録番号 = CStr(ArRow(0)("registratedNumber"))
                    InvoiceData.str適格請求書_登録日 = CStr(ArRow(0)("registrationDate"))
                    InvoiceData.str適格請求書_失効日 = CStr(ArRow(0)("expireDate"))
                    InvoiceData.str住所 = CStr(ArRow(0)("address"))
                    InvoiceData.str会社名 = CStr(ArRow(0)("name"))

                    ' Only the first matching row of the first table that matches is used; any
                    ' further duplicates are ignored.
                    intHitCount = 1
                    Exit For
                End If
            Next i

            If intHitCount > 0 Then
                If LblShoriMessage1 IsNot Nothing Then
                    LblShoriMessage1.Text = "ＨＩＴ"
                    Application.DoEvents()
                End If
            End If
        Catch ex As Exception
            intHitCount = -1
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (intHitCount)
    End Function
    ''' <summary>
    ''' Returns the total rows added from all files, or -1 if any file fails, the save fails or an
    ''' error occurs.
    ''' </summary>
    Public Function ActMakeInvoiceDataBase(ByRef LblShoriMessage1 As Label) As Long
        Dim lngRcdCount As Long = 0
        Dim lngRcdCount_Sub As Long
        Dim ArXmlFiles() As String
        Dim ArReadFiles As New List(Of String)

        Try
            _blReadNowFlag = True
            _blReadComplateFlag = False

            ArReadFiles.Clear()

            If LblShoriMessage1 IsNot Nothing Then
                LblShoriMessage1.Text = "ファイルの列挙中"
                Application.DoEvents()
            End If

            ' Only the top folder is scanned; an empty or missing path throws and the build
            ' returns -1.
            ArXmlFiles = Directory.GetFiles(_strReadPath_インボイス登録番号_XML, "*.xml", SearchOption.TopDirectoryOnly)

            If ArXmlFiles IsNot Nothing Then
                ' Sorting by name fixes the order in which files are appended, e.g. h_all_ files
                ' before j_all_ files.
                Array.Sort(ArXmlFiles)
                For Each strFileName As String In ArXmlFiles
                    Dim strWork2 As String = System.IO.Path.GetFileName(strFileName)
                    Try
                        If strWork2.StartsWith("h_all_") = True OrElse strWork2.StartsWith("j_all_") = True OrElse strWork2.StartsWith("k_all_") = True Then
                            ArReadFiles.Add(strFileName)
                        End If
                    Catch ex As FileNotFoundException
                        Console.WriteLine(ex.Message)
                    Catch ex As IOException
                        Console.WriteLine(ex.Message)
                    Catch ex As UnauthorizedAccessException
                        Console.WriteLine(ex.Message)
                    Catch ex As Exception
                        Console.WriteLine(ex.Message)
                        Throw
                    End Try
                Next
            End If

            If LblShoriMessage1 IsNot Nothing Then
                LblShoriMessage1.Text = "データの読込中"
                Application.DoEvents()
            End If

            ' Clears rows only, keeping the columns, so rows from a previous build are not
            ' duplicated.
            _dataset_InvoiceData.Tables(strTableName_Announcement).Rows.Clear()
            _intInvoiceDataCount = 0

            For Each strFileName As String In ArReadFiles
                ' A cancel stops before the next file, but rows already added are still saved
                ' below.
                If _blCancelFlag Then Exit For
                lngRcdCount_Sub = Read_InvoiceData_Sub(LblShoriMessage1, strFileName)
                ' Counts add up per file, e.g. 120 and 30 hits give 150; the first negative result
                ' discards the total and stops the loop.
                If lngRcdCount_Sub >= 0 Then
                    lngRcdCount += lngRcdCount_Sub
                Else
                    lngRcdCount = -1
                    Exit For
                End If
            Next
            If LblShoriMessage1 IsNot Nothing Then
                LblShoriMessage1.Text = "データの読込終了"
                Application.DoEvents()
            End If

            ' A failed save is a failed build, though the rows stay in memory for searches.
            If Save_InvoiceData(LblShoriMessage1) = 0 Then lngRcdCount = -1

            ' Recounts from the table instead of using lngRcdCount, so the count stays right even
            ' when a file failed.
            _intInvoiceDataCount = _dataset_InvoiceData.Tables(strTableName_Announcement).Rows.Count

            ' Also reached after a cancel or a failed file, so searches then use whatever rows
            ' were loaded.
            _blReadComplateFlag = True
        Catch ex As Exception
            lngRcdCount = -1
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ArReadFiles.Clear()

            _blReadNowFlag = False
        End Try
        Return lngRcdCount
    End Function

    ''' <summary>
    ''' Returns the number of rows added from one file, 0 if the file is missing, or -1 on an error;
    ''' rows added before an error stay in the table.
    ''' </summary>
    Public Function Read_InvoiceData_Sub(ByRef LblShoriMessage1 As Label, ByVal _strInvoiceDataFileName_XMLData As String) As Long
        Dim lngRcdCount As Long = 0
        Dim dataset_XmlSchema As New DataSet
        Dim nRow As DataRow
        Dim strWork2 As String
        Dim strField As String
        Dim ArFieldsName As New List(Of String)
        Dim i As Integer
        Dim intHitCount As Integer = 0
        Dim intPrefecture As Integer

        Try
            ' The 13 columns copied per row, in the same order and with the same names as
            ' Definition_Column; a name missing from the source file raises an error.
            With ArFieldsName
                .Clear()
                .Add("sequenceNumber")         '0
                .Add("registratedNumber")      '1
                .Add("process")                '2
                .Add("kind")                   '3
                .Add("latest")                 '4
                .Add("registrationDate")       '5
                .Add("updateDate")             '6
                .Add("disposalDate")           '7
                .Add("expireDate")             '8
                .Add("address")                '9
                .Add("addressPrefectureCode")  '10
                .Add("addressCityCode")        '11
                .Add("name")                   '12
            End With

            If File.Exists(_strInvoiceDataFileName_XMLData) = True Then
                strWork2 = GetFileName(_strInvoiceDataFileName_XMLData)
                If LblShoriMessage1 IsNot Nothing Then
                    LblShoriMessage1.Text = "データの読込中  （" & strWork2 & "）"
                    Application.DoEvents()
                End If
                ' The file is read into a throwaway DataSet whose structure is inferred from the
                ' XML, and only its first table is used.
                Using r As StreamReader = New StreamReader(_strInvoiceDataFileName_XMLData, System.Text.Encoding.GetEncoding("UTF-8"))
                    dataset_XmlSchema.ReadXml(r)

                    If dataset_XmlSchema.Tables(0).Rows.Count > 0 Then
                        For i = 0 To dataset_XmlSchema.Tables(0).Rows.Count - 1
                            If _blCancelFlag Then Exit For
                            ' The prefecture code is read from every row, whether or not the row
                            ' is kept.
                            intPrefecture = Convert.ToInt32(GetMyVal(dataset_XmlSchema.Tables(0).Rows(i)("addressPrefectureCode")))
                            If _ArShoriKenList.Contains(intPrefecture) = True Then
                                nRow = _dataset_InvoiceData.Tables(strTableName_Announcement).NewRow()
                                For Each strField In ArFieldsName
                                    Select Case strField
                                        ' Numeric target columns get their values through
                                        ' GetMyVal; the other columns are copied as they stand.
                                        Case "sequenceNumber", "process", "correct", "kind", "country", "latest", "addressPrefectureCode", "addressCityCode"
                                            nRow(strField) = GetMyVal(dataset_XmlSchema.Tables(0).Rows(i)(strField))
                                        Case Else
                                            nRow(strField) = dataset_XmlSchema.Tables(0).Rows(i)(strField)
                                    End Select
                                Next
                                _dataset_InvoiceData.Tables(strTableName_Announcement).Rows.Add(nRow)
                                intHitCount += 1

                            End If

                            ' Progress is shown on rows 0, 100, 200 and so on, printed one-based,
                            ' e.g. "101/5,000  HIT:12".
                            If i Mod 100 = 0 Then
                                If LblShoriMessage1 IsNot Nothing Then
                                    LblShoriMessage1.Text = "データの判定中  （" & strWork2 & "）" & (i + 1).ToString("#,##0") & "/" & dataset_XmlSchema.Tables(0).Rows.Count.ToString("#,##0") & "  HIT:" & intHitCount.ToString("#,##0")
                                    Application.DoEvents()
                                End If
                            End If
                        Next
                        ' Marks the added rows as unchanged; this also runs after a mid-file
                        ' cancel, covering the partial rows.
                        _dataset_InvoiceData.AcceptChanges()
                    End If
                End Using
            End If
            lngRcdCount = intHitCount
        Catch ex As Exception
            lngRcdCount = -1
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dataset_XmlSchema.Dispose()
        End Try

        Return lngRcdCount
    End Function

    ''' <summary>
    ''' Returns the row count after loading; missing files leave the table empty and still mark the
    ''' load complete.
    ''' </summary>
    Public Function Read_InvoiceData(ByRef LblShoriMessage1 As Label) As Integer

        Try
            _blReadNowFlag = True
            ' Removes rows from every table while keeping the columns, so the reload replaces the
            ' data instead of appending to it.
            _dataset_InvoiceData.Clear()
            If File.Exists(_strFileName_InvoiceData_XMLSchema) = True Then
                If LblShoriMessage1 IsNot Nothing Then
                    LblShoriMessage1.Text = "[InvoiceData]データベース（XmlSchemaファイル）の読み中"
                    Application.DoEvents()
                End If
                ' The saved schema is read into the DataSet that already has its columns, so the
                ' column types survive the round trip.
                _dataset_InvoiceData.ReadXmlSchema(_strFileName_InvoiceData_XMLSchema)
                If LblShoriMessage1 IsNot Nothing Then
                    LblShoriMessage1.Text = "[InvoiceData]データベース（XmlSchemaファイル）の読み終了"
                    Application.DoEvents()
                End If
            End If
            If File.Exists(_strFileName_InvoiceData_XMLData) = True Then
                If LblShoriMessage1 IsNot Nothing Then
                    LblShoriMessage1.Text = "[InvoiceData]データベース（XMLファイル）の読み中"
                    Application.DoEvents()
                End If
                _dataset_InvoiceData.ReadXml(_strFileName_InvoiceData_XMLData)
                If LblShoriMessage1 IsNot Nothing Then
                    LblShoriMessage1.Text = "[InvoiceData]データベース（XMLファイル）の読み終了"
                    Application.DoEvents()
                End If
            End If

            _intInvoiceDataCount = _dataset_InvoiceData.Tables(strTableName_Announcement).Rows.Count
            _blReadComplateFlag = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            _blReadNowFlag = False
        End Try
        Return _dataset_InvoiceData.Tables(strTableName_Announcement).Rows.Count
    End Function
    ''' <summary>
    ''' Returns 1 when both files are written and 0 on any error.
    ''' </summary>
    Public Function Save_InvoiceData(ByRef LblShoriMessage1 As Label) As Integer
        Save_InvoiceData = 0

        Try
            If LblShoriMessage1 IsNot Nothing Then
                LblShoriMessage1.Text = "[InvoiceData]データベース（Xmlファイル）の保存中"
                Application.DoEvents()
            End If
            ' WriteXml without a mode writes no schema, so the schema goes to its own file, which
            ' Read_InvoiceData reads first.
            _dataset_InvoiceData.WriteXml(_strFileName_InvoiceData_XMLData)

            If LblShoriMessage1 IsNot Nothing Then
                LblShoriMessage1.Text = "[InvoiceData]データベース（XmlSchemaファイル）の保存中"
                Application.DoEvents()
            End If
            ' The data file is already written at this point, so a failure here leaves new data
            ' next to the old schema and still returns 0.
            _dataset_InvoiceData.WriteXmlSchema(_strFileName_InvoiceData_XMLSchema)

            If LblShoriMessage1 IsNot Nothing Then
                LblShoriMessage1.Text = "[InvoiceData]データベースの保存終了"
                Application.DoEvents()
            End If
            Save_InvoiceData = 1
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "ファイル名の定義"
    ''' <summary>
    ''' Builds both file paths under one folder and creates that folder if it is missing.
    ''' </summary>
    Private Sub SetFileName_InvoiceData()
        Try
            Dim strBuff As String

            strBuff = strSpecialFolder_MyDocuments & "CyrotiaSystem\InvoiceData\"
            If Directory.Exists(strBuff) = False Then
                Directory.CreateDirectory(strBuff)
            End If

            _strFileName_InvoiceData_XMLData = strBuff & "InvoiceData_XMLData.xml"
            _strFileName_InvoiceData_XMLSchema = strBuff & "InvoiceData_XMLSchema.xml"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "「InvoiceData」のファイル名の定義中エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "InvoiceDataテーブルの定義"
    ''' <summary>
    ''' Must run only once per DataSet, because adding a column name a second time raises a
    ''' duplicate-column error.
    ''' </summary>
    Private Sub Definition_Column()

        With _dataset_InvoiceData
            .Namespace = strNamespace
            .DataSetName = strNamespace
            ' The table is added only when none exist; the columns below are then added to it
            ' unconditionally.
            If _dataset_InvoiceData.Tables.Count = 0 Then
                _dataset_InvoiceData.Tables.Add(strTableName_Announcement)
            End If
            With _dataset_InvoiceData.Tables(strTableName_Announcement)
                .Columns.Add(New DataColumn("sequenceNumber", Type.GetType("System.Int64")))
                .Columns.Add(New DataColumn("registratedNumber", Type.GetType("System.String")))
                .Columns.Add(New DataColumn("process", Type.GetType("System.Int32")))
                .Columns.Add(New DataColumn("kind", Type.GetType("System.Int32")))
                .Columns.Add(New DataColumn("latest", Type.GetType("System.Int32")))
                .Columns.Add(New DataColumn("registrationDate", Type.GetType("System.String")))
                .Columns.Add(New DataColumn("updateDate", Type.GetType("System.String")))
                .Columns.Add(New DataColumn("disposalDate", Type.GetType("System.String")))
                .Columns.Add(New DataColumn("expireDate", Type.GetType("System.String")))
                .Columns.Add(New DataColumn("address", Type.GetType("System.String")))
                .Columns.Add(New DataColumn("addressPrefectureCode", Type.GetType("System.Int32")))
                .Columns.Add(New DataColumn("addressCityCode", Type.GetType("System.Int32")))
                .Columns.Add(New DataColumn("name", Type.GetType("System.String")))
            End With
        End With
    End Sub
#End Region

#Region "コンストラクタ/デストラクタ"

    ''' <summary>
    ''' The columns are defined before any file is read, so later loads and builds fill a typed
    ''' table, and all flags start out clear.
    ''' </summary>
    Public Sub New()
        Definition_Column()
        SetFileName_InvoiceData()

        _blCancelFlag = False
        _blReadNowFlag = False
        _blReadComplateFlag = False
        _intInvoiceDataCount = 0
    End Sub
#End Region

End Class
