' The start that makes the databases, and the stores, months and queries the jobs keep in them.
Public Class DatabaseTests
    <Fact>
    Public Sub TheSplash_MakesBothDatabasesWithTheirTables_AndASecondStartKeepsTheRows()
        ' A new GUID-named folder under the temp path holds no databases yet, so the splash has to
        ' create both of them.
        FormSrv.G_PATH = IO.Path.Combine(IO.Path.GetTempPath(), "brarolia-" & Guid.NewGuid().ToString("N"))
        Using splash As New Initform  ' as Formmenu_Load shows it
            splash.Show()
        End Using
        ' The path is upper-cased and its backslashes are turned into '/', as JetSql.DataSource
        ' turns them into the directory separator. Both .mdb files are expected under that path.
        Dim folder As String = UCase(FormSrv.G_PATH & FormSrv.jetDBDirectry).Replace("\"c, "/"c)
        Assert.True(IO.File.Exists(folder & "/給与管理.mdb"))
        Assert.True(IO.File.Exists(folder & "/給与一時.mdb"))
        Dim er As String = ""
        For Each table As String In {"明細マスタ", "店マスタ", "従業員マスタ", "BackUPFolder", "円以下"}
            ' Table_JChk returns 1 for a table that can be read. Each of the five tables must
            ' exist after the first start.
            Assert.Equal(1L, FormSrv.Table_JChk(table, er))
        Next
        Assert.Equal(0, CallaNoIns.店_GINS(Store(1, "本店", "20")))

        ' Calling InitApplication again stands for the second start. It must succeed and leave the
        ' store row written above still readable.
        Assert.Equal(0, FormSrv.InitApplication())
        Dim found As CallaNoType.店_F = Store(1, "", "")
        Assert.Equal(0, CallaNoInp.店_Ginput(found))
        Assert.Equal("本店", Trim(found.店名))
    End Sub

    <Fact>
    Public Sub Table_JChk_TellsAMissingTableByJetsMessage()
        NewDataFolder()
        Dim er As String = ""
        ' A missing table gives 0, and er gets the message that JetSql.JetError builds from
        ' SQLite's "no such table"; that message holds 見つかりません. KyuD000_Max also gives 0 for the
        ' missing table.
        Assert.Equal(0L, FormSrv.Table_JChk("無いテーブル", er))
        Assert.Contains("見つかりません", er)
        Assert.Equal(0L, CallaNoDB00.KyuD000_Max("無いテーブル"))
    End Sub

    <Fact>
    Public Sub StoreRow_IsWrittenReadChangedAndRemoved()
        NewDataFolder()
        Assert.Equal(0, CallaNoIns.店_GINS(Store(3, "駅前店", "15")))
        Dim da As CallaNoType.店_F = Store(3, "", "")
        Assert.Equal(0, CallaNoInp.店_Ginput(da))
        Assert.Equal("駅前店", Trim(da.店名))
        Assert.Equal("15", Trim(da.締日))

        ' The update is keyed on store 3. It renames the store and sets its closing day to 末, and
        ' because da still holds store 3 the next read shows the change.
        Assert.Equal(0, CallaNoUPD.店_GUPD(Store(3, "駅前二号店", "末")))
        Assert.Equal(0, CallaNoInp.店_Ginput(da))
        Assert.Equal("駅前二号店", Trim(da.店名))

        Assert.Equal(0, LBaseDel.店_GDEL(da))
        ' Reading a deleted store returns 1 rather than 0.
        Assert.Equal(1, CallaNoInp.店_Ginput(Store(3, "", "")))
    End Sub

    <Fact>
    Public Sub MonthRow_ReadsBackItsTimesThroughCallaNoCopy_UntilItIsDeleted()
        NewDataFolder()
        Dim da As CallaNoType.明細_F = MonthRow(1, 2, "202403")
        da.締日 = "20"
        da.基本出勤 = #9:00:00 AM# : da.基本退社 = #6:00:00 PM#
        ' #12:30:00 AM# is a 0:30 break held as a time of day. The times are written as text, and
        ' OleDbDataReader.Value parses them back into Dates, so Format can show them as HH:mm.
        da.始業(0, 1) = #9:15:00 AM# : da.終業(0, 1) = #5:45:00 PM# : da.休憩(1) = #12:30:00 AM#
        Assert.Equal(0, CallaNoIns.明細_GINS(da))

        Dim back As CallaNoType.明細_F = MonthRow(1, 2, "202403")
        Assert.Equal(0, CallaNoInp.明細_Ginput(back))
        Assert.Equal("09:15", Format(back.始業(0, 1), "HH:mm"))
        Assert.Equal("17:45", Format(back.終業(0, 1), "HH:mm"))
        Assert.Equal("00:30", Format(back.休憩(1), "HH:mm"))
        Assert.Equal("18:00", Format(back.基本退社, "HH:mm"))

        Assert.Equal(0, LBaseDel.明細_GDEL(back))
        Assert.Equal(1, CallaNoInp.明細_Ginput(back))
    End Sub

    <Fact>
    Public Sub QuestionMarks_TakeTheirValuesInTheOrderTheyWereAdded()
        NewDataFolder()
        For Each row In {New With {.Store = 1, .Month = "202402"}, New With {.Store = 2, .Month = "202401"}}
            Assert.Equal(0, CallaNoIns.明細_GINS(MonthRow(row.Store, row.Store, row.Month)))
        Next
        Dim db As FormSrv.MDBDB_F
        FormSrv.Access_JetSET(db)
        ' The program's own OleDb classes (the test assembly sees System.Data's too).
        Dim program As Reflection.Assembly = GetType(FormSrv).Assembly
        Dim con As Object = Activator.CreateInstance(program.GetType("System.Data.OleDb.OleDbConnection"), db.MDB_DBConection)
        ' The ? markers bind by position, so the values below land on 店NO = 2 and 年月 = "202401"
        ' even though their names are swapped. Only the second row written in the loop above
        ' matches both.
        Dim cmd As Object = Activator.CreateInstance(program.GetType("System.Data.OleDb.OleDbCommand"), "SELECT 従業員NO FROM 明細マスタ WHERE 店NO = ? AND 年月 = ?", con)
        cmd.Parameters.AddWithValue("@年月", 2)
        cmd.Parameters.AddWithValue("@店NO", "202401")
        con.Open()
        Dim dr As Object = cmd.ExecuteReader()
        Assert.True(dr.Read())
        Assert.Equal(2, CInt(dr("従業員NO")))
        dr.Close()
        con.Close()
    End Sub
End Class
