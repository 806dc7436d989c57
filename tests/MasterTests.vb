Imports Microsoft.Win32

' The store and employee masters, their numbering and trial limits, and the licence dialog.
Public Class MasterTests
    <Fact>
    Public Sub EmployeeRow_IsWrittenReadChangedAndRemoved()
        NewDataFolder()
        Dim da As CallaNoType.従業員_F = Employee(1, 1, "山田")
        ' #12:45:00 AM# is a 45-minute break held as a time of day.
        da.休憩FLG = 1 : da.休憩時間 = #12:45:00 AM# : da.住所1 = "東京都"
        Assert.Equal(0, CallaNoIns.従業員_GINS(da))
        Dim back As CallaNoType.従業員_F = Employee(1, 1, "")
        Assert.Equal(0, CallaNoInp.従業員_Ginput(back))
        Assert.Equal("山田", Trim(back.従業員名))
        Assert.Equal("00:45", Format(back.休憩時間, "HH:mm"))
        ' The base start time is not set in this test, yet it is expected to read back as 09:00.
        Assert.Equal("09:00", Format(back.基本出勤, "HH:mm"))

        back.時間給 = 1100
        Assert.Equal(0, CallaNoUPD.従業員_GUPD(back))
        Assert.Equal(0, CallaNoInp.従業員_Ginput(back))
        Assert.Equal(1100L, back.時間給)

        Assert.Equal(0, LBaseDel.従業員_GDEL(back))
        ' After the delete, any non-zero result from a read of the same key counts as the row
        ' being gone.
        Assert.NotEqual(0, CallaNoInp.従業員_Ginput(Employee(1, 1, "")))
    End Sub

    <Fact>
    Public Sub NextNumber_IsOneForAnEmptyStore_ElseTheHighestPlusOne()
        NewDataFolder()
        Using screen As New Formm02
            ' With no employees yet, the next number for store 1 is 1.
            Assert.Equal(1, CInt(CallPrivate(screen, "Next_Code", Employee(1, 0, ""), 1)))
            Assert.Equal(0, CallaNoIns.従業員_GINS(Employee(1, 7, "a")))
            Assert.Equal(0, CallaNoIns.従業員_GINS(Employee(2, 9, "b")))
            ' Only store 1's rows count here. Its highest number is 7, so the next is 8, and store
            ' 2's 9 is ignored.
            Assert.Equal(8, CInt(CallPrivate(screen, "Next_Code", Employee(1, 0, ""), 1)))
        End Using
    End Sub

    <Fact>
    Public Sub NextStoreNumber_IsZeroWhenTheStoresCannotBeRead()
        ' The GUID-named folder holds no database, so the stores cannot be read and Next_Code is
        ' expected to give 0.
        FormSrv.G_PATH = IO.Path.Combine(IO.Path.GetTempPath(), "brarolia-" & Guid.NewGuid().ToString("N"))  ' no database there
        Using screen As New Formm01
            Assert.Equal("0", Trim(CStr(CallPrivate(screen, "Next_Code", 1))))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteMode_EndsWhenUnticked_AndDeletesNoMissingRowByWritingOne()
        NewDataFolder()
        Using stores As New Formm01, employees As New Formm02
            ' The handler is called by hand after each change of Checked, and the label follows
            ' the box: 削 除 while ticked, 登 録 once unticked.
            stores.Del_Chk.Checked = True
            CallPrivate(stores, "Del_Chk_Click", Nothing, EventArgs.Empty)
            Assert.Equal("削 除", stores.LBACT.Text)
            stores.Del_Chk.Checked = False
            CallPrivate(stores, "Del_Chk_Click", Nothing, EventArgs.Empty)
            Assert.Equal("登 録", stores.LBACT.Text)

            ' Mode 2 on store 5 and on employee 5, neither of which exists, must fail. KyuD000_Max
            ' staying at 0 shows that neither call wrote a row.
            Assert.NotEqual(0, CInt(CallPrivate(stores, "Data_Act", Store(5, "", ""), 2)))
            Assert.Equal(0L, CallaNoDB00.KyuD000_Max("店マスタ"))
            Assert.NotEqual(0, CInt(CallPrivate(employees, "Data_Act", Employee(1, 5, ""), 2)))
            Assert.Equal(0L, CallaNoDB00.KyuD000_Max("従業員マスタ"))
        End Using
    End Sub

    <Fact>
    Public Sub TrialLimits_DisableNewAtOneStoreAndTwoEmployees()
        NewDataFolder()
        ' With VALMEDEX_KEY at 0, the limits checked below are one store and two employees.
        FormSrv.VALMEDEX_KEY = 0
        Using stores As New Formm01, employees As New Formm02
            CallPrivate(stores, "Lice_Chk")
            Assert.True(stores.NewButton.Enabled)
            Assert.Equal(0, CallaNoIns.店_GINS(Store(1, "本店", "末")))
            CallPrivate(stores, "Lice_Chk")
            ' Once one store exists, Lice_Chk turns the New button off.
            Assert.False(stores.NewButton.Enabled)

            Assert.Equal(0, CallaNoIns.従業員_GINS(Employee(1, 1, "a")))
            Assert.Equal(0, CInt(CallPrivate(employees, "Licen_Chk")))
            Assert.True(employees.NewButton.Enabled)
            Assert.Equal(0, CallaNoIns.従業員_GINS(Employee(1, 2, "b")))
            ' Licen_Chk returns 0 and leaves New on at one employee. At two employees it returns 1
            ' and turns New off.
            Assert.Equal(1, CInt(CallPrivate(employees, "Licen_Chk")))
            Assert.False(employees.NewButton.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub KeyCheck_RefusesAWrongKey()
        FormSrv.VALMEDEX_OVER = 1  ' past the start: a wrong key runs as a trial with no prompt
        Using dialog As New FormKey
            For Each box As Windows.Forms.TextBox In {dialog.TKey0, dialog.TKey1, dialog.TKey2, dialog.TKey3, dialog.TKey4}
                box.Text = "abcd"
            Next
            ' The array carries by-reference arguments. KEY_Chk writes the upper-cased key, its
            ' parts joined with '-', into args(0) and returns -1 for a wrong key.
            Dim args() As Object = {"", 1, 2, 0}
            Assert.Equal(-1, CInt(CallPrivate(dialog, "KEY_Chk", args)))
            Assert.Equal("ABCD-ABCD-ABCD-ABCD-ABCD", args(0))
            dialog.TKey4.Text = "ab"
            ' A fifth box holding only two letters is left out of the joined key, and the check
            ' still fails.
            Assert.Equal(-1, CInt(CallPrivate(dialog, "KEY_Chk", args)))
            Assert.Equal("ABCD-ABCD-ABCD-ABCD", args(0))
        End Using
    End Sub

    <Fact>
    Public Sub TrialThroughTheKeyCheck_KeepsTheTrialLimits_AtTheStartAndFromTheMenu()
        ' The False argument lets the delete pass when the key tree is absent, so the test starts
        ' with nothing stored.
        Registry.CurrentUser.DeleteSubKeyTree("Software\BraroLia", False)
        FormSrv.VALMEDEX_OVER = 1  ' a wrong key runs as a trial with no prompt
        For Each limits In {0L, 1L}  ' 0: the first start; 1: the menu, with the limits already read
            ' Round 0 starts with no limits set, and round 1 starts with limits of one store and
            ' two employees. A wrong key must leave 1 and 2 in both rounds.
            FormSrv.OGATAMAXMISE = limits : FormSrv.OGATAMAXJYU = 2 * limits
            Using dialog As New FormKey
                dialog.TKey0.Text = "abcd"
                CallPrivate(dialog, "OkButton_Click", Nothing, EventArgs.Empty)
            End Using
            Assert.Equal({1L, 2L}, {FormSrv.OGATAMAXMISE, FormSrv.OGATAMAXJYU})
            FormSrv.OGATAMAXMISE = 0 : FormSrv.OGATAMAXJYU = 0
            ' The globals are zeroed before Reg_Read, so the 1 and 2 it restores must come from
            ' the registry rather than from memory.
            Assert.Equal(0, CALLANOReg.Reg_Read())
            Assert.Equal({1L, 2L}, {FormSrv.OGATAMAXMISE, FormSrv.OGATAMAXJYU})
        Next
    End Sub

    <Fact>
    Public Sub Registry_IsMissingAtTheFirstStart_ThenHoldsTheTrialLimits()
        Registry.CurrentUser.DeleteSubKeyTree("Software\BraroLia", False)
        ' With the key tree gone, Reg_Read returns 1.
        Assert.Equal(1, CALLANOReg.Reg_Read())

        FormSrv.OGATAMAXMISE = 0 : FormSrv.OGATAMAXJYU = 0
        ' An empty key is written with limits 1 and 2, and the globals are cleared. Reg_Read is
        ' then expected to restore the key string, the key value and both limits.
        Assert.Equal(0, CALLANOReg.Reg_Writ("", 1, 2))
        FormSrv.OGATAMAXMISE = 0 : FormSrv.OGATAMAXJYU = 0
        Assert.Equal(0, CALLANOReg.Reg_Read())
        Assert.Equal("GKEY", FormSrv.VALMEDEX_KEYSTR)
        Assert.Equal(99, FormSrv.VALMEDEX_KEY)
        Assert.Equal(1L, FormSrv.OGATAMAXMISE)
        Assert.Equal(2L, FormSrv.OGATAMAXJYU)
    End Sub
End Class
