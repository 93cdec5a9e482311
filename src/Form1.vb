' Shows a schedule image that is kept as Orar.png in the temp folder, and downloads it on a
' background worker when it is missing or when the user asks for an update. DoWork runs off the UI
' thread and stores the outcome in the shared success field. RunWorkerCompleted then reads that
' field on the UI thread to choose the image and the status text. The menu handlers export the
' cached PNG, download an XLSX file straight to a chosen path, and compare the executable's
' product version with the first line fetched from the server.
Imports System.Net

Public Class Form1
    ''' <summary>
    ''' DoWork sets this and RunWorkerCompleted reads it afterwards, so it only reflects the most
    ''' recent download attempt.
    ''' </summary>
    Dim success As Boolean

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If the cached file is missing, a placeholder is shown and the download starts. If it
        ' exists, it is shown at once with no network access, and the status shows only the date
        ' part of its last write time.
        If IO.File.Exists(IO.Path.GetTempPath & "Orar.png") = False Then
            statusDisp.Text = "Downloading..."
            orarDisplay.Image = My.Resources.loading_img
            orarDisplay.SizeMode = PictureBoxSizeMode.AutoSize
            fileFetcher.RunWorkerAsync()
        Else
            ' Image.FromFile keeps the file open while the image is in use, which is why the
            ' update handler disposes the displayed image before it deletes the file.
            orarDisplay.Image = Image.FromFile(IO.Path.GetTempPath & "Orar.png")
            orarDisplay.SizeMode = PictureBoxSizeMode.Zoom
            statusDisp.Text = "Last updated: " & IO.File.GetLastWriteTime(IO.Path.GetTempPath & "Orar.png").Date
        End If
    End Sub

    Private Sub FileFetcher_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles fileFetcher.DoWork
        Try
            Dim downloader As New WebClient
            ' Any exception here, whether from the network or from writing the file, becomes
            ' success = False. e.Result is not used, so the field is the only channel back to the
            ' completion handler.
            downloader.DownloadFile("https://files.example/database/orarFiles/Orar.png", IO.Path.GetTempPath & "Orar.png")
            success = True
        Catch
            success = False
        End Try
    End Sub

    Private Sub FileFetcher_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles fileFetcher.RunWorkerCompleted
        If success = True Then
            orarDisplay.Image = Image.FromFile(IO.Path.GetTempPath & "Orar.png")
            orarDisplay.SizeMode = PictureBoxSizeMode.Zoom
            statusDisp.Text = "Up to date!"
        Else
            statusDisp.Text = "Failed to download!"
            orarDisplay.Image = My.Resources.error_img
            orarDisplay.SizeMode = PictureBoxSizeMode.AutoSize
        End If
    End Sub

    Private Sub ScheduleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScheduleToolStripMenuItem.Click
        ' RunWorkerAsync throws if the worker is still busy, so a click during a download is
        ' ignored and that download shows its result.
        If fileFetcher.IsBusy Then Exit Sub
        statusDisp.Text = "Updating..."
        ' The control is given the loading image before the old image is disposed, so it never
        ' holds a disposed image. Disposing the old image also releases Orar.png so that
        ' File.Delete can succeed.
        Dim toDisp = orarDisplay.Image
        orarDisplay.Image = My.Resources.loading_img
        orarDisplay.SizeMode = PictureBoxSizeMode.AutoSize
        toDisp.Dispose()
        ' Both branches start the download. Deleting the file first means that a failed update
        ' leaves no cache, so the next launch downloads again and PNG export reports that nothing
        ' has been downloaded.
        If IO.File.Exists(IO.Path.GetTempPath & "Orar.png") Then
            IO.File.Delete(IO.Path.GetTempPath & "Orar.png")
            fileFetcher.RunWorkerAsync()
        Else
            fileFetcher.RunWorkerAsync()
        End If
    End Sub

    Private Sub QuitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ExportAsPNGToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportAsPNGToolStripMenuItem.Click
        If IO.File.Exists(IO.Path.GetTempPath & "Orar.png") Then
            sfd.FileName = "Orar"
            sfd.Filter = "PNG image (*.png)|*.png|All files (*.*)|*.*"
            sfd.FilterIndex = 1
            sfd.RestoreDirectory = True
            ' The Then branch is empty, so Cancel does nothing. OK copies the cache and overwrites
            ' any existing file at the chosen path.
            If Not sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Else
                IO.File.Copy(IO.Path.GetTempPath & "Orar.png", sfd.FileName, True)
            End If
        Else
            ' In MsgBoxStyle terms, 48 is the exclamation icon, 16 is critical and 64 is
            ' information. The 65 used below is information plus OKCancel.
            MsgBox("Unable to export schedule as it hasn't been downloaded yet!", 48, "Export as PNG")
        End If
    End Sub

    Private Sub ExportAsXLSXToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportAsXLSXToolStripMenuItem.Click
        sfd.FileName = "Orar"
        sfd.Filter = "Excel Workbook (*.xlsx)|*.xlsx|All files (*.*)|*.*"
        sfd.FilterIndex = 1
        sfd.RestoreDirectory = True
        If Not sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
        Else
            Try
                Dim downloader As New WebClient
                ' This call is synchronous on the UI thread, so the form stops responding until
                ' the download ends. The temp cache is not touched.
                downloader.DownloadFile("https://files.example/database/orarFiles/Orar.xlsx", sfd.FileName)
            Catch
                MsgBox("Unable to export XLSX file! Make sure you have a stable Internet connection.", 16, "Export as XLSX")
            End Try
        End If
    End Sub

    Private Sub ProgramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgramToolStripMenuItem.Click
        Dim localVersion As String = (Diagnostics.FileVersionInfo.GetVersionInfo(Application.ExecutablePath).ProductVersion).ToString
        Dim publicVersion As String
        Try
            Dim requestedServer As Net.HttpWebRequest = Net.HttpWebRequest.Create("https://files.example/database/orarFiles/versionInfo.txt")
            ' The 5000 ms timeout bounds the wait for GetResponse.
            requestedServer.Timeout = 5000
            Dim responseServer As Net.HttpWebResponse = requestedServer.GetResponse()
            Dim responseStream As New IO.StreamReader(responseServer.GetResponseStream)
            publicVersion = responseStream.ReadLine()
            responseStream.Close()
        Catch
            MsgBox("An error has occured while checking for updates!" & vbNewLine & "Make sure you have a stable Internet connection.", 16, "Program Updater")
            Exit Sub
        End Try

        If localVersion = publicVersion Then
            MsgBox("You are using the latest version!" & vbNewLine & vbNewLine & "Current version: " & localVersion, 64, "Program Updater")
        Else
            If MsgBox("A newer version is available!" & vbNewLine & vbNewLine & "Latest version: " & publicVersion & vbNewLine & "Current version: " & localVersion & vbNewLine & vbNewLine & "Would you like to download it now?", 65, "Program Updater") = MsgBoxResult.Ok Then
                Process.Start("https://files.example/database/orarFiles/Orar.exe")
            End If
        End If
    End Sub
End Class
