''' <summary>The rules and error paths the jobs rest on.</summary>
Public Class RuleTests
    Inherits FormTest

    ''' <summary>
    ''' Served in this order: last month, today, yesterday, six months back, next month, five
    ''' months ahead. Dates have no year, so those across the year's end count by their month: the
    ''' first, third and fourth are dropped and the details of what is left still match.
    ''' </summary>
    Private Shared Function Dated(kind As String) As String()
        ' The order mixes past and future items, so the asserts prove filtering by date rather
        ' than by position.
        Return {Lists.Item(Date.Today.AddMonths(-1), kind, "Last month", "gone"),
                Lists.Item(Date.Today, kind, "Today", "kept"),
                Lists.Item(Date.Today.AddDays(-1), kind, "Yesterday", "gone"),
                Lists.Item(Date.Today.AddMonths(-6), kind, "Half a year ago", "gone"),
                Lists.Item(Date.Today.AddMonths(1), kind, "Next month", "kept too"),
                Lists.Item(Date.Today.AddMonths(5), kind, "In five months", "kept")}
    End Function

    <Fact>
    Public Sub EventsAndAssignmentsKeepOnlyWhatIsNotPast()
        ' Both lists get the same dates, so one set of dates checks both filters.
        Server.Serve("eventsList.xml", Lists.Events(Dated("test")))
        Server.Serve("assignmentsList.xml", Lists.Assignments(Dated("art")))
        ' The expected date text is day.month of next month, the second item that is kept.
        Dim nextMonth = Date.Today.AddMonths(1).Day & "." & Date.Today.AddMonths(1).Month
        Ui.Run(Sub()
                   Dim events = Forms.eventsPanel
                   events.Show()
                   ' Three of the six items remain, in served order.
                   Assert.Equal({"TEST: Today", "TEST: Next month", "TEST: In five months"}, events.eventsList.Items.Cast(Of String))
                   events.eventsList.SelectedIndex = 1
                   Assert.Equal({"Next month", "kept too", nextMonth}, {events.eventNameDisp.Text, events.eventDescDisp.Text, events.eventDateDisp.Text})

                   Dim assignments = Forms.assignmentsPanel
                   assignments.Show()
                   Assert.Equal({"ART: Today", "ART: Next month", "ART: In five months"}, assignments.assignmentsList.Items.Cast(Of String))
                   assignments.assignmentsList.SelectedIndex = 1
                   Assert.Equal({"Next month", "kept too", nextMonth}, {assignments.assignmentNameDisp.Text, assignments.assignmentDescDisp.Text, assignments.assignmentDueDisp.Text})
               End Sub)
    End Sub

    <Fact>
    Public Sub FailedDownloadsGiveTheErrorPictureAndMessages()
        ' No files are served here, so every download gets a 404.
        Ui.Run(Sub()
                   Forms.orar.Show()
                   WaitFor(Function() Forms.orar.statusDisp.Text = "Failed to download!")
                   ' Matching the size identifies the built-in error picture.
                   Assert.Equal(Global.Orar.My.Resources.error_img.Size, Forms.orar.orarDisplay.Image.Size)
                   ' With no cache, the PNG export refuses with a message box.
                   Assert.StartsWith("Unable to export schedule as it hasn't been downloaded yet!", Answer(AddressOf Forms.orar.ExportAsPNGToolStripMenuItem.PerformClick))
                   Dim target = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xlsx")
                   ' A target is given so that a save dialog can be answered; the missing workbook
                   ' ends in the error box.
                   Assert.StartsWith("Unable to export XLSX file!", Answer(AddressOf Forms.orar.ExportAsXLSXToolStripMenuItem.PerformClick, saveAs:=target))
               End Sub)
    End Sub

    <Fact>
    Public Sub MaterialsWithABadCountOrLinkGiveTheirMessages()
        ' A count that is not a number makes loading the catalog fail during Show.
        Server.Serve("materialsList.txt", "many" & vbLf & "Atlas" & vbLf & "Maps" & vbLf & "https://127.0.0.1/a" & vbLf)
        Ui.Run(Sub()
                   Dim panel = Forms.materialsPanel
                   Assert.StartsWith("An error occured while fetching the materials catalog!", Answer(AddressOf panel.Show))
                   ' After the failure the list stays empty.
                   Assert.Empty(panel.materialsList.Items)

                   ' An ftp link loads into the list but is refused when opened.
                   Server.Serve("materialsList.txt", "1" & vbLf & "Atlas" & vbLf & "Maps" & vbLf & "ftp://127.0.0.1/atlas" & vbLf)
                   panel.refreshBtn.PerformClick()
                   panel.materialsList.SelectedIndex = 0
                   Assert.StartsWith("Invalid link!", Answer(AddressOf panel.openBtn.PerformClick))
               End Sub)
    End Sub

    <Fact>
    Public Sub EventWithoutADayGivesTheEventsMessage()
        ' This event has no day attribute, which must make loading report the events error.
        Server.Serve("eventsList.xml", "<events><event type=""test"" name=""Undated"" month=""12""><d>x</d></event></events>")
        Ui.Run(Sub()
                   Assert.StartsWith("An error has encountered while loading the events!", Answer(AddressOf Forms.eventsPanel.Show))
               End Sub)
    End Sub

    <Fact>
    Public Sub UpdateScriptReplacesTheFileWithTheDownload()
        Server.Serve("Orar.exe", "new build")
        Dim script = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".ps1")
        Dim target = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".exe")
        File.WriteAllBytes(script, Global.Orar.My.Resources.update)
        File.WriteAllText(target, "old build")
        ' The script runs directly, with the test server's URL and a temp exe as target, and every
        ' path quoted.
        Dim updater = Process.Start(New ProcessStartInfo(Path.Combine(Stubs, "powershell.exe"), "-ExecutionPolicy bypass """ & script & """ -url """ & Server.Host & FilesPath.Substring(1) & "Orar.exe"" -path """ & target & """") With {.UseShellExecute = False})
        ' A 60-second limit keeps a hung script from stalling the run.
        Assert.True(updater.WaitForExit(60000))
        ' The target must now hold the downloaded bytes in place of the old ones.
        Assert.Equal("new build", File.ReadAllText(target))
        File.Delete(script)
        File.Delete(target)
    End Sub
End Class
