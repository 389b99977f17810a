''' <summary>
''' Tests both start modes. Started by hand, the form is expected to show one greeting box for each
''' birthday today, list those names and bold every birthday in the calendar. Started with -a in a
''' separate process, it is expected to exit at once with code 0 when nobody has a birthday today.
''' </summary>
Public Class StartTests
    <Fact>
    Sub StartByHandGreetsTodaysBirthdaysAndListsThem()
        Dim other As Date = Today.AddDays(5)
        ' Anna and Bert have their birthday today, and Zoe's birthday is five days from now.
        WriteData(Record(Today.AddYears(-30), "Anna", "Alt", ""), Record(other.AddYears(-20), "Zoe", "Zett", ""),
                  Record(Today.AddYears(-25), "Bert", "Berg", "Kuchen"))
        Dim shown As List(Of String) = Nothing
        Using form = OpenForm(shown)
            Assert.Equal({"Heute hat Anna Alt Geburtstag.", "Heute hat Bert Berg Geburtstag."}, shown)
            Assert.Equal({"Anna Alt", "Bert Berg", "Neuer Eintrag"}, Rows(form))
            Dim bolded = form.calView.AnnuallyBoldedDates.Select(Function(d) d.ToString("MMdd"))
            Assert.Contains(Today.ToString("MMdd"), bolded)
            Assert.Contains(other.ToString("MMdd"), bolded)
        End Using
    End Sub

    <Fact>
    Sub StartWithAEndsAtOnceWhenNobodyHasABirthday()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        ' The copied program reads the geburtstage.txt beside it in the temporary folder, and
        ' MONO_IOMAP lets Mono resolve file names without regard to case.
        IO.File.Copy(GetType(frmBirthdayMessenger).Assembly.Location, IO.Path.Combine(folder, "Geburtstage.exe"))
        IO.File.WriteAllText(IO.Path.Combine(folder, "geburtstage.txt"), Record(Today.AddDays(3), "Zoe", "Zett", ""))
        Dim start As New ProcessStartInfo("mono", "Geburtstage.exe -a") With {.WorkingDirectory = folder, .UseShellExecute = False}
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Using child = Process.Start(start)
            ' Killing the child after 30 seconds keeps a hung process from outliving the test.
            Dim ended As Boolean = child.WaitForExit(30000)
            If Not ended Then child.Kill()
            Assert.True(ended)
            Assert.Equal(0, child.ExitCode)
        End Using
    End Sub
End Class
