' The saved settings (ClsSetteiInfo) and the 21-day trial rule. No licence is registered.
Public Class SettingsTests
    Public Sub New()
        ' The settings file is saved to and read from a fresh temporary folder, so no earlier
        ' run's settings leak in.
        UseTempFolders()
    End Sub

    <Fact>
    Public Sub WhatIsSaved_ANewInstanceReadsBack()
        Dim saved As New ClsSetteiInfo
        With saved
            .strReadPath_インボイス登録番号_XML = "/data/invoice"
            .ArShoriKenList = New List(Of Integer) From {1, 13, 47}
            .strReadFile_CheckExcel_InvoiceNo = "/data/check.xlsx"
            .strColumnInfo_InvoiceNo = "D"
            .strColumnInfo_Result_1 = "K"
            .intRdoSheetShiteiType = 1
            .ArSheetShitei_SheetName = New List(Of String) From {"請求書", "Sheet 2"}
            Assert.Equal(1, .SaveSetteiInfo_Local())
        End With

        ' A new instance reads back what was saved, so the read happens when it is constructed.
        Dim read As New ClsSetteiInfo
        Assert.Equal("/data/invoice", read.strReadPath_インボイス登録番号_XML)
        Assert.Equal({1, 13, 47}, read.ArShoriKenList)
        Assert.Equal("/data/check.xlsx", read.strReadFile_CheckExcel_InvoiceNo)
        Assert.Equal("D", read.strColumnInfo_InvoiceNo)
        Assert.Equal("K", read.strColumnInfo_Result_1)
        Assert.Equal(1, read.intRdoSheetShiteiType)
        Assert.Equal({"請求書", "Sheet 2"}, read.ArSheetShitei_SheetName)
        ' With no trial start set, the trial ends 21 days from today.
        Assert.Equal(Date.Today.AddDays(21), read.dt試用期間_E)
    End Sub

    <Fact>
    Public Sub Trial_EndsTwentyOneDaysAfterTheSavedStart_AndAnEmptyKeyIsUnlicensed()
        Dim saved As New ClsSetteiInfo
        ' A start 22 days back gives an end 22 − 21 = 1 day ago, which is already past.
        saved.strLKey00 = Date.Today.AddDays(-22).ToString("yyyyMMdd")
        saved.strLKey01 = ""
        saved.SaveSetteiInfo_Local()

        Dim read As New ClsSetteiInfo
        Assert.Equal(Date.Today.AddDays(-1), read.dt試用期間_E)
        Assert.True(read.dt試用期間_E < Date.Today)
        Assert.Equal(0, read.intLicenceFlag)
    End Sub
End Class
