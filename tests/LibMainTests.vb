' The rules that the input screens and the payroll list rest on.
Public Class LibMainTests
    <Fact>
    Public Sub Money_Set_SplitsIntoNotesAndCoinsLargestFirst()
        Dim da As CallaNoType.金種_F
        ' 18766 splits as 10000 + 5000 + 3×1000 = 18000, then 500 + 2×100 = 700, then 50 + 10 + 5
        ' + 1 = 66.
        Kinsyu.Money_Set(da, 18766)
        Assert.Equal({1L, 1L, 3L, 1L, 2L, 1L, 1L, 1L, 1L}, {CLng(da.万円), CLng(da.五千円), CLng(da.千円), CLng(da.五百円), CLng(da.百円), CLng(da.五十円), CLng(da.十円), CLng(da.五円), CLng(da.一円)})
    End Sub

    <Fact>
    Public Sub Shime_Input_PadsTheDayAndTakesMonthEndPast26()
        ' A day is padded to two digits and 0 is raised to 01. Anything past 26, or an empty
        ' entry, becomes 末.
        Assert.Equal("05", LibMain.Shime_Input("5"))
        Assert.Equal("01", LibMain.Shime_Input("0"))
        Assert.Equal("26", LibMain.Shime_Input("26"))
        Assert.Equal("末", LibMain.Shime_Input("27"))
        Assert.Equal("末", LibMain.Shime_Input(""))
    End Sub

    <Fact>
    Public Sub 開始末日_Get_RunsFromTheDayAfterLastClosingDay()
        Dim eDate As DateTime, state As Integer
        ' Closing day 20 of 2024/02 gives the period 2024/01/21 to 2024/02/20; for 2024/01 the
        ' start falls back into 2023.
        Assert.Equal(#1/21/2024#, LibMain.開始末日_Get("202402", "20", eDate, state))
        Assert.Equal(#2/20/2024#, eDate)
        Assert.Equal(#12/21/2023#, LibMain.開始末日_Get("202401", "20", eDate, state))
        Assert.Equal(0, state)
    End Sub

    <Fact>
    Public Sub 開始末日_Get_MonthEndTakesTheWholeMonth()
        Dim eDate As DateTime, state As Integer
        Assert.Equal(#2/1/2024#, LibMain.開始末日_Get("202402", "末", eDate, state))
        Assert.Equal(#2/29/2024#, eDate)
        ' 2024 is a leap year, so a month-end period in February ends on the 29th. For 190003 the
        ' test expects state 1.
        LibMain.開始末日_Get("190003", "末", eDate, state)
        Assert.Equal(1, state)
    End Sub
End Class
