Imports System.Windows.Forms
Imports System.IO
Imports System.Text
''' <summary>
''' Holds the settings kept between runs and the values behind the trial and licence checks. The
''' constructor sets defaults and then lays over them whatever the settings file holds.
''' SaveSetteiInfo_Local writes the values back in the same key=value line form that
''' ReadSetteiInfo_Local parses.
''' </summary>
Public Class ClsSetteiInfo
    Private _strReadPath_インボイス登録番号_XML As String
    ''' <summary>
    ''' Saved as one line joined with ", " and rebuilt by splitting on commas, so the order of the
    ''' list survives a save and reload.
    ''' </summary>
    Private _ArShoriKenList As List(Of Integer)
    ''' <summary>
    ''' Number of days added to the date held in LKey00 to give dt試用期間_E.
    ''' </summary>
    Private Const int試用期間日数 As Integer = 21
    ''' <summary>
    ''' intLicenceFlag is 1 only when LKey01 equals this text exactly.
    ''' </summary>
    Private Const _strLicenceKeyWord As String = "InvoiceLicence"
    Private _strReadFile_CheckExcel_InvoiceNo As String
    Private _strColumnInfo_InvoiceNo As String
    Private _strColumnInfo_Result_1 As String
    Private _intRdoSheetShiteiType As Integer
    ''' <summary>
    ''' Saved joined with ", "; on reading, the one space that the separator adds before each later
    ''' name is stripped again.
    ''' </summary>
    Private _ArSheetShitei_SheetName As List(Of String)
    Public Property strReadPath_インボイス登録番号_XML() As String
        Get
            Return Me._strReadPath_インボイス登録番号_XML
        End Get
        Set(ByVal Value As String)
            Me._strReadPath_インボイス登録番号_XML = Value
        End Set
    End Property
    Public Property ArShoriKenList() As List(Of Integer)
        Get
            Return Me._ArShoriKenList
        End Get
        Set(ByVal Value As List(Of Integer))
            Me._ArShoriKenList = Value
        End Set
    End Property
    Public Property strReadFile_CheckExcel_InvoiceNo As String
        Get
            Return _strReadFile_CheckExcel_InvoiceNo
        End Get
        Set(value As String)
            _strReadFile_CheckExcel_InvoiceNo = value
        End Set
    End Property
    Public Property strColumnInfo_InvoiceNo As String
        Get
            Return _strColumnInfo_InvoiceNo
        End Get
        Set(value As String)
            _strColumnInfo_InvoiceNo = value
        End Set
    End Property
    Public Property strColumnInfo_Result_1 As String
        Get
            Return _strColumnInfo_Result_1
        End Get
        Set(value As String)
            _strColumnInfo_Result_1 = value
        End Set
    End Property
    Public Property intRdoSheetShiteiType As Integer
        Get
            Return _intRdoSheetShiteiType
        End Get
        Set(value As Integer)
            _intRdoSheetShiteiType = value
        End Set
    End Property
    Public Property ArSheetShitei_SheetName As List(Of String)
        Get
            Return _ArSheetShitei_SheetName
        End Get
        Set(value As List(Of String))
            _ArSheetShitei_SheetName = value
        End Set
    End Property
    ''' <summary>
    ''' Only these three values pass through EncryptString when saved and DecryptString when read,
    ''' both with the same "fs" argument, so the save and read sides must be changed together.
    ''' </summary>
    Private _strLKey00 As String
    Private _strLKey01 As String
    Private _strLKey02 As String
    Public Property strLKey00 As String
        Get
            Return Me._strLKey00
        End Get
        Set(ByVal Value As String)
            Me._strLKey00 = Value
        End Set
    End Property
    Public Property strLKey01 As String
        Get
            Return Me._strLKey01
        End Get
        Set(ByVal Value As String)
            Me._strLKey01 = Value
        End Set
    End Property
    Public Property strLKey02 As String
        Get
            Return Me._strLKey02
        End Get
        Set(ByVal Value As String)
            Me._strLKey02 = Value
        End Set
    End Property
    ''' <summary>
    ''' GetMyDate turns LKey00 into a date, and 21 days are added to it; with the constructor
    ''' default of today in yyyyMMdd form and no saved LKey00, the end falls 21 days after today.
    ''' </summary>
    Public ReadOnly Property dt試用期間_E As Date
        Get
            Return DateAdd(DateInterval.Day, CDbl(int試用期間日数), GetMyDate(Me._strLKey00))
        End Get
    End Property
    ''' <summary>
    ''' Gives 1 when LKey01 equals _strLicenceKeyWord and 0 for anything else, including the
    ''' constructor default "".
    ''' </summary>
    Public ReadOnly Property intLicenceFlag As Integer
        Get
            Dim wkInt As Integer = 0
            If Me._strLKey01 = _strLicenceKeyWord Then
                wkInt = 1
            Else
                wkInt = 0
            End If
            Return wkInt
        End Get
    End Property
    Public ReadOnly Property strライセンス登録会社名 As String
        Get
            Return Me._strLKey02
        End Get
    End Property
    Public ReadOnly Property strLicenceKeyWord() As String
        Get
            Return _strLicenceKeyWord
        End Get
    End Property
    ''' <summary>
    ''' The path is built under a fixed subfolder of the public documents folder, named after the
    ''' assembly, and the folder is created when missing. strSpecialFolder_PublicDocuments must
    ''' already end in a backslash, which Main ensures before this class is created. On any error a
    ''' message is shown and Nothing is returned.
    ''' </summary>
    Private Shared Function GetSetteiInfoFileName() As String
        Dim strFn As String = Nothing
        Try
            Dim wkstrFolder As String = strSpecialFolder_PublicDocuments & "CyrotiaSystem\" & My.Application.Info.AssemblyName & "\"
            If Directory.Exists(wkstrFolder) = False Then
                Directory.CreateDirectory(wkstrFolder)
            End If
            strFn = wkstrFolder & "Settei_" & My.Application.Info.AssemblyName & ".ini"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "設定ファイル名の取得エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return strFn
    End Function
    'ローカルへの設定情報保存 (-1:失敗 1:成功)
    Public Function SaveSetteiInfo_Local() As Integer
        ' A Nothing path makes the StreamWriter constructor throw, which lands in the Catch and
        ' returns -1.
        Dim strOutputFileName As String = GetSetteiInfoFileName()
        Dim intRc As Integer = 0
        Try
            ' False overwrites any existing file; the Unicode encoding must match the one
            ' ReadSetteiInfo_Local opens the file with.
            Dim objWriter As New StreamWriter(strOutputFileName, False, System.Text.Encoding.Unicode)
            Try
                ' ReadSetteiInfo_Local has no case for this key, so it is skipped on reading.
                objWriter.WriteLine("MyAppDirectoryPath=" & My.Application.Info.DirectoryPath)
                objWriter.WriteLine("strReadPath_インボイス登録番号_XML=" & Me._strReadPath_インボイス登録番号_XML)
                ' For a list holding 3 and 5, this writes "ArShoriKenList=3, 5".
                objWriter.WriteLine("ArShoriKenList=" & String.Join(Of Integer)(", ", Me._ArShoriKenList))
                objWriter.WriteLine("strReadFile_CheckExcel_InvoiceNo=" & Me._strReadFile_CheckExcel_InvoiceNo)
                objWriter.WriteLine("strColumnInfo_InvoiceNo=" & Me._strColumnInfo_InvoiceNo)
                objWriter.WriteLine("strColumnInfo_Result_1=" & Me._strColumnInfo_Result_1)
                objWriter.WriteLine("intRdoSheetShiteiType=" & Me._intRdoSheetShiteiType.ToString("0"))
                objWriter.WriteLine("ArSheetShitei_SheetName=" & String.Join(", ", Me._ArSheetShitei_SheetName))
                objWriter.WriteLine("LKey00=" & EncryptString(Me._strLKey00, "fs"))
                objWriter.WriteLine("LKey01=" & EncryptString(Me._strLKey01, "fs"))
                objWriter.WriteLine("LKey02=" & EncryptString(Me._strLKey02, "fs"))
            Finally
                ' Closing in Finally releases the file even when a WriteLine throws, before the
                ' Catch reports the error.
                objWriter.Close()
            End Try
            intRc = 1
        Catch ex As Exception
            intRc = -1
            MessageBox.Show(ex.Message, "ローカルファイルへの設定情報保存エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return intRc
    End Function
    'ローカルからの設定情報読込
    Public Function ReadSetteiInfo_Local() As Integer
        Dim strInputFileName As String = GetSetteiInfoFileName()
        Dim intRc As Integer = 0
        Try
            ' A missing file is not an error: the defaults stay and 1 is returned.
            If Not String.IsNullOrEmpty(strInputFileName) AndAlso File.Exists(strInputFileName) Then
                Dim sr As New StreamReader(strInputFileName, System.Text.Encoding.Unicode)
                Try
                    Dim strBuff As String
                    Dim intEQ As Integer
                    Dim strKey As String
                    Dim strVal As String
                    Do While sr.Peek > -1
                        strBuff = sr.ReadLine()
                        intEQ = strBuff.IndexOf("=")
                        ' intEQ > 0 skips lines without "=" and lines that start with "=";
                        ' everything after the first "=" is the value, so a value may itself
                        ' contain "=".
                        If intEQ > 0 Then
                            strKey = strBuff.Substring(0, intEQ)
                            strVal = strBuff.Substring(intEQ + 1)
                            Select Case strKey
                                Case "strReadPath_インボイス登録番号_XML"
                                    Me._strReadPath_インボイス登録番号_XML = strVal
                                Case "ArShoriKenList"
                                    ' "3, 5" splits into "3" and " 5"; Integer.Parse accepts the
                                    ' leading space by default, while a piece that is not a number
                                    ' throws and ends the read with -1.
                                    Dim ar As String() = strVal.Split(","c)
                                    ' Clearing first makes a repeated key replace the list rather
                                    ' than add to it.
                                    Me._ArShoriKenList.Clear()
                                    If ar IsNot Nothing Then
                                        For Each s As String In ar
                                            If Not String.IsNullOrEmpty(s) Then
                                                Me._ArShoriKenList.Add(Integer.Parse(s))
                                            End If
                                        Next
                                    End If
                                Case "strReadFile_CheckExcel_InvoiceNo"
                                    _strReadFile_CheckExcel_InvoiceNo = GetMyStr(strVal, "")
                                Case "strColumnInfo_InvoiceNo"
                                    _strColumnInfo_InvoiceNo = GetMyStr(strVal, "")
                                Case "strColumnInfo_Result_1"
                                    _strColumnInfo_Result_1 = GetMyStr(strVal, "")
                                Case "intRdoSheetShiteiType"
                                    _intRdoSheetShiteiType = Convert.ToInt32(GetMyVal(strVal))
                                Case "ArSheetShitei_SheetName"
                                    Dim ar As String() = strVal.Split(","c)
                                    Me._ArSheetShitei_SheetName.Clear()
                                    If ar IsNot Nothing Then
                                        For Each s As String In ar
                                            If Not String.IsNullOrEmpty(s) Then
                                                ' For "Sheet1, Sheet2" the pieces are "Sheet1" and "
                                                ' Sheet2", and only the second loses its leading
                                                ' space.
                                                Me._ArSheetShitei_SheetName.Add(If(s.StartsWith(" "), s.Substring(1), s))
                                            End If
                                        Next
                                    End If
                                Case "LKey00"
                                    Me._strLKey00 = DecryptString(strVal, "fs")
                                Case "LKey01"
                                    Me._strLKey01 = DecryptString(strVal, "fs")
                                Case "LKey02"
                                    Me._strLKey02 = DecryptString(strVal, "fs")
                            End Select
                        End If
                    Loop
                Finally
                    sr.Close()
                End Try
            End If
            intRc = 1
        Catch ex As Exception
            intRc = -1
            MessageBox.Show(ex.Message, "ローカルファイルへの設定情報読込エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return intRc
    End Function
    ''' <summary>
    ''' Both lists must exist before ReadSetteiInfo_Local runs, because its list cases call Clear on
    ''' them.
    ''' </summary>
    Sub New()
        Me._ArShoriKenList = New List(Of Integer)
        Me._ArSheetShitei_SheetName = New List(Of String)
        Me._strReadPath_インボイス登録番号_XML = Nothing
        Me._ArShoriKenList.Clear()

        Me._strReadFile_CheckExcel_InvoiceNo = ""
        ' Column defaults used whenever the settings file has no value for these keys.
        Me._strColumnInfo_InvoiceNo = "C"
        Me._strColumnInfo_Result_1 = "F"
        Me._intRdoSheetShiteiType = 0
        Me._ArSheetShitei_SheetName.Clear()


        ' Default LKey00 is today in yyyyMMdd form, so without a saved value the trial window
        ' counts from today.
        Me._strLKey00 = Date.Today.ToString("yyyyMMdd")
        Me._strLKey01 = ""
        Me._strLKey02 = ""
        ' Reads last so that saved values override the defaults above; this relies on
        ' strSpecialFolder_PublicDocuments already being set.
        Call ReadSetteiInfo_Local()
    End Sub
End Class
