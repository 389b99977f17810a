Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The data file beside the program, records written as the program writes them, and the
''' message boxes that a step shows, read and closed.
''' </summary>
Module Helpers
    Public ReadOnly DataFile As String = IO.Path.Combine(Application.StartupPath, "geburtstage.txt")

    Function Record(day As Date, preName As String, name As String, info As String) As String
        Return CStr(day) & "|" & preName & "|" & name & "|" & info & vbCrLf
    End Function

    Sub WriteData(ParamArray records() As String)
        IO.File.WriteAllText(DataFile, String.Concat(records))
    End Sub

    ''' <summary>
    ''' Runs the step and returns the text of each message box it shows, closing each.
    ''' </summary>
    Function Messages(ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If box.GetType().Name = "MessageBoxForm" AndAlso box.Visible Then
                        texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                        box.Close()
                    End If
                Next
            End Sub
        timer.Start()
        action()
        timer.Dispose()
        Return texts
    End Function

    ''' <summary>
    ''' Opens the window as a start by hand does, after the data file is written.
    ''' </summary>
    Function OpenForm(Optional ByRef shown As List(Of String) = Nothing) As frmBirthdayMessenger
        Dim form As New frmBirthdayMessenger
        shown = Messages(Sub() form.Show())
        Return form
    End Function

    Function Rows(form As frmBirthdayMessenger) As String()
        Return form.lstNames.Items.Cast(Of Object).Select(Function(item) CStr(item)).ToArray()
    End Function
End Module
