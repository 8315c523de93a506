''' <summary>
''' AccessDB through ADO and the Jet stand-in (stubs/ADODB), on fresh copies of the factory
''' databases AHERA.mdc and EVENT.mdc that the build puts beside the exe.
''' </summary>
Public Class AccessDBTests
    Implements IDisposable

    Private ReadOnly Folder As String
    Private ReadOnly Ahera As AccessDB

    ''' <summary>
    ''' Each test instance gets its own GUID-named temp folder holding fresh copies of the .mdc
    ''' files under .mdb names. Writes in one test never reach another test or the factory files.
    ''' </summary>
    Public Sub New()
        Dim exeFolder As String = Path.GetDirectoryName(GetType(AccessDB).Assembly.Location)
        Folder = Path.Combine(Path.GetTempPath(), "AccessDBTests" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        File.Copy(Path.Combine(exeFolder, "AHERA.mdc"), Path.Combine(Folder, "AHERA.mdb"))
        File.Copy(Path.Combine(exeFolder, "EVENT.mdc"), Path.Combine(Folder, "EVENT.mdb"))
        Ahera = New AccessDB(Folder & "\AHERA.mdb", "<db-password>")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Deletes the folder recursively, with both databases in it.
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Inserts one Deviceinfo row, then one Camerainfo row linked to it. The device id is read back
    ''' with max(deviceid), so the newest device must hold the highest id. nvrcam is both the
    ''' channel and the last octet of the address: nvrcam 3 gives 10.0.0.3. Name and model are
    ''' spliced into the SQL, so they must not contain a single quote.
    ''' </summary>
    Private Sub AddCamera(ByVal name As String, ByVal nvrcam As Integer, ByVal model As String)
        Ahera.Execute("Insert into Deviceinfo(dv_db_sqno,dv_dm_sqno,cameranum,Devicename,Deviceip,Webport,Tcpport,Account,Passwd,nvrtype,nvrcam,cstatus,inputdate,inputuser,dno) values (1,2,1,'" & name & "','10.0.0." & nvrcam & "','80','1','admin','pw','1'," & nvrcam & ",2,'" & Now.ToString & "','admin',0)")
        Dim deviceid As Object = Ahera.GetDataTable("select max(deviceid) from Deviceinfo").Rows(0)(0)
        Ahera.Execute("Insert into Camerainfo (Deviceid,Camerano,Cameraname,nvrcam,rec_status,cam_format,inputdate,inputuser,rec_type,sensitivity1,sensitivity2,sensitivity3,remark) values (" & deviceid & ",1,'" & name & "'," & nvrcam & ",1,2,'" & Now.ToString & "','admin',4,100,100,100,'" & model & "')")
    End Sub

    <Fact>
    Public Sub CameraListComesInChannelOrderUnderTheJetColumnNames()
        ' Cameras go in out of channel order (3, 1, 2), so the checks below prove the order by
        ' clause, not insertion order.
        AddCamera("Door", 3, "Model C")
        AddCamera("Yard", 1, "Model A")
        AddCamera("Hall", 2, "Model B")

        ' frmDevice's camera list query, as cmdSearchCamera_Click builds it.
        Dim dt As DataTable = Ahera.GetDataTable("select * from vDeviceCamera where camerainfo.deviceid>0 " & " order by camerainfo.nvrcam")

        Assert.Equal(3, dt.Rows.Count)
        Dim names() As String = {"Yard", "Hall", "Door"}
        For i As Integer = 0 To 2
            Assert.Equal(names(i), dt.Rows(i)("DeviceName"))
            ' Columns found in both joined tables are expected under table-qualified names such as
            ' "camerainfo.nvrcam". Columns unique to one table keep bare names such as
            ' "DeviceName".
            Assert.Equal(i + 1L, CLng(dt.Rows(i)("camerainfo.nvrcam")))
        Next
        Dim first As DataRow = dt.Rows(0)
        Assert.Equal("Model A", first("camerainfo.remark"))
        ' AddCamera never writes db_title, so this value must come from the factory data reached
        ' through the view for dv_db_sqno 1.
        Assert.Equal("Generic", first("db_title"))
        Assert.Equal("10.0.0.1", first("Deviceip"))
        Assert.Equal("80", first("Webport"))
        Assert.Equal("admin", first("Account"))
        Assert.Equal("pw", first("Passwd"))
        Assert.Equal(2L, CLng(first("cam_format")))
        Assert.Equal(4L, CLng(first("rec_type")))
        Assert.Equal(0L, CLng(first("dno")))
        Assert.Equal(CLng(first("deviceinfo.deviceid")), CLng(first("Camerainfo.Deviceid")))
        ' Door was inserted first and Yard second. Cameraid 2 for Yard therefore requires the
        ' fresh copy to number cameras from 1.
        Assert.Equal(2L, CLng(first("Cameraid")))
    End Sub

    <Fact>
    Public Sub ValuesPassedToExecuteAreStoredAsGiven()
        ' Single quotes, double quotes and an SQL fragment all go in as parameters. The test
        ' expects them back unchanged, and expects SYSLOG to still hold exactly one row.
        Dim user As String = "O'Neil ""the admin"""
        Dim fun As String = "Device Setting'; drop table SYSLOG; --"
        Ahera.Execute("insert into SYSLOG(sl_user,sl_fun,sl_date) values(?,?,?)", user, fun, "2010/01/01 10:00:00")

        Dim dt As DataTable = Ahera.GetDataTable("select * from SYSLOG")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(user, dt.Rows(0)("sl_user"))
        Assert.Equal(fun, dt.Rows(0)("sl_fun"))
        Assert.Equal("2010/01/01 10:00:00", dt.Rows(0)("sl_date"))
    End Sub

    <Fact>
    Public Sub AStatementWithAnErrorRaisesAnException()
        ' Three failures are covered: an unknown column in EVENT.mdb, an unknown table, and a file
        ' that was never copied. The AccessDB for the missing file is built outside the lambdas,
        ' so constructing it must not throw; only the query may.
        Dim events As New AccessDB(Folder & "\EVENT.mdb", "<db-password>")
        Assert.ThrowsAny(Of Exception)(Sub() events.Execute("insert into Event_Live (no_such_column) values (1)"))
        Assert.ThrowsAny(Of Exception)(Sub() Ahera.GetDataTable("select * from no_such_table"))
        Dim missing As New AccessDB(Folder & "\CYDAREN.mdb", "<db-password>")
        Assert.ThrowsAny(Of Exception)(Sub() missing.GetDataTable("select * from EVENT_WEEKLY"))
    End Sub
End Class
