' Downloads a plain-text catalog of study materials from a GitHub path built from orar's host,
' user, repo and branch fields, and lists the entries by name. The first line is a count, then
' three lines per entry: name, description and link, which fill three parallel lists. Selecting a
' row shows its name and description and enables the open button, which passes the link to
' Process.Start only if it is an absolute http or https URI.
Imports System.IO
Imports System.Net

Public Class materialsPanel
    Dim nameList As New List(Of String)
    Dim descList As New List(Of String)
    Dim linkList As New List(Of String)

    Private Sub Materials_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        loadMaterials()
    End Sub
    Public Sub loadMaterials()
        Dim items As Integer
        materialsList.Items.Clear()
        ' Stays off until a row is selected, since clearing the list leaves no selection.
        openBtn.Enabled = False
        nameList.Clear()
        descList.Clear()
        linkList.Clear()
        Try
            Dim req As HttpWebRequest = HttpWebRequest.Create(orar.GithubHost + orar.GithubUser + "/" + orar.GithubRepo + "/" + orar.GithubBranch + "/orarFiles/materialsList.txt")
            req.Timeout = 5000
            Dim resp As HttpWebResponse = req.GetResponse
            Using respIn As New StreamReader(resp.GetResponseStream)
                ' A count of 2 reads six more lines. A non-numeric first line makes CInt throw
                ' into the Catch.
                items = CInt(respIn.ReadLine)
                For count = 1 To items
                    nameList.Add(respIn.ReadLine)
                    descList.Add(respIn.ReadLine)
                    linkList.Add(respIn.ReadLine)
                Next
                ' Rows follow the read order, so row i matches index i in all three lists.
                For Each label In nameList
                    materialsList.Items.Add(label)
                Next
            End Using
        Catch
            MsgBox("An error occured while fetching the materials catalog! Check your Internet connection and try again.", MsgBoxStyle.Exclamation, "Materials")
        End Try
    End Sub
    Private Sub materialsList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles materialsList.SelectedIndexChanged
        If materialsList.SelectedIndex > -1 Then
            openBtn.Enabled = True
            materialNameDisp.Text = nameList.Item(materialsList.SelectedIndex)
            materialDescDisp.Text = descList.Item(materialsList.SelectedIndex)
        End If
    End Sub
    Private Sub refreshBtn_Click(sender As Object, e As EventArgs) Handles refreshBtn.Click
        loadMaterials()
    End Sub
    Private Sub openBtn_Click(sender As Object, e As EventArgs) Handles openBtn.Click
        Try
            Dim link As Uri = Nothing
            If Uri.TryCreate(linkList.Item(materialsList.SelectedIndex), UriKind.Absolute, link) AndAlso (link.Scheme = Uri.UriSchemeHttp OrElse link.Scheme = Uri.UriSchemeHttps) Then
                Process.Start(link.AbsoluteUri)
            Else
                MsgBox("Invalid link! Please report it to the administrator.", MsgBoxStyle.Critical, "Materials")
            End If
        Catch
            ' Errors from reading the link or starting the process show the same message.
            MsgBox("Invalid link! Please report it to the administrator.", MsgBoxStyle.Critical, "Materials")
        End Try
    End Sub
End Class
