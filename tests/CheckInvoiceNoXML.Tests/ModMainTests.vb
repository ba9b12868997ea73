' ModMain's number formatting.
Public Class ModMainTests
    <Fact>
    Public Sub TrailingZerosAreDropped_AZeroInsideTheFractionStays()
        ' Commas group the thousands, and 12D prints with no decimal point.
        Assert.Equal("1,234.503", ModMain.GetMyStr_forNumeric_少数桁消込(1234.503D))
        Assert.Equal("12", ModMain.GetMyStr_forNumeric_少数桁消込(12D))
    End Sub
End Class
