Imports System.Security.Principal

''' <summary>
''' What writing the autostart entry under HKEY_LOCAL_MACHINE needs: administrator rights, a
''' restart with them, and the UAC shield that marks the menu item.
''' </summary>
Public Module RegSecurity
    ''' <summary>
    ''' Whether the current user is in the administrator role.
    ''' </summary>
    Public Function IsAdmin() As Boolean
        Return New WindowsPrincipal(WindowsIdentity.GetCurrent()).IsInRole(WindowsBuiltInRole.Administrator)
    End Function

    ''' <summary>
    ''' Starts this program again elevated and ends this instance.
    ''' </summary>
    Public Sub RestartElevated()
        Dim startInfo As New ProcessStartInfo(Application.ExecutablePath)
        startInfo.UseShellExecute = True
        startInfo.Verb = "runas"
        Process.Start(startInfo)
        Application.Exit()
    End Sub

    ''' <summary>
    ''' The system's UAC shield icon as an image.
    ''' </summary>
    Public Function GetUacShieldImage() As System.Drawing.Image
        Return System.Drawing.SystemIcons.Shield.ToBitmap()
    End Function
End Module
