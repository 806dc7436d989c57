' Time registration, allowances, the payroll list and the employee list, and the time rules
' under them.
Public Class PayTests
    <Fact>
    Public Sub TimeInput_ReadsHoursFirstOnTheGrid_AndMinutesFirstElsewhere()
        ' Time_TInput reads a short entry as hours, so "9" is 09:00. Longer entries are hours then
        ' minutes, so "930" is 09:30, and 24:00 is accepted.
        Assert.Equal("09:00", Jikan_Bas.Time_TInput("9"))
        Assert.Equal("09:30", Jikan_Bas.Time_TInput("930"))
        Assert.Equal("17:45", Jikan_Bas.Time_TInput("1745"))
        Assert.Equal("24:00", Jikan_Bas.Time_TInput("24"))
        ' Time_Input reads from the right instead: "5" is five minutes and "130" is 1:30.
        Assert.Equal("01:30", Jikan_Bas.Time_Input("130"))
        Assert.Equal("00:05", Jikan_Bas.Time_Input("5"))
    End Sub

    <Fact>
    Public Sub TimeArithmetic_SpansCarriesAndTakesOffTheBreak()
        ' The span comes back as hours×100 plus minutes: 09:45 to 17:15 is 7:30, so 730.
        Assert.Equal(730.0F, Jikan_Bas.Time_Keisan("09:45", "17:15"))
        ' An end earlier than the start runs past midnight: 22:00 to 02:00 is 4:00, so 400.
        Assert.Equal(400.0F, Jikan_Bas.Time_Keisan("22:00", "02:00"))
        Dim da As CallaNoType.明細_F
        CallaNoClear.明細_Clear(da, 0)
        ' The added amount is read as hhmm, so 150 is 1:50. Adding 0:30 carries past 60 minutes to
        ' give 2:20.
        Jikan_Bas.就業_ADD(da, 150)
        Jikan_Bas.就業_ADD(da, 30)
        Assert.Equal({2.0F, 20.0F}, {da.定時時, da.定時分})
        ' 休憩_ADD takes the break off the regular time: 2:20 less 0:45 is 1:35.
        Jikan_Bas.休憩_ADD(da, 45)
        Assert.Equal({1.0F, 35.0F}, {da.定時時, da.定時分})
    End Sub

    ' A Form001 with its store, employee and month boxes filled and the days' break and shifts on the grid.
    Private Function TimeScreen(ByVal roundUp As Integer, ByVal ParamArray days()() As String) As Form001
        Dim screen As New Form001
        ' Base hours are 09:00 to 18:00, with rates of 1,050 regular and 1,300 overtime typed with
        ' their thousands separators. The amounts asserted below are worked from these values.
        screen.NCode.Text = "1" : screen.Tcode.Text = "1" : screen.TSthi.Text = "20"
        screen.ActTuki.Text = "2024/03" : screen.TInTime.Text = "09:00" : screen.TOutTime.Text = "18:00"
        screen.TJikyu.Text = "1,050" : screen.TZankyu.Text = "1,300"
        screen.Kyu_chk.Checked = False
        ' Grid_Set must run before rows are added, since a DataGridView takes no row values
        ' without columns.
        CallPrivate(screen, "Grid_Set")
        For Each shifts In days
            ' Each row holds day 21, a weekday, the break, three start and end pairs, and a
            ' closing 0.
            screen.meidat.Rows.Add({"21", "木"}.Concat(shifts).Concat({"0"}).ToArray())
        Next
        screen.meidat.CurrentCell = screen.meidat.Item(3, 0)
        Dim rounding As CallaNoType.円以下_F
        rounding.切上捨 = roundUp
        ' LEN_S is private, so the rounding row is set through reflection. 切上捨 chooses whether yen
        ' fractions are truncated (0) or rounded up (1).
        GetType(Form001).GetField("LEN_S", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(screen, rounding)
        Return screen
    End Function

    ' Data_Keisan's month as the screen computes it.
    Private Function Calculated(ByVal screen As Form001) As CallaNoType.明細_F
        Dim da As CallaNoType.明細_F
        CallaNoClear.明細_Clear(da, 0)
        ' Data_Keisan fills its argument by reference. The value is therefore passed in an array
        ' and read back from args(0).
        Dim args() As Object = {da}
        CallPrivate(screen, "Data_Keisan", args)
        Return args(0)
    End Function

    <Fact>
    Public Sub Calculation_SplitsAShiftAgainstTheBaseHours_AndRoundsTheYenPerTheCheckBox()
        ' Overtime of 1:55 at 1,300 yen is 1,300 × 115 ÷ 60 = 2,491.67 yen. It is truncated to
        ' 2,491 or rounded up to 2,492.
        For Each mode In {New With {.RoundUp = 0, .Overtime = 2491L}, New With {.RoundUp = 1, .Overtime = 2492L}}
            Using screen As Form001 = TimeScreen(mode.RoundUp, {"00:00", "09:00", "19:25", "00:00", "00:00", "00:00", "00:00"},
                                                 {"00:00", "08:30", "12:00", "00:00", "00:00", "00:00", "00:00"})
                Dim da As CallaNoType.明細_F = Calculated(screen)
                ' Overtime: 18:00 to 19:25 and 08:30 to 09:00; the rest is regular.
                Assert.Equal({12.0F, 0.0F, 1.0F, 55.0F}, {da.定時時, da.定時分, da.残業時, da.残業分})
                Assert.Equal(2, da.出勤日数)
                ' Regular time of 12:00 at 1,050 yen is 12,600, and both days count as worked.
                Assert.Equal(12600L, da.定時金額)
                Assert.Equal(mode.Overtime, da.残業金額)
                Assert.Equal("202403", da.年月)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub Calculation_CountsEachPieceOfADayOnce()
        ' 08:30 to 19:25 splits into 0:30 before 09:00, 9:00 regular and 1:25 after 18:00, giving
        ' 9:00 regular and 1:55 overtime. 09:00–12:00 and 13:00–18:00 give 8:00 regular, while
        ' 18:00–19:00 and 20:00–21:00 give 2:00 overtime. The third day lies wholly after 18:00:
        ' 1:30 + 0:30 = 2:00 overtime.
        For Each workday In {New With {.Shifts = {"00:00", "08:30", "19:25", "00:00", "00:00", "00:00", "00:00"}, .Hours = {9.0F, 0.0F, 1.0F, 55.0F}},
                         New With {.Shifts = {"00:00", "09:00", "12:00", "13:00", "19:00", "20:00", "21:00"}, .Hours = {8.0F, 0.0F, 2.0F, 0.0F}},
                         New With {.Shifts = {"00:00", "18:30", "20:00", "20:30", "21:00", "00:00", "00:00"}, .Hours = {0.0F, 0.0F, 2.0F, 0.0F}}}
            Using screen As Form001 = TimeScreen(0, workday.Shifts)
                Dim da As CallaNoType.明細_F = Calculated(screen)
                Assert.Equal(workday.Hours, {da.定時時, da.定時分, da.残業時, da.残業分})
            End Using
        Next
    End Sub

    <Fact>
    Public Sub Calculation_CarriesTheMinutesLeftByABreak_AndTruncatesAWholeYenWhole()
        ' 09:00 to 17:57 less a 0:30 break is 8:27; 27 minutes at 1,100 yen are 495 yen.
        Using screen As Form001 = TimeScreen(0, {"00:30", "09:00", "17:57", "00:00", "00:00", "00:00", "00:00"})
            screen.TJikyu.Text = "1,100" : screen.Kyu_chk.Checked = True
            Dim da As CallaNoType.明細_F = Calculated(screen)
            Assert.Equal({8.0F, 27.0F}, {da.定時時, da.定時分})
            ' 8 hours at 1,100 is 8,800; adding the 27 minutes makes 9,295.
            Assert.Equal(9295L, da.定時金額)
        End Using
    End Sub

    <Fact>
    Public Sub Save_WritesTheMonth_WithABlankTimeCellAsNoEntry_AndAnotherEmployeeEmptiesIt()
        NewDataFolder()
        ' The first shift's end cell is left blank.
        Using screen As Form001 = TimeScreen(0, {"00:00", "09:00", "", "00:00", "00:00", "00:00", "00:00"})
            Assert.Equal(0, CInt(CallPrivate(screen, "Data_Act", MonthRow(1, 1, "202403"))))
            screen.Tcode.Text = "2"  ' another employee: the days shown go
            Assert.Equal(0, screen.meidat.RowCount)
        End Using
        Dim back As CallaNoType.明細_F = MonthRow(1, 1, "202403")
        Assert.Equal(0, CallaNoInp.明細_Ginput(back))
        ' The blank end cell is saved as 00:00, next to the 09:00 start.
        Assert.Equal({"09:00", "00:00"}, {Format(back.始業(0, 1), "HH:mm"), Format(back.終業(0, 1), "HH:mm")})
    End Sub

    <Fact>
    Public Sub Allowance_IsSavedWithThePayTotal()
        NewDataFolder()
        Dim da As CallaNoType.明細_F = MonthRow(1, 4, "202403")
        da.定時金額 = 9450 : da.残業金額 = 2491
        Assert.Equal(0, CallaNoIns.明細_GINS(da))
        Using screen As New Form002
            CallPrivate(screen, "Grid_Set")
            ' The grid row carries an allowance of 3,000 next to the 9,450 and 2,491 already
            ' saved.
            screen.meidat.Rows.Add("4", "山田", "9:00", "1:55", "1", "9,450", "2,491", "3,000", "0")
            Assert.Equal(0, CInt(CallPrivate(screen, "Data_Act", MonthRow(1, 0, "202403"))))
            screen.NCode.Text = "2"  ' another store: the rows of store 1 go
            Assert.Equal(0, screen.meidat.RowCount)
        End Using
        Dim back As CallaNoType.明細_F = MonthRow(1, 4, "202403")
        Assert.Equal(0, CallaNoInp.明細_Ginput(back))
        Assert.Equal(3000L, back.手当金額)
        ' The pay total is 9,450 + 2,491 + 3,000 = 14,941.
        Assert.Equal(14941L, back.支給金額)
    End Sub

    ' The report that Report_Out showed: its file name and the rows handed to the viewer.
    Private Function ShownReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        ' Single throws unless exactly one RptForm is open. The form is therefore closed here,
        ' before the next report is shown.
        Dim shown As RptForm = Windows.Forms.Application.OpenForms.OfType(Of RptForm)().Single()
        ' The viewer's ReportSource holds the ReportDocument, which keeps the .rpt file name and
        ' the table handed to SetDataSource.
        Dim doc = CType(shown.CryRepViewer.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
        shown.Close()
        Return doc
    End Function

    <Fact>
    Public Sub PayrollList_ListsTheMonth_AndPrintsItThroughTheWorkTable()
        NewDataFolder()
        Assert.Equal(0, CallaNoIns.店_GINS(Store(1, "本店", "20")))
        For Each pay In {New With {.No = 1, .Amount = 17000L}, New With {.No = 2, .Amount = 6250L}}
            Assert.Equal(0, CallaNoIns.従業員_GINS(Employee(1, pay.No, "従業員" & pay.No)))
            Dim da As CallaNoType.明細_F = MonthRow(1, pay.No, "202403")
            da.出勤日数 = 1
            da.定時金額 = pay.Amount : da.支給金額 = pay.Amount
            Assert.Equal(0, CallaNoIns.明細_GINS(da))
        Next
        Using screen As New Form003
            Assert.Equal(0, CInt(CallPrivate(screen, "File_POpen")))
            Assert.Equal(0, CInt(CallPrivate(screen, "File_Open")))
            Assert.Equal("1", Trim(screen.NCode.Text))  ' the only store is filled in
            Dim month As CallaNoType.明細_F = MonthRow(1, 0, "202403")
            Assert.Equal(0, CInt(CallPrivate(screen, "明細_Disp", month)))
            Assert.Equal(2, screen.meidat.RowCount)
            ' Only the 印 tick column and the allowance column may be edited.
            Assert.Equal({"印", "手当金額"}, screen.meidat.Columns.Cast(Of Windows.Forms.DataGridViewColumn)().Where(Function(c) Not c.ReadOnly).Select(Function(c) c.HeaderText))
            ' The total sums both employees: 17,000 + 6,250 = 23,250. Split into notes and coins,
            ' 17,000 is 10,000 + 5,000 + 2×1,000, and 6,250 is 5,000 + 1,000 + 2×100 + 50.
            Assert.Equal("23,250", Trim(screen.Total.Text))
            ' 17,000 and 6,250 split into notes and coins, counted together.
            Assert.Equal({"1", "2", "3", "0", "2", "1"}, {Trim(screen.Tmoney0.Text), Trim(screen.TMoney1.Text), Trim(screen.TMoney2.Text), Trim(screen.TMoney3.Text), Trim(screen.TMoney4.Text), Trim(screen.TMoney5.Text)})

            ' Column 0 is the 印 tick. Unticking row 1 leaves only 従業員1 for the printed list.
            screen.meidat.Item(0, 1).Value = False
            Assert.Equal(0, CInt(CallPrivate(screen, "明細_PDisp", month, 1)))
            ' Print_Out leaves the report window open, and ShownReport reads it after the screen
            ' is disposed. The report must hold only the ticked row.
            Assert.Equal(0, CInt(CallPrivate(screen, "Print_Out", "給与一覧", "\給与一覧.rpt")))
            screen.meidat.Item(0, 0).Value = False
            Assert.Equal(0, CInt(CallPrivate(screen, "明細_PDisp", month, 0)))
            ' With no row ticked, the total is empty rather than 0.
            Assert.Equal("", Trim(screen.Total.Text))  ' no row ticked
            screen.meidat.Item(0, 0).Value = True
            ' Row 0 is ticked and redrawn first, so the month change below is shown to clear a
            ' list that has rows and a total.
            Assert.Equal(0, CInt(CallPrivate(screen, "明細_PDisp", month, 0)))
            screen.ActTuki.Text = "2024/04"  ' another month: the list and its sums go
            Assert.Equal({0, ""}, {screen.meidat.RowCount, Trim(screen.Total.Text)})
        End Using
        Dim doc = ShownReport()
        Assert.EndsWith("給与一覧.rpt", doc.FileName)
        Assert.Equal(1, doc.DataSource.Rows.Count)
        Assert.Equal("従業員1", Trim(doc.DataSource.Rows(0)("従業員名")))
        Assert.Equal(17000, CInt(doc.DataSource.Rows(0)("支給金額")))
    End Sub

    <Fact>
    Public Sub EmployeeList_PrintsOneStoreOrAll()
        NewDataFolder()
        Assert.Equal(0, CallaNoIns.店_GINS(Store(1, "本店", "20")))
        Assert.Equal(0, CallaNoIns.店_GINS(Store(2, "支店", "末")))
        Assert.Equal(0, CallaNoIns.従業員_GINS(Employee(1, 1, "山田")))
        Assert.Equal(0, CallaNoIns.従業員_GINS(Employee(2, 1, "佐藤")))
        Using screen As New FormP01
            Assert.Equal(0, CInt(CallPrivate(screen, "File_POpen")))
            For Each choice In {New With {.Store = 2, .Rows = 1, .First = "佐藤"}, New With {.Store = 0, .Rows = 2, .First = "山田"}}
                ' Store 2 lists only its own employee, 佐藤. Store 0 lists the employees of every
                ' store, with 山田 first.
                Assert.Equal(0, CInt(CallPrivate(screen, "Data_Set", Employee(choice.Store, 0, ""))))
                Assert.Equal(0, CInt(CallPrivate(screen, "Print_Out", "従業員一覧", "\従業一覧.rpt")))
                ' ShownReport closes each report window, so the next pass again finds exactly one.
                Dim doc = ShownReport()
                Assert.EndsWith("従業一覧.rpt", doc.FileName)
                Assert.Equal(choice.Rows, doc.DataSource.Rows.Count)
                Assert.Equal(choice.First, Trim(doc.DataSource.Rows(0)("従業員名")))
            Next
        End Using
    End Sub
End Class
