Imports System.Xml

''' <summary>
''' Four parallel lists (names, descriptions, days, months) stay index-aligned with eventsList
''' items, so a list index addresses all of them.
''' </summary>
Public Class eventsPanel
    Dim nameList, descList As New List(Of String)
    Dim dayList, monthList As New List(Of Integer)

    Private Sub events_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        loadEvents()
    End Sub
    Public Sub loadEvents()
        Dim currDay As Integer = Date.Now.Day
        Dim currMonth As Integer = Date.Now.Month
        Try
            nameList.Clear()
            descList.Clear()
            dayList.Clear()
            monthList.Clear()
            eventsList.Items.Clear()
            Dim cnt As Integer = 0
            Dim source As New XmlDocument
            Dim readerSettings As New XmlReaderSettings()
            readerSettings.DtdProcessing = DtdProcessing.Ignore
            ' Each event needs type, name, day and month attributes and a first child node. A
            ' missing one or a non-numeric day or month throws into the Catch, which empties the
            ' list.
            Using sourceReader As XmlReader = XmlReader.Create(orar.GithubHost + orar.GithubUser + "/" + orar.GithubRepo + "/" + orar.GithubBranch + "/orarFiles/eventsList.xml", readerSettings)
                source.Load(sourceReader)
            End Using
            Dim nodeList As XmlNodeList = source.SelectNodes("/events/event")
            For Each tmpNode As XmlNode In nodeList
                Dim tmpEventType As String = tmpNode.Attributes.GetNamedItem("type").Value
                nameList.Add(tmpNode.Attributes.GetNamedItem("name").Value)
                dayList.Add(CInt(tmpNode.Attributes.GetNamedItem("day").Value))
                monthList.Add(CInt(tmpNode.Attributes.GetNamedItem("month").Value))
                descList.Add(tmpNode.ChildNodes.Item(0).InnerText)
                ' The upper-cased type is the prefix DrawItem colors by. For example, type "teza"
                ' gives "TEZA: name", painted tomato.
                eventsList.Items.Add(tmpEventType.ToUpper() + ": " + nameList.Item(cnt))
                cnt += 1
            Next
            Dim index As Integer = 0
            ' Dates have no year. A month one to six months back, counted across the year's end,
            ' counts as past. On 15.03, the event 10.03 is removed, while 15.03 and 02.04 are
            ' kept; on 15.12, the event 10.01 (of next year) is kept.
            While index <= eventsList.Items.Count - 1
                'client date = current date
                If monthList(index) = currMonth Then
                    'if event is in the future
                    If dayList(index) >= currDay Then
                        'do not delete it
                    Else
                        'else delete it
                        nameList.RemoveAt(index)
                        descList.RemoveAt(index)
                        dayList.RemoveAt(index)
                        monthList.RemoveAt(index)
                        eventsList.Items.RemoveAt(index)
                        ' The index is not advanced here, because the removal moved the next item
                        ' into this slot. All five removals must stay together or the lists fall
                        ' out of step.
                        Continue While
                    End If
                Else
                    'if event month is one to six months before the current month
                    If (currMonth - monthList(index) + 12) Mod 12 <= 6 Then
                        'delete it
                        nameList.RemoveAt(index)
                        descList.RemoveAt(index)
                        dayList.RemoveAt(index)
                        monthList.RemoveAt(index)
                        eventsList.Items.RemoveAt(index)
                        Continue While
                    End If
                    'if event month is one of the coming months
                    'do not delete it.
                End If
                index += 1
            End While
        Catch
            eventsList.Items.Clear()
            MsgBox("An error has encountered while loading the events!" + vbNewLine + "Make sure you are connected to the Internet as this task requires an active Internet connection to work.", MsgBoxStyle.Critical, "Events")
        End Try
    End Sub
    Private Sub eventsList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles eventsList.SelectedIndexChanged
        If eventsList.SelectedIndex > -1 Then
            eventNameDisp.Text = nameList.Item(eventsList.SelectedIndex)
            eventDescDisp.Text = descList.Item(eventsList.SelectedIndex)
            ' No zero padding, so day 5 of month 3 shows as "5.3".
            eventDateDisp.Text = dayList.Item(eventsList.SelectedIndex).ToString + "." + monthList.Item(eventsList.SelectedIndex).ToString
        End If
    End Sub
    ''' <summary>
    ''' The list is owner-drawn, so every item is painted here. Types other than the three keep the
    ''' plain background.
    ''' </summary>
    Private Sub eventsList_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles eventsList.DrawItem
        e.DrawBackground()
        If e.Index > -1 Then
            ' Contains matches anywhere in the text, so a name holding "TEST:" also turns green.
            If eventsList.Items(e.Index).ToString.Contains("TEST:") = True Then
                e.Graphics.FillRectangle(Brushes.LightGreen, e.Bounds)
            ElseIf eventsList.Items(e.Index).ToString.Contains("TEZA:") = True Then
                e.Graphics.FillRectangle(Brushes.Tomato, e.Bounds)
            ElseIf eventsList.Items(e.Index).ToString.Contains("EVENT:") = True Then
                e.Graphics.FillRectangle(Brushes.LightSkyBlue, e.Bounds)
            End If
            e.Graphics.DrawString(eventsList.Items(e.Index).ToString, e.Font, System.Drawing.Brushes.Black, New PointF(e.Bounds.X, e.Bounds.Y))
            e.DrawFocusRectangle()
        End If
    End Sub

    Private Sub refreshBtn_Click(sender As Object, e As EventArgs) Handles refreshBtn.Click
        loadEvents()
    End Sub
End Class
