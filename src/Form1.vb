''' <summary>
''' Keeps a running log of work periods, each typed as a start and end hour and minute, and totals
''' the hours. The Add button runs DataIsValid on the four text boxes. A passing entry is stored in
''' the list box as a string like "9.5:17.30", the boxes are cleared, and CalculateData is called.
''' The list box text is the only store of entries: CalculateData re-splits every item and sums
''' MinutesWorked over all of them, so the totals always match the list's current contents.
''' Double-clicking an entry moves it back into the text boxes for editing, and Clear empties
''' everything.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click

        If DataIsValid() Then
            ' The string is built from the raw text as typed, so "05" stays "05"; CalculateData
            ' and the double-click handler both rely on splitting it on ":" and then on ".".
            EntriesListBox.Items.Add(Me.StartHourTextBox.Text & "." & Me.StartMinuteTextBox.Text & ":" & Me.EndHourTextBox.Text & "." & Me.EndMinuteTextBox.Text)
            StartHourTextBox.Text = ""
            StartMinuteTextBox.Text = ""
            EndHourTextBox.Text = ""
            EndMinuteTextBox.Text = ""
            ' Recomputes from the whole list rather than adding only this entry's minutes.
            CalculateData()
            Me.StartHourTextBox.Focus()
        End If

    End Sub


    ''' <summary>
    ''' Sums minutes over every list item, splitting each "start:end" item and passing both halves
    ''' to MinutesWorked. An empty list gives 0 Hours. The division is floating point, so 90 minutes
    ''' shows as 1.5 Hours.
    ''' </summary>
    Private Sub CalculateData()
        Dim Entries() As String
        Dim TotalMinutes As Integer = 0

        For i As Integer = 0 To EntriesListBox.Items.Count - 1
            Entries = Split(EntriesListBox.Items(i), ":")
            TotalMinutes = TotalMinutes + MinutesWorked(Entries(0), Entries(1))
        Next
        HoursWorkedLabel.Text = (TotalMinutes / 60) & " Hours"
        NumberOfEntriesLabel.Text = EntriesListBox.Items.Count

    End Sub

    ''' <summary>
    ''' Converts each "hour.minute" half to minutes since midnight and returns the difference. For
    ''' example, "9.5" and "17.30" give 545 and 1050, so 505 minutes. An end before the start shows
    ''' a message and counts as 0 rather than as a negative amount.
    ''' </summary>
    Private Function MinutesWorked(ByVal startTime As String, ByVal endTime As String) As Integer
        '12.08:4.30

        Dim StartHour As Integer
        Dim StartMinute As Integer
        Dim EndMinute As Integer
        Dim EndHour As Integer
        Dim Entry() As String

        Entry = Split(startTime, ".")
        StartHour = CInt(Entry(0))
        StartMinute = CInt(Entry(1))

        Entry = Split(endTime, ".")
        EndHour = CInt(Entry(0))
        EndMinute = CInt(Entry(1))

        Dim Start As Integer = StartMinute + (StartHour * 60)
        Dim End_ As Integer = EndMinute + (EndHour * 60)

        If End_ < Start Then
            MessageBox.Show("Start time is greater than end time, something is wrong")
            Return 0
        End If

        Return End_ - Start

    End Function

    ''' <summary>
    ''' Checks the four boxes in screen order and stops at the first failure, showing a message,
    ''' focusing and selecting the offending box and returning False. Each box must parse as an
    ''' integer, at most 24 for hours or 60 for minutes. Across fields, the start hour may not
    ''' exceed the end hour, and when the hours match the start minute may not exceed the end
    ''' minute, so equal times pass as a zero-length entry.
    ''' </summary>
    Function DataIsValid() As Boolean

        If Not (Integer.TryParse(Me.StartHourTextBox.Text, Nothing)) Or Me.StartHourTextBox.Text = "" Then
            MessageBox.Show("Start Hour must be a number")
            StartHourTextBox.Focus()
            StartHourTextBox.SelectAll()
            DataIsValid = False
            Exit Function
        End If

        Dim StartHour As Integer
        StartHour = CInt(StartHourTextBox.Text)
        If StartHour > 24 Then
            MessageBox.Show("Only 24 hours in a day")
            StartHourTextBox.Focus()
            StartHourTextBox.SelectAll()
            DataIsValid = False
            Exit Function
        End If

        If Not Integer.TryParse(StartMinuteTextBox.Text, Nothing) Or StartMinuteTextBox.Text = "" Then
            MessageBox.Show("Start Minute must be a number")
            StartMinuteTextBox.Focus()
            StartMinuteTextBox.SelectAll()
            DataIsValid = False
            Exit Function
        End If

        Dim StartMinute As Integer
        StartMinute = CInt(StartMinuteTextBox.Text)
        If StartMinute > 60 Then
            MessageBox.Show("Minutes can't be more than 60")
            StartMinuteTextBox.Focus()
            StartMinuteTextBox.SelectAll()
            DataIsValid = False
            Exit Function
        End If
        'End hour
        If Not (Integer.TryParse(EndHourTextBox.Text, Nothing)) Or EndHourTextBox.Text = "" Then
            MessageBox.Show("End Hour must be a number")
            EndHourTextBox.Focus()
            EndHourTextBox.SelectAll()
            DataIsValid = False
            Exit Function
        End If
        Dim EndHour As Integer
        EndHour = CInt(EndHourTextBox.Text)
        If EndHour > 24 Then
            MessageBox.Show("Only 24 hours in a day")
            EndHourTextBox.Focus()
            EndHourTextBox.SelectAll()
            DataIsValid = False
            Exit Function
        End If

        ' This check runs before the end minute is read, so it compares hours only.
        If StartHour > EndHour Then
            MessageBox.Show("Start Hour can't be greater than End Hour")
            StartHourTextBox.Focus()
            StartHourTextBox.SelectAll()
            DataIsValid = False
            Exit Function
        End If

        'end minute

        If Not Integer.TryParse(EndMinuteTextBox.Text, Nothing) Or EndMinuteTextBox.Text = "" Then
            MessageBox.Show("End Minute must be a number")
            EndMinuteTextBox.Focus()
            EndMinuteTextBox.SelectAll()
            DataIsValid = False
            Exit Function
        End If

        Dim EndMinute As Integer
        EndMinute = CInt(EndMinuteTextBox.Text)
        If EndMinute > 60 Then
            MessageBox.Show("Minutes can't be more than 60")
            EndMinuteTextBox.Focus()
            EndMinuteTextBox.SelectAll()
            DataIsValid = False
            Exit Function
        End If

        If StartHour = EndHour And StartMinute > EndMinute Then
            MessageBox.Show("Your start time is earlier than your End time")
            StartMinuteTextBox.Focus()
            StartMinuteTextBox.SelectAll()
            DataIsValid = False
            Exit Function
        End If

        Return True

    End Function

    ''' <summary>
    ''' Resets the inputs, the entry list and both total labels, then returns focus to the first
    ''' box.
    ''' </summary>
    Private Sub ClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearButton.Click

        StartHourTextBox.Text = ""
        StartMinuteTextBox.Text = ""
        EndHourTextBox.Text = ""
        EndMinuteTextBox.Text = ""

        EntriesListBox.Items.Clear()

        HoursWorkedLabel.Text = ""
        NumberOfEntriesLabel.Text = ""

        StartHourTextBox.Focus()

    End Sub

    ''' <summary>
    ''' Shared by all four text boxes: the Right arrow key is marked handled and replaced with a
    ''' Tab, moving focus to the next control in tab order.
    ''' </summary>
    Private Sub StartHourTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles StartHourTextBox.KeyDown, StartMinuteTextBox.KeyDown, EndHourTextBox.KeyDown, EndMinuteTextBox.KeyDown
        If e.KeyValue = Keys.Right Then

            e.Handled = True
            SendKeys.Send(vbTab)
        End If
    End Sub

    ''' <summary>
    ''' Selecting the whole value on focus lets the user type straight over it; the three handlers
    ''' below do the same for their own boxes.
    ''' </summary>
    Private Sub StartHourTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartHourTextBox.GotFocus
        StartHourTextBox.SelectAll()
    End Sub

    Private Sub StartMinuteTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartMinuteTextBox.GotFocus
        StartMinuteTextBox.SelectAll()
    End Sub

    Private Sub EndHourTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndHourTextBox.GotFocus
        EndHourTextBox.SelectAll()

    End Sub

    Private Sub EndMinuteTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndMinuteTextBox.GotFocus
        EndMinuteTextBox.SelectAll()
    End Sub

    ''' <summary>
    ''' Loads the selected entry back into the boxes and removes it from the list, so adding it
    ''' again through Add replaces the old one. With no selection, SelectedItem is Nothing, which VB
    ''' compares as equal to "", so the list is left unchanged.
    ''' </summary>
    Private Sub EntriesListBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles EntriesListBox.DoubleClick
        Dim ToEdit As String
        Dim Entries() As String
        Dim StartEntry() As String
        Dim EndEntry() As String

        ToEdit = EntriesListBox.SelectedItem

        If ToEdit <> "" Then

            Entries = Split(ToEdit, ":")
            StartEntry = Split(Entries(0), ".")
            EndEntry = Split(Entries(1), ".")


            StartHourTextBox.Text = StartEntry(0)
            StartMinuteTextBox.Text = StartEntry(1)
            EndHourTextBox.Text = EndEntry(0)
            EndMinuteTextBox.Text = EndEntry(1)

            EntriesListBox.Items.Remove(EntriesListBox.SelectedItem)
        End If

        ' Runs even when nothing was removed; after a removal it refreshes the totals to leave out
        ' the entry now being edited.
        CalculateData()

    End Sub

    ''' <summary>
    ''' The Right arrow key on the Add button sends focus back to the first box, closing the loop
    ''' that the text boxes' Right-arrow handling moves along.
    ''' </summary>
    Private Sub AddButton_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AddButton.KeyDown
        If e.KeyValue = Keys.Right Then
            e.Handled = True
            StartHourTextBox.Focus()
        End If
    End Sub
End Class
