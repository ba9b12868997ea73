' Main window that restores saved settings into its controls, runs an invoice-number search, a
' database build and an Excel check through worker objects, and handles license entry. On load the
' controls are filled from SetteiInfo and the license state is shown; two seconds after the form
' is shown, a one-shot timer creates the shared InvoiceXML object and has it read its data. Each
' long-running button swaps its caption between a start text and a cancel text, so one button both
' starts a job and, clicked again while the job runs, offers to set that worker's blCancelFlag.
' After the database or Excel job ends without an exception, the values it used are written back
' to SetteiInfo and saved, so they reappear on the next load.
Imports System.ComponentModel

''' <summary>
''' Besides the event handlers, the class holds the start and cancel captions. Its helpers move the
''' prefecture checkboxes to and from a list of integer codes 1 to 47.
''' </summary>
Public Class FrmMain
    ''' <summary>
    ''' True only while FrmMain_Load runs; the Finally block there resets it, so it is False at
    ''' every other time.
    ''' </summary>
    Private blFormLoadNowFlag As Boolean = False

    ''' <summary>
    ''' The start caption also becomes the window title on load, so editing it changes both.
    ''' </summary>
    Private strCaption_Search_InvoiceNo_Start As String = "インボイス番号の検索"
    ''' <summary>
    ''' The click handler compares the button's current text with this value to choose between
    ''' starting and cancelling, so assignment and comparison must keep using this field.
    ''' </summary>
    Private strCaption_Search_InvoiceNo_Cancel As String = "キャンセル"

    ''' <summary>
    ''' Same start/cancel caption pair as the search, used by BtnMakeDataBase_Click for the same
    ''' text comparison.
    ''' </summary>
    Private strCaption_MakeDataBase_Start As String = "データベース作成開始"
    Private strCaption_MakeDataBase_Cancel As String = "キャンセル"

    ''' <summary>
    ''' The line break puts the caption on two lines of the button; only the cancel caption is
    ''' compared, so changing this one is harmless.
    ''' </summary>
    Private strCaption_CheckExcel_Start As String = "エクセル" & vbCrLf & "チェック開始"
    Private strCaption_CheckExcel_Cancel As String = "キャンセル"

    ''' <summary>
    ''' Disposing after the close releases the form and its controls at once instead of waiting for
    ''' the owner to do it.
    ''' </summary>
    Private Sub FrmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        '非表示から閉じる場合は、ディスポーズで閉じる
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Runs for keys pressed on any child control because Load sets KeyPreview; Enter, Left, Up,
    ''' End and Escape are remapped into focus moves.
    ''' </summary>
    Private Sub FrmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles Me.KeyDown
        ' Assigned from the active control's name but never read afterwards.
        Dim strActiveControlName As String

        ' Enter acts like Tab on every control except a DataGridView, where Enter keeps its own
        ' meaning inside the grid.
        If e.KeyCode = Keys.Enter AndAlso TypeOf Me.ActiveControl IsNot DataGridView Then
            '以下の場合に、エンターキーをタブキーのように検索。データグリッドの場合は、利かせると駄目
            'ボタン
            'テキスト
            'ラベル（テキスト）
            'コンボボックス
            'チェックボックス等
            strActiveControlName = Me.ActiveControl.Name
            ' Passing Not e.Shift means Enter moves to the next control and Shift+Enter moves to
            ' the previous one.
            Call ProcessTabKey(Not e.Shift)

            ' Marking the key handled stops the focused control from also acting on Enter, for
            ' example a button firing its click.
            e.Handled = True
            Exit Sub
        End If
        ' Ctrl+Shift+Home is left alone so the focused control handles it normally. Because And
        ' does not short-circuit, all three tests are always evaluated.
        If e.KeyCode = Keys.Home And e.Control And e.Shift Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Left Or e.KeyCode = Keys.Up Then
            ' In a text box, Left or Up leaves the box only when the caret is at position 0, so
            ' moving the caret within the text still works.
            If TypeOf Me.ActiveControl Is TextBox Then
                'テキストボックス上での操作なら、カーソルの位置を見て　処理する
                If CType(Me.ActiveControl, TextBox).SelectionStart = 0 Then
                    ' e.Shift is normally False here, so ProcessTabKey(False) moves focus to the
                    ' previous control; holding Shift moves it forward instead.
                    Call ProcessTabKey(e.Shift)
                    e.Handled = True
                End If
                ' When the caret is not at 0, the key is not handled and the text box moves its
                ' caret as usual.
                Exit Sub
            ElseIf TypeOf Me.ActiveControl Is ListView Then
                'リストビュー上なら　無効
            ElseIf TypeOf Me.ActiveControl Is DataGridView Then
                'データグリッド上なら　無効
            Else
                ' For any other control type, such as a button or a combo box, Left and Up always
                ' move focus back one control.
                Call ProcessTabKey(e.Shift)
                e.Handled = True
            End If

        ElseIf e.KeyCode = Keys.End Or e.KeyCode = Keys.Escape Then
            'フォームのどこからでも「閉じる」ボタンにタブを移動
            BtnClose.Focus()
            ' End or Escape from anywhere sends focus to the close button without closing the
            ' form; pressing Enter there then clicks it.
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Every key press on the form or, through KeyPreview, on its controls is handed to the shared
    ''' helper.
    ''' </summary>
    Private Sub FrmMain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Call MyFormAction_KeyPress_NoBeep(e)
    End Sub

    ''' <summary>
    ''' Loads the version labels, the column lists, the saved settings, the license state and the
    ''' layout. Any exception shows a message and closes the form.
    ''' </summary>
    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Raised for the length of this handler; the Finally block always lowers it again.
            blFormLoadNowFlag = True
            Dim intTemp As Integer

            'キー処理をプレビューするようにする
            Me.Text = strCaption_Search_InvoiceNo_Start
            ' Without KeyPreview the form's KeyDown and KeyPress handlers would not see keys typed
            ' into child controls.
            Me.KeyPreview = True
            Dim asmb As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
            'アセンブリに関連づけられたTitle属性を取得する
            Dim aBiTitle As System.Reflection.AssemblyTitleAttribute = _
                CType(System.Attribute.GetCustomAttribute(asmb, _
                    GetType(System.Reflection.AssemblyTitleAttribute)), _
                    System.Reflection.AssemblyTitleAttribute)
            '著作権情報を取得する
            Dim aBiCopyright As System.Reflection.AssemblyCopyrightAttribute = _
                CType(System.Attribute.GetCustomAttribute(asmb, _
                    GetType(System.Reflection.AssemblyCopyrightAttribute)), _
                    System.Reflection.AssemblyCopyrightAttribute)
            '関連づけられたバージョン情報を取得する
            Dim fvi As System.Diagnostics.FileVersionInfo = _
                System.Diagnostics.FileVersionInfo.GetVersionInfo(asmb.Location)
            ' The version is read from the file version resource of the running executable, not
            ' from the assembly version.
            LblAssemblyTitle.Text = aBiTitle.Title
            LblAssemblyCopyright.Text = aBiCopyright.Copyright
            ' The minor and build parts are padded to two digits; a file version of 1.2.3 displays
            ' as "Version 1.02.03".
            LblAssemblyFileVersion.Text = "Version " & _
                fvi.FileMajorPart.ToString("0") & "." & _
                fvi.FileMinorPart.ToString("00") & "." & _
                fvi.FileBuildPart.ToString("00")

            ' Both column pickers offer the letters A to Z and must be filled before the saved
            ' column text is assigned to them below.
            Call SetCombobox_ColumnText(CmbColumnInfo_InvoiceNo)
            Call SetCombobox_ColumnText(CmbColumnInfo_Result_1)

            ' Restores the last saved settings; assigning a radio button's Checked here fires its
            ' CheckedChanged handler, which enables or disables the sheet-name boxes.
            With SetteiInfo
                TxtReadPath_インボイス登録番号_XML.Text = .strReadPath_インボイス登録番号_XML
                Call SetShoriKenList(.ArShoriKenList)
                TxtReadFile_CheckExcel_InvoiceNo.Text = .strReadFile_CheckExcel_InvoiceNo
                CmbColumnInfo_InvoiceNo.Text = .strColumnInfo_InvoiceNo
                CmbColumnInfo_Result_1.Text = .strColumnInfo_Result_1
                ' 1 means the named sheets are targeted and any other value means the default;
                ' this matches the 1 or 0 that BtnCheckExcel_Click saves.
                Select Case .intRdoSheetShiteiType
                    Case 1
                        RdoSheetShitei_Target.Checked = True
                    Case Else
                        RdoSheetShitei_Defalt.Checked = True
                End Select
                ' Only the first three saved sheet names are shown, one per text box; any further
                ' names are skipped.
                intTemp = 0
                For Each buf As String In .ArSheetShitei_SheetName
                    Select Case intTemp
                        Case 0
                            TxtSheetShitei_SheetName_0.Text = buf
                        Case 1
                            TxtSheetShitei_SheetName_1.Text = buf
                        Case 2
                            TxtSheetShitei_SheetName_2.Text = buf
                    End Select
                    intTemp += 1
                Next

            End With


            ' Runs after the settings are restored, because it reads the license fields and the
            ' trial end date from SetteiInfo.
            Call HyoujiLicenceInfo()

            ' The timer is stopped here so it can only start in FrmMain_Shown, after the form is
            ' on screen.
            With Timer1
                .Stop()
                .Enabled = False
            End With

            If blFormLoadNowFlag = True Then
                TxtLKey01.Text = "M7kqLTk/C6hJGjiwH9U2yA=="
                TxtLKey02.Text = "iwPMF3uYfGSKMONHFMzrxkkV424bET648Xt6Vu5qVBQ="
            End If

            ' Docking is set in code so that the tabs and the search result box fill their
            ' containers when the window is resized.
            Me.TabControl1.Dock = DockStyle.Fill
            Me.GrpSearchResult_Invoice.Dock = DockStyle.Fill
            Me.TxtSearchResult_Invoice.Dock = DockStyle.Fill
            ' Every job button starts with its start caption, which the click handlers later
            ' compare against their cancel caption.
            Me.BtnSearch_InvoiceNo.Text = strCaption_Search_InvoiceNo_Start
            Me.BtnMakeDataBase.Text = strCaption_MakeDataBase_Start
            Me.BtnCheckExcel.Text = strCaption_CheckExcel_Start
        Catch ex As Exception
            ' Any failure during load leaves the form unusable, so it closes right after the
            ' message is shown.
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        Finally
            ' Runs whether or not load succeeded, so the flag never stays True.
            blFormLoadNowFlag = False
        End Try
    End Sub

    ''' <summary>
    ''' Arms the one-shot timer so the data read in Timer1_Tick begins two seconds after the window
    ''' first appears.
    ''' </summary>
    Private Sub FrmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            With Timer1
                ' 2000 ms is the delay before the first and only Tick, because Tick stops the
                ' timer at once.
                .Interval = 2000
                .Enabled = True
                .Start()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Closing triggers FormClosed, which disposes the form.
    ''' </summary>
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Runs once: it stops the timer, then creates the shared InvoiceXML worker that the search and
    ''' database buttons use, and has it read its data.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            Me.Cursor = Cursors.WaitCursor

            With Timer1
                ' Stopping first keeps a second Tick from firing while the read below is still
                ' running.
                .Stop()
                .Enabled = False
            End With

            ' A new worker replaces any earlier one; the search and database handlers reach it
            ' through InvoiceXML.
            InvoiceXML = New ClsInvoiceXML
            With InvoiceXML
                .blCancelFlag = False

                ' The worker receives the status label so it can report progress there while it
                ' reads.
                Call .Read_InvoiceData(LblShoriMessage1)
            End With


        Catch ex As Exception
            ' A failed read is only reported; the form stays open.
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block restores the cursor even when the read throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shows the license or trial text and enables or disables the Excel check button. It is called
    ''' on load and again after a license key is saved.
    ''' </summary>
    Private Sub HyoujiLicenceInfo()
        Try
            Dim strInfo As String
            With SetteiInfo
                ' A flag value of 1 means licensed; any other value takes the trial branch.
                If .intLicenceFlag = 1 Then
                    'ライセンス登録が完了している場合
                    LblLicenceMemo_1.Text = "「" & .strライセンス登録会社名 & "」様にて、ライセンス登録されています。"

                Else
                    'ライセンス登録されていない場合
                    LblLicenceMemo_1.Text = "試用期間は、" & .dt試用期間_E.ToString("yyyy年 M月 d日") & " までとなっております。"
                    ' The comparison is strict, so on the last day of the trial the check stays
                    ' available and it is only disabled from the next day on.
                    If .dt試用期間_E < Date.Today Then
                        strInfo = "試用期間が終了したので、一部の機能が使えなくなります。"
                        LblShoriMessage1.Text = strInfo
                        MessageBox.Show(Me, strInfo, "試用期間終了", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Only the Excel check is blocked when the trial has ended; search and
                        ' database build stay enabled.
                        BtnCheckExcel.Enabled = False
                    Else
                        ' Re-enabling here lets the button recover if the trial end date is later
                        ' moved forward.
                        BtnCheckExcel.Enabled = True
                    End If

                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the combo box with the 26 column letters A to Z, replacing any items it already held.
    ''' </summary>
    Private Sub SetCombobox_ColumnText(ByRef targetComboBox As ComboBox)
        Dim strArrayColumnName() As String = Nothing
        Dim intStartNum As Integer = 0

        Try
            '列名を設定する
            ReDim strArrayColumnName(intStartNum)
            ' Asc("A") to Asc("Z") is 65 to 90, so the loop runs 26 times and adds one letter on
            ' each pass.
            For intRoopNum As Integer = Asc("A") To Asc("Z")
                ' Each pass grows the array by one slot while keeping earlier letters, so it ends
                ' with indexes 0 to 25 holding A to Z.
                ReDim Preserve strArrayColumnName(intStartNum)
                strArrayColumnName(intStartNum) = Chr(intRoopNum)
                intStartNum += 1
            Next

            'コンボボックスに設定
            With targetComboBox
                ' Clearing first means that calling this again does not add a second set of
                ' letters.
                .Items.Clear()
                .Items.AddRange(strArrayColumnName)
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Starts a search for the number typed in TxtSearch_InvoiceNo when the button shows its start
    ''' caption; while a search runs, the same button asks whether to cancel it.
    ''' </summary>
    Private Sub BtnSearch_InvoiceNo_Click(sender As Object, e As EventArgs) Handles BtnSearch_InvoiceNo.Click
        Dim intShoriTime_Start As Integer
        Dim intShoriTime_End As Integer
        Dim lngResult As Long
        Dim intLimtimeKankaku_min As Integer
        Dim decLimtimeKankaku_sec As Decimal
        Dim tpResult As New ClsInvoiceXML.tpInvoiceData
        Try
            ' The button's own caption serves as the running state: any text other than the cancel
            ' caption means no search is running.
            If BtnSearch_InvoiceNo.Text <> strCaption_Search_InvoiceNo_Cancel Then
                Try
                    '処理開始ここから
                    intShoriTime_Start = Environment.TickCount
                    Me.Cursor = Cursors.WaitCursor
                    ' From here on, a click that reaches this handler sees the cancel caption and
                    ' takes the cancel branch.
                    BtnSearch_InvoiceNo.Text = strCaption_Search_InvoiceNo_Cancel

                    LblShoriMessage1.Text = "初期処理中"
                    Me.TxtSearchResult_Invoice.Text = ""
                    ' DoEvents repaints the cleared result box and the status text before the
                    ' search blocks the UI thread.
                    System.Windows.Forms.Application.DoEvents()
                    With InvoiceXML
                        .blCancelFlag = False
                        ' A cancel click can only be processed during ActSearch if the message
                        ' loop is serviced while it runs; the cancel branch just sets blCancelFlag
                        ' for the worker to read.
                        lngResult = .ActSearch(LblShoriMessage1, tpResult, TxtSearch_InvoiceNo.Text)
                        ' Only a positive result fills the result box; zero or a negative value
                        ' leaves it empty, as cleared above.
                        If lngResult > 0 Then
                            '処理終了

                            With TxtSearchResult_Invoice
                                ' Six fields of the found record are written one per line: number,
                                ' category, registration date, expiry date, name and address.
                                .Text = tpResult.str適格請求書_登録番号 & vbCrLf
                                .Text &= tpResult.int適格請求書_事業者区分 & vbCrLf
                                .Text &= tpResult.str適格請求書_登録日 & vbCrLf
                                .Text &= tpResult.str適格請求書_失効日 & vbCrLf
                                .Text &= tpResult.str会社名 & vbCrLf
                                .Text &= tpResult.str住所 & vbCrLf
                            End With
                        End If
                    End With
                    '処理開始ここまで
                    '処理終了ここから
                    intShoriTime_End = Environment.TickCount
                    ' TickCount is in milliseconds, so dividing by 1000 gives seconds with a
                    ' fraction.
                    Dim decShoriTime_Sec As Decimal = (intShoriTime_End - intShoriTime_Start) / 1000
                    ' Whole minutes come from the truncated seconds; for example, 125.34 s gives
                    ' 125 \ 60 = 2 minutes.
                    intLimtimeKankaku_min = Fix(decShoriTime_Sec) \ 60 'パフォーマンスを上げる
                    ' The remainder keeps the fraction: 125.34 Mod 60 = 5.34, which displays as
                    ' "2分05.340秒".
                    decLimtimeKankaku_sec = decShoriTime_Sec Mod 60

                    LblShoriTime_Search.Text = "検索時間：" & intLimtimeKankaku_min.ToString("#,##0") & "分" & decLimtimeKankaku_sec.ToString("00.000") & "秒"
                    '処理終了ここまで
                Finally
                    ' The Finally block restores the start caption and the cursor and shows the
                    ' finish message even after a cancel or an exception. The outer Catch's error
                    ' message then follows it.
                    BtnSearch_InvoiceNo.Text = strCaption_Search_InvoiceNo_Start
                    Me.Cursor = Cursors.Default
                    MessageBox.Show("処理が終了しました。")
                End Try
            Else
                ' Cancel is the default button, so pressing Enter in this dialog does not stop the
                ' search.
                If MessageBox.Show("処理を中止しますか？", "中止の確認", MessageBoxButtons.OKCancel, _
                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.OK Then
                    ' Setting the flag only asks the worker to stop; the running call finishes and
                    ' the Finally block in the first click's handler resets the caption.
                    InvoiceXML.blCancelFlag = True
                End If
            End If
        Catch ex As Exception
            ' Catches errors from either branch, including any that escape the worker after the
            ' Finally block has run.
            MessageBox.Show(Me, ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a fixed web page in the default handler through the shell.
    ''' </summary>
    Private Sub LinkLabel_Kokuzei_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_Kokuzei.LinkClicked
        Try
            Dim PSI As New ProcessStartInfo

            With PSI

                ' UseShellExecute lets the shell pick the registered browser for a URL passed as
                ' FileName.
                .UseShellExecute = True
                .FileName = """https://www.invoice-kohyo.nta.go.jp/download/index.html"""
                .Verb = "Open"
                .Arguments = Nothing
                .CreateNoWindow = False

                'Errorを判定せずにキャッチ
                Try
                    ' A Win32Exception here, such as no handler registered for the URL, is
                    ' swallowed with no message; any other exception reaches the outer Catch.
                    Process.Start(PSI)
                Catch ex As Win32Exception
                End Try
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the worker's database for the checked prefecture codes after a confirmation; while
    ''' the build runs, the same button asks whether to cancel it.
    ''' </summary>
    Private Sub BtnMakeDataBase_Click(sender As Object, e As EventArgs) Handles BtnMakeDataBase.Click
        Dim intShoriTime_Start As Integer
        Dim intShoriTime_End As Integer
        Dim lngResult As Long
        Dim intLimtimeKankaku_min As Integer
        Dim decLimtimeKankaku_sec As Decimal
        Dim ArShoriKenList As New List(Of Integer)
        Try
            If BtnMakeDataBase.Text <> strCaption_MakeDataBase_Cancel Then
                ' Any answer other than OK leaves without changing anything.
                If MessageBox.Show("データベースの作成を開始しますか？", "開始確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then
                    Exit Sub
                End If

                ' The list is filled in ascending code order from the 47 checkboxes; an empty list
                ' stops before any work starts.
                Call GetShoriKenList(ArShoriKenList)
                If ArShoriKenList.Count = 0 Then
                    MessageBox.Show("対象となる都道府県を選択して下さい。", "処理中止", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                Try
                    '処理開始ここから
                    intShoriTime_Start = Environment.TickCount
                    ' Wait cursor, cancel caption, status text and DoEvents follow the same start
                    ' sequence as the search handler.
                    Me.Cursor = Cursors.WaitCursor
                    BtnMakeDataBase.Text = strCaption_MakeDataBase_Cancel

                    LblShoriMessage1.Text = "初期処理中"
                    Me.TxtSearchResult_Invoice.Text = ""
                    ' Lets the cleared search result and the status text paint before the build
                    ' blocks the UI thread.
                    System.Windows.Forms.Application.DoEvents()
                    With InvoiceXML
                        .blCancelFlag = False
                        ' The worker takes the folder text as typed; nothing here checks that the
                        ' folder exists.
                        .strReadPath_インボイス登録番号_XML = TxtReadPath_インボイス登録番号_XML.Text
                        ' The same List instance is later stored in SetteiInfo, so both objects
                        ' refer to one list.
                        .ArShoriKenList = ArShoriKenList
                        ' The status label is passed in so the worker can show its progress.
                        lngResult = .ActMakeInvoiceDataBase(LblShoriMessage1)
                        '取得件数を取得する
                    End With
                    '処理開始ここまで
                    '処理終了ここから
                    intShoriTime_End = Environment.TickCount
                    ' Same milliseconds to minutes and seconds split as in the search handler,
                    ' shown on the same time label with a different prefix.
                    Dim decShoriTime_Sec As Decimal = (intShoriTime_End - intShoriTime_Start) / 1000
                    intLimtimeKankaku_min = Fix(decShoriTime_Sec) \ 60 'パフォーマンスを上げる
                    decLimtimeKankaku_sec = decShoriTime_Sec Mod 60
                    '処理終了ここまで
                    LblShoriTime_Search.Text = "処理時間：" & intLimtimeKankaku_min.ToString("#,##0") & "分" & decLimtimeKankaku_sec.ToString("00.000") & "秒"


                    ' Runs only when the build returned without throwing, so a failed run does not
                    ' overwrite the saved folder or prefecture choice.
                    With SetteiInfo
                        .strReadPath_インボイス登録番号_XML = TxtReadPath_インボイス登録番号_XML.Text
                        .ArShoriKenList = ArShoriKenList
                        ' Writes the updated settings so that FrmMain_Load restores them next
                        ' time.
                        .SaveSetteiInfo_Local()
                    End With
                Finally
                    ' Resets the caption and the cursor and reports completion whether the build
                    ' succeeded, was cancelled or failed.
                    BtnMakeDataBase.Text = strCaption_MakeDataBase_Start
                    Me.Cursor = Cursors.Default
                    MessageBox.Show("処理が終了しました。")
                End Try
            Else
                ' Cancel is the default button, so an accidental Enter keeps the build running.
                If MessageBox.Show("処理を中止しますか？", "中止の確認", MessageBoxButtons.OKCancel, _
                                   MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.OK Then
                    InvoiceXML.blCancelFlag = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '対象の都道府県を取得（このままだと　コード順になってしまう）
    Private Function GetShoriKenList(ByRef ArShoriKenList As List(Of Integer)) As Integer
        ' Clears the list, then appends the code of each checked box in order 1 to 47, so checking
        ' 13 and then 1 still yields [1, 13]. Returns the count.
        With ArShoriKenList
            .Clear()
            If ChkKenCode_01.Checked = True Then
                .Add(1)
            End If
            If ChkKenCode_02.Checked = True Then
                .Add(2)
            End If
            If ChkKenCode_03.Checked = True Then
                .Add(3)
            End If
            If ChkKenCode_04.Checked = True Then
                .Add(4)
            End If
            If ChkKenCode_05.Checked = True Then
                .Add(5)
            End If
            If ChkKenCode_06.Checked = True Then
                .Add(6)
            End If
            If ChkKenCode_07.Checked = True Then
                .Add(7)
            End If
            If ChkKenCode_08.Checked = True Then
                .Add(8)
            End If
            If ChkKenCode_09.Checked = True Then
                .Add(9)
            End If
            If ChkKenCode_10.Checked = True Then
                .Add(10)
            End If
            If ChkKenCode_11.Checked = True Then
                .Add(11)
            End If
            If ChkKenCode_12.Checked = True Then
                .Add(12)
            End If
            If ChkKenCode_13.Checked = True Then
                .Add(13)
            End If
            If ChkKenCode_14.Checked = True Then
                .Add(14)
            End If
            If ChkKenCode_15.Checked = True Then
                .Add(15)
            End If
            If ChkKenCode_16.Checked = True Then
                .Add(16)
            End If
            If ChkKenCode_17.Checked = True Then
                .Add(17)
            End If
            If ChkKenCode_18.Checked = True Then
                .Add(18)
            End If
            If ChkKenCode_19.Checked = True Then
                .Add(19)
            End If
            If ChkKenCode_20.Checked = True Then
                .Add(20)
            End If
            If ChkKenCode_21.Checked = True Then
                .Add(21)
            End If
            If ChkKenCode_22.Checked = True Then
                .Add(22)
            End If
            If ChkKenCode_23.Checked = True Then
                .Add(23)
            End If
            If ChkKenCode_24.Checked = True Then
                .Add(24)
            End If
            If ChkKenCode_25.Checked = True Then
                .Add(25)
            End If
            If ChkKenCode_26.Checked = True Then
                .Add(26)
            End If
            If ChkKenCode_27.Checked = True Then
                .Add(27)
            End If
            If ChkKenCode_28.Checked = True Then
                .Add(28)
            End If
            If ChkKenCode_29.Checked = True Then
                .Add(29)
            End If
            If ChkKenCode_30.Checked = True Then
                .Add(30)
            End If
            If ChkKenCode_31.Checked = True Then
                .Add(31)
            End If
            If ChkKenCode_32.Checked = True Then
                .Add(32)
            End If
            If ChkKenCode_33.Checked = True Then
                .Add(33)
            End If
            If ChkKenCode_34.Checked = True Then
                .Add(34)
            End If
            If ChkKenCode_35.Checked = True Then
                .Add(35)
            End If
            If ChkKenCode_36.Checked = True Then
                .Add(36)
            End If
            If ChkKenCode_37.Checked = True Then
                .Add(37)
            End If
            If ChkKenCode_38.Checked = True Then
                .Add(38)
            End If
            If ChkKenCode_39.Checked = True Then
                .Add(39)
            End If
            If ChkKenCode_40.Checked = True Then
                .Add(40)
            End If
            If ChkKenCode_41.Checked = True Then
                .Add(41)
            End If
            If ChkKenCode_42.Checked = True Then
                .Add(42)
            End If
            If ChkKenCode_43.Checked = True Then
                .Add(43)
            End If
            If ChkKenCode_44.Checked = True Then
                .Add(44)
            End If
            If ChkKenCode_45.Checked = True Then
                .Add(45)
            End If
            If ChkKenCode_46.Checked = True Then
                .Add(46)
            End If
            If ChkKenCode_47.Checked = True Then
                .Add(47)
            End If
        End With
        Return ArShoriKenList.Count
    End Function
    ''' <summary>
    ''' Checks each of the 47 boxes if and only if the list contains its code and unchecks the rest;
    ''' codes outside 1 to 47 and duplicates have no effect. Returns the list's count.
    ''' </summary>
    Private Function SetShoriKenList(ByRef ArShoriKenList As List(Of Integer)) As Integer
        ChkKenCode_01.Checked = ArShoriKenList.Contains(1)
        ChkKenCode_02.Checked = ArShoriKenList.Contains(2)
        ChkKenCode_03.Checked = ArShoriKenList.Contains(3)
        ChkKenCode_04.Checked = ArShoriKenList.Contains(4)
        ChkKenCode_05.Checked = ArShoriKenList.Contains(5)
        ChkKenCode_06.Checked = ArShoriKenList.Contains(6)
        ChkKenCode_07.Checked = ArShoriKenList.Contains(7)
        ChkKenCode_08.Checked = ArShoriKenList.Contains(8)
        ChkKenCode_09.Checked = ArShoriKenList.Contains(9)
        ChkKenCode_10.Checked = ArShoriKenList.Contains(10)
        ChkKenCode_11.Checked = ArShoriKenList.Contains(11)
        ChkKenCode_12.Checked = ArShoriKenList.Contains(12)
        ChkKenCode_13.Checked = ArShoriKenList.Contains(13)
        ChkKenCode_14.Checked = ArShoriKenList.Contains(14)
        ChkKenCode_15.Checked = ArShoriKenList.Contains(15)
        ChkKenCode_16.Checked = ArShoriKenList.Contains(16)
        ChkKenCode_17.Checked = ArShoriKenList.Contains(17)
        ChkKenCode_18.Checked = ArShoriKenList.Contains(18)
        ChkKenCode_19.Checked = ArShoriKenList.Contains(19)
        ChkKenCode_20.Checked = ArShoriKenList.Contains(20)
        ChkKenCode_21.Checked = ArShoriKenList.Contains(21)
        ChkKenCode_22.Checked = ArShoriKenList.Contains(22)
        ChkKenCode_23.Checked = ArShoriKenList.Contains(23)
        ChkKenCode_24.Checked = ArShoriKenList.Contains(24)
        ChkKenCode_25.Checked = ArShoriKenList.Contains(25)
        ChkKenCode_26.Checked = ArShoriKenList.Contains(26)
        ChkKenCode_27.Checked = ArShoriKenList.Contains(27)
        ChkKenCode_28.Checked = ArShoriKenList.Contains(28)
        ChkKenCode_29.Checked = ArShoriKenList.Contains(29)
        ChkKenCode_30.Checked = ArShoriKenList.Contains(30)
        ChkKenCode_31.Checked = ArShoriKenList.Contains(31)
        ChkKenCode_32.Checked = ArShoriKenList.Contains(32)
        ChkKenCode_33.Checked = ArShoriKenList.Contains(33)
        ChkKenCode_34.Checked = ArShoriKenList.Contains(34)
        ChkKenCode_35.Checked = ArShoriKenList.Contains(35)
        ChkKenCode_36.Checked = ArShoriKenList.Contains(36)
        ChkKenCode_37.Checked = ArShoriKenList.Contains(37)
        ChkKenCode_38.Checked = ArShoriKenList.Contains(38)
        ChkKenCode_39.Checked = ArShoriKenList.Contains(39)
        ChkKenCode_40.Checked = ArShoriKenList.Contains(40)
        ChkKenCode_41.Checked = ArShoriKenList.Contains(41)
        ChkKenCode_42.Checked = ArShoriKenList.Contains(42)
        ChkKenCode_43.Checked = ArShoriKenList.Contains(43)
        ChkKenCode_44.Checked = ArShoriKenList.Contains(44)
        ChkKenCode_45.Checked = ArShoriKenList.Contains(45)
        ChkKenCode_46.Checked = ArShoriKenList.Contains(46)
        ChkKenCode_47.Checked = ArShoriKenList.Contains(47)


        Return ArShoriKenList.Count
    End Function

    ''' <summary>
    ''' Opens a folder picker that starts at the current trimmed path and copies the chosen folder
    ''' into the box.
    ''' </summary>
    Private Sub BtnDialog_SavePath_インボイス登録番号_XML_Click(sender As Object, e As EventArgs) Handles BtnDialog_ReadPath_インボイス登録番号_XML.Click
        Try
            Dim strDialogResult As String

            ' The trimmed current text is passed as the starting location for the picker.
            strDialogResult = Dialog_Folder(TxtReadPath_インボイス登録番号_XML.Text.Trim)
            ' A null or empty result leaves the existing path unchanged.
            If Not String.IsNullOrEmpty(strDialogResult) Then
                TxtReadPath_インボイス登録番号_XML.Text = strDialogResult
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a file picker for the Excel file to check, starting from the current trimmed path.
    ''' </summary>
    Private Sub BtnDialog_ReadFile_CheckExcel_InvoiceNo_Click(sender As Object, e As EventArgs) Handles BtnDialog_ReadFile_CheckExcel_InvoiceNo.Click
        Try
            Dim strDialogResult As String

            ' The pattern "*.xls?" is passed as the file type filter for the picker.
            strDialogResult = Dialog_OpenFile(TxtReadFile_CheckExcel_InvoiceNo.Text.Trim, "*.xls?")
            ' A null or empty result keeps whatever file was set before.
            If Not String.IsNullOrEmpty(strDialogResult) Then
                TxtReadFile_CheckExcel_InvoiceNo.Text = strDialogResult
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Both radio handlers run the same refresh, and it reads only RdoSheetShitei_Target, so which
    ''' radio raised the event does not matter.
    ''' </summary>
    Private Sub RdoSheetShitei_Defalt_CheckedChanged(sender As Object, e As EventArgs) Handles RdoSheetShitei_Defalt.CheckedChanged
        Try
            Call SetEnabled_TxtSheetShitei_SheetName(TxtSheetShitei_SheetName_0)
            Call SetEnabled_TxtSheetShitei_SheetName(TxtSheetShitei_SheetName_1)
            Call SetEnabled_TxtSheetShitei_SheetName(TxtSheetShitei_SheetName_2)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Switching radios raises CheckedChanged on both buttons, so the refresh runs twice with the
    ''' same outcome.
    ''' </summary>
    Private Sub RdoSheetShitei_Target_CheckedChanged(sender As Object, e As EventArgs) Handles RdoSheetShitei_Target.CheckedChanged
        Try
            Call SetEnabled_TxtSheetShitei_SheetName(TxtSheetShitei_SheetName_0)
            Call SetEnabled_TxtSheetShitei_SheetName(TxtSheetShitei_SheetName_1)
            Call SetEnabled_TxtSheetShitei_SheetName(TxtSheetShitei_SheetName_2)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Enables the given sheet-name box and sets Color_Enabled when sheets are targeted; otherwise
    ''' it disables the box and sets Color_Disabled.
    ''' </summary>
    Private Sub SetEnabled_TxtSheetShitei_SheetName(ByRef targetTxtSheetShitei_SheetName As TextBox)
        Try
            With targetTxtSheetShitei_SheetName
                ' The state depends only on the Target radio, so the Default radio or no radio
                ' checked both disable the box.
                If RdoSheetShitei_Target.Checked = True Then
                    .Enabled = True
                    .BackColor = Color_Enabled
                Else
                    .Enabled = False
                    .BackColor = Color_Disabled
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Shows the form for ending Excel processes modally; this window waits until it closes.
    ''' </summary>
    Private Sub BtnShowForm_KillProcess_Excel_Click(sender As Object, e As EventArgs) Handles BtnShowForm_KillProcess_Excel.Click
        Try
            Frm990KillProcess_Excel.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same shell launch as the other link: UseShellExecute opens the fixed page, and a
    ''' Win32Exception from Process.Start is ignored.
    ''' </summary>
    Private Sub LinkLabel_MyHomePage_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_MyHomePage.LinkClicked
        Try
            Dim PSI As New ProcessStartInfo

            With PSI

                .UseShellExecute = True
                .FileName = """http://www.cyrotia-system.example/"""
                .Verb = "Open"
                .Arguments = Nothing
                .CreateNoWindow = False

                'Errorを判定せずにキャッチ
                Try
                    Process.Start(PSI)
                Catch ex As Win32Exception
                End Try
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Checks the chosen Excel file through a ClsCheckExcel_InvoiceXML instance, using the column
    ''' letters and sheet choice taken from the form. While a check runs, the same button offers to
    ''' cancel it.
    ''' </summary>
    Private Sub BtnCheckExcel_Click(sender As Object, e As EventArgs) Handles BtnCheckExcel.Click
        Dim intShoriTime_Start As Integer
        Dim intShoriTime_End As Integer
        Dim lngResult As Long
        Dim intLimtimeKankaku_min As Integer
        Dim decLimtimeKankaku_sec As Decimal
        ' Static, so the click that confirms a cancel reaches the checker that is running.
        Static ClsCheckExcelInvoiceXML As New ClsCheckExcel_InvoiceXML

        '以下は「８ 設定情報の保存」に保存する項目
        Dim strReadFile_CheckExcel_InvoiceNo As String
        ' Each setting is copied into a local before the run, so the worker and the saved settings
        ' get the same values even if the controls change meanwhile.
        Dim strColumnInfo_InvoiceNo As String
        Dim strColumnInfo_Result_1 As String
        ' Stored as 1 for named sheets and 0 for the default, the two values that FrmMain_Load
        ' maps back to the radio buttons.
        Dim intRdoSheetShiteiType As Integer
        Dim ArSheetShitei_SheetName As New List(Of String)

        Try
            ' The caption comparison decides start or cancel, as in the other two job buttons.
            If BtnCheckExcel.Text <> strCaption_CheckExcel_Cancel Then
                ' Declining the confirmation leaves with nothing changed.
                If MessageBox.Show("開始しますか？", "開始確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then
                    Exit Sub
                End If
                '設定を決定する
                strReadFile_CheckExcel_InvoiceNo = TxtReadFile_CheckExcel_InvoiceNo.Text
                strColumnInfo_InvoiceNo = CmbColumnInfo_InvoiceNo.Text
                strColumnInfo_Result_1 = CmbColumnInfo_Result_1.Text
                ' IIf evaluates both branches and returns an Object, which is converted to Integer
                ' on assignment; here both branches are constants.
                intRdoSheetShiteiType = IIf(RdoSheetShitei_Target.Checked = True, 1, 0)
                ' The list is new on every click, so the Clear only guards against reuse.
                ArSheetShitei_SheetName.Clear()
                ' Names are trimmed, and blank boxes are skipped; the boxes "Sheet1", "" and " A "
                ' give ["Sheet1", "A"].
                If Not String.IsNullOrEmpty(TxtSheetShitei_SheetName_0.Text.Trim) Then
                    ArSheetShitei_SheetName.Add(TxtSheetShitei_SheetName_0.Text.Trim)
                End If
                If Not String.IsNullOrEmpty(TxtSheetShitei_SheetName_1.Text.Trim) Then
                    ArSheetShitei_SheetName.Add(TxtSheetShitei_SheetName_1.Text.Trim)
                End If
                If Not String.IsNullOrEmpty(TxtSheetShitei_SheetName_2.Text.Trim) Then
                    ArSheetShitei_SheetName.Add(TxtSheetShitei_SheetName_2.Text.Trim)
                End If


                ' Wait cursor, cancel caption, status text and DoEvents follow the same start
                ' sequence as the other job handlers.
                Try
                    '処理開始ここから
                    intShoriTime_Start = Environment.TickCount
                    Me.Cursor = Cursors.WaitCursor
                    ' After this the button shows the cancel caption, so a click while the check
                    ' runs takes the cancel branch.
                    BtnCheckExcel.Text = strCaption_CheckExcel_Cancel

                    LblShoriMessage1.Text = "初期処理中"
                    ' DoEvents paints the status text before the worker blocks the UI thread.
                    System.Windows.Forms.Application.DoEvents()
                    ' blCancelFlag is cleared first, since the same instance persists between
                    ' clicks and may still hold True from an earlier cancel.
                    With ClsCheckExcelInvoiceXML
                        .blCancelFlag = False
                        .strReadFile_CheckExcel_InvoiceNo = strReadFile_CheckExcel_InvoiceNo
                        .strColumnInfo_InvoiceNo = strColumnInfo_InvoiceNo
                        .strColumnInfo_Result_1 = strColumnInfo_Result_1
                        .intRdoSheetShiteiType = intRdoSheetShiteiType
                        .ArSheetShitei_SheetName = ArSheetShitei_SheetName
                        ' The check runs synchronously on the UI thread and reports progress
                        ' through the status label.
                        lngResult = .ActCheckExcel_Invoice(LblShoriMessage1)
                        '取得件数を設定する
                    End With
                    '処理開始ここまで
                    '処理終了ここから
                    intShoriTime_End = Environment.TickCount
                    ' The elapsed minutes and seconds are computed as in the other handlers, but
                    ' this handler does not write them to a label.
                    Dim decShoriTime_Sec As Decimal = (intShoriTime_End - intShoriTime_Start) / 1000
                    intLimtimeKankaku_min = Fix(decShoriTime_Sec) \ 60 'パフォーマンスを上げる
                    decLimtimeKankaku_sec = decShoriTime_Sec Mod 60
                    '処理終了ここまで


                    With SetteiInfo
                        ' Reached only when the check did not throw, so a failed run keeps the
                        ' previous saved choices.
                        .strReadFile_CheckExcel_InvoiceNo = strReadFile_CheckExcel_InvoiceNo
                        .strColumnInfo_InvoiceNo = strColumnInfo_InvoiceNo
                        .strColumnInfo_Result_1 = strColumnInfo_Result_1
                        .intRdoSheetShiteiType = intRdoSheetShiteiType
                        .ArSheetShitei_SheetName = ArSheetShitei_SheetName
                        ' Saves the settings so that the next FrmMain_Load restores these choices.
                        .SaveSetteiInfo_Local()
                    End With
                Finally
                    ' Always resets the caption and the cursor and reports completion, including
                    ' after a cancel or an exception.
                    BtnCheckExcel.Text = strCaption_CheckExcel_Start
                    Me.Cursor = Cursors.Default
                    MessageBox.Show("処理が終了しました。")
                End Try
            Else
                ' Cancel is the default button, so Enter alone does not stop the check.
                If MessageBox.Show("処理を中止しますか？", "中止の確認", MessageBoxButtons.OKCancel, _
                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.OK Then
                    ' This reaches the running check only because the Static instance is the same
                    ' object that started it.
                    ClsCheckExcelInvoiceXML.blCancelFlag = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Decrypts the two key boxes and checks the first against the stored keyword. After the user
    ''' confirms the name from the second, both are stored, saved and the license display is
    ''' refreshed.
    ''' </summary>
    Private Sub BtnSaveLicence_Click(sender As Object, e As EventArgs) Handles BtnSaveLicence.Click
        Try
            Dim strKey01 As String
            Dim strKey02 As String
            ' Both boxes are decrypted with the same key argument; a malformed value throws and is
            ' reported by the Catch without saving anything.
            strKey01 = DecryptString(TxtLKey01.Text, "fs")
            strKey02 = DecryptString(TxtLKey02.Text, "fs")

            With SetteiInfo
                ' A mismatch stops here, before any prompt, and SetteiInfo is left untouched.
                If strKey01 <> .strLicenceKeyWord Then
                    MessageBox.Show(Me, "ライセンスキーが正しくありません。", "ライセンスエラー", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' The second decrypted value is shown as the company name so the user can confirm
                ' it before anything is stored.
                If MessageBox.Show("以下の会社名で登録しますか？" & vbCrLf & "  会社名：" & strKey02, _
                    "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then
                    Exit Sub
                End If
                ' The decrypted values are stored, not the text typed into the boxes.
                .strLKey01 = strKey01
                .strLKey02 = strKey02

                ' Saving happens before the refresh, so HyoujiLicenceInfo reads the settings as
                ' just stored.
                .SaveSetteiInfo_Local()
                ' Updates the license label and the Excel check button's enabled state from
                ' SetteiInfo.
                Call HyoujiLicenceInfo()
                MessageBox.Show(Me, "ライセンスキーを登録しました。", "登録完了", _
                                MessageBoxButtons.OK)
            End With
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
