''' <summary>One test a job, driven through the program's own forms and menus.</summary>
Public Class JobTests
    Inherits FormTest

    <Fact>
    Public Sub StartDownloadsTheScheduleOrShowsTheCachedOne()
        ' Picture only varies by width, so the width 300 is what marks the served picture both on
        ' screen and in the cache.
        Server.Files("Orar.png") = Picture(300)
        Ui.Run(Sub()
                   Forms.orar.Show()
                   ' The download finishes after Show returns, so WaitFor pumps messages on this
                   ' UI thread until the status reports success, failing after 20 seconds.
                   WaitFor(Function() Forms.orar.statusDisp.Text = "Up to date!")
                   Assert.Equal(300, Forms.orar.orarDisplay.Image.Width)
                   ' Assigning Nothing to a My.Forms default instance disposes it, so the next
                   ' Show builds a fresh form that starts from the cache.
                   Forms.orar = Nothing
               End Sub)
        ' After a successful download the cache file at the temp path holds exactly the served
        ' bytes.
        Assert.Equal(Picture(300), File.ReadAllBytes(Cached))

        ' A fixed write time gives a known status line; the expected text shows it as day, month
        ' and four-digit year with two-digit day and month.
        File.SetLastWriteTime(Cached, New Date(2026, 3, 5, 10, 0, 0))
        Ui.Run(Sub()
                   Forms.orar.Show()
                   ' There is no WaitFor here: with a cache present, the status and picture are
                   ' already set when Show returns.
                   Assert.Equal("Last updated: 05/03/2026", Forms.orar.statusDisp.Text)
                   Assert.Equal(300, Forms.orar.orarDisplay.Image.Width)
               End Sub)
        ' The log holds one request across both starts, which shows that the second start never
        ' asked the server.
        Assert.Equal({"Orar.png"}, Server.Requests)
    End Sub

    <Fact>
    Public Sub UpdateScheduleReplacesTheCachedPicture()
        ' The cache has width 100 and the server has width 200, so the asserts can tell the old
        ' picture from the new one.
        File.WriteAllBytes(Cached, Picture(100))
        Server.Files("Orar.png") = Picture(200)
        Ui.Run(Sub()
                   Forms.orar.Show()
                   ' This click starts a download even though the cache was already shown at
                   ' start.
                   Forms.orar.ScheduleToolStripMenuItem.PerformClick()
                   ' A second click while that download runs leaves it to finish.
                   Forms.orar.ScheduleToolStripMenuItem.PerformClick()
                   WaitFor(Function() Forms.orar.statusDisp.Text = "Up to date!")
                   Assert.Equal(200, Forms.orar.orarDisplay.Image.Width)
               End Sub)
        Assert.Equal(Picture(200), File.ReadAllBytes(Cached))
        ' The log holds exactly one request: Show read the cache, the first click downloaded, and
        ' the second click asked for nothing.
        Assert.Equal({"Orar.png"}, Server.Requests)
    End Sub

    <Fact>
    Public Sub ExportAsPngCopiesTheCachedPicture()
        ' The PNG export needs a cached picture, and the width 120 marks its bytes.
        File.WriteAllBytes(Cached, Picture(120))
        ' A GUID file name keeps the target unique, so no leftover file from another run can
        ' satisfy the assert.
        Dim target = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".png")
        Ui.Run(Sub()
                   Forms.orar.Show()
                   ' PerformClick blocks inside the modal save dialog, so the timer set up by
                   ' Answer ticks within that dialog's loop and fills in target.
                   Answer(AddressOf Forms.orar.ExportAsPNGToolStripMenuItem.PerformClick, saveAs:=target)
               End Sub)
        ' The saved file must match the cached bytes exactly.
        Assert.Equal(Picture(120), File.ReadAllBytes(target))
        File.Delete(target)
    End Sub

    <Fact>
    Public Sub ExportAsXlsxWritesTheServedWorkbook()
        ' The workbook body is plain text, and only the saved bytes are compared with it.
        Server.Serve("Orar.xlsx", "workbook")
        File.WriteAllBytes(Cached, Picture(120))
        Dim target = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xlsx")
        Ui.Run(Sub()
                   Forms.orar.Show()
                   ' Nothing from Answer means no message box opened during the export.
                   Assert.Null(Answer(AddressOf Forms.orar.ExportAsXLSXToolStripMenuItem.PerformClick, saveAs:=target))
               End Sub)
        Assert.Equal("workbook", File.ReadAllText(target))
        File.Delete(target)
    End Sub

    <Fact>
    Public Sub QuitClosesTheMainWindow()
        File.WriteAllBytes(Cached, Picture(120))
        Ui.Run(Sub()
                   Dim main = Forms.orar
                   main.Show()
                   main.QuitToolStripMenuItem.PerformClick()
                   ' Quit must dispose the main form, not just hide it.
                   Assert.True(main.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub UpdateProgramComparesVersionsAndStartsTheUpdater()
        ' The build reports the plain version that the server stand-in publishes.
        Assert.Equal(File.ReadLines(Stubs & "/server" & FilesPath & "versionInfo.txt").First(), FileVersionInfo.GetVersionInfo(GetType(Global.Orar.orar).Assembly.Location).ProductVersion)
        ' The version served first equals the running executable's product version, so the check
        ' must report no update.
        Dim version = FileVersionInfo.GetVersionInfo(Application.ExecutablePath).ProductVersion
        File.WriteAllBytes(Cached, Picture(120))
        ' The version sits on the first line, the same layout the assert above reads with First().
        Server.Serve("versionInfo.txt", version & vbLf & "notes")
        Ui.Run(Sub()
                   Forms.orar.Show()
                   Dim message = Answer(AddressOf Forms.orar.ProgramToolStripMenuItem.PerformClick)
                   Assert.StartsWith("You are using the latest version!", message)
               End Sub)

        ' A powershell.exe of the test's own, first on PATH, records its arguments.
        Dim bin = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        ' The script uses a shebang and chmod, so this part expects a Unix-like host where the
        ' program's call to powershell.exe resolves through PATH.
        Directory.CreateDirectory(bin)
        File.WriteAllText(Path.Combine(bin, "powershell.exe"), "#!/bin/sh" & vbLf & "echo ""$@"" > """ & bin & "/arguments""" & vbLf)
        Process.Start("chmod", "+x " & bin & "/powershell.exe").WaitForExit()
        Dim searchPath = Environment.GetEnvironmentVariable("PATH")
        ' Prepending with a colon separator puts this directory ahead of every other PATH entry.
        Environment.SetEnvironmentVariable("PATH", bin & ":" & searchPath)
        ' The version 99.0 compares as newer than the build, which takes the update branch.
        Server.Serve("versionInfo.txt", "99.0")
        Try
            Ui.Run(Sub()
                       Dim main = Forms.orar
                       ' Answering OK to the newer-version box lets the update go ahead, and the
                       ' main window is then expected to be disposed.
                       Dim message = Answer(AddressOf main.ProgramToolStripMenuItem.PerformClick, DialogResult.OK)
                       Assert.StartsWith("A newer version is available!", message)
                       Assert.True(main.IsDisposed)
                   End Sub)
            ' The script runs in its own process after the form closes; waiting for the trailing
            ' newline ensures echo has written the whole line.
            Ui.WaitFor(Function() File.Exists(bin & "/arguments") AndAlso File.ReadAllText(bin & "/arguments").EndsWith(vbLf))
        Finally
            ' PATH is restored in Finally so that a failure does not leave the directory on it for
            ' later tests.
            Environment.SetEnvironmentVariable("PATH", searchPath)
        End Try
        ' The update script resource must be written unchanged to the temp folder before launch.
        Assert.Equal(Global.Orar.My.Resources.update, File.ReadAllBytes(Path.GetTempPath() & "update.ps1"))
        ' The expected arguments are the script path, the download URL (server prefix plus the
        ' files path without its leading slash) and the executable to replace.
        Assert.Equal("-ExecutionPolicy bypass " & Path.GetTempPath() & "update.ps1 -url " & Server.Host & FilesPath.Substring(1) & "Orar.exe -path " & Application.ExecutablePath,
                     File.ReadAllText(bin & "/arguments").Trim())
        Directory.Delete(bin, True)
    End Sub

    <Fact>
    Public Sub EventsListsComingEventsAndShowsTheClickedOne()
        Dim nextMonth = Date.Today.AddMonths(1)
        ' Item writes a kind attribute, and Events renames it to type.
        Server.Serve("eventsList.xml", Lists.Events(Lists.Item(Date.Today, "test", "Algebra", "Chapter 3"), Lists.Item(nextMonth, "event", "Party", "Hall")))
        Ui.Run(Sub()
                   Dim panel = Forms.eventsPanel
                   panel.Show()
                   ' Each entry shows the upper-cased kind, a colon and the name, in served order.
                   Assert.Equal({"TEST: Algebra", "EVENT: Party"}, panel.eventsList.Items.Cast(Of String))
                   panel.eventsList.SelectedIndex = 1
                   ' The date shows as day.month with no padding and no year.
                   Assert.Equal({"Party", "Hall", nextMonth.Day & "." & nextMonth.Month}, {panel.eventNameDisp.Text, panel.eventDescDisp.Text, panel.eventDateDisp.Text})
                   Server.Serve("eventsList.xml", Lists.Events(Lists.Item(Date.Today, "teza", "Thesis", "All")))
                   ' Refresh reads the list from the server again and replaces all items.
                   panel.refreshBtn.PerformClick()
                   Assert.Equal({"TEZA: Thesis"}, panel.eventsList.Items.Cast(Of String))
               End Sub)
    End Sub

    <Fact>
    Public Sub AssignmentsListsComingAssignmentsAndShowsTheClickedOne()
        ' Assignments carry the kind as a subject attribute instead of type.
        Server.Serve("assignmentsList.xml", Lists.Assignments(Lists.Item(Date.Today, "english", "Essay", "Two pages"), Lists.Item(Date.Today.AddMonths(1), "history", "Timeline", "1800-1900")))
        Ui.Run(Sub()
                   Dim panel = Forms.assignmentsPanel
                   panel.Show()
                   Assert.Equal({"ENGLISH: Essay", "HISTORY: Timeline"}, panel.assignmentsList.Items.Cast(Of String))
                   panel.assignmentsList.SelectedIndex = 0
                   Assert.Equal({"Essay", "Two pages", Date.Today.Day & "." & Date.Today.Month}, {panel.assignmentNameDisp.Text, panel.assignmentDescDisp.Text, panel.assignmentDueDisp.Text})
                   ' An empty assignments element must yield an empty list.
                   Server.Serve("assignmentsList.xml", Lists.Assignments())
                   panel.refreshBtn.PerformClick()
                   Assert.Empty(panel.assignmentsList.Items)
               End Sub)
    End Sub

    <Fact>
    Public Sub MaterialsListsTheCatalogAndShowsTheClickedOne()
        ' The catalog format is a count line followed by three lines per material: name,
        ' description and link.
        Server.Serve("materialsList.txt", "2" & vbLf & "Formulas" & vbLf & "For the thesis" & vbLf & "https://127.0.0.1/f.pdf" & vbLf & "Notes" & vbLf & "Optics" & vbLf & "http://127.0.0.1/n" & vbLf)
        Ui.Run(Sub()
                   Dim panel = Forms.materialsPanel
                   panel.Show()
                   Assert.Equal({"Formulas", "Notes"}, panel.materialsList.Items.Cast(Of String))
                   ' Open stays disabled until a material is selected.
                   Assert.False(panel.openBtn.Enabled)
                   panel.materialsList.SelectedIndex = 1
                   Assert.True(panel.openBtn.Enabled)
                   Assert.Equal({"Notes", "Optics"}, {panel.materialNameDisp.Text, panel.materialDescDisp.Text})
                   Server.Serve("materialsList.txt", "1" & vbLf & "Atlas" & vbLf & "Maps" & vbLf & "https://127.0.0.1/a" & vbLf)
                   panel.refreshBtn.PerformClick()
                   Assert.Equal({"Atlas"}, panel.materialsList.Items.Cast(Of String))
                   ' Refresh drops the selection, so Open is disabled again.
                   Assert.False(panel.openBtn.Enabled)
               End Sub)
    End Sub
End Class

''' <summary>The served lists of events and assignments.</summary>
Friend Module Lists
    ''' <summary>
    ''' Item builds only the attributes and the description child; Events or Assignments add the
    ''' element name and closing tag. For example, day 5 of month 3 gives day="5" month="3", with no
    ''' year.
    ''' </summary>
    Friend Function Item(day As Date, kind As String, name As String, description As String) As String
        Return String.Format("kind=""{0}"" name=""{1}"" day=""{2}"" month=""{3}""><description>{4}</description>", kind, name, day.Day, day.Month, description)
    End Function

    Friend Function Events(ParamArray items As String()) As String
        ' Each item becomes an event element; with no items the result is an empty events element.
        Return "<events>" & String.Concat(items.Select(Function(i) "<event " & i.Replace("kind=", "type=") & "</event>")) & "</events>"
    End Function

    Friend Function Assignments(ParamArray items As String()) As String
        ' This mirrors Events, with subject in place of type.
        Return "<assignments>" & String.Concat(items.Select(Function(i) "<assignment " & i.Replace("kind=", "subject=") & "</assignment>")) & "</assignments>"
    End Function
End Module
