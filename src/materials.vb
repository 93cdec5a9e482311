' Downloads a plain-text catalog of materials, lists their names, shows the selected entry's name
' and description, and opens its link in the default handler. Loading runs on form load and on
' refresh. Three lists hold name, description and link at the same index as the list box item, so
' a reload must clear them all together.
Imports System.Net
Imports System.IO

Public Class materials

    Private Sub Materials_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        loadMaterials()
    End Sub

    Dim nameList As New List(Of String)
    Dim descList As New List(Of String)
    Dim linkList As New List(Of String)

    Public Sub loadMaterials()
        materialsList.Items.Clear()
        nameList.Clear()
        descList.Clear()
        linkList.Clear()
        Try
            Dim ireq As HttpWebRequest = DirectCast(WebRequest.Create("https://data.example/database/master/orarFiles/materialsList.txt"), HttpWebRequest)
            ireq.Timeout = 5000
            Dim iresp As HttpWebResponse = DirectCast(ireq.GetResponse(), HttpWebResponse)
            Using sr As StreamReader = New StreamReader(iresp.GetResponseStream())
                ' The first line gives the entry count, then each entry takes three lines: name,
                ' description, link. A count of 2 reads six more lines. A non-numeric count throws
                ' and lands in the Catch.
                Dim iter As Integer = CInt(sr.ReadLine())
                For materialCounter = 1 To iter Step 1
                    nameList.Add(sr.ReadLine())
                    descList.Add(sr.ReadLine())
                    linkList.Add(sr.ReadLine())
                Next

                ' The list box is filled only after all entries are read, so its indexes match the
                ' three lists.
                For Each element In nameList
                    materialsList.Items.Add(element)
                Next
            End Using
        Catch
            MsgBox("An error occured while fetching the materials catalog! Check your Internet connection and try again.",
                   MsgBoxStyle.Exclamation, "Materials")
        End Try
    End Sub

    Private Sub materialsList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles materialsList.SelectedIndexChanged
        ' With no selection, SelectedItem is Nothing, which VB compares as equal to "".
        If materialsList.SelectedItem = "" Then
            openBtn.Enabled = False
        Else
            Dim index = materialsList.SelectedIndex
            openBtn.Enabled = True
            materialNameDisp.Text = nameList(index)
            materialDescDisp.Text = descList(index)
        End If
    End Sub

    Private Sub refreshBtn_Click(sender As Object, e As EventArgs) Handles refreshBtn.Click
        loadMaterials()
    End Sub

    Private Sub openBtn_Click(sender As Object, e As EventArgs) Handles openBtn.Click
        Try
            Dim link As Uri = Nothing
            ' Only absolute http or https links are launched.
            If Uri.TryCreate(linkList(materialsList.SelectedIndex), UriKind.Absolute, link) AndAlso
               (link.Scheme = Uri.UriSchemeHttp OrElse link.Scheme = Uri.UriSchemeHttps) Then
                Process.Start(link.AbsoluteUri)
            Else
                MsgBox("Invalid link! Please report it to the administrator.", MsgBoxStyle.Critical, "Materials")
            End If
        Catch
            MsgBox("Invalid link! Please report it to the administrator.", MsgBoxStyle.Critical, "Materials")
        End Try
    End Sub
End Class
