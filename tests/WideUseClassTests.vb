Imports BalanceTable

Public Class WideUseClassTests
    <Fact>
    Public Sub IsDateKnowsRealDates()
        Assert.True(WideUseClass.IsDate(2012, 2, 29))
        ' 2010 is not a leap year, and April 31, month 13 and day 0 are also rejected.
        Assert.False(WideUseClass.IsDate(2010, 2, 29))
        Assert.False(WideUseClass.IsDate(2010, 4, 31))
        Assert.False(WideUseClass.IsDate(2010, 13, 1))
        Assert.False(WideUseClass.IsDate(2010, 1, 0))
    End Sub

    <Fact>
    Public Sub ToHalfAdjustRoundsHalfAwayFromZero()
        Assert.Equal(3.0, WideUseClass.ToHalfAdjust(2.5, 0))
        Assert.Equal(-3.0, WideUseClass.ToHalfAdjust(-2.5, 0))
        ' 1.25 is exact in binary, so one digit gives 1.3 by rounding half away from zero; 100 / 3
        ' = 33.33… gives 33.
        Assert.Equal(1.3, WideUseClass.ToHalfAdjust(1.25, 1))
        Assert.Equal(33.0, WideUseClass.ToHalfAdjust(100 / 3, 0))
    End Sub

    <Fact>
    Public Sub GetEndDateGivesTheMonthsLastDay()
        Assert.Equal(#2/28/2010#, WideUseClass.GetEndDate(#2/10/2010#))
        Assert.Equal(#2/29/2012#, WideUseClass.GetEndDate(#2/1/2012#))
        Assert.Equal(#12/31/2010#, WideUseClass.GetEndDate(#12/31/2010#))
    End Sub

    <Fact>
    Public Sub ExgfindGivesTheWholeFirstMatchOrEmpty()
        Dim wide As New WideUseClass
        ' The lazy .*? stops at the first %, so the first 率 yields 率 65%, the whole match and not
        ' the group; with no match the result is an empty string.
        Assert.Equal("率 65%", wide.exgfind("継続率 65% 率 70%", "率(.*?)%").Substring(0))
        Assert.Equal("", wide.exgfind("継続率なし", "連ﾁｬﾝ率(.*?)%"))
    End Sub
End Class
