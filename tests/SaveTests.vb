''' <summary>
''' Checks how the data file is saved: the menu command writes records ordered by date, and quitting
''' writes the file that the next start reads back. Each test writes the file first, then opens one
''' form, or two in turn.
''' </summary>
Public Class SaveTests
    <Fact>
    Sub SavingWritesSortedAndKeepsEachRowOnItsEntry()
        Dim anna As String = Record(New Date(1990, 8, 15), "Anna", "Alt", "Kuchen")
        Dim bert As String = Record(New Date(2001, 8, 15), "Bert", "Berg", "")
        Dim zoe As String = Record(New Date(1985, 8, 20), "Zoe", "Zett", "")
        ' Zoe, 1985, is still expected last, which shows the sort runs on month and day, not on
        ' the full date.
        WriteData(zoe, anna, bert)
        Using form = OpenForm()
            form.calView.SetDate(New Date(Today.Year, 8, 15))
            form.lstNames.SelectedIndex = 1
            form.InDateispeichernToolStripMenuItem.PerformClick()
            Assert.Equal(anna & bert & zoe, IO.File.ReadAllText(DataFile))
            ' After sorting, each list row must still select its own entry.
            form.lstNames.SelectedIndex = 0
            Assert.Equal("Anna", form.txtPreName.Text)
            form.lstNames.SelectedIndex = 1
            Assert.Equal("Bert", form.txtPreName.Text)
        End Using
    End Sub

    <Fact>
    Sub QuittingSavesAndTheNextStartReadsItBackSkippingABrokenRecord()
        ' The pipe in "a|b" belongs to the info field, and the line without a date is expected to
        ' be skipped, leaving two entries.
        WriteData(Record(New Date(1990, 8, 15), "Anna", "Alt", "a|b"), "kein Datum|X|Y|Z" & vbCrLf,
                  Record(New Date(2001, 2, 1), "Bert", "Berg", ""))
        Dim before As List(Of frmBirthdayMessenger.BirthdayInfo)
        Using form = OpenForm()
            Assert.Equal(2, form.birthdays.Count)
            form.calView.SetDate(New Date(Today.Year, 5, 5))
            form.txtPreName.Text = "Carl"
            before = form.birthdays.ToList()
            form.BeendenToolStripMenuItem.PerformClick()
            Assert.True(form.IsDisposed)
        End Using
        Using form = OpenForm()
            ' Ordering by month gives Bert (February), Carl (May), Anna (August), the order in
            ' which the restart reads them back.
            Assert.Equal(before.OrderBy(Function(b) b.birthDay.Month), form.birthdays)
        End Using
    End Sub
End Class
