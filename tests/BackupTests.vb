' Data backup: the stored folder, the copy of 給与管理.mdb, and a destination that is not there.
Public Class BackupTests
    <Fact>
    Public Sub Backup_StoresTheChosenFolder_AndCopiesTheDatabaseThere()
        Dim data As String = NewDataFolder()
        ' A GUID-named folder under the temp path keeps each run's copy apart from earlier runs.
        ' It is created before the copy so the copy has somewhere to land.
        Dim target As String = IO.Path.Combine(IO.Path.GetTempPath(), "brarolia-backup-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(target)
        Using screen As New CALLANOBackUP
            CallPrivate(screen, "Text_Act")  ' as Load does, before Shown's File_Open
            Assert.Equal(0, CInt(CallPrivate(screen, "File_Open")))
            Dim stored As CallaNoType.DBBackUP_F
            stored.登録番号 = 1
            ' Row 1 of the backup table is expected to name 給与管理.mdb as the file to back up,
            ' before any folder has been chosen.
            Assert.Equal(0, CallaNoInp.DBBackUP_Ginput(stored))
            Assert.Equal("給与管理.mdb", Trim(stored.MHDB))
            screen.TSendforuda.Text = target
            Dim chosen As CallaNoType.DBBackUP_F
            chosen.先フォルダ = target
            ' Back_Input is given the chosen folder and must return 0. The second screen below
            ' shows that folder, which proves it was stored.
            Assert.Equal(0, CInt(CallPrivate(screen, "Back_Input", chosen)))
        End Using
        Using nextVisit As New CALLANOBackUP
            CallPrivate(nextVisit, "Text_Act")
            Assert.Equal(0, CInt(CallPrivate(nextVisit, "File_Open")))
            Assert.Equal(target, nextVisit.TSendforuda.Text)
            Assert.Equal("給与管理.mdb", nextVisit.TFaile.Text)
            ' The one-element array lets Inp_Chk fill its by-reference argument. FCopy_Set then
            ' copies using whatever Inp_Chk put in args(0).
            Dim args() As Object = {Nothing}
            Assert.Equal(0, CInt(CallPrivate(nextVisit, "Inp_Chk", args)))
            Assert.Equal(0, CInt(CallPrivate(nextVisit, "FCopy_Set", args(0))))
            ' A second run overwrites the earlier copy.
            Assert.Equal(0, CInt(CallPrivate(nextVisit, "FCopy_Set", args(0))))
        End Using
        Assert.Equal(IO.File.ReadAllBytes(data & "/給与管理.mdb"), IO.File.ReadAllBytes(target & "/給与管理.mdb"))
    End Sub

    <Fact>
    Public Sub Copy_FailsForAMissingDestination()
        Dim data As String = NewDataFolder()
        Using screen As New CALLANOBackUP
            Dim missing As String = "/" & Guid.NewGuid().ToString("N") & "/給与管理.mdb"
            ' The destination sits under a GUID-named root folder that does not exist. CallPrivate
            ' goes through reflection, so the copy's DirectoryNotFoundException arrives wrapped in
            ' a TargetInvocationException.
            Dim failure = Assert.Throws(Of Reflection.TargetInvocationException)(Function() CallPrivate(screen, "CopyFile", data & "/給与管理.mdb", missing, 0L))
            Assert.IsType(Of IO.DirectoryNotFoundException)(failure.InnerException)
        End Using
    End Sub
End Class
