''' <summary>
''' Drives Form1 as the program builds it: shown, its fields typed into and its buttons pressed.
''' A timer closes each message box that the form raises and keeps its text.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own form instance, because xUnit builds a new test class object for every
    ''' test, so entries, totals and messages never carry over from one test to the next.
    ''' </summary>
    Private ReadOnly TimeSheet As New Form1()
    ''' <summary>
    ''' Holds the text of every message box that DialogCloser closed; an empty list means the action
    ''' raised no message.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' The timer is started only while a button press or key is being handled, so the message box's
    ''' own modal loop is what makes it tick.
    ''' </summary>
    Private WithEvents DialogCloser As New Timer With {.Interval = 50}

    Public Sub New()
        TimeSheet.Show()
        TimeSheet.Activate()
        ' Pumps messages for up to 100 tries of 20 ms, about two seconds, until the form is
        ' active, since the focus checks in the tests need an active form.
        For i As Integer = 1 To 100
            Application.DoEvents()
            Threading.Thread.Sleep(20)
            If Form.ActiveForm Is TimeSheet Then Exit For
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DialogCloser.Dispose()
        TimeSheet.Dispose()
    End Sub

    Private Sub DialogCloser_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles DialogCloser.Tick
        ' The open forms are copied with ToList first because closing a form changes
        ' Application.OpenForms during the loop; every form other than TimeSheet is taken as a
        ' message box, and its private msgbox_text field is read by reflection.
        For Each Dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Dialog IsNot TimeSheet Then
                Messages.Add(Dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Dialog))
                Dialog.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only sets the four text boxes, so a test can follow it with either a click or a key press.
    ''' </summary>
    Private Sub Fill(ByVal startHour As String, ByVal startMinute As String, ByVal endHour As String, ByVal endMinute As String)
        TimeSheet.StartHourTextBox.Text = startHour
        TimeSheet.StartMinuteTextBox.Text = startMinute
        TimeSheet.EndHourTextBox.Text = endHour
        TimeSheet.EndMinuteTextBox.Text = endMinute
    End Sub

    Private Sub Add(ByVal startHour As String, ByVal startMinute As String, ByVal endHour As String, ByVal endMinute As String)
        Fill(startHour, startMinute, endHour, endMinute)
        ' PerformClick does not return while a message box is open; the running timer closes that
        ' box from inside its loop so the click can finish.
        DialogCloser.Start()
        TimeSheet.AddButton.PerformClick()
        DialogCloser.Stop()
        ' Lets pending focus and selection messages be handled before the test asserts on them.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sends a key from inside a message loop of its own, as dialog keys such as Tab and Enter are
    ''' only handled there, and leaves the loop a few ticks later.
    ''' </summary>
    Private Sub PressKey(ByVal key As String)
        ' Tick 1 sends the key, ticks 2 and 3 leave the form about 100 ms to handle it, and tick 4
        ' ends the loop, roughly 200 ms in all.
        Dim Ticks As Integer = 0
        Dim MessageLoop As New ApplicationContext()
        Dim Keyboard As New Timer With {.Interval = 50}
        AddHandler Keyboard.Tick, Sub()
                                      Ticks += 1
                                      If Ticks = 1 Then SendKeys.Send(key)
                                      If Ticks = 4 Then MessageLoop.ExitThread()
                                  End Sub
        Keyboard.Start()
        DialogCloser.Start()
        ' Blocks until ExitThread is called, and DialogCloser runs the whole time so a message box
        ' raised by the key is closed too.
        Application.Run(MessageLoop)
        DialogCloser.Stop()
        Keyboard.Dispose()
    End Sub

    Private Sub DoubleClickEntries()
        ' OnDoubleClick is protected, so it is called through reflection to raise the list's
        ' DoubleClick event without any mouse input.
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(TimeSheet.EntriesListBox, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub StartShowsTheHourTableBesideTheList()
        Assert.True(TimeSheet.Visible)
        Assert.NotNull(TimeSheet.Icon)
        Assert.Equal(12, TimeSheet.HourTableListBox.Items.Count)
        ' The table pairs each afternoon hour with its 24-hour number, from 1pm and 13 through
        ' 12pm and 24.
        Assert.Equal("1pm" & vbTab & "13", TimeSheet.HourTableListBox.Items(0))
        Assert.Equal("12pm" & vbTab & "24", TimeSheet.HourTableListBox.Items(11))
        Assert.Equal(0, TimeSheet.EntriesListBox.Items.Count)
    End Sub

    <Fact>
    Public Sub AddListsTheEntryClearsTheFieldsAndTotalsEveryEntry()
        ' 9:15 to 17:45 is 8 hours 30 minutes, shown as "8.5 Hours", and the entry is stored as
        ' "9.15:17.45".
        Add("9", "15", "17", "45")

        Assert.Equal(New Object() {"9.15:17.45"}, TimeSheet.EntriesListBox.Items.Cast(Of Object)().ToArray())
        Assert.Equal("", TimeSheet.StartHourTextBox.Text & TimeSheet.StartMinuteTextBox.Text & TimeSheet.EndHourTextBox.Text & TimeSheet.EndMinuteTextBox.Text)
        Assert.Equal("8.5 Hours", TimeSheet.HoursWorkedLabel.Text)
        Assert.Equal("1", TimeSheet.NumberOfEntriesLabel.Text)

        Fill("8", "45", "12", "30")
        ' Enter adds this entry like the Add button: 8:45 to 12:30 is 3.75 hours, and 8.5 + 3.75
        ' gives the 12.25 total.
        PressKey("{ENTER}")

        Assert.Equal("8.45:12.30", TimeSheet.EntriesListBox.Items(1))
        Assert.Equal("12.25 Hours", TimeSheet.HoursWorkedLabel.Text)
        Assert.Equal("2", TimeSheet.NumberOfEntriesLabel.Text)
        Assert.Empty(Messages)
    End Sub

    ''' <summary>
    ''' Each row gives four field values, the one message expected and the name of the field that
    ''' should get focus; the "17","00","9","x" row shows that start hour above end hour is reported
    ''' before the bad end minute is checked.
    ''' </summary>
    <Theory>
    <InlineData("", "00", "17", "00", "Start Hour must be a number", "StartHourTextBox")>
    <InlineData("9.5", "15", "17", "45", "Start Hour must be a number", "StartHourTextBox")>
    <InlineData("25", "00", "17", "00", "Only 24 hours in a day", "StartHourTextBox")>
    <InlineData("9", "x", "17", "00", "Start Minute must be a number", "StartMinuteTextBox")>
    <InlineData("9", "61", "17", "00", "Minutes can't be more than 60", "StartMinuteTextBox")>
    <InlineData("9", "00", "", "00", "End Hour must be a number", "EndHourTextBox")>
    <InlineData("9", "00", "25", "00", "Only 24 hours in a day", "EndHourTextBox")>
    <InlineData("17", "00", "9", "x", "Start Hour can't be greater than End Hour", "StartHourTextBox")>
    <InlineData("9", "00", "17", "x", "End Minute must be a number", "EndMinuteTextBox")>
    <InlineData("9", "00", "17", "61", "Minutes can't be more than 60", "EndMinuteTextBox")>
    <InlineData("9", "45", "9", "30", "Your start time is earlier than your End time", "StartMinuteTextBox")>
    Public Sub ABadFieldShowsItsMessageSelectsItAndAddsNothing(ByVal startHour As String, ByVal startMinute As String, ByVal endHour As String, ByVal endMinute As String, ByVal message As String, ByVal field As String)
        Add(startHour, startMinute, endHour, endMinute)

        ' Looks the text box up by its name among the form's controls.
        Dim BadField As TextBox = TimeSheet.Controls(field)
        Assert.Equal(New String() {message}, Messages.ToArray())
        Assert.True(BadField.Focused)
        ' The whole text of the bad field must be selected.
        Assert.Equal(BadField.Text.Length, BadField.SelectionLength)
        Assert.Equal(0, TimeSheet.EntriesListBox.Items.Count)
    End Sub

    <Fact>
    Public Sub TheUpperBoundsAndAnEmptySpanAreAccepted()
        ' 24 hours and 60 minutes both pass, and an equal start and end give a zero span.
        Add("24", "60", "24", "60")

        Assert.Empty(Messages)
        Assert.Equal("0 Hours", TimeSheet.HoursWorkedLabel.Text)
    End Sub

    <Fact>
    Public Sub DoubleClickPutsTheEntryBackIntoTheFieldsAndOutOfTheList()
        Add("9", "15", "17", "45")
        Add("8", "00", "12", "30")
        ' Selecting the first entry makes the double-click move 9:15–17:45 back into the fields,
        ' which leaves only 8:00–12:30, that is 4.5 hours.
        TimeSheet.EntriesListBox.SelectedIndex = 0

        DoubleClickEntries()

        Assert.Equal(New String() {"9", "15", "17", "45"}, {TimeSheet.StartHourTextBox.Text, TimeSheet.StartMinuteTextBox.Text, TimeSheet.EndHourTextBox.Text, TimeSheet.EndMinuteTextBox.Text})
        Assert.Equal(New Object() {"8.00:12.30"}, TimeSheet.EntriesListBox.Items.Cast(Of Object)().ToArray())
        Assert.Equal("4.5 Hours", TimeSheet.HoursWorkedLabel.Text)
        Assert.Equal("1", TimeSheet.NumberOfEntriesLabel.Text)
    End Sub

    <Fact>
    Public Sub DoubleClickWithNothingSelectedOnlyRecomputesTheTotals()
        ' With nothing selected, no entry moves and the totals are written as "0 Hours" and "0".
        DoubleClickEntries()

        Assert.Equal("0 Hours", TimeSheet.HoursWorkedLabel.Text)
        Assert.Equal("0", TimeSheet.NumberOfEntriesLabel.Text)
    End Sub

    <Fact>
    Public Sub ClearAllEmptiesTheFieldsTheListAndBothTotals()
        Add("9", "15", "17", "45")
        Fill("1", "2", "3", "4")

        TimeSheet.ClearButton.PerformClick()

        Assert.Equal("", TimeSheet.StartHourTextBox.Text & TimeSheet.StartMinuteTextBox.Text & TimeSheet.EndHourTextBox.Text & TimeSheet.EndMinuteTextBox.Text)
        Assert.Equal(0, TimeSheet.EntriesListBox.Items.Count)
        ' Clearing empties both labels rather than setting them to zero.
        Assert.Equal("", TimeSheet.HoursWorkedLabel.Text)
        Assert.Equal("", TimeSheet.NumberOfEntriesLabel.Text)
    End Sub

    <Fact>
    Public Sub RightArrowMovesThroughTheFieldsSelectingEachAndFromAddBackToStartHour()
        Fill("9", "15", "17", "45")
        TimeSheet.StartHourTextBox.Focus()
        Application.DoEvents()

        ' The expected focus order; after AddButton, Right wraps back to StartHourTextBox, and
        ' only text boxes are checked for a full selection.
        For Each NextControl As Control In New Control() {TimeSheet.StartMinuteTextBox, TimeSheet.EndHourTextBox, TimeSheet.EndMinuteTextBox, TimeSheet.AddButton, TimeSheet.StartHourTextBox}
            PressKey("{RIGHT}")
            Assert.True(NextControl.Focused, NextControl.Name & " should have the focus")
            If TypeOf NextControl Is TextBox Then
                Assert.Equal(NextControl.Text.Length, CType(NextControl, TextBox).SelectionLength)
            End If
        Next
    End Sub
End Class
