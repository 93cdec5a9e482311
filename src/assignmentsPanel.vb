' Downloads an XML list of assignments from a URL built from values on orar, and shows each one in
' assignmentsList as "SUBJECT: name". Each assignment's name, description, day and month go into
' four lists that line up with the list box items by index. Items whose date has passed are then
' dropped. Loading runs when the form loads and again on refresh, and selecting an item fills the
' detail labels through that shared index.
Imports System.Xml
Public Class assignmentsPanel

    ''' <summary>
    ''' These four lists and assignmentsList.Items stay parallel, so index k means the same
    ''' assignment in all five, and every add or remove must touch all of them.
    ''' </summary>
    Dim nameList As New List(Of String)
    Dim descList As New List(Of String)
    Dim dayList As New List(Of Integer)
    Dim monthList As New List(Of Integer)

    Private Sub assignments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        loadAssignments()
    End Sub

    Sub loadAssignments()
        'Declarations;
        Dim curDay As Integer = Date.Now.Day
        Dim curMonth As Integer = Date.Now.Month

        Try
            'Resetting everything;;
            nameList.Clear()
            descList.Clear()
            dayList.Clear()
            monthList.Clear()
            assignmentsList.Items.Clear()

            ' i is the index of the item just added, so the display text can read the name back
            ' from nameList.
            Dim i As Integer = 0

            'Loading file;
            Dim xml_doc As New XmlDocument()
            ' With no resolver, Load does not fetch external resources the document refers to.
            xml_doc.XmlResolver = Nothing
            xml_doc.Load(orar.GithubHost & orar.GithubUser & "/" & orar.GithubRepo & "/" & orar.GithubBranch & "/orarFiles/assignmentsList.xml")

            'Getting assignments;
            Dim xml_nodes As XmlNodeList = xml_doc.SelectNodes("/assignments/assignment")
            For Each xml_node As XmlNode In xml_nodes

                ' A missing attribute or non-numeric day or month throws into the Catch, which
                ' empties the list.
                Dim subj As String = xml_node.Attributes.GetNamedItem("subject").Value
                nameList.Add(xml_node.Attributes.GetNamedItem("name").Value)
                dayList.Add(CInt(xml_node.Attributes.GetNamedItem("day").Value))
                monthList.Add(CInt(xml_node.Attributes.GetNamedItem("month").Value))
                ' The description is the text of the first child node, so an assignment with no
                ' children throws into the Catch.
                descList.Add(xml_node.ChildNodes.Item(0).InnerText)

                assignmentsList.Items.Add(subj.ToUpper & ": " & nameList(i))

                i += 1
            Next

            ' n only advances when an item stays, because after RemoveAt the next item shifts into
            ' index n and Continue While checks it.
            Dim n As Integer = 0
            While n <= assignmentsList.Items.Count - 1
                ' Only month and day are compared, and a month one to six months back, counted
                ' across the year's end, is past. So on 15.3 an item due 14.3 or 2.2 is removed
                ' while 15.3 and 1.4 stay, and on 15.12 an item due 10.1 (of next year) stays.
                If monthList(n) = curMonth Then
                    If dayList(n) < curDay Then
                        nameList.RemoveAt(n)
                        descList.RemoveAt(n)
                        dayList.RemoveAt(n)
                        monthList.RemoveAt(n)
                        assignmentsList.Items.RemoveAt(n)
                        Continue While
                    End If
                ElseIf (curMonth - monthList(n) + 12) Mod 12 <= 6 Then
                    nameList.RemoveAt(n)
                    descList.RemoveAt(n)
                    dayList.RemoveAt(n)
                    monthList.RemoveAt(n)
                    assignmentsList.Items.RemoveAt(n)
                    Continue While
                End If

                n += 1
            End While

        Catch
            ' Only the list box is emptied here, and the four lists are cleared at the start of
            ' the next load.
            assignmentsList.Items.Clear()
            'Showing an error;
            MsgBox("An error has encountered while loading the assignments!" & vbNewLine & "Make sure you are connected to the Internet as this task requires an active Internet connection to work.", MsgBoxStyle.Critical, "Assignments")
        End Try
    End Sub

    Private Sub assignmentsList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles assignmentsList.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected, for example after the items are cleared,
        ' so the labels keep their old text.
        If assignmentsList.SelectedIndex > -1 Then
            assignmentNameDisp.Text = nameList(assignmentsList.SelectedIndex)
            assignmentDescDisp.Text = descList(assignmentsList.SelectedIndex)
            ' The due date shows as day.month without padding, for example 5.3.
            assignmentDueDisp.Text = dayList(assignmentsList.SelectedIndex).ToString & "." & monthList(assignmentsList.SelectedIndex).ToString
        End If
    End Sub

    Private Sub refreshBtn_Click(sender As Object, e As EventArgs) Handles refreshBtn.Click
        loadAssignments()
    End Sub
End Class
