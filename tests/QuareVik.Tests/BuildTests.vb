Imports LiveLineD20

Public Class BuildTests
    Inherits ProgramTest

    <Fact>
    Public Sub YearIdStartsInApril()
        ' A year id joins the two calendar years of a year that starts on 1 April. 31 March 2024
        ' still belongs to 20232024, and the next day opens 20242025.
        Assert.Equal("20232024", DefaultModule.GetYearID(#3/31/2024#))
        Assert.Equal("20242025", DefaultModule.GetYearID(#4/1/2024#))
        ' The library's id, which other screens read tblStockLevel.YearID with, must be the same.
        Assert.Equal(DefaultModule.GetYearID(#3/31/2024#), LiveLine20Functions.GetYearID(#3/31/2024#, 4))
        Assert.Equal(DefaultModule.GetYearID(#4/1/2024#), LiveLine20Functions.GetYearID(#4/1/2024#, 4))
    End Sub

    <Fact>
    Public Sub EnvironmentSettingsAreWrittenAndReadBack()
        Dim saved As New InventoryEnvironment
        saved.Setting1 = True
        saved.Setting3 = True
        saved.Setting10 = False
        ' The values are checked on a second, fresh instance, so they must come back from where
        ' UpdateSettings stored them, not from the first object.
        saved.UpdateSettings()
        Dim read As New InventoryEnvironment
        Assert.True(read.Setting1)
        Assert.False(read.Setting2)
        Assert.True(read.Setting3)
        Assert.False(read.Setting10)
    End Sub
End Class
