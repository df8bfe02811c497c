Imports System.IO

''' <summary>
''' The Help menu, updates, the GIS map, the BMD utility and the information messages.
''' </summary>
Public Class HelpTests

    ''' <summary>
    ''' The help file, the Setup Files folder, the GIS library and BMDUtil.exe are all looked for in
    ''' the folder of the assembly that holds frmGraph.
    ''' </summary>
    Private Shared ReadOnly AppDir As String = Path.GetDirectoryName(GetType(frmGraph).Assembly.Location)

    <Fact>
    Public Sub HelpContentsWhatsThisAndAbout()
        UI.Run(Sub()
                   Dim frm As New frmGraph
                   frm.Show()
                   ' Mono opens help files with the viewer named here; touch leaves the file it was given.
                   Dim HelpFile As String = Path.Combine(AppDir, "WRDBGraph.chm")
                   Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", "touch")
                   frm.mnuHelpContents.PerformClick()
                   ' Waits up to 50 rounds of UI.DoEvents(1) for the viewer process to create the
                   ' file.
                   For i As Integer = 1 To 50
                       If File.Exists(HelpFile) Then Exit For
                       UI.DoEvents(1)
                   Next
                   Assert.True(File.Exists(HelpFile))
                   ' Deleting the file means the next run again depends on the viewer to create
                   ' it.
                   File.Delete(HelpFile)

                   Dim Asked As Control = Nothing
                   ' Records which control raised HelpRequested, so the test can check that the
                   ' click reached the graph itself.
                   AddHandler frm.ActiveGraphTab.Zed.HelpRequested, Sub(s, e) Asked = s
                   frm.mnuHelpWhatsThis.PerformClick()
                   ' What's This switches the window's cursor to the help cursor until a control
                   ' is clicked.
                   Assert.Equal(Cursors.Help, frm.Cursor)
                   ' A left click on the graph, as the message loop hands it to the message filters.
                   Application.FilterMessage(Message.Create(frm.ActiveGraphTab.Zed.Handle, &H201, IntPtr.Zero, IntPtr.Zero))
                   Assert.Same(frm.ActiveGraphTab.Zed, Asked)
                   ' Handling the click also puts the cursor back to the default.
                   Assert.Equal(Cursors.Default, frm.Cursor)

                   Dim About As String = ""
                   ' Reads the About dialog's lblInfo text, then closes the dialog.
                   UI.DialogHandler = Function(d)
                                          About = d.Controls("lblInfo").Text
                                          d.Close()
                                          Return True
                                      End Function
                   frm.mnuHelpAbout.PerformClick()
                   Assert.Contains("WRDBGraph", About)
                   Assert.Contains("Version 6.0.0.0", About)
                   Assert.Empty(UI.Messages)
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub CheckForUpdatesOffersNewerSetupFromFolder()
        ' A fixed temp folder serves as the update location.
        Dim Dir As String = Path.Combine(Path.GetTempPath, "WRDBGraphUpdates")
        Directory.CreateDirectory(Dir)
        File.WriteAllText(Path.Combine(Dir, "Setup WRDBGraph 0_9.exe"), "")
        ' A name with five version parts is skipped, not taken as a failed check.
        File.WriteAllText(Path.Combine(Dir, "Setup WRDBGraph 6_0_0_0_1.exe"), "")
        ' A new major version is offered for a manual install; the answer Cancel stops the reminders.
        File.WriteAllText(Path.Combine(Dir, "Setup WRDBGraph 10.exe"), "")
        ' The program reads a location holding "/" as a web address, so the folder is given Windows style.
        SaveSetting(REGAPP, "General", "UpdateLocation", Dir.Replace("/", "\"))
        Try
            UI.Run(Sub()
                       Dim frm As New frmGraph
                       frm.Show()
                       frm.mnuHelpUpdates.PerformClick()
                       ' The version 0_9 setup is older, and the first message reports the program
                       ' up to date. The last message offers version 10 as a major upgrade.
                       Assert.Contains("up-to-date", UI.Messages(0))
                       Assert.Contains("major upgrade for WRDBGraph is available (Version 10.0)", UI.Messages.Last)
                       ' Turning down the major upgrade leaves the window open.
                       Assert.True(frm.Visible)

                       ' A newer setup with the same major version and the content "new", so the
                       ' test can check that it was copied.
                       File.WriteAllText(Path.Combine(Dir, "Setup WRDBGraph 6_0_0_5.exe"), "new")
                       ' Every dialog from here on is accepted with OK.
                       UI.DialogHandler = Function(d)
                                              d.DialogResult = DialogResult.OK
                                              d.Close()
                                              Return True
                                          End Function
                       Dim Command As String = ""
                       ' The install script is kept from running on this machine when the form closes.
                       AddHandler frm.FormClosing, Sub()
                                                       ' Keeps the command the form would run on closing,
                                                       ' then blanks it.
                                                       Command = frm.ShutdownCommandline
                                                       frm.ShutdownCommandline = ""
                                                   End Sub
                       frm.mnuHelpUpdates.PerformClick()
                       Dim Script As String = Path.Combine(Path.GetTempPath, "Install.vbs")
                       ' The command is the quoted path of Install.vbs in the temp folder.
                       ' Backslashes are turned to slashes so the paths compare equal.
                       Assert.Equal("""" & Script & """", Command.Replace("\", "/"))
                       ' The VB literal holds doubled quote marks, so the script text must contain
                       ' two quote characters after the file name, followed by the silent install
                       ' switches.
                       Assert.Contains("Setup WRDBGraph 6_0_0_5.exe"""" /SP /SILENT", File.ReadAllText(Script))
                       ' The setup is copied into Setup Files under the program folder, with its
                       ' content unchanged.
                       Assert.Equal("new", File.ReadAllText(Path.Combine(AppDir, "Setup Files", "Setup WRDBGraph 6_0_0_5.exe")))
                       ' Accepting the update leaves the window disposed.
                       Assert.True(frm.IsDisposed)
                   End Sub)
        Finally
            DeleteSetting(REGAPP, "General", "UpdateLocation")
            ' The IgnoreUpgrade section is removed only if a 10.0 entry was written there.
            If GetSetting(REGAPP, "IgnoreUpgrade", "10.0") <> "" Then DeleteSetting(REGAPP, "IgnoreUpgrade")
            Directory.Delete(Dir, True)
            If Directory.Exists(Path.Combine(AppDir, "Setup Files")) Then Directory.Delete(Path.Combine(AppDir, "Setup Files"), True)
        End Try
    End Sub

    <Fact>
    Public Sub CheckForUpdatesDownloadsTheSetupOfThisVersionFromAWebSite()
        ' A web server on this machine, over https with a certificate made here, lists the setup file and
        ' serves it, on a free port.
        Dim Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, "WRDBGraphTls" & Guid.NewGuid.ToString("N"))).FullName
        For Each Args In {"req -x509 -newkey rsa:2048 -nodes -keyout k.pem -out c.pem -days 1 -subj /CN=127.0.0.1",
                          "pkcs12 -export -in c.pem -inkey k.pem -out c.pfx -passout pass: -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1"}
            ' Each openssl run is waited for, so the second command and the certificate load find
            ' their files.
            Process.Start(New ProcessStartInfo("openssl", Args) With {.WorkingDirectory = Dir, .UseShellExecute = False, .RedirectStandardError = True}).WaitForExit()
        Next
        Dim Cert As New Security.Cryptography.X509Certificates.X509Certificate2(Path.Combine(Dir, "c.pfx"), "")
        ' Port 0 lets the system pick a free port, read back when the update location is saved.
        Dim Server As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0), Setup As String = "Setup WRDBGraph 6_0_0_1.exe"
        Server.Start()
        ' Each connection carries one request. The loop reads the request line, skips headers up
        ' to the blank line and answers, and it ends only when Server.Stop makes AcceptTcpClient
        ' throw.
        Threading.Tasks.Task.Run(Sub()
                                     Do
                                         Using c As Net.Sockets.TcpClient = Server.AcceptTcpClient, s As New Net.Security.SslStream(c.GetStream)
                                             s.AuthenticateAsServer(Cert)
                                             Dim r As New StreamReader(s), Request As String() = r.ReadLine.Split(" "c)
                                             Do While r.ReadLine <> ""
                                             Loop
                                             Dim Body As Byte() = Text.Encoding.UTF8.GetBytes(If(Request(1) = "/", String.Format("<a href=""{0}"">{1}</a>", Uri.EscapeDataString(Setup), Setup), "6.0.0.1"))
                                             ' Content-Length is the byte length of the body, and
                                             ' Connection: close matches the one request per
                                             ' connection.
                                             Dim Head As Byte() = Text.Encoding.ASCII.GetBytes(String.Format("HTTP/1.1 200 OK{0}Content-Length: {1}{0}Connection: close{0}{0}", vbCrLf, Body.Length))
                                             s.Write(Head, 0, Head.Length)
                                             ' A HEAD request gets only the headers.
                                             If Request(0) <> "HEAD" Then s.Write(Body, 0, Body.Length)
                                         End Using
                                     Loop
                                 End Sub)
        ' The test trusts the certificate it made.
        Net.ServicePointManager.ServerCertificateValidationCallback = Function() True
        SaveSetting(REGAPP, "General", "UpdateLocation", String.Format("https://127.0.0.1:{0}/", CType(Server.LocalEndpoint, Net.IPEndPoint).Port))
        Try
            UI.Run(Sub()
                       Dim frm As New frmGraph
                       frm.Show()
                       Dim Offer As String = ""
                       UI.DialogHandler = Function(d)
                                              ' Reads the text of the offer from a non-public
                                              ' instance field named msgbox_text of the dialog's
                                              ' type, then answers OK without closing it.
                                              Offer = d.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d)
                                              d.DialogResult = DialogResult.OK
                                              Return True
                                          End Function
                       ' Blanks the shutdown command so the install script isn't run when the form
                       ' closes.
                       AddHandler frm.FormClosing, Sub() frm.ShutdownCommandline = ""
                       frm.mnuHelpUpdates.PerformClick()
                       Assert.Contains("(Version 6.0.0.1)", Offer)
                       ' The file under Setup Files holds the server's answer for the setup's
                       ' path, so the setup was downloaded, not just found.
                       Assert.Equal("6.0.0.1", File.ReadAllText(Path.Combine(AppDir, "Setup Files", Setup)))
                   End Sub)
        Finally
            Server.Stop()
            Net.ServicePointManager.ServerCertificateValidationCallback = Nothing
            Directory.Delete(Dir, True)
            DeleteSetting(REGAPP, "General", "UpdateLocation")
            If Directory.Exists(Path.Combine(AppDir, "Setup Files")) Then Directory.Delete(Path.Combine(AppDir, "Setup Files"), True)
        End Try
    End Sub

    <Fact>
    Public Sub ExternalSQLiteTableIsMappedOpenedAndGraphed()
        ' A fixed file name, deleted first, so each run starts on a new database.
        Dim DBFile As String = Path.Combine(Path.GetTempPath, "WRDBGraphLake.db")
        File.Delete(DBFile)
        Using db As New DBProviders.clsDB(DBFile)
            ' S1 has two DO rows and S2 one, so a series for S1 must hold exactly two points.
            db.ExecuteParamNonQuery("CREATE TABLE Obs (Site, Sampled, Param, Value REAL); INSERT INTO Obs VALUES ('S1','2020-01-01 12:00:00','DO',7.5),('S1','2020-01-02 12:00:00','DO',8),('S2','2020-01-01 12:00:00','DO',9)")
        End Using
        ' Registers the database file as a connection named "Lake".
        SaveSetting(REGAPP, External.clsExternalData.CONNECTIONS, "Lake", DBFile)
        Try
            UI.Run(Sub()
                       Dim frm As New frmGraph
                       frm.Show()
                       Dim Seen As New HashSet(Of Form)
                       ' Only the first appearance of each connection manager is handled. Each
                       ' needed field is mapped to its Obs column in the grid row whose first cell
                       ' names that field, and Single throws if no row or two rows match.
                       UI.DialogHandler = Function(d)
                                              If TypeOf d IsNot External.frmManageConnections Then Return False
                                              If Not Seen.Add(d) Then Return True
                                              With DirectCast(d, External.frmManageConnections)
                                                  .lstConnections.SelectedItem = "Lake"
                                                  .cboTable.SelectedItem = "Obs"
                                                  For Each Pair As String() In {({"Station_ID", "Site"}), ({"Date_Time", "Sampled"}), ({"PCode", "Param"}), ({"Result", "Value"})}
                                                      .dgMap.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells(0).Value = Pair(0)).Cells(1).Value = Pair(1)
                                                  Next
                                                  .btnOpen.PerformClick()
                                              End With
                                              Return True
                                          End Function
                       frm.mnuFileOpenExternal.PerformClick()
                       ' Opening the external table must leave exactly one open table.
                       Dim tbl As clsTable = OpenTables.Single
                       Assert.Equal(clsTable.enumTableType.External, tbl.TableType)
                       Assert.True(frm.ActiveGraphTab.AddSeries(tbl, "S1", "DO", Date.MinValue, enumTimeWindow.All, enumAggregationPeriod.None, "", "", "", clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, False, Nothing))
                       ' Only S1's two rows belong to the series, not S2's.
                       Assert.Equal(2, frm.ActiveGraphTab.Series(0).ZedCurve.Points.Count)
                       frm.Close()
                   End Sub)
        Finally
            DeleteSetting(REGAPP, External.clsExternalData.CONNECTIONS, "Lake")
            ' The column mapping is saved under the connection and table name joined by "|".
            DeleteSetting(REGAPP, External.clsExternalData.MAPPINGS, "Lake|Obs")
            File.Delete(DBFile)
        End Try
    End Sub

    <Fact>
    Public Sub GisMapOpensFromLibraryOrWarnsWithout()
        Dim DLLFile As String = Path.Combine(AppDir, "WRDBGisLib.dll")
        UI.Run(Sub()
                   Dim frm As New frmGraph
                   frm.Show()
                   ' Hiding the library under another name makes the first click fail. Finally
                   ' restores it even if the click throws.
                   File.Move(DLLFile, DLLFile & ".off")
                   Try
                       frm.mnuToolsGIS.PerformClick()
                   Finally
                       File.Move(DLLFile & ".off", DLLFile)
                   End Try
                   ' The warning may be shown more than once, but only one distinct text is
                   ' allowed.
                   Assert.Contains("GIS libraries were not found", UI.Messages.Distinct.Single)
                   Assert.Null(frm.GISForm)
                   ' With the library back, the second click creates the GIS form, shown and owned
                   ' by the main window.
                   frm.mnuToolsGIS.PerformClick()
                   Assert.Equal("WRDB.GIS.frmGIS", frm.GISForm.GetType.FullName)
                   Assert.True(frm.GISForm.Visible)
                   Assert.Same(frm, frm.GISForm.Owner)
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub BMDUtilityStartsFromProgramFolder()
        UI.Run(Sub()
                   Dim frm As New frmGraph
                   frm.Show()
                   frm.mnuToolsBMDUtil.PerformClick()
                   Assert.Empty(UI.Messages)
                   frm.Close()
               End Sub)
        ' Mono runs the program as "mono .../BMDUtil.exe"; it is found by its command line.
        Threading.Thread.Sleep(1000)
        ' Each process's command line under /proc is searched for BMDUtil.exe's path in the
        ' program folder.
        Dim BMDUtil As Process = Process.GetProcesses.FirstOrDefault(
            Function(p) File.Exists("/proc/" & p.Id & "/cmdline") AndAlso File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains(Path.Combine(AppDir, "BMDUtil.exe")))
        Assert.NotNull(BMDUtil)
        Assert.False(BMDUtil.HasExited)
        ' Killing the utility keeps it from outliving the test.
        BMDUtil.Kill()
    End Sub

    <Fact>
    Public Sub HiddenInfoMessageStaysHiddenForItsCaptionOnly()
        ' Shown collects the captions of the dialogs actually shown, and Seen keeps each one from
        ' being counted twice.
        Dim Shown As New List(Of String), Seen As New HashSet(Of Form)
        UI.Run(Sub()
                   UI.DialogHandler = Function(d)
                                          ' A dialog still closing may be handed over again.
                                          If Not Seen.Add(d) Then Return True
                                          Shown.Add(d.Text)
                                          ' Only the dialog captioned Test Hide A has its hide box
                                          ' checked.
                                          If d.Text = "Test Hide A" Then DirectCast(d, frmInfoMsg).chkHide.Checked = True
                                          d.Close()
                                          Return True
                                      End Function
                   ' Both Test Hide A calls return False and the Test Hide B call returns True,
                   ' yet only the first A call shows a dialog, as Shown proves below.
                   Assert.False(frmInfoMsg.ShowInfoMsg("Test Hide A", "First"))
                   Assert.False(frmInfoMsg.ShowInfoMsg("Test Hide A", "Second"))
                   Assert.True(frmInfoMsg.ShowInfoMsg("Test Hide B", "Third"))
               End Sub)
        ' Removes the saved hide setting for Test Hide A so the next run shows it again.
        DeleteSetting(REGAPP, frmInfoMsg.SECTIONNAME, "Test Hide A")
        Assert.Equal({"Test Hide A", "Test Hide B"}, Shown)
    End Sub

End Class
