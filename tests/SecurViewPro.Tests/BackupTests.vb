''' <summary>
''' Backup, Remove and Restore of frmBackup on the live databases, and the database reset at start.
''' </summary>
Public Class BackupTests
    Inherits FormTest

    Private Function OpenBackup() As frmBackup
        ' Login runs first because it creates the data folder and its databases. Show then runs
        ' the form's Load, so BackupList is filled before any click.
        Login("admin", "admin")
        Dim b As New frmBackup
        b.Show()
        Return b
    End Function

    ''' <summary>
    ''' Reads the current bytes of a live database for exact comparison with its copies.
    ''' </summary>
    Private Function Live(ByVal name As String) As Byte()
        Return File.ReadAllBytes(Path.Combine(Data, name))
    End Function

    ''' <summary>
    ''' The backup folder is gone after FormTest's cleanup, so it is created first. The pair is
    ''' named "AHERA"+stamp and "Event"+stamp, with different capitalisation.
    ''' </summary>
    Private Sub AddPair(ByVal stamp As String)
        Directory.CreateDirectory(BackupFolder)
        File.Copy(Path.Combine(Data, "AHERA.mdb"), Path.Combine(BackupFolder, "AHERA" & stamp & ".mdb"))
        File.Copy(Path.Combine(Data, "EVENT.mdb"), Path.Combine(BackupFolder, "Event" & stamp & ".mdb"))
    End Sub

    <Fact>
    Public Sub BackupCopiesTheLiveDatabasesAndListsTheAheraHalf()
        Dim b As frmBackup = OpenBackup()
        Assert.Single(Answering(Sub() b.cmdBackup.PerformClick(), DialogResult.OK))

        Dim ahera As String = Directory.GetFiles(BackupFolder, "AHERA*.mdb").Single()
        ' Substring(5) drops "AHERA": "AHERA20200101000000" gives "20200101000000", which locates
        ' the Event half.
        Dim stamp As String = Path.GetFileNameWithoutExtension(ahera).Substring(5)
        Assert.Equal(Live("AHERA.mdb"), File.ReadAllBytes(ahera))
        Assert.Equal(Live("EVENT.mdb"), File.ReadAllBytes(Path.Combine(BackupFolder, "Event" & stamp & ".mdb")))
        ' The pair shows as one item, the AHERA file.
        Assert.Equal(1, b.BackupList.Items.Count)
        Assert.Equal("AHERA" & stamp & ".mdb", b.BackupList.Items(0).Text)
    End Sub

    <Fact>
    Public Sub RemoveDeletesBothHalvesOfTheChosenPairOnly()
        Login("admin", "admin")
        AddPair("20200101000000")
        Dim b As New frmBackup
        b.Show()

        ' With nothing selected, Remove shows one message and deletes neither file.
        Assert.Single(Answering(Sub() b.cmdDelBackup.PerformClick(), DialogResult.OK))
        Assert.Equal(2, Directory.GetFiles(BackupFolder).Length)

        b.BackupList.Items(0).Selected = True
        ' With a selection, the confirmation is answered Yes and the following message OK.
        Assert.Equal(2, Answering(Sub() b.cmdDelBackup.PerformClick(), DialogResult.Yes, DialogResult.OK).Count)
        Assert.Empty(Directory.GetFiles(BackupFolder))
        Assert.Equal(0, b.BackupList.Items.Count)
    End Sub

    <Fact>
    Public Sub RestorePutsTheChosenPairBackOverTheLiveDatabases()
        Login("admin", "admin")
        AddPair("20200101000000")
        Dim saved As Byte() = Live("AHERA.mdb")
        ' Both live databases change after the backup, so the restore must overwrite them to pass
        ' the checks below.
        Ahera().Execute("insert into EVENT_WEEKLY(ew_title) values(?)", "after the backup")
        Call New AccessDB(Data & "\EVENT.mdb", "<db-password>").Execute("insert into Cam_Event(el_cam_sqno) values(?)", 1)
        Dim b As New frmBackup
        b.Show()
        b.BackupList.Items(0).Selected = True

        ' Restore meets three windows, answered Yes, No and OK in that order.
        Dim met As List(Of Form) = Answering(Sub() b.cmdRestore.PerformClick(), DialogResult.Yes, DialogResult.No, DialogResult.OK)

        Assert.Equal(3, met.Count)
        Assert.Equal("Restore", DatabaseAct)
        Assert.Equal(saved, Live("AHERA.mdb"))
        Assert.Equal(File.ReadAllBytes(Path.Combine(BackupFolder, "Event20200101000000.mdb")), Live("EVENT.mdb"))
    End Sub

    <Fact>
    Public Sub RestoreOfABackupWithoutItsEventHalfKeepsTheLiveEventDatabase()
        Login("admin", "admin")
        AddPair("20200101000000")
        ' Only the AHERA half remains. The same three windows appear, the live EVENT.mdb stays
        ' byte-equal, and Restore stays enabled.
        File.Delete(Path.Combine(BackupFolder, "Event20200101000000.mdb"))
        Dim saved As Byte() = Live("AHERA.mdb")
        Ahera().Execute("insert into EVENT_WEEKLY(ew_title) values(?)", "after the backup")
        Dim liveEvent As Byte() = Live("EVENT.mdb")
        Dim b As New frmBackup
        b.Show()
        b.BackupList.Items(0).Selected = True

        Assert.Equal(3, Answering(Sub() b.cmdRestore.PerformClick(), DialogResult.Yes, DialogResult.No, DialogResult.OK).Count)
        Assert.Equal(saved, Live("AHERA.mdb"))
        Assert.Equal(liveEvent, Live("EVENT.mdb"))
        Assert.True(b.cmdRestore.Enabled)
    End Sub

    <Fact>
    Public Sub DownloadCopiesThePairToTheChosenFolderAndNothingWhenCancelled()
        Login("admin", "admin")
        AddPair("20200101000000")
        Dim target As String = Path.Combine(Data, "download")
        Directory.CreateDirectory(target)
        Dim b As New frmBackup
        b.Show()
        b.BackupList.Items(0).Selected = True
        ' The preset path is what the folder window returns when answered OK; a second OK answers
        ' the message after copying.
        b.FolderBrowserDialog1.SelectedPath = target

        Assert.Equal(2, Answering(Sub() b.cmdDownload.PerformClick(), DialogResult.OK, DialogResult.OK).Count)
        ' Names are sorted before comparing because Directory.GetFiles gives no order.
        Assert.Equal({"AHERA20200101000000.mdb", "Event20200101000000.mdb"}, Directory.GetFiles(target).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n).ToArray())

        For Each f As String In Directory.GetFiles(target)
            File.Delete(f)
        Next
        ' Cancel on the first window ends the download there: one window, no files.
        Assert.Single(Answering(Sub() b.cmdDownload.PerformClick(), DialogResult.Cancel))
        Assert.Empty(Directory.GetFiles(target))
    End Sub

    <Fact>
    Public Sub StartWithDBLogResetsBothDatabasesAndKeepsErrorCopies()
        ' A first start creates the databases. It is disposed so the next StartLogin starts
        ' afresh.
        StartLogin().Dispose()
        Ahera().Execute("insert into EVENT_WEEKLY(ew_title) values(?)", "before the crash")
        Dim damaged As Byte() = Live("AHERA.mdb")
        ' The test only creates this file, with no content; its presence at start triggers the
        ' reset.
        File.WriteAllText(Path.Combine(Data, "DBLog.txt"), "")

        Assert.Equal(2, Answering(Sub() StartLogin(), DialogResult.Yes, DialogResult.OK).Count)

        Dim errorCopies As String = Path.Combine(Data, "Backup")
        ' The Error_AHERA copy must equal the bytes from before the reset, including the "before
        ' the crash" row.
        Assert.Equal(damaged, File.ReadAllBytes(Directory.GetFiles(errorCopies, "Error_AHERA*.mdb").Single()))
        Assert.Single(Directory.GetFiles(errorCopies, "Error_Event*.mdb"))
        ' Both live databases must match the factory files again, and the DBLog.txt marker must be
        ' gone.
        Assert.Equal(File.ReadAllBytes(Path.Combine(Application.StartupPath, "AHERA.mdc")), Live("AHERA.mdb"))
        Assert.Equal(File.ReadAllBytes(Path.Combine(Application.StartupPath, "EVENT.mdc")), Live("EVENT.mdb"))
        Assert.False(File.Exists(Path.Combine(Data, "DBLog.txt")))
    End Sub
End Class
