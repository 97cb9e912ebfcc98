Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub OpensOnTheGraphTabWithTheSavedMonth()
        Call New Global.BalanceTable.iniReadWriteClass().iniGraphDispYmSet("2010/03")
        Dim main = OpenMain()
        Assert.Equal(0, main.TabControl.SelectedIndex)
        Assert.Equal("2010年03月", main.DispYm.Text)
    End Sub
End Class
