Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StartHourTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StartMinuteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EndMinuteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EndHourTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents HourTableListBox As System.Windows.Forms.ListBox
    Friend WithEvents EntriesListBox As System.Windows.Forms.ListBox
    Friend WithEvents HoursWorkedLabel As System.Windows.Forms.Label
    Friend WithEvents NumberOfEntriesLabel As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.EntriesListBox = New System.Windows.Forms.ListBox
        Me.HoursWorkedLabel = New System.Windows.Forms.Label
        Me.StartHourTextBox = New System.Windows.Forms.TextBox
        Me.AddButton = New System.Windows.Forms.Button
        Me.StartMinuteTextBox = New System.Windows.Forms.TextBox
        Me.EndMinuteTextBox = New System.Windows.Forms.TextBox
        Me.EndHourTextBox = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ClearButton = New System.Windows.Forms.Button
        Me.HourTableListBox = New System.Windows.Forms.ListBox
        Me.NumberOfEntriesLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'EntriesListBox
        '
        Me.EntriesListBox.Location = New System.Drawing.Point(24, 56)
        Me.EntriesListBox.Name = "EntriesListBox"
        Me.EntriesListBox.Size = New System.Drawing.Size(168, 238)
        Me.EntriesListBox.TabIndex = 0
        Me.EntriesListBox.TabStop = False
        '
        'HoursWorkedLabel
        '
        Me.HoursWorkedLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HoursWorkedLabel.Location = New System.Drawing.Point(24, 312)
        Me.HoursWorkedLabel.Name = "HoursWorkedLabel"
        Me.HoursWorkedLabel.Size = New System.Drawing.Size(120, 16)
        Me.HoursWorkedLabel.TabIndex = 11
        '
        'StartHourTextBox
        '
        Me.StartHourTextBox.Location = New System.Drawing.Point(24, 16)
        Me.StartHourTextBox.Name = "StartHourTextBox"
        Me.StartHourTextBox.Size = New System.Drawing.Size(32, 20)
        Me.StartHourTextBox.TabIndex = 0
        Me.StartHourTextBox.Text = ""
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(240, 16)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(80, 24)
        Me.AddButton.TabIndex = 4
        Me.AddButton.Text = "Add"
        '
        'StartMinuteTextBox
        '
        Me.StartMinuteTextBox.Location = New System.Drawing.Point(64, 16)
        Me.StartMinuteTextBox.Name = "StartMinuteTextBox"
        Me.StartMinuteTextBox.Size = New System.Drawing.Size(32, 20)
        Me.StartMinuteTextBox.TabIndex = 1
        Me.StartMinuteTextBox.Text = ""
        '
        'EndMinuteTextBox
        '
        Me.EndMinuteTextBox.Location = New System.Drawing.Point(160, 16)
        Me.EndMinuteTextBox.Name = "EndMinuteTextBox"
        Me.EndMinuteTextBox.Size = New System.Drawing.Size(32, 20)
        Me.EndMinuteTextBox.TabIndex = 3
        Me.EndMinuteTextBox.Text = ""
        '
        'EndHourTextBox
        '
        Me.EndHourTextBox.Location = New System.Drawing.Point(120, 16)
        Me.EndHourTextBox.Name = "EndHourTextBox"
        Me.EndHourTextBox.Size = New System.Drawing.Size(32, 20)
        Me.EndHourTextBox.TabIndex = 2
        Me.EndHourTextBox.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(56, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(8, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = ":"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(152, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(8, 24)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = ":"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Start Time"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(120, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "End Time"
        '
        'ClearButton
        '
        Me.ClearButton.Location = New System.Drawing.Point(240, 56)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(80, 24)
        Me.ClearButton.TabIndex = 1
        Me.ClearButton.TabStop = False
        Me.ClearButton.Text = "Clear All"
        '
        'HourTableListBox
        '
        Me.HourTableListBox.Enabled = False
        Me.HourTableListBox.Items.AddRange(New Object() {"1pm" & Microsoft.VisualBasic.ChrW(9) & "13", "2pm" & Microsoft.VisualBasic.ChrW(9) & "14", "3pm" & Microsoft.VisualBasic.ChrW(9) & "15", "4pm" & Microsoft.VisualBasic.ChrW(9) & "16", "5pm" & Microsoft.VisualBasic.ChrW(9) & "17", "6pm" & Microsoft.VisualBasic.ChrW(9) & "18", "7pm" & Microsoft.VisualBasic.ChrW(9) & "19", "8pm" & Microsoft.VisualBasic.ChrW(9) & "20", "9pm" & Microsoft.VisualBasic.ChrW(9) & "21", "10pm" & Microsoft.VisualBasic.ChrW(9) & "22", "11pm" & Microsoft.VisualBasic.ChrW(9) & "23", "12pm" & Microsoft.VisualBasic.ChrW(9) & "24"})
        Me.HourTableListBox.Location = New System.Drawing.Point(232, 136)
        Me.HourTableListBox.Name = "HourTableListBox"
        Me.HourTableListBox.Size = New System.Drawing.Size(88, 160)
        Me.HourTableListBox.TabIndex = 11
        '
        'NumberOfEntriesLabel
        '
        Me.NumberOfEntriesLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NumberOfEntriesLabel.Location = New System.Drawing.Point(24, 336)
        Me.NumberOfEntriesLabel.Name = "NumberOfEntriesLabel"
        Me.NumberOfEntriesLabel.Size = New System.Drawing.Size(120, 16)
        Me.NumberOfEntriesLabel.TabIndex = 12
        '
        'Form1
        '
        Me.AcceptButton = Me.AddButton
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(344, 365)
        Me.Controls.Add(Me.NumberOfEntriesLabel)
        Me.Controls.Add(Me.HourTableListBox)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.EndMinuteTextBox)
        Me.Controls.Add(Me.EndHourTextBox)
        Me.Controls.Add(Me.StartMinuteTextBox)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.StartHourTextBox)
        Me.Controls.Add(Me.HoursWorkedLabel)
        Me.Controls.Add(Me.EntriesListBox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub

End Class
