' The start (FrmMain's Load), its keys, and the count of the dialog that releases Excel.
Public Class FormTests
    ''' <summary>
    ''' Points ModMain's folders at a fresh temporary folder for each test; the process test also
    ''' copies its EXCEL file there.
    ''' </summary>
    Private ReadOnly _home As String = UseTempFolders()

    <Fact>
    Public Sub Start_FillsTheAppInfoLabelsAndTheSavedSettings()
        ' FrmMain's Load reads ModMain.SetteiInfo, so it is filled before Show.
        ModMain.SetteiInfo = New ClsSetteiInfo
        With ModMain.SetteiInfo
            .strReadPath_インボイス登録番号_XML = "/data/invoice"
            .ArShoriKenList = New List(Of Integer) From {13, 27}
            .strReadFile_CheckExcel_InvoiceNo = "/data/check.xlsx"
            .strColumnInfo_InvoiceNo = "D"
            .strColumnInfo_Result_1 = "H"
            .intRdoSheetShiteiType = 1
            .ArSheetShitei_SheetName = New List(Of String) From {"一月", "二月"}
        End With

        Using form As New FrmMain
            form.Show()
            Assert.Equal("Check_InvoiceNo_XML", form.LblAssemblyTitle.Text)
            Assert.Equal("Copyright ©  2024 Cyrotia System Co.,Ltd. All Rights Reserved.", form.LblAssemblyCopyright.Text)
            Assert.Equal("Version 1.00.00", form.LblAssemblyFileVersion.Text)
            Assert.Equal(26, form.CmbColumnInfo_InvoiceNo.Items.Count)
            Assert.Equal(26, form.CmbColumnInfo_Result_1.Items.Count)

            Assert.Equal("/data/invoice", form.TxtReadPath_インボイス登録番号_XML.Text)
            Assert.True(form.ChkKenCode_13.Checked)
            Assert.True(form.ChkKenCode_27.Checked)
            Assert.False(form.ChkKenCode_01.Checked)
            Assert.Equal("/data/check.xlsx", form.TxtReadFile_CheckExcel_InvoiceNo.Text)
            Assert.Equal("D", form.CmbColumnInfo_InvoiceNo.Text)
            Assert.Equal("H", form.CmbColumnInfo_Result_1.Text)
            ' A sheet type of 1 selects the named-sheets option and enables the sheet-name boxes.
            Assert.True(form.RdoSheetShitei_Target.Checked)
            Assert.True(form.TxtSheetShitei_SheetName_0.Enabled)
            Assert.Equal("一月", form.TxtSheetShitei_SheetName_0.Text)
            Assert.Equal("二月", form.TxtSheetShitei_SheetName_1.Text)
            ' Only two names were saved, so the third box stays empty.
            Assert.Equal("", form.TxtSheetShitei_SheetName_2.Text)
            Assert.True(form.BtnCheckExcel.Enabled)
            form.Close()
        End Using
    End Sub

    ''' <summary>FrmMain as it is, with a way to press a key on it.</summary>
    Private Class KeyedForm
        Inherits FrmMain

        Public Sub Press(keyData As Keys)
            ' OnKeyDown is protected, so this subclass calls it directly, the way a key press on
            ' the form would reach it.
            OnKeyDown(New KeyEventArgs(keyData))
        End Sub
    End Class

    <Fact>
    Public Sub Keys_EscMovesTo閉じる_EnterToTheNextControl_ShiftEnterBack()
        ModMain.SetteiInfo = New ClsSetteiInfo
        Using form As New KeyedForm
            form.Show()
            form.TxtReadPath_インボイス登録番号_XML.Select()

            form.Press(Keys.Escape)
            Assert.Same(form.BtnClose, form.ActiveControl)
            form.Press(Keys.Enter)
            ' Enter moves focus on from BtnClose, and Shift+Enter then brings it back, so the two
            ' keys step in opposite directions.
            Assert.NotSame(form.BtnClose, form.ActiveControl)
            form.Press(Keys.Enter Or Keys.Shift)
            Assert.Same(form.BtnClose, form.ActiveControl)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ReleaseExcel_CountsTheProcessesNamedExcel()
        Dim excel As String = Path.Combine(_home, "EXCEL")
        ' A copy of /bin/sleep named EXCEL runs as a process named EXCEL, so this test needs a
        ' system that has /bin/sleep.
        File.Copy("/bin/sleep", excel)
        Using process As Process = Process.Start(excel, "60")
            Try
                Using form As New Frm990KillProcess_Excel
                    form.Show()
                    ' The expected 1 relies on no other process named EXCEL running on the
                    ' machine.
                    Assert.Equal("1", form.txtProcessCount.Text)
                    Assert.True(form.btnExcelKill.Enabled)
                    form.Close()
                End Using
            Finally
                ' Kills the sleeping process even when an assertion fails, so it does not outlive
                ' the test.
                process.Kill()
            End Try
        End Using
    End Sub
End Class
