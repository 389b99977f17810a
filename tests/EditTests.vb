''' <summary>
''' Exercises editing on the birthday form against a three-record data file. Picking a calendar day
''' lists that day's entries from any year, followed by a trailing "Neuer Eintrag" row, and
''' selecting a row fills the name and info fields. Each test writes the file, opens a fresh form
''' through OpenOnDay, drives the controls directly and then checks the list rows, the text fields
''' and the form's birthdays list.
''' </summary>
Public Class EditTests
    ''' <summary>
    ''' March 14 of the current year matches Anna (1990) and Bert (2001) by month and day alone,
    ''' while Zoe (July 1) never appears on it.
    ''' </summary>
    Private ReadOnly day As New Date(Today.Year, 3, 14)

    Private Function OpenOnDay() As frmBirthdayMessenger
        ' The file order is Anna, Zoe, Bert, and the birthdays indices used below follow that
        ' order, not the order of the listed rows.
        WriteData(Record(New Date(1990, 3, 14), "Anna", "Alt", "Kuchen"), Record(New Date(1985, 7, 1), "Zoe", "Zett", ""),
                  Record(New Date(2001, 3, 14), "Bert", "Berg", ""))
        Dim form = OpenForm()
        form.calView.SetDate(day)
        Return form
    End Function

    Private Sub AssertFields(form As frmBirthdayMessenger, preName As String, name As String, info As String)
        ' Comparing arrays checks all three fields in one assertion, so a failure shows every
        ' field at once.
        Assert.Equal({preName, name, info}, {form.txtPreName.Text, form.txtName.Text, form.rtbAdditional.Text})
    End Sub

    <Fact>
    Sub ChoosingADayListsItsBirthdaysOfAnyYear()
        Using form = OpenOnDay()
            Assert.Equal({"Anna Alt", "Bert Berg", "Neuer Eintrag"}, Rows(form))
            ' March 15 has no birthday, so only the placeholder row remains.
            form.calView.SetDate(day.AddDays(1))
            Assert.Equal({"Neuer Eintrag"}, Rows(form))
        End Using
    End Sub

    <Fact>
    Sub ChoosingANameShowsItsEntry()
        Using form = OpenOnDay()
            form.lstNames.SelectedIndex = 1
            AssertFields(form, "Bert", "Berg", "")
            form.lstNames.SelectedIndex = 0
            AssertFields(form, "Anna", "Alt", "Kuchen")
            ' Index 2 is the placeholder row, which is expected to empty all three fields.
            form.lstNames.SelectedIndex = 2
            AssertFields(form, "", "", "")
        End Using
    End Sub

    <Fact>
    Sub TypingOnNewEntryAddsItOnTheSelectedDay()
        Using form = OpenOnDay()
            ' July 2 misses Zoe's July 1 by one day, so the list starts with only the placeholder
            ' and typing there is expected to add an entry.
            form.calView.SetDate(New Date(Today.Year, 7, 2))
            form.txtPreName.Text = "Carl"
            form.txtName.Text = "Cohn"
            Assert.Equal({"Carl Cohn", "Neuer Eintrag"}, Rows(form))
            ' The three read records plus Carl make 4; typing the surname after the first name
            ' must change that same new entry, not add a second one.
            Assert.Equal(4, form.birthdays.Count)
            Assert.Equal(New Date(Today.Year, 7, 2), form.birthdays(3).birthDay)
            Assert.Contains(New Date(Today.Year, 7, 2), form.calView.AnnuallyBoldedDates)
        End Using
    End Sub

    <Fact>
    Sub TypingEditsTheSelectedEntryWithoutPipes()
        Using form = OpenOnDay()
            ' A pipe separates the fields of a stored record, so the form is expected to strip it
            ' from both the box and the stored entry.
            form.txtPreName.Text = "An|ja"
            Assert.Equal("Anja", form.txtPreName.Text)
            Assert.Equal("Anja", form.birthdays(0).preName)
            Assert.Equal({"Anja Alt", "Bert Berg", "Neuer Eintrag"}, Rows(form))
        End Using
    End Sub

    <Fact>
    Sub DeletingRemovesTheSelectedEntryOnly()
        Using form = OpenOnDay()
            form.lstNames.SelectedIndex = 1
            ' Deleting Bert leaves Anna and the placeholder; Zoe stays in birthdays although her
            ' day is not shown.
            form.EintraglöschenToolStripMenuItem.PerformClick()
            Assert.Equal({"Anna Alt", "Neuer Eintrag"}, Rows(form))
            Assert.Equal({"Anna", "Zoe"}, form.birthdays.Select(Function(b) b.preName))
            ' Row 1 is now the placeholder, and deleting it is expected to leave both remaining
            ' entries.
            form.lstNames.SelectedIndex = 1
            form.EintraglöschenToolStripMenuItem.PerformClick()
            Assert.Equal(2, form.birthdays.Count)
            form.lstNames.SelectedIndex = 0
            ' Emptying all three fields of Anna's entry is expected to remove her from birthdays.
            form.txtPreName.Text = ""
            form.txtName.Text = ""
            form.rtbAdditional.Text = ""
            Assert.Equal({"Zoe"}, form.birthdays.Select(Function(b) b.preName))
            Assert.Equal({"Neuer Eintrag"}, Rows(form))
        End Using
    End Sub
End Class
