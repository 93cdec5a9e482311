#Region "Imports"

Imports System.Diagnostics.FileVersionInfo
Imports System.IO
Imports System.IO.Path
Imports System.Net
#End Region

#Region "Orar"
''' <summary>
''' Shows a schedule image cached in the temp folder as Orar.png, and downloads it from a remote
''' raw-file host when it is missing. Load either shows the cached file or starts the background
''' worker. DoWork downloads the file and records the outcome in the shared success flag, which
''' RunWorkerCompleted reads on the UI thread to show either the image or an error picture. The
''' update menu item releases the displayed image and deletes the cache before restarting the
''' worker. Every remote address is built by joining the host, user, repo and branch fields.
''' </summary>
Public Class orar

    ''' <summary>
    ''' When the ORAR_SERVER environment variable is set, it replaces the default host. The host is
    ''' joined directly to the user name, so it needs a trailing slash.
    ''' </summary>
    Public GithubHost As String = If(Environment.GetEnvironmentVariable("ORAR_SERVER"), "https://raw.githubusercontent.com/")
    Public GithubUser As String = "Jalsanex"
    Public GithubRepo As String = "obmenia-database"
    Public GithubBranch As String = "master"
    ''' <summary>
    ''' The worker thread writes this flag and only RunWorkerCompleted reads it. BackgroundWorker
    ''' raises that event after DoWork has finished, so the handler sees the final value.
    ''' </summary>
    Dim success As Boolean

    Private Sub Orar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any existing cache file is shown without downloading again, and its last write time
        ' becomes the "Last updated" date.
        If Not File.Exists(GetTempPath() & "Orar.png") Then
            statusDisp.Text = "Downloading..."
            orarDisplay.Image = My.Resources.loading_img
            orarDisplay.SizeMode = PictureBoxSizeMode.AutoSize
            fileFetcher.RunWorkerAsync()
        Else
            orarDisplay.Image = Image.FromFile(GetTempPath() & "Orar.png")
            orarDisplay.SizeMode = PictureBoxSizeMode.Zoom
            ' The quoted slashes in the format make the separator a literal "/" whatever the
            ' current culture's date separator is.
            statusDisp.Text = "Last updated: " & File.GetLastWriteTime(GetTempPath() & "Orar.png").Date.ToString("dd'/'MM'/'yyyy")
        End If
    End Sub

    Private Sub FileFetcher_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles fileFetcher.DoWork
        ' The bare Catch turns any network or file exception into success = False, and the reason
        ' is discarded.
        Try
            Using downloader = New WebClient
                downloader.DownloadFile(GithubHost & GithubUser & "/" & GithubRepo & "/" & GithubBranch & "/orarFiles/Orar.png", GetTempPath() & "Orar.png")
                success = True
            End Using
        Catch
            success = False
        End Try
    End Sub

    Private Sub FileFetcher_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles fileFetcher.RunWorkerCompleted
        If success Then
            ' Image.FromFile keeps the file locked while the image is alive, so the update handler
            ' must dispose this image before it can delete the file.
            orarDisplay.Image = Image.FromFile(GetTempPath() & "Orar.png")
            orarDisplay.SizeMode = PictureBoxSizeMode.Zoom
            statusDisp.Text = "Up to date!"
        Else
            statusDisp.Text = "Failed to download!"
            orarDisplay.Image = My.Resources.error_img
            orarDisplay.SizeMode = PictureBoxSizeMode.AutoSize
        End If
    End Sub

    Private Sub ScheduleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScheduleToolStripMenuItem.Click
        ' Calling RunWorkerAsync while the worker is busy throws InvalidOperationException, so a
        ' click during a download is ignored.
        If fileFetcher.IsBusy Then Exit Sub
        statusDisp.Text = "Updating..."
        ' The old image is swapped for the loading image before it is disposed. The PictureBox
        ' therefore never holds a disposed image, and the file lock is released before File.Delete
        ' runs.
        Dim orar = orarDisplay.Image
        orarDisplay.Image = My.Resources.loading_img
        orarDisplay.SizeMode = PictureBoxSizeMode.AutoSize
        orar.Dispose()
        ' Both branches start the worker. Deleting the file first means a failed download leaves
        ' no stale copy for Export as PNG or the next Load.
        If File.Exists(GetTempPath() & "Orar.png") Then
            File.Delete(GetTempPath() & "Orar.png")
            fileFetcher.RunWorkerAsync()
        Else
            fileFetcher.RunWorkerAsync()
        End If
    End Sub

    Private Sub QuitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ExportAsPNGToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportAsPNGToolStripMenuItem.Click
        If File.Exists(GetTempPath() & "Orar.png") Then
            sfd.FileName = "Orar"
            sfd.Filter = "PNG image (*.png)|*.png|All files (*.*)|*.*"
            sfd.FilterIndex = 1
            sfd.RestoreDirectory = True
            If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then File.Copy(GetTempPath() & "Orar.png", sfd.FileName, True)
        Else
            MsgBox("Unable to export schedule as it hasn't been downloaded yet!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Export as PNG")
        End If
    End Sub

    Private Sub ExportAsXLSXToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportAsXLSXToolStripMenuItem.Click
        sfd.FileName = "Orar"
        sfd.Filter = "Excel Workbook (*.xlsx)|*.xlsx|All files (*.*)|*.*"
        sfd.FilterIndex = 1
        sfd.RestoreDirectory = True
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                Using downloader = New WebClient
                    ' The workbook is never cached. It goes straight to the chosen path, so every
                    ' XLSX export needs a working connection.
                    downloader.DownloadFile(GithubHost & GithubUser & "/" & GithubRepo & "/" & GithubBranch & "/orarFiles/Orar.xlsx", sfd.FileName)
                End Using
            Catch
                MsgBox("Unable to export XLSX file! Make sure you have a stable Internet connection.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Export as XLSX")
            End Try
        End If
    End Sub

    Private Sub ProgramToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProgramToolStripMenuItem.Click
        Try
            ' Only the first line of the remote file is used, and it is compared with the product
            ' version as plain text. Any difference, including an older remote version, is offered
            ' as an update.
            Dim currentVersion = GetVersionInfo(Application.ExecutablePath).ProductVersion
            Dim request = DirectCast(System.Net.WebRequest.Create(GithubHost & GithubUser & "/" & GithubRepo & "/" & GithubBranch & "/orarFiles/versionInfo.txt"), System.Net.HttpWebRequest)
            request.Timeout = 5000
            Dim response = DirectCast(request.GetResponse(), System.Net.HttpWebResponse)
            Dim newestversion As String
            Using sr = New System.IO.StreamReader(response.GetResponseStream())
                newestversion = sr.ReadLine()
            End Using
            If currentVersion = newestversion Then
                MsgBox("You are using the latest version!" & vbNewLine & vbNewLine & "Current version: " & currentVersion, MsgBoxStyle.Information, "Program Updater")
            Else
                If MsgBox("A newer version is available!" & vbNewLine & vbNewLine & "Latest version: " & newestversion & vbNewLine & "Current version: " & currentVersion & vbNewLine & vbNewLine & "Would you like to download it now?", MsgBoxStyle.OkCancel + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton1, "Program Updater") = MsgBoxResult.Ok Then
                    My.Computer.FileSystem.WriteAllBytes(GetTempPath() & "update.ps1", My.Resources.update, False)
                    ' The -path value is wrapped in tripled double quotes around the executable
                    ' path. The form closes right after the process starts, without waiting for
                    ' it.
                    System.Diagnostics.Process.Start("powershell.exe", "-ExecutionPolicy bypass """ & GetTempPath() & "update.ps1"" -url """ & GithubHost & GithubUser & "/" & GithubRepo & "/" & GithubBranch & "/orarFiles/Orar.exe"" -path """"""" & Application.ExecutablePath & """""""")
                    Me.Close()
                End If
            End If
        Catch
            MsgBox("An error has occured while checking for updates!" & vbNewLine & "Make sure you have a stable Internet connection.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Program Updater")
        End Try
    End Sub

    ''' <summary>
    ''' These three menu items only call Show; nothing here hides the other panels.
    ''' </summary>
    Private Sub MaterialsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MaterialsToolStripMenuItem.Click
        materialsPanel.Show()
    End Sub

    Private Sub AssignmentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AssignmentsToolStripMenuItem.Click
        assignmentsPanel.Show()
    End Sub

    Private Sub EventsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EventsToolStripMenuItem.Click
        eventsPanel.Show()
    End Sub
End Class
#End Region
