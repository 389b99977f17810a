''' <summary>
''' Keeps birthdays in a text file beside the executable, marks them as yearly bold dates in the
''' calendar, and lets the user browse, edit, add and delete them by day. Read_Data fills birthdays
''' at load. calView_DateChanged rebuilds the name list for the chosen day together with indexList,
''' which maps each list row to a position in birthdays. The three text fields write straight back
''' through Save_Changes on every TextChanged, and the ignoreChanges flag keeps text set by the code
''' itself from being saved again. Write_Data sorts by month and day and rewrites the file on demand
''' and when the form closes; menu items also report birthdays around today and toggle a Run
''' registry entry that starts the program with -a.
''' </summary>
Public Class frmBirthdayMessenger
    ''' <summary>
    ''' One birthday record; because it is a structure, a record taken from the list is a copy, so
    ''' Save_Changes changes a record by replacing the whole item.
    ''' </summary>
    Public Structure BirthdayInfo
        Public name As String
        Public preName As String
        Public birthDay As Date
        Public info As String

        ''' <summary>
        ''' Parameter order is name before preName, while the file stores preName first.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal preName As String, ByVal birthday As Date, ByVal info As String)
            Me.name = name
            Me.preName = preName
            Me.birthDay = birthday
            Me.info = info
        End Sub
    End Structure

    ''' <summary>
    ''' Write_Data reorders this list and then rebuilds the list for the selected day, so the
    ''' positions held in indexList follow it.
    ''' </summary>
    Public birthdays As New List(Of BirthdayInfo)
    ''' <summary>
    ''' Example: if the selected day has birthdays at positions 4 and 9, indexList is [4, 9, -1] and
    ''' the list box shows those two names followed by "Neuer Eintrag", the row that -1 marks.
    ''' </summary>
    Dim indexList As New List(Of Integer) 'Liste die die indizes im ListBox zurordet, um Änderungen an dem ListBox Index zu verfolgen
    Dim oldDate As Date
    ''' <summary>
    ''' The flag is set just before the code assigns a text box value, so the TextChanged this
    ''' causes reaches Save_Changes, which returns early and clears it again.
    ''' </summary>
    Dim ignoreChanges As Boolean 'True, wenn die nächste Änderung ignoriert werden soll.
    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Refreshes the check mark from the registry each time the menu opens; the value is looked up
    ''' by assembly name in the machine-wide Run key, under Wow6432Node on a 64-bit system, and the
    ''' key is opened read-only.
    ''' </summary>
    Private Sub OptionenToolStripMenuItem_DropDownOpening(sender As Object, e As System.EventArgs) Handles OptionenToolStripMenuItem.DropDownOpening
        Dim regKey As Microsoft.Win32.RegistryKey = Nothing
        If Environment.Is64BitOperatingSystem Then
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Run", False)
        Else
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", False)
        End If
        'Query the Run key for the program's value. If it doesn't exist then StartUp is false.
        If regKey.GetValue(My.Application.Info.AssemblyName) Is Nothing Then
            ProgrammMitWindowsstartenToolStripMenuItem.Checked = False
        Else
            ProgrammMitWindowsstartenToolStripMenuItem.Checked = True
        End If

        'Close the registry key.
        regKey.Close()
    End Sub

    ''' <summary>
    ''' The Run key is opened for writing only when RegSecurity.IsAdmin is true; otherwise
    ''' RegSecurity.RestartElevated is called instead.
    ''' </summary>
    Private Sub ProgrammMitWindowsstartenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgrammMitWindowsstartenToolStripMenuItem.Click
        If Not RegSecurity.IsAdmin Then
            RegSecurity.RestartElevated()
        Else
            Dim regKey As Microsoft.Win32.RegistryKey = Nothing
            If Environment.Is64BitOperatingSystem Then
                regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Run", True)
            Else
                regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
            End If

            ' The current check mark decides which way the toggle goes, so it relies on
            ' DropDownOpening having just synced it with the registry.
            If (ProgrammMitWindowsstartenToolStripMenuItem.Checked) Then
                'Remove the registry value.
                regKey.DeleteValue(My.Application.Info.AssemblyName)
                'Unset the checkbox.
                ProgrammMitWindowsstartenToolStripMenuItem.Checked = False
            Else
                'Create the registry entry.
                regKey.SetValue(My.Application.Info.AssemblyName, Application.ExecutablePath + " -a")
                'Set the checkbox.
                ProgrammMitWindowsstartenToolStripMenuItem.Checked = True
            End If

            'Close the registry key.
            regKey.Close()
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the data must be read before the today check, and the list is built last, for
    ''' today's date.
    ''' </summary>
    Private Sub frmBirthdayMessenger_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Read_Data()
        If Not Check_Birthday_Today() Then
            Dim arguments As String() = Environment.GetCommandLineArgs()
            For ArgumentNr As Integer = arguments.GetLowerBound(0) To arguments.GetUpperBound(0)
                ' When started with -a, as the Run entry written above does, and no birthday falls
                ' today, End stops the program before the form is shown; a birthday today shows
                ' its message and then the form.
                If (arguments(ArgumentNr) = "-a") Then
                    End
                End If
            Next
        End If
        'Try to add the UAC to the StartUpOption
        ProgrammMitWindowsstartenToolStripMenuItem.Image = RegSecurity.GetUacShieldImage
        ' Calling the handler directly fills the list for today; selecting row 0 then loads the
        ' first row, which is "Neuer Eintrag" when today has no birthdays.
        calView_DateChanged(Me, New DateRangeEventArgs(Today, Today))
        lstNames.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Reads geburtstage.txt beside the executable, one CRLF-ended record per line in the form
    ''' date|preName|name|info; a missing file leaves birthdays empty.
    ''' </summary>
    Sub Read_Data()
        Dim filePath As String = Application.StartupPath + "\geburtstage.txt"
        Dim birthDay As Date
        If Not My.Computer.FileSystem.FileExists(filePath) Then Return
        Dim dataChunk As String = My.Computer.FileSystem.ReadAllText(filePath)
        Dim info As String
        Dim name As String
        Dim preName As String
        Dim index As Integer
        ' Each pass cuts one record off the front of dataChunk: a line "1.2.1990|X|Y|z" gives
        ' birthDay 1 February 1990 (CDate uses the current culture), preName X, name Y and info z.
        While (dataChunk <> "")
            Try
                index = dataChunk.IndexOf("|")
                ' If no "|" is left, IndexOf gives -1 and Remove(-1) throws, as does CDate on text
                ' that is not a date; the Catch then moves on to the next line.
                birthDay = CDate(dataChunk.Remove(index))
                dataChunk = dataChunk.Substring(index + 1)
                index = dataChunk.IndexOf("|")
                preName = dataChunk.Remove(index)
                dataChunk = dataChunk.Substring(index + 1)
                index = dataChunk.IndexOf("|")
                name = dataChunk.Remove(index)
                dataChunk = dataChunk.Substring(index + 1)
                ' info is everything up to the line end, so it may itself contain "|"; the last
                ' line may lack a CRLF.
                index = dataChunk.IndexOf(vbCrLf)
                If index < 0 Then
                    info = dataChunk
                    dataChunk = ""
                Else
                    info = dataChunk.Remove(index)
                    dataChunk = dataChunk.Substring(index + vbCrLf.Length)
                End If
                birthdays.Add(New BirthdayInfo(name, preName, birthDay, info))
                ' Bolded dates repeat yearly, so the year of birthDay does not affect the display;
                ' UpdateBoldedDates after the loop redraws them once.
                calView.AddAnnuallyBoldedDate(birthDay)
            Catch ex As Exception
                ' Drops the rest of the bad line, or ends reading when no CRLF follows, so one
                ' malformed record costs only its own line.
                index = dataChunk.IndexOf(vbCrLf)
                If index < 0 Then dataChunk = "" Else dataChunk = dataChunk.Substring(index + vbCrLf.Length)
            End Try
        End While
        calView.UpdateBoldedDates()
    End Sub
    ''' <summary>
    ''' The row index is saved before sorting, the list for the current selection is rebuilt from
    ''' the sorted data (which resets the selection to 0), and then the saved row is selected again.
    ''' </summary>
    Sub Write_Data()
        Dim dataChunk As String = ""
        Dim filePath As String = Application.StartupPath + "\geburtstage.txt"
        Dim selectedRow As Integer = lstNames.SelectedIndex
        Sort_Birthdays()
        calView_DateChanged(Me, New DateRangeEventArgs(calView.SelectionRange.Start, calView.SelectionRange.End))
        lstNames.SelectedIndex = selectedRow
        For i As Integer = 0 To birthdays.Count - 1
            ' Joining birthDay with text converts it with the current culture's date format, which
            ' CDate in Read_Data reads back.
            dataChunk = dataChunk + birthdays.Item(i).birthDay + "|" + birthdays.Item(i).preName + "|" _
                + birthdays.Item(i).name + "|" + birthdays.Item(i).info + vbCrLf
        Next
        Try
            ' Passing False replaces the file rather than appending to it, so each save writes the
            ' whole list.
            My.Computer.FileSystem.WriteAllText(filePath, dataChunk, False)
        Catch ex As Exception
            MsgBox("Fehler beim Speichern der Geburtstage: " + vbCrLf + ex.Message, MsgBoxStyle.Critical, "Fehler")
        End Try
    End Sub

    ''' <summary>
    ''' Sort key from month and day only: Month + Day/32. Day is at most 31, so the fraction stays
    ''' below 1 and months never overlap; 31 March gives 3.96875 and 1 April gives 4.03125.
    ''' </summary>
    Function Get_Order_Value(ByVal birthDayIndex As Integer) As Double
        Return birthdays.Item(birthDayIndex).birthDay.Month + birthdays.Item(birthDayIndex).birthDay.Day / 32
    End Function


    Private Sub InDateispeichernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InDateispeichernToolStripMenuItem.Click
        Write_Data()
    End Sub

    ''' <summary>
    ''' Bubble sort by Get_Order_Value, sweeping from the end to the front and repeating until a
    ''' sweep makes no swap; equal keys are never swapped, so same-day entries keep their order, and
    ''' fewer than two entries need nothing.
    ''' </summary>
    Private Sub Sort_Birthdays()
        Dim switch As Boolean
        Dim tempBirthday As New BirthdayInfo
        If birthdays.Count > 1 Then
            Do
                switch = False
                For i As Integer = birthdays.Count - 1 To 1 Step -1
                    If Get_Order_Value(i) < Get_Order_Value(i - 1) Then
                        tempBirthday = birthdays.Item(i)
                        birthdays.Item(i) = birthdays.Item(i - 1)
                        birthdays.Item(i - 1) = tempBirthday
                        switch = True
                    End If
                Next
            Loop While switch
        End If
    End Sub

    ''' <summary>
    ''' Saving goes through the menu item's click, so every close writes the file via Write_Data.
    ''' </summary>
    Private Sub frmBirthdayMessenger_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        InDateispeichernToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' The selected row is turned into a birthdays position through indexList; for the "Neuer
    ''' Eintrag" row that is -1, which Remove_Birthday rejects with a beep.
    ''' </summary>
    Private Sub EintraglöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EintraglöschenToolStripMenuItem.Click
        Remove_Birthday(indexList.Item(lstNames.SelectedIndex))
    End Sub
    Private Sub Remove_Birthday(ByVal birthDayIndex As Integer)
        Dim j As Integer = 0
        If birthDayIndex > -1 And birthDayIndex < birthdays.Count Then
            birthdays.RemoveAt(birthDayIndex)
            calView.RemoveAnnuallyBoldedDate(calView.SelectionRange.Start)
            calView.UpdateBoldedDates()
            ' The row is removed only when it is the record being deleted, and before indexList is
            ' renumbered, so both lists still line up.
            If indexList.Item(lstNames.SelectedIndex) = birthDayIndex Then
                lstNames.Items.RemoveAt(lstNames.SelectedIndex)
            End If
            ' Later positions shift down by one after RemoveAt: with indexList [3, 7, -1],
            ' removing 3 leaves [6, -1]. j is stepped back after a removal so that the element
            ' moved into slot j is still checked, and -1 is never touched because birthDayIndex is
            ' at least 0.
            While j < indexList.Count
                If indexList.Item(j) > birthDayIndex Then
                    indexList.Item(j) -= 1
                ElseIf indexList.Item(j) = birthDayIndex Then
                    indexList.RemoveAt(j)
                    j -= 1
                End If
                j += 1
            End While
            lstNames.SelectedIndex = 0
        Else
            Beep()
        End If
    End Sub
    ''' <summary>
    ''' Compares month and day only, shows one message per match and returns whether any matched;
    ''' Load uses the result to decide whether a -a start ends at once.
    ''' </summary>
    Private Function Check_Birthday_Today() As Boolean
        Dim BirthdayFound As Boolean = False
        For BirthdayNr As Integer = 0 To birthdays.Count - 1
            If birthdays.Item(BirthdayNr).birthDay.Month = Today.Month And birthdays.Item(BirthdayNr).birthDay.Day = Today.Day Then
                MsgBox("Heute hat " & birthdays.Item(BirthdayNr).preName & " " & birthdays.Item(BirthdayNr).name & " Geburtstag.", MsgBoxStyle.Information, "Geburtstag heute")
                BirthdayFound = True
            End If
        Next
        Return BirthdayFound
    End Function

    ''' <summary>
    ''' Today and each birthday are moved into the year 2000, a leap year, so a 29 February date can
    ''' be built; the window runs from seven days before today through today.
    ''' </summary>
    Private Sub LetzteWocheToolStripMenuItem_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles LetzteWocheToolStripMenuItem.Click
        Dim consoleString As String = ""
        For birthDayIndex As Integer = 0 To birthdays.Count - 1
            Dim Schaltjahr As Integer = 2000
            Dim toDate As Date = New Date(Schaltjahr, Today.Month, Today.Day)
            Dim fromDate As Date = New Date(Schaltjahr, Today.Month, Today.Day)
            fromDate = fromDate.AddDays(-7)
            Dim datum As New Date(Schaltjahr, birthdays.Item(birthDayIndex).birthDay.Month, birthdays.Item(birthDayIndex).birthDay.Day)

            ' And binds tighter than Or, so these are two ranges. The second covers the turn of
            ' the year: on 3 January the window is 27 Dec 1999 to 3 Jan 2000, and a 30 December
            ' birthday moved back a year to 30 Dec 1999 falls inside it.
            If fromDate <= datum And datum <= toDate Or fromDate <= datum.AddYears(-1) And datum.AddYears(-1) <= toDate Then
                consoleString = consoleString & Print_Birthday(birthDayIndex) & vbNewLine
            End If
        Next
        If consoleString <> "" Then
            MsgBox("Geburtstage in der letzten Woche:" & vbNewLine + consoleString, MsgBoxStyle.Information, "Letzte Woche")
        Else
            MsgBox("Es gab keine Geburtstage in der letzten Woche.", MsgBoxStyle.Information, "Letzte Woche")
        End If

    End Sub

    ''' <summary>
    ''' Same method looking forward, with a window from today to 14 days later.
    ''' </summary>
    Private Sub Nächste2WochenToolStripMenuItem_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles Nächste2WochenToolStripMenuItem.Click
        Dim consoleString As String = ""
        For birthDayIndex As Integer = 0 To birthdays.Count - 1
            Dim Schaltjahr As Integer = 2000
            Dim fromDate As Date = New Date(Schaltjahr, Today.Month, Today.Day)
            Dim toDate As Date = New Date(Schaltjahr, Today.Month, Today.Day)
            toDate = toDate.AddDays(14)
            Dim datum As New Date(Schaltjahr, birthdays.Item(birthDayIndex).birthDay.Month, birthdays.Item(birthDayIndex).birthDay.Day)

            ' On 25 December the window runs to 8 Jan 2001, so a 3 January birthday moved forward
            ' a year to 3 Jan 2001 is found by the second range.
            If toDate >= datum And datum >= fromDate Or toDate >= datum.AddYears(1) And datum.AddYears(1) >= fromDate Then
                consoleString = consoleString & Print_Birthday(birthDayIndex) & vbNewLine
            End If
        Next
        If consoleString <> "" Then
            MsgBox("Geburtstage in den nächsten 2 Wochen:" & vbNewLine + consoleString, MsgBoxStyle.Information, "Nächste 2 Wochen")
        Else
            MsgBox("Es gibt keine Geburtstage in den nächsten 2 Wochen.", MsgBoxStyle.Information, "Nächste 2 Wochen")
        End If
    End Sub

    ''' <summary>
    ''' Builds one report line for both the last-week and next-two-weeks lists.
    ''' </summary>
    Private Function Print_Birthday(ByVal index As Integer) As String
        ' Day comes before month, for example 15.3. for 15 March.
        Return birthdays.Item(index).preName & " " & birthdays.Item(index).name & " hat am " _
        & birthdays.Item(index).birthDay.Day & "." & birthdays.Item(index).birthDay.Month & ". Geburtstag."
    End Function


    ''' <summary>
    ''' Called from the TextChanged of all three fields, and writes their content straight into the
    ''' record for the selected row.
    ''' </summary>
    Private Sub Save_Changes()
        'event nicht bearbeiten wenn noch kein Eintrag ausgewählt ist oder wenn die Änderung ignoriert werden soll.
        If lstNames.SelectedIndex = -1 Or ignoreChanges Then
            ignoreChanges = False
            Return
        End If

        'Check ob verbotene Zeichen eingegeben wurden! keine Effektive, kann keine Infos speichern
        'müsst ihr auch sonst macht es keinen Sinn
        If txtPreName.Text.IndexOf("|") > -1 Then
            ignoreChanges = True
            txtPreName.Text = txtPreName.Text.Replace("|", "")
        End If
        If txtName.Text.IndexOf("|") > -1 Then
            ignoreChanges = True
            txtName.Text = txtName.Text.Replace("|", "")
        End If
        If rtbAdditional.Text.IndexOf("|") > -1 Then
            ignoreChanges = True
            rtbAdditional.Text = rtbAdditional.Text.Replace("|", "")
        End If


        'Code wird nur ausgeführt wenn was geändert wurde!
        If indexList.Item(lstNames.SelectedIndex) > -1 Then 'Geburtstag bearbeiten/löschen
            ' Nothing is written unless a field really differs from the stored record.
            If (birthdays.Item(indexList.Item(lstNames.SelectedIndex)).preName <> txtPreName.Text) Or _
               (birthdays.Item(indexList.Item(lstNames.SelectedIndex)).name <> txtName.Text) Or _
               (birthdays.Item(indexList.Item(lstNames.SelectedIndex)).info <> rtbAdditional.Text) Then
                'Eintrag löschen?
                If txtPreName.Text = "" And txtName.Text = "" And rtbAdditional.Text = "" Then
                    Remove_Birthday(indexList.Item(lstNames.SelectedIndex))
                Else
                    ' The record is replaced whole and keeps its birthDay; note the
                    ' name-before-preName argument order.
                    birthdays.Item(indexList.Item(lstNames.SelectedIndex)) = New BirthdayInfo(txtName.Text, txtPreName.Text, _
                    birthdays.Item(indexList.Item(lstNames.SelectedIndex)).birthDay, rtbAdditional.Text)

                    'SelectedItem geändert. erstellt neue und lösche alde auc allen relevanten orten! um probleme mitt dem index zu vermeiden!)
                    lstNames.Items.Item(lstNames.SelectedIndex) = birthdays.Item(indexList.Item(lstNames.SelectedIndex)).preName + " " + _
                    birthdays.Item(indexList.Item(lstNames.SelectedIndex)).name
                End If
            End If
        ElseIf indexList.Item(lstNames.SelectedIndex) = -1 AndAlso (txtPreName.Text <> "" Or txtName.Text <> "" Or rtbAdditional.Text <> "") Then 'Neuer Geburtstag
            'Hinweis wenn von neuem Eintrag NICHTS ausgefüllt ist wird er auch nicht gespeichert!
            birthdays.Add(New BirthdayInfo(txtName.Text, txtPreName.Text, calView.SelectionRange.Start, rtbAdditional.Text))
            ' New records take the calendar's selected date, so they appear under the day shown.
            calView.AddAnnuallyBoldedDate(birthdays.Item(birthdays.Count - 1).birthDay)
            ' Inserting before the last slot keeps -1 and "Neuer Eintrag" last in both lists, so
            ' rows and indices stay paired; the new record stays at the end of birthdays until the
            ' next sort.
            indexList.Insert(indexList.Count - 1, birthdays.Count - 1)
            lstNames.Items.Insert(lstNames.Items.Count - 1, birthdays.Item(birthdays.Count - 1).preName + _
                                  " " + birthdays.Item(birthdays.Count - 1).name)
            ' Selects the new row; its stored values already equal the fields, so
            ' lstNames_SelectedIndexChanged assigns nothing.
            lstNames.SelectedIndex = lstNames.Items.Count - 2
            calView.UpdateBoldedDates()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds indexList and lstNames in step for the selection start, matching birthdays on month
    ''' and day only. Clearing the items may set SelectedIndex to -1, which
    ''' lstNames_SelectedIndexChanged ignores.
    ''' </summary>
    Private Sub calView_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles calView.DateChanged
        indexList.Clear()
        lstNames.Items.Clear()

        'Geburtstage im ListBox anzeiggen
        For BirthdayNr As Integer = 0 To birthdays.Count - 1
            If birthdays.Item(BirthdayNr).birthDay.Month = calView.SelectionRange.Start.Month And birthdays.Item(BirthdayNr).birthDay.Day = calView.SelectionRange.Start.Day Then
                'Index speichern (infolist)
                indexList.Add(BirthdayNr)
                lstNames.Items.Add(birthdays.Item(BirthdayNr).preName + " " + birthdays.Item(BirthdayNr).name)
            End If
        Next
        'Neuer Eintrag speichern (infolist & ListBox)
        indexList.Add(-1)
        lstNames.Items.Add("Neuer Eintrag")
        ' Selecting row 0 loads its values into the fields.
        lstNames.SelectedIndex = 0
        oldDate = calView.SelectionRange.Start
    End Sub

    ''' <summary>
    ''' Copies the selected record into the fields, or empties them for the "Neuer Eintrag" row.
    ''' </summary>
    Private Sub lstNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstNames.SelectedIndexChanged
        If lstNames.SelectedIndex = -1 Then Return
        If indexList.Item(lstNames.SelectedIndex) > -1 Then
            ' Each field is assigned only when it differs, so ignoreChanges is set only when a
            ' TextChanged follows to clear it.
            If txtName.Text <> birthdays.Item(indexList.Item(lstNames.SelectedIndex)).name Then 'Wenn was geändeert wurde
                ignoreChanges = True
                txtName.Text = birthdays.Item(indexList.Item(lstNames.SelectedIndex)).name
            End If
            If txtPreName.Text <> birthdays.Item(indexList.Item(lstNames.SelectedIndex)).preName Then 'Wenn was geändeert wurde
                ignoreChanges = True
                txtPreName.Text = birthdays.Item(indexList.Item(lstNames.SelectedIndex)).preName
            End If
            If rtbAdditional.Text <> birthdays.Item(indexList.Item(lstNames.SelectedIndex)).info Then 'Wenn was geändeert wurde
                ignoreChanges = True
                rtbAdditional.Text = birthdays.Item(indexList.Item(lstNames.SelectedIndex)).info
            End If

        Else
            If txtName.Text <> "" Then
                ignoreChanges = True
                txtName.Text = ""
            End If
            If txtPreName.Text <> "" Then
                ignoreChanges = True
                txtPreName.Text = ""
            End If
            If rtbAdditional.Text <> "" Then
                ignoreChanges = True
                rtbAdditional.Text = ""
            End If
            ' Focus moves to the first-name box, ready for a new entry.
            txtPreName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each of the three fields saves through the same Save_Changes.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Save_Changes()
    End Sub

    Private Sub txtPreName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPreName.TextChanged
        Save_Changes()
    End Sub

    Private Sub rtbAdditional_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtbAdditional.TextChanged
        Save_Changes()
    End Sub
End Class
