Imports Microsoft.Win32

Public Class MenuTests
    ''' <summary>
    ''' The year is fixed at 2000, so the menus must match birthdays by month and day, ignoring the
    ''' year.
    ''' </summary>
    Private Function BirthdayIn(days As Integer, preName As String) As String
        Dim day As Date = Today.AddDays(days)
        Return Record(New Date(2000, day.Month, day.Day), preName, "Test", "")
    End Function

    Private Function ShownText(item As ToolStripMenuItem) As String
        ' Single fails unless the click shows exactly one message box.
        Return Messages(Sub() item.PerformClick()).Single()
    End Function

    <Fact>
    Sub LastWeekListsTheBirthdaysOfTheLastSevenDays()
        ' Minus 5 falls inside the last seven days, minus 10 before them, and plus 3 lies ahead,
        ' so only Anna is expected.
        WriteData(BirthdayIn(-5, "Anna"), BirthdayIn(-10, "Bert"), BirthdayIn(3, "Carl"))
        Using form = OpenForm()
            Dim day As Date = Today.AddDays(-5)
            ' Day and month are joined without zero padding, for example 7.3. for March 7.
            Assert.Equal("Geburtstage in der letzten Woche:" & vbNewLine & "Anna Test hat am " & day.Day & "." & day.Month & ". Geburtstag." & vbNewLine,
                         ShownText(form.LetzteWocheToolStripMenuItem))
            ' Index 0 is Anna, the first record, so no birthday remains in range and the
            ' empty-result text is expected.
            form.birthdays.RemoveAt(0)
            Assert.Equal("Es gab keine Geburtstage in der letzten Woche.", ShownText(form.LetzteWocheToolStripMenuItem))
        End Using
    End Sub

    <Fact>
    Sub NextTwoWeeksListsTheBirthdaysOfTheNextFourteenDays()
        ' Plus 3 lies within fourteen days, while minus 3 and plus 20 fall outside, so only Carl
        ' is expected.
        WriteData(BirthdayIn(3, "Carl"), BirthdayIn(-3, "Anna"), BirthdayIn(20, "Dora"))
        Using form = OpenForm()
            Dim day As Date = Today.AddDays(3)
            Assert.Equal("Geburtstage in den nächsten 2 Wochen:" & vbNewLine & "Carl Test hat am " & day.Day & "." & day.Month & ". Geburtstag." & vbNewLine,
                         ShownText(form.Nächste2WochenToolStripMenuItem))
            form.birthdays.RemoveAt(0)
            Assert.Equal("Es gibt keine Geburtstage in den nächsten 2 Wochen.", ShownText(form.Nächste2WochenToolStripMenuItem))
        End Using
    End Sub

    <Fact>
    Sub AutostartOptionWritesAndRemovesTheRunValue()
        Const runKey As String = "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Run"
        ' MONO_REGISTRY_PATH points Mono's registry store at a fresh temporary folder, with the
        ' key's directory created lowercased and with forward slashes, so the test never writes
        ' the machine's real Run key.
        Dim store As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(IO.Path.Combine(store, "LocalMachine/" & runKey.ToLower().Replace("\", "/")))
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", store)
        ' In-process the value is named after the entry assembly, the test runner.
        Dim valueName As String = Reflection.Assembly.GetEntryAssembly().GetName().Name
        WriteData()
        Using form = OpenForm()
            Dim item = form.ProgrammMitWindowsstartenToolStripMenuItem
            Assert.NotNull(item.Image)
            ' Opening the Optionen drop-down is expected to set Checked from the stored Run value.
            form.OptionenToolStripMenuItem.ShowDropDown()
            Assert.False(item.Checked)
            item.PerformClick()
            Assert.True(item.Checked)
            ' The stored command line is expected to end with the " -a" argument.
            Assert.EndsWith(" -a", CStr(Registry.LocalMachine.OpenSubKey(runKey).GetValue(valueName)))
            form.OptionenToolStripMenuItem.HideDropDown()
            ' Clearing Checked by hand and reopening the drop-down proves that the state is read
            ' back from the registry and not kept on the item.
            item.Checked = False
            form.OptionenToolStripMenuItem.ShowDropDown()
            Assert.True(item.Checked)
            ' A click while checked is expected to delete the value.
            item.PerformClick()
            Assert.Null(Registry.LocalMachine.OpenSubKey(runKey).GetValue(valueName))
        End Using
    End Sub
End Class
