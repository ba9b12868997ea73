Option Explicit On
''' <summary>
''' Helpers that take Object parameters accept values straight from data rows, where DBNull can
''' appear, and return a caller-supplied default instead of failing; IsNullOrEmptyOrDBNull is the
''' shared emptiness test most of them rely on.
''' </summary>
Module ModMain
    '============================================================================
    '共通定数類
    '============================================================================
    '暗号化KEY（文字数は任意）
    Public Const strDecrypt_Key As String = "YOUR_ENCRYPTION_KEY"
    '============================================================================
    '共通変数類
    '============================================================================
    Public strSpecialFolder_MyDocuments As String 'PCの「マイドキュメント」のパス
    Public strSpecialFolder_PublicDocuments As String 'PCの「パブリックドキュメント」のパス
    Public strMyCurrentFolder As String 'PCの「カレントディレクトリ」のパス
    Public strMyHostName As String 'PCのホスト名
    Public SetteiInfo As ClsSetteiInfo 'システム設定
    Public InvoiceXML As ClsInvoiceXML 'XMLクラス
    Public Color_Enabled As Color = SystemColors.Window
    Public Color_Disabled As Color = Color.FromArgb(&HFFDDDDDD)
    ''' <summary>
    ''' Starts as False and is not changed by anything in this module.
    ''' </summary>
    Public blApplicationExitFlag As Boolean = False '終了時True
    Public blDevelopmentEnvironmentFlag As Boolean = False '開発環境ならTrue
    '============================================================================
    '共通関数：データ整形処理(For文字列)
    '============================================================================
    Public Function GetMyStr_forPercent(
        ByVal objValue As Object,
        Optional ByVal strFormat As String = "0.00%",
        Optional ByVal objDefaultValue As Object = ""
    ) As Object

        ' Formats a number as a percentage string; the "%" in the format multiplies by 100, so
        ' 0.1234 with "0.00%" gives "12.34%". DBNull and non-numeric input return objDefaultValue
        ' unchanged, so the result is not always a String.
        Dim strWork As Object = Nothing

        If IsDBNull(objValue) Then
            Return objDefaultValue
        ElseIf TypeOf objValue Is Decimal Then
            strWork = CType(objValue, Decimal).ToString(strFormat)
        ElseIf TypeOf objValue Is Double OrElse TypeOf objValue Is Single Then
            ' A Single is widened to Double here, so it is formatted through Double rather than
            ' through its own type.
            strWork = CType(objValue, Double).ToString(strFormat)
        ElseIf TypeOf objValue Is Integer OrElse TypeOf objValue Is Long Then
            ' Integer is widened to Long so that one conversion covers both integer types.
            strWork = CType(objValue, Long).ToString(strFormat)
        ElseIf IsNumeric(objValue.ToString) Then
            ' Numeric-looking text such as "0.5" is converted through VB's CType to Double, so
            ' "0.5" formats as "50.00%".
            strWork = CType(objValue, Double).ToString(strFormat)
        Else
            strWork = objDefaultValue
        End If

        Return strWork
    End Function
    '----------------------------------------------------------------------------
    Public Function GetMyStr_forNumeric_少数桁消込(
        ByVal objValue As Object,
        Optional ByVal strFormat As String = "#,##0.00000",
        Optional ByVal objDefaultValue As Object = ""
    ) As Object

        ' Formats with five fixed decimals, then trims trailing zeros and a dangling point: 1234.5
        ' gives "1,234.50000", then "1,234.5"; 12 gives "12.00000", then "12.", then "12".
        Dim objResult = GetMyStr_forNumeric(objValue, strFormat, objDefaultValue)
        ' When the formatted result equals the default (empty or DBNull), it is returned as is
        ' with no trimming.
        If Not IsNullOrEmptyOrDBNull(objResult) Then
            Dim strWork As String = CType(objResult, String)
            Dim intPoint = strWork.LastIndexOf(".")
            If intPoint > 0 Then
                Dim intZero = strWork.LastIndexOf("0")
                ' Removes a character only while the last "0" is both after the decimal point and
                ' the final character, so zeros in the integer part such as "1,200" are never
                ' touched.
                While intPoint < intZero AndAlso intZero = strWork.Length - 1
                    strWork = strWork.Substring(0, strWork.Length - 1)
                    intZero = strWork.LastIndexOf("0")
                End While
            End If
            ' Handles a value whose decimals were all zeros, leaving no bare trailing point.
            If strWork.EndsWith(".") Then
                strWork = strWork.Substring(0, strWork.Length - 1)
            End If
            objResult = strWork
        End If
        Return objResult

    End Function
    '----------------------------------------------------------------------------
    Public Function GetMyStr_forNumeric(
        ByVal objValue As Object,
        Optional ByVal strFormat As String = "#,##0",
        Optional ByVal objDefaultValue As Object = ""
    ) As Object

        ' Same type dispatch as GetMyStr_forPercent, but with a thousands-separated integer format
        ' by default. Custom formats round, so 1234.5 with "#,##0" gives "1,235".
        Dim strWork As Object = Nothing

        If IsDBNull(objValue) Then
            Return objDefaultValue
        ElseIf TypeOf objValue Is Decimal Then
            strWork = CType(objValue, Decimal).ToString(strFormat)
        ElseIf TypeOf objValue Is Double OrElse TypeOf objValue Is Single Then
            strWork = CType(objValue, Double).ToString(strFormat)
        ElseIf TypeOf objValue Is Integer OrElse TypeOf objValue Is Long Then
            strWork = CType(objValue, Long).ToString(strFormat)
        ElseIf IsNumeric(objValue.ToString) Then
            ' Text input goes through Decimal.Parse under the current culture, so "1,234.5" keeps
            ' full decimal precision before formatting.
            strWork = Decimal.Parse(objValue.ToString).ToString(strFormat)
        Else
            strWork = objDefaultValue
        End If

        Return strWork
    End Function
    '----------------------------------------------------------------------------
    Public Function GetMyStr_forDate(
        ByVal objStrValue As Object,
        Optional ByVal strFormat As String = "yyyy/MM/dd",
        Optional ByVal objDefaultValue As Object = ""
    ) As Object

        ' Turns a DateTime or date-like text into a formatted string. In the default format the
        ' "/" is replaced by the current culture's date separator.
        Dim strWork As Object = Nothing

        If IsNullOrEmptyOrDBNull(objStrValue) Then
            Return objDefaultValue
        ElseIf TypeOf objStrValue Is DateTime Then
            Dim dtmWork As DateTime = CType(objStrValue, DateTime)
            ' Nothing for a DateTime is DateTime.MinValue, so an unset date yields the default
            ' instead of "0001/01/01".
            If dtmWork <> Nothing Then
                strWork = dtmWork.ToString(strFormat)
            Else
                strWork = objDefaultValue
            End If
            Return strWork
        Else
            Dim strWork2 As String = objStrValue.ToString
            ' Text is checked with IsDate before parsing, so "2017-12-01" gives "2017/12/01" and
            ' "abc" gives the default.
            If IsDate(strWork2) Then
                strWork = Date.Parse(strWork2).ToString(strFormat)
            Else
                strWork = objDefaultValue
            End If
        End If

        Return strWork
    End Function
    '----------------------------------------------------------------------------
    Public Function GetMyStr(
        ByVal objStrValue As Object,
        Optional ByVal strDefaultValue As String = ""
    ) As String

        ' Numbers and non-MinValue dates are never treated as empty, so 0 returns "0", not the
        ' default.
        If IsNullOrEmptyOrDBNull(objStrValue) Then
            Return strDefaultValue
        Else
            Return objStrValue.ToString
        End If

    End Function
    '-----------------------------------------------------------------------------
    '数値用変換関数
    '-----------------------------------------------------------------------------
    Public Function GetMyVal(
        ByVal objNumString As Object
    ) As Decimal
        'パーセントは少数に変換  1％→.01
        '通貨やコンマは削除  1,000.00→1000.00

        If IsNullOrEmptyOrDBNull(objNumString) Then
            ' Every input that cannot be read as a number returns 0, so callers cannot tell bad
            ' input from a real zero.
            Return 0
        ElseIf String.IsNullOrEmpty(CType(objNumString, String)) Then
            Return 0
        Else
            objNumString = objNumString.ToString
            ' Full-width digits and symbols become half-width first, so "１，０００" is cleaned as
            ' "1,000".
            objNumString = StrConv(CType(objNumString, String), VbStrConv.Narrow)
            'コンマは削除
            objNumString = objNumString.Replace("\", "") '日本円通貨記号
            objNumString = objNumString.Replace(",", "") '桁区切り
            objNumString = objNumString.Replace("""", "") 'ダブルクォテーション
            ' Input made only of stripped characters, such as ",", ends here as 0.
            If objNumString.ToString.Length = 0 Then Return 0
            'パーセントがあったら
            Dim intPercentIndex As Integer = objNumString.IndexOf("%")
            ' Everything from the first "%" onward is dropped and the rest is divided by 100, so
            ' "12.5%" gives 0.125.
            If intPercentIndex >= 0 Then
                objNumString = objNumString.Substring(0, intPercentIndex)
                If IsNumeric(objNumString) Then
                    ' The division runs in Double before converting to Decimal, so the result has
                    ' Double precision.
                    Return CDec(CDbl(objNumString) / 100)
                Else
                    Return 0
                End If
            Else
                If IsNumeric(objNumString) Then
                    ' After cleaning, "1,000.00" has become "1000.00" and returns 1000.
                    Return CDec(CDbl(objNumString))
                Else
                    Return 0
                End If
            End If
        End If
    End Function
    '------------------------------------------------------------------------------
    '日付用変換関数      20171201　→ DateTime 2017/12/01
    '------------------------------------------------------------------------------
    Public Function GetMyDate(
        ByVal objDateValue As Object
    ) As DateTime
        ' Starts as DateTime.MinValue; that value is returned whenever nothing below produces a
        ' date.
        Dim dtmWork As DateTime = Nothing
        If Not IsDBNull(objDateValue) AndAlso Not String.IsNullOrEmpty(objDateValue) AndAlso objDateValue.ToString.Length > 0 Then
            ' Full dates that IsDate recognises are parsed directly; only other text reaches the
            ' slash-split rules below.
            If IsDate(objDateValue) Then
                dtmWork = Date.Parse(CType(objDateValue, String))
            Else
                '8-2 入出金請求書データ　納期に"070202"と入るパターン
                Dim bolNumCheckFlag As Boolean
                ' The remaining text is split on "/" and read by part count: three parts as y/m/d,
                ' two as m/d, one as a packed number.
                Dim ArrWork() As String = objDateValue.ToString.Split(CType("/", Char))
                If ArrWork IsNot Nothing Then
                    bolNumCheckFlag = True
                    ' Any non-numeric part disables all the rules below, leaving MinValue.
                    For i As Integer = 0 To UBound(ArrWork)
                        If Not IsNumeric(ArrWork(i)) Then
                            bolNumCheckFlag = False
                        End If
                    Next
                    If bolNumCheckFlag Then
                        Dim intYear, intMonth, intDay As Integer
                        ' Three parts: a year under 100 is placed in the 2000s, so "07/02/02"
                        ' becomes 2007/02/02.
                        If UBound(ArrWork) = 2 Then
                            If Integer.Parse(ArrWork(0)) < 100 Then
                                ArrWork(0) = (Integer.Parse(ArrWork(0)) + 2000).ToString
                            End If
                            ' A year above 9999, month above 12 or day above 31 yields MinValue.
                            ' Smaller out-of-range values are passed on to DateSerial, which rolls
                            ' them into neighbouring months.
                            If Integer.Parse(ArrWork(0)) > 9999 Or Integer.Parse(ArrWork(1)) > 12 Or Integer.Parse(ArrWork(2)) > 31 Then
                                dtmWork = Nothing
                            Else
                                dtmWork = DateSerial(Integer.Parse(ArrWork(0)), Integer.Parse(ArrWork(1)), Integer.Parse(ArrWork(2)))
                            End If
                        ElseIf UBound(ArrWork) = 1 Then
                            intMonth = Integer.Parse(ArrWork(0))
                            intDay = Integer.Parse(ArrWork(1))
                            ' Two parts are month/day, and the year is chosen so the date is not
                            ' in an earlier month: in November, "2/10" becomes February 10 of next
                            ' year, while "12/10" stays in this year.
                            intYear = CInt(IIf((intMonth >= Date.Today.Month), Date.Today.Year, Date.Today.Year + 1))
                            dtmWork = DateSerial(intYear, intMonth, intDay)
                        ElseIf UBound(ArrWork) = 0 Then
                            ' One part is read as a packed year-month-day number: "070202" is
                            ' 70202, giving year 7, month 2, day 2 for DateSerial. "1225" gives
                            ' year 0, month 12, day 25.
                            intYear = CInt(GetMyRoundDown(CDec(Integer.Parse(ArrWork(0)) / 10000), 0))
                            intMonth = CInt(GetMyRoundDown(CDec((Integer.Parse(ArrWork(0)) Mod 10000) / 100), 0))
                            intDay = Integer.Parse(ArrWork(0)) Mod 100
                            ' A number of two digits or fewer, such as "15", has month 0 and takes
                            ' the current month.
                            If intMonth = 0 Then
                                intMonth = Date.Today.Month
                            End If
                            ' Without a year, a fiscal-style window is used: in January to March,
                            ' months 10 to 12 belong to last year; in October to December, months
                            ' 1 to 3 belong to next year; otherwise the current year.
                            If intYear = 0 Then
                                If Date.Today.Month <= 3 Then
                                    intYear = CInt(IIf((intMonth >= 10), Date.Today.Year - 1, Date.Today.Year))
                                ElseIf Date.Today.Month >= 10 Then
                                    intYear = CInt(IIf((intMonth <= 3), Date.Today.Year + 1, Date.Today.Year))
                                Else
                                    intYear = Date.Today.Year
                                End If
                            End If
                            dtmWork = DateSerial(intYear, intMonth, intDay)
                        End If
                    End If
                End If
            End If
        End If
        Return dtmWork
    End Function
    '------------------------------------------------------------------------------
    '指定項目文字列→コード数値への変換関数
    '------------------------------------------------------------------------------
    Public Function GetMyCode(
        ByVal objItemText As Object, Optional ByVal strKugiri As String = ":"
    ) As Integer
        ' Reads the leading number of a "code:label" item, so "12:Tokyo" gives 12. A missing
        ' separator, a separator at the very start, or empty input gives 0.
        Dim intWork As Integer = 0
        If Not IsNullOrEmptyOrDBNull(objItemText) Then
            Dim intIndex As Integer = objItemText.ToString.IndexOf(strKugiri)
            If intIndex > 0 Then
                ' Goes through GetMyVal, so full-width digits and commas in the code part are
                ' accepted; CInt then rounds to an Integer.
                intWork = CInt(GetMyVal(objItemText.ToString.Substring(0, intIndex)))
            End If
        End If
        Return intWork
    End Function
    '------------------------------------------------------------------------------
    '四捨五入（文字列対応）
    '------------------------------------------------------------------------------
    Public Function GetMyRound(
        ByVal 変換数値 As Decimal,
        ByVal 有効桁数 As Decimal
    ) As Decimal

        ' Rounds half away from zero at 10^digits: 2.345 with 2 digits is scaled to 234.5, floored
        ' after adding 0.5 to 235, giving 2.35. Negative digit counts round to tens and beyond:
        ' 1234 with -1 gives 1230.
        Dim decWork As Decimal = CType(Math.Pow(10, CType(有効桁数, Double)), Decimal)
        If 変換数値 > 0 Then
            Return CType(Math.Floor(CType(変換数値 * decWork, Double) + 0.5) / CType(decWork, Double), Decimal)
        Else
            ' The negative branch mirrors the positive one, so -2.345 becomes ceiling(-234.5 -
            ' 0.5) = -235, giving -2.35.
            Return CType(Math.Ceiling(CType(変換数値 * decWork, Double) - 0.5) / CType(decWork, Double), Decimal)
        End If
    End Function
    '-----------------------------------------------------------------------------
    '切り捨て
    '-----------------------------------------------------------------------------
    Public Function GetMyRoundDown(
        ByVal 変換数値 As Decimal,
        ByVal 有効桁数 As Decimal
    ) As Decimal

        ' Truncates toward zero in Decimal arithmetic: 1.239 with 2 digits gives 1.23 and -1.239
        ' gives -1.23. GetMyDate uses it with 0 digits as integer truncation.
        Dim decWork As Decimal = CType(Math.Pow(10, CType(有効桁数, Double)), Decimal)

        If 変換数値 > 0 Then
            Return Math.Floor(変換数値 * decWork) / decWork
        Else
            Return Math.Ceiling(変換数値 * decWork) / decWork
        End If
    End Function
    '-----------------------------------------------------------------------------
    '切り上げ（文字列対応）
    '-----------------------------------------------------------------------------
    Public Function GetMyRoundUp(
        ByVal 変換数値 As Decimal,
        ByVal 有効桁数 As Decimal
    ) As Decimal

        ' Rounds away from zero: 1.231 with 2 digits gives 1.24 and -1.231 gives -1.24. Zero stays
        ' zero in either branch.
        Dim decWork As Decimal = CType(Math.Pow(10, CType(有効桁数, Double)), Decimal)

        If 変換数値 > 0 Then
            Return Math.Ceiling(変換数値 * decWork) / decWork
        Else
            Return Math.Floor(変換数値 * decWork) / decWork
        End If

    End Function
    '----------------------------------------------------------------------------
    Public Function IsNullOrEmptyOrDBNull(
        ByVal objValue As Object
    ) As Boolean

        ' Starts as True, so DBNull, Nothing and "" all report empty; only the branches below
        ' clear it.
        Dim blWorkFlag As Boolean = True

        If IsDBNull(objValue) Then Return blWorkFlag

        ' Numeric values are never empty, including 0.
        If TypeOf objValue Is Decimal OrElse TypeOf objValue Is Integer OrElse TypeOf objValue Is Long OrElse TypeOf objValue Is Single OrElse TypeOf objValue Is Double Then
            blWorkFlag = False
        ElseIf TypeOf objValue Is DateTime Then
            ' A DateTime is empty only when it equals DateTime.MinValue.
            If objValue <> Nothing Then
                blWorkFlag = False
            End If
        ElseIf objValue <> Nothing AndAlso Not String.IsNullOrEmpty(CType(objValue, String)) Then
            blWorkFlag = False
        End If

        Return blWorkFlag
    End Function
    '----------------------------------------------------------------------------
    Public Sub MyFormAction_KeyPress_NoBeep(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'Enter,Escキーの場合ビープ音ならないようする処理
        If e.KeyChar = ChrW(Keys.Enter) OrElse e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True
    End Sub
    '-----------------------------------------------------------------------------
    'ファイル選択ダイアログ
    '-----------------------------------------------------------------------------
    Public Function Dialog_OpenFile(
        ByVal strDefaultFileName As String,
        Optional ByVal strExt As String = "*.csv"
    ) As String
        'ファイル選択ダイアログの作成
        Dim ofd As New OpenFileDialog()
        'デフォルトの「デスクトップ」
        Dim strSpecialFolderPath As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        ' Returns the chosen path, or "" when the user cancels or an exception is shown.
        Dim strBaseDir As String
        Dim strFileName As String
        Dim strWork As String = ""
        Try
            ' A default path is split into folder and file name for the dialog. A blank default
            ' opens on the desktop. A default of Nothing fails on Trim inside the Try and ends as
            ' an error message with "" returned.
            If strDefaultFileName.Trim <> "" Then
                ' For a bare file name with no folder, GetDirectoryName returns "", and the dialog
                ' falls back to its own starting folder.
                strBaseDir = System.IO.Path.GetDirectoryName(strDefaultFileName)
                strFileName = System.IO.Path.GetFileName(strDefaultFileName)
            Else
                strBaseDir = strSpecialFolderPath
                strFileName = ""
            End If
            'デフォルトの表示ファイル
            ofd.FileName = strFileName
            'デフォルトの表示フォルダ
            ofd.InitialDirectory = strBaseDir
            '[ファイルの種類]に表示される選択肢の設定
            If strExt = "*.*" Then
                'すべてのファイル(*.*)のみ
                ofd.Filter = "すべてのファイル(*.*)|*.*"
                'デフォルトの[ファイルの種類]
                ofd.FilterIndex = 0
            Else
                ' For "*.csv" the filter lists "*.csvファイル(*.csv)" followed by all files.
                ' FilterIndex is 1-based, so 1 selects the given extension.
                ofd.Filter = "" & strExt & "ファイル(" & strExt & ")|" & strExt & "|すべてのファイル(*.*)|*.*"
                'デフォルトの[ファイルの種類]
                ofd.FilterIndex = 1
            End If
            'タイトルを設定する
            ofd.Title = "開くファイルを選択してください"
            '前回開いたディレクトリを記憶する
            ofd.RestoreDirectory = True
            '[ファイル名]に存在しないファイルを指定した場合に警告メッセージを表示する
            ofd.CheckFileExists = True
            '[ファイル名]に存在しないフォルダが指定されたときに警告を表示する
            ofd.CheckPathExists = True
            'ファイル複数指定の有無
            ofd.Multiselect = False
            'ダイアログを表示する

            If ofd.ShowDialog() = DialogResult.OK Then
                strWork = ofd.FileName
            Else
                strWork = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー")
        Finally
            ' The dialog is disposed on every path, including after an error.
            ofd.Dispose()
        End Try
        Return strWork
    End Function
    '----------------------------------------------------------------------
    'ファイル保存ダイアログ
    '----------------------------------------------------------------------
    Public Function Dialog_SaveFile(
    ByVal strDefaultFileName As String,
    Optional ByVal strExt As String = "*.csv"
   ) As String
        ' Mirrors Dialog_OpenFile but for saving: the same default-path splitting, filter building
        ' and "" result on cancel or error.
        Dim strWork As String = ""
        'ファイル保存ダイアログの作成
        Dim ofd As New SaveFileDialog()
        'デフォルトの「デスクトップ」
        Dim strSpecialFolderPath As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        Dim strBaseDir As String
        Dim strFileName As String
        Try
            If strDefaultFileName.Trim <> "" Then
                strBaseDir = System.IO.Path.GetDirectoryName(strDefaultFileName)
                strFileName = System.IO.Path.GetFileName(strDefaultFileName)
            Else
                strBaseDir = strSpecialFolderPath
                strFileName = ""
            End If

            'デフォルトの表示ファイル
            ofd.FileName = strFileName
            'デフォルトの表示フォルダ
            ofd.InitialDirectory = strBaseDir
            '指定された拡張子を、保存時に自動的に拡張子に付ける
            ofd.AddExtension = True
            '[ファイルの種類]に表示される選択肢の設定
            If strExt = "*.*" Then
                'すべてのファイル(*.*)のみ
                ofd.Filter = "すべてのファイル(*.*)|*.*"
                'デフォルトの[ファイルの種類]
                ofd.FilterIndex = 0
            Else
                ' Same filter layout as the open dialog. AddExtension appends the selected type's
                ' extension when the user types a name without one.
                ofd.Filter = "" & strExt & "ファイル(" & strExt & ")|" & strExt & "|すべてのファイル(*.*)|*.*"
                'デフォルトの[ファイルの種類]
                ofd.FilterIndex = 1
            End If
            'タイトルを設定する
            ofd.Title = "保存先のファイルを選択してください"
            '前回開いたディレクトリを記憶する
            ofd.RestoreDirectory = True
            '既に存在するファイル名を指定した場合に警告メッセージを表示する
            ofd.OverwritePrompt = True
            '存在しないフォルダが指定されたときに警告を表示する
            ofd.CheckPathExists = True

            'ダイアログを表示する
            If ofd.ShowDialog() = DialogResult.OK Then
                strWork = ofd.FileName
            Else
                strWork = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー")
        Finally
            ' Disposed in Finally, whether the dialog succeeds, is cancelled or fails.
            ofd.Dispose()
        End Try
        Return strWork
    End Function
    '----------------------------------------------------------------------
    Public Function Dialog_Folder(ByVal strDefaultPathName As String) As String
        ' Returns the chosen folder, or "" on cancel or error.
        Dim strWork As String = ""
        'フォルダ選択ダイアログの作成
        Dim fbd As New FolderBrowserDialog
        Try
            'ダイアログボックスに表示する説明テキストを指定する
            fbd.Description = "フォルダを指定してください。"
            'ルートとなるフォルダを指定する
            fbd.RootFolder = Environment.SpecialFolder.Desktop
            '初期選択するフォルダを指定する
            If IO.Directory.Exists(strDefaultPathName) Then
                ' Only an existing folder is preselected; any other value, including "", falls
                ' back to the desktop.
                fbd.SelectedPath = strDefaultPathName
            Else
                'デフォルトのパス
                fbd.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            End If

            'ユーザーが新しいフォルダを作成できるようにする
            'デフォルトでTrue
            fbd.ShowNewFolderButton = True
            'ダイアログを表示する
            If fbd.ShowDialog() = DialogResult.OK Then
                strWork = fbd.SelectedPath
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー")
        Finally
            fbd.Dispose()
        End Try
        Return strWork
    End Function
    '---------------------------------------------------
    Public Function EncryptString(ByVal str As String, ByVal key As String) As String
        'UTF-8バイト配列を取得する
        Dim bytesData As Byte() = System.Text.Encoding.UTF8.GetBytes(str)

        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()

        ' The key text's UTF-8 bytes are fitted to the DES key and IV sizes by ResizeBytesArray.
        ' Both come from the same bytes, so DecryptString must derive them the same way to read
        ' the output.
        Dim bytesKey As Byte() = System.Text.Encoding.UTF8.GetBytes(key)
        'キーとIV（InitializationVector）を設定
        'DESの場合、キーは64bit、IVは8byte必要
        des.Key = ResizeBytesArray(bytesKey, des.Key.Length)
        des.IV = ResizeBytesArray(bytesKey, des.IV.Length)

        'ICryptoTransform作成
        Dim encryptor As System.Security.Cryptography.ICryptoTransform =
            des.CreateEncryptor()

        'MemoryStream作成
        Dim msEncrypt As New System.IO.MemoryStream()

        'CryptoStreamオブジェクトの作成
        Dim csEncrypt As New System.Security.Cryptography.CryptoStream(
            msEncrypt, encryptor, System.Security.Cryptography.CryptoStreamMode.Write)

        '書き込み
        csEncrypt.Write(bytesData, 0, bytesData.Length)
        ' Writes the padded final block into the memory stream; reading the buffer before this
        ' would miss the last block.
        csEncrypt.FlushFinalBlock()

        ' The bytes are taken before the streams are closed, then returned as Base64 text.
        Dim bytesEncrypt As Byte() = msEncrypt.ToArray()

        ' The CryptoStream is closed before the MemoryStream it writes into.
        csEncrypt.Close()
        msEncrypt.Close()

        '暗号化された文字列を返す
        Return System.Convert.ToBase64String(bytesEncrypt)
    End Function
    '----------------------------------------------
    '復号化関数（文字列を先に暗号化して保存している場合用）
    '----------------------------------------------
    Public Function DecryptString(ByVal str As String, ByVal key As String) As String

        ' An empty input returns "" without decoding, so an unset stored value round-trips as
        ' empty.
        If str = "" Then
            Return ""
        End If

        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()

        ' The key and IV must be derived exactly as in EncryptString, or the Base64 data cannot be
        ' read back.
        Dim bytesKey As Byte() = System.Text.Encoding.UTF8.GetBytes(key)
        'キーとIV（InitializationVector）を設定
        'DESの場合、キーは64bit、IVは8byte必要
        des.Key = ResizeBytesArray(bytesKey, des.Key.Length)
        ' The IV is built from the same key bytes, fitted to the IV length.
        des.IV = ResizeBytesArray(bytesKey, des.IV.Length)

        '文字列をDecode
        Dim bytesEncrypt As Byte() = System.Convert.FromBase64String(str)

        'MemoryStream作成
        Dim msDecrypt As New System.IO.MemoryStream(bytesEncrypt)

        'ICryptoTransform作成
        Dim decryptor As System.Security.Cryptography.ICryptoTransform =
            des.CreateDecryptor()

        'CryptoStreamオブジェクトの作成
        Dim csDecrypt As New System.Security.Cryptography.CryptoStream(
            msDecrypt, decryptor, System.Security.Cryptography.CryptoStreamMode.Read)

        'Readを使用して読み込む
        Dim sr As New System.IO.StreamReader(csDecrypt, System.Text.Encoding.UTF8)
        ' Reads the decrypted bytes as UTF-8, matching the encoding EncryptString used.
        Dim decryptData As String = sr.ReadToEnd()

        ' Readers are closed from the outermost inwards: StreamReader, then CryptoStream, then
        ' MemoryStream.
        sr.Close()
        csDecrypt.Close()
        msDecrypt.Close()

        ' Returns the plain text recovered from the Base64 input.
        Return decryptData
    End Function
    ''' <summary>
    ''' 必要な長さのbyte配列にする
    ''' </summary>
    ''' <param name="bytes">もとのbyte配列</param>
    ''' <param name="newSize">必要な長さ</param>
    ''' <returns>調節されたbyte配列</returns>
    Private Function ResizeBytesArray(ByVal bytes As Byte(), ByVal newSize As Integer) As Byte()
        '新しいbyte配列を作る
        Dim newBytes As Byte() = New Byte(newSize - 1) {}
        ' A shorter source is copied to the front and the rest stays zero; an equal-length source
        ' is copied as is.
        If bytes.Length <= newSize Then
            'newBytesの初期値は0なので、bytesが短い時は後ろに0を付け足す形になる
            For i As Integer = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next i
        Else
            '指定した長さより長い時は、ビットごとのXORを計算する
            Dim j As Integer = 0
            For i As Integer = 0 To bytes.Length - 1
                ' A longer source is folded by XOR, wrapping around: with a 10-byte key and size
                ' 8, bytes 8 and 9 are XORed into positions 0 and 1.
                newBytes(j) = CByte(newBytes(j) Xor bytes(i))
                j += 1
                ' The index wraps back to 0, so every source byte affects the result however long
                ' the key is.
                If j >= newBytes.Length Then
                    j = 0
                End If
            Next i
        End If
        ' Always exactly newSize bytes long, as DES requires.
        Return newBytes
    End Function
    '   半角文字１　全角文字２
    '============================================================================
    'バイト数を返す
    Public Function LenB(ByVal objTarget As Object) As Integer
        ' Counts bytes in Shift_JIS, where half-width characters take 1 byte and full-width take
        ' 2, so "ABあ" gives 4. Empty and DBNull give 0.
        Dim intWork As Integer = 0
        If Not IsNullOrEmptyOrDBNull(objTarget) Then
            intWork = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(objTarget.ToString)
        End If
        Return intWork
    End Function
    '---------------------------------------------------------------------------------------------
    'InvoiceNoの文字を調整する
    '---------------------------------------------------------------------------------------------
    Public Function AdjustMojiLength(ByVal objBeforeMojiStr As Object, ByVal intMaxByteLength As Integer,
                                 Optional ByVal blHenkanKyoseiFlag As Boolean = False,
                                 Optional ByVal blConvNarrowFlag As Boolean = True,
                                 Optional ByVal blCorpKigouFlag As Boolean = False) As String
        ' Shortens text to a Shift_JIS byte limit in stages, returning as soon as it fits:
        ' company-form abbreviation, then half-width conversion, then trimming from the end.
        Dim strBeforeMojiStr As String = ""
        Try
            If Not IsNullOrEmptyOrDBNull(objBeforeMojiStr) Then
                strBeforeMojiStr = objBeforeMojiStr.ToString
                ' Text already within the limit is returned unchanged unless blHenkanKyoseiFlag
                ' forces the steps to run.
                If LenB(strBeforeMojiStr) > intMaxByteLength OrElse blHenkanKyoseiFlag Then
                    '会社形態記号を置換
                    If blCorpKigouFlag Then
                        ' With a 10-byte limit, "株式会社テスト" (14 bytes) becomes "(株)テスト" (10 bytes)
                        ' here and returns at once.
                        strBeforeMojiStr = strBeforeMojiStr.Replace("株式会社", "(株)")
                        strBeforeMojiStr = strBeforeMojiStr.Replace("有限会社", "(有)")
                        strBeforeMojiStr = strBeforeMojiStr.Replace("合資会社", "(合)")
                        If LenB(strBeforeMojiStr) <= intMaxByteLength Then
                            Return strBeforeMojiStr
                        End If
                    End If
                    '全角文字を半角に変換
                    If blConvNarrowFlag Then
                        ' Without the abbreviation step, the same text becomes "株式会社ﾃｽﾄ" (11
                        ' bytes): kana narrow to 1 byte each, while kanji stay 2 bytes.
                        strBeforeMojiStr = StrConv(strBeforeMojiStr, VbStrConv.Narrow)
                        If LenB(strBeforeMojiStr) <= intMaxByteLength Then
                            Return strBeforeMojiStr
                        End If
                    End If
                    '1文字ずつ削る
                    While LenB(strBeforeMojiStr) > intMaxByteLength
                        ' Drops one character at a time until the byte count fits, so the example
                        ' above ends as "株式会社ﾃｽ" at 10 bytes.
                        strBeforeMojiStr = strBeforeMojiStr.Substring(0, strBeforeMojiStr.Length - 1)
                    End While
                End If
            Else
                strBeforeMojiStr = ""
            End If
        Catch ex As Exception
            ' An error is shown in a message box, and whatever has been built so far is still
            ' returned.
            MessageBox.Show(ex.Message, "[AdjustMojiLength]エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return strBeforeMojiStr
    End Function
    '----------------------------------------------------------------------
    Public Function GetProcessRunedNow(ByVal strProcessName As String) As Integer
        '現在起動中のプロセス（ここではプロセス名がstrProcessNameのもの）を列挙する
        Dim intProcessCnt As Integer = 0
        ' Takes a snapshot of all running processes and counts those whose name matches.
        Dim ps As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcesses()
        For Each p As System.Diagnostics.Process In ps
            ' A process that has ended since the list was taken has no name to read: it is passed over.
            Try
                ' The match ignores case. When called with this program's own process name, the
                ' count includes the calling process.
                If System.String.Compare(p.ProcessName, strProcessName, True) = 0 Then
                    intProcessCnt += 1
                End If
            Catch ex As InvalidOperationException
            End Try
        Next
        Return intProcessCnt
    End Function
End Module
