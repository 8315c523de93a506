Option Strict Off
Option Explicit On

Imports System.IO


Public Class frmBackup
    ''' <summary>
    ''' Counts Timer2 ticks for MySleep. Only MySleep resets it, and only Timer2_Tick advances it.
    ''' </summary>
    Private WaitSec As Integer
    ''' <summary>
    ''' Keeps the UI responsive while it waits, by pumping messages until WaitSec passes n. The loop
    ''' ends after n+1 ticks, so MySleep(10) lasts eleven Timer2 intervals. Other events, such as
    ''' button clicks, can run during the wait.
    ''' </summary>
    Private Sub MySleep(ByVal n As Integer)
        WaitSec = 0
        Timer2.Enabled = True
        Do While WaitSec <= n
            Application.DoEvents()
        Loop
        Timer2.Enabled = False
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        WaitSec = WaitSec + 1
    End Sub

    ''' <summary>
    ''' Sets the form's captions through GL, which takes a key and an English fallback text.
    ''' </summary>
    Private Sub LoadString()
        Me.Text = GL("bk_title", "Database Backup")
        Label198.Text = GL("menu_system", "System") & " > " & GL("menu_system_backup", "Backup")
        GroupBox36.Text = GL("bk_database", "Database")
        cmdBackup.Text = GL("bk_backup", "Backup")
        cmdDelBackup.Text = GL("bk_remove", "Remove")
        cmdRestore.Text = GL("bk_restore", "Restore")
        cmdDownload.Text = GL("bk_download", "Download")
    End Sub

    Private Sub LoadBackupList()
        Dim _Fname As String
        Dim _Finfo As FileInfo
        Dim i As Integer
        Dim f As String

        ' Clear removes the columns as well as the items, so the three columns are added again on
        ' every refresh.
        BackupList.Clear()
        BackupList.View = View.Details
        BackupList.Columns.Add(GL("bk_filename", "File Name"), 250, HorizontalAlignment.Left)
        BackupList.Columns.Add(GL("bk_size", "Size"), 100, HorizontalAlignment.Right)
        BackupList.Columns.Add(GL("bk_time", "Backup Time"), 180, HorizontalAlignment.Left)

        f = Application.StartupPath & "\Backup"
        If My.Computer.FileSystem.DirectoryExists(f) = False Then My.Computer.FileSystem.CreateDirectory(f)

        i = 0

        For Each foundFile As String In My.Computer.FileSystem.GetFiles(f, FileIO.SearchOption.SearchTopLevelOnly, "*.mdb")
            _Fname = My.Computer.FileSystem.GetName(foundFile)
            ' Index 0 does not pass this test, so "HERA" must appear after the first character.
            ' For example, "AHERA<stamp>.mdb" has it at index 1 and is listed, while every
            ' "Event<stamp>.mdb" file is skipped. Each backup pair therefore shows as one row.
            If _Fname.IndexOf("HERA") > 0 Then
                _Finfo = My.Computer.FileSystem.GetFileInfo(foundFile)
                BackupList.Items.Add(_Fname)
                ' i follows the index of the row just added, because rows are added in order after
                ' Clear. Option Strict Off lets the numeric Length be added as a subitem.
                BackupList.Items.Item(i).SubItems.Add(_Finfo.Length)
                ' The copy was created when the backup was taken.
                BackupList.Items.Item(i).SubItems.Add(_Finfo.CreationTime)
                i = i + 1
            End If
        Next
        Call MyAutoFitListView(BackupList)
    End Sub

    Private Sub frmBackup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadString()
        ' Records the previous function name before marking this form as the current one, then
        ' logs the entry.
        PreFun = NowFun
        NowFun = "Backup"
        Call SaveSystemLog("Backup")
        Call LoadBackupList()
        DatabaseAct = ""
    End Sub

    Private Sub cmdBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackup.Click
        Dim backupAhera, backupEvent As String
        Dim liveAhera, liveEvent As String
        Dim f As String
        ' Stays disabled while the copies run, so a second click cannot start another backup.
        cmdBackup.Enabled = False
        f = Application.StartupPath & "\Backup"
        If My.Computer.FileSystem.DirectoryExists(f) = False Then My.Computer.FileSystem.CreateDirectory(f)
        ' Both halves take the one stamp, read once.
        Dim stamp As String = Format(Now, "yyyyMMddHHmmss")
        ' The stamp has one-second resolution. A second backup within the same second overwrites
        ' the first pair, because CopyFile is called with overwrite set to True.
        backupAhera = f & "\AHERA" & stamp & ".mdb"
        backupEvent = f & "\Event" & stamp & ".mdb"

        liveAhera = DBNewPath & "\AHERA.mdb"
        liveEvent = DBNewPath & "\EVENT.mdb"

        ' A missing live file is skipped silently, and the finish message is still shown. The list
        ' then holds only whichever half existed.
        If My.Computer.FileSystem.FileExists(liveAhera) = True Then
            My.Computer.FileSystem.CopyFile(liveAhera, backupAhera, True)
        End If
        If My.Computer.FileSystem.FileExists(liveEvent) = True Then
            My.Computer.FileSystem.CopyFile(liveEvent, backupEvent, True)
        End If
        MsgBox(GL("bk_message1", "Database backup finish!"))
        Call LoadBackupList()
        cmdBackup.Enabled = True
    End Sub

 
    Private Sub cmdDelBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelBackup.Click
        Dim bName As String
        Dim backupAhera As String
        Dim idx As Integer
        Dim f As String
        Dim m As String
        Dim backupEvent As String
        If BackupList.SelectedItems.Count > 0 Then
            ' Column 0 holds the AHERA file name that LoadBackupList added.
            bName = BackupList.SelectedItems(0).SubItems(0).Text
            idx = BackupList.SelectedItems(0).Index
            If MsgBox(GL("bk_message2", "Do you want to remove the backup database?"), MsgBoxStyle.YesNo, GL("bk_message3", "Remove database backup file")) = MsgBoxResult.Yes Then
                f = Application.StartupPath & "\Backup"
                backupAhera = f & "\" & bName
                ' "AHERA" is five characters long, so the 14 characters from position 6 are the
                ' stamp. The matching Event file name is rebuilt from that stamp.
                m = Mid(bName, 6, 14)
                backupEvent = f & "\Event" & m & ".mdb"
                If My.Computer.FileSystem.FileExists(backupAhera) = True Then
                    My.Computer.FileSystem.DeleteFile(backupAhera, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
                End If
                If My.Computer.FileSystem.FileExists(backupEvent) = True Then
                    My.Computer.FileSystem.DeleteFile(backupEvent, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
                End If
                ' This row removal is followed at once by a full rebuild in LoadBackupList. The
                ' rebuild also runs when the user answers No.
                BackupList.Items.RemoveAt(idx)
                MsgBox(GL("bk_message4", "Backup database remove finish."))
            End If
            Call LoadBackupList()
        Else
            MsgBox(GL("bk_message5", "Empty list can not remove any Backup database!"))
            Exit Sub
        End If
    End Sub

    Private Sub cmdDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownload.Click
        Dim bName As String
        Dim backupAhera, copyAhera As String

        Dim strNewPath As String

        Dim f As String
        Dim m As String
        Dim backupEvent, copyEvent As String
        If BackupList.SelectedItems.Count > 0 Then

            ' A cancelled dialog copies nothing, whatever folder was chosen before.
            If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            strNewPath = FolderBrowserDialog1.SelectedPath

            ' If the chosen path no longer exists, nothing is copied and no message is shown.
            If My.Computer.FileSystem.DirectoryExists(strNewPath) = True Then

                bName = BackupList.SelectedItems(0).SubItems(0).Text

                f = Application.StartupPath & "\Backup"
                backupAhera = f & "\" & bName
                m = Mid(bName, 6, 14)
                backupEvent = f & "\Event" & m & ".mdb"

                ' The copies keep the backup names, so the pair can still be matched by stamp in
                ' the target folder. Existing files with the same names are overwritten.
                copyAhera = strNewPath & "\" & bName
                copyEvent = strNewPath & "\Event" & m & ".mdb"

                If My.Computer.FileSystem.FileExists(backupAhera) = True Then
                    My.Computer.FileSystem.CopyFile(backupAhera, copyAhera, True)
                End If
                If My.Computer.FileSystem.FileExists(backupEvent) = True Then
                    My.Computer.FileSystem.CopyFile(backupEvent, copyEvent, True)
                End If
                MsgBox(GL("bk_message11", "Database download completed."))
            End If
        Else
            MsgBox(GL("bk_message12", "Empty list can not download any Backup database!"))
        End If
    End Sub

    Private Sub cmdRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRestore.Click
        Dim o As Process
        Dim bName As String
        Dim backupAhera, backupEvent As String
        Dim f As String
        Dim m As String
        Dim liveAhera As String
        Dim liveEvent As String
        ' Stays disabled until the end, since the DoEvents loop in MySleep would otherwise let a
        ' second restore start.
        cmdRestore.Enabled = False
        ' Moves focus back to the list, so the selection checked next is the one the user sees.
        BackupList.Focus()
        If BackupList.SelectedItems.Count > 0 Then
            If MsgBox(GL("bk_message7", "Are you sure to restore the database backup file?"), MsgBoxStyle.YesNo, GL("bk_message8", "Restore database backup file")) = MsgBoxResult.No Then
                cmdRestore.Enabled = True
                Exit Sub
            End If

            ' The optional safety copy uses the same naming as cmdBackup. That makes it appear in
            ' the list afterwards and lets it be restored later.
            If MsgBox(GL("bk_message6", "Do you want to backup database before restore?"), MsgBoxStyle.YesNo, GL("bk_title", "Backup Database")) = MsgBoxResult.Yes Then
                Dim savedAhera, savedEvent As String
                f = Application.StartupPath & "\Backup"
                If My.Computer.FileSystem.DirectoryExists(f) = False Then My.Computer.FileSystem.CreateDirectory(f)

                Dim stamp As String = Format(Now, "yyyyMMddHHmmss")
                savedAhera = f & "\AHERA" & stamp & ".mdb"
                savedEvent = f & "\Event" & stamp & ".mdb"

                liveAhera = DBNewPath & "\AHERA.mdb"
                liveEvent = DBNewPath & "\EVENT.mdb"

                ' Any existing files with this second's stamp are deleted before the copy.
                If My.Computer.FileSystem.FileExists(savedAhera) = True Then
                    My.Computer.FileSystem.DeleteFile(savedAhera, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                End If
                If My.Computer.FileSystem.FileExists(savedEvent) = True Then
                    My.Computer.FileSystem.DeleteFile(savedEvent, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                End If

                My.Computer.FileSystem.CopyFile(liveAhera, savedAhera, True)
                My.Computer.FileSystem.CopyFile(liveEvent, savedEvent, True)
            End If

            SendMSG(10, 10)
            ' The watchdog is stopped before the live files are overwritten.
            For Each o In Process.GetProcessesByName("watchdogpro")
                o.Kill()
            Next

            ' The selection is read only after the prompts and the safety copy. The list has not
            ' been rebuilt yet, so it is still the row the user chose.
            bName = BackupList.SelectedItems(0).SubItems(0).Text

            f = Application.StartupPath & "\Backup"
            backupAhera = f & "\" & bName
            m = Mid(bName, 6, 14)
            backupEvent = f & "\Event" & m & ".mdb"

            liveAhera = DBNewPath & "\AHERA.mdb"
            liveEvent = DBNewPath & "\EVENT.mdb"

            ' The AHERA half is copied without an existence check, unlike the Event half below.
            My.Computer.FileSystem.CopyFile(backupAhera, liveAhera, True)
            ' A backup taken while the live Event file was missing has no Event half; the live
            ' Event file is then kept.
            If My.Computer.FileSystem.FileExists(backupEvent) = True Then
                My.Computer.FileSystem.CopyFile(backupEvent, liveEvent, True)
            End If


            ' Waits before checking for the watchdog, then starts WatchDogPro.exe from the startup
            ' folder only if FindProc reports that it is not running.
            MySleep(10)
            If FindProc("watchdogpro") = False Then
                Process.Start(Application.StartupPath & "\WatchDogPro.exe")
            End If

            ' Flags the restore in the shared DatabaseAct value. The form's Load handler sets it
            ' back to an empty string.
            DatabaseAct = "Restore"
            MsgBox(GL("bk_message9", "Database backup file is restored."))
        Else
            MsgBox(GL("bk_message10", "Please click on the database file you want to restore, then click the [restore] button."))
        End If
        ' Refreshes the list in every case, so a safety copy taken above is shown.
        Call LoadBackupList()
        cmdRestore.Enabled = True
    End Sub
End Class
