' Writes per-user Internet Explorer feature-control values for the named executable, so that an
' embedded browser control uses a fixed emulation mode and 96 DPI rendering. It also makes sure
' the &H800 bit is set in the user's SecureProtocols value. Passing uninstall removes the two
' feature values, but the SecureProtocols step runs either way. Any exception is swallowed, so a
' failure in one step silently skips the steps after it.
Option Compare Text

Imports Microsoft.Win32

Public Class WebBrowserHelper
    ''' <summary>
    ''' 2 changes required.
    ''' - Modify css
    ''' - Enable TLS 1.2 for connection with bol
    ''' </summary>
    Public Shared Sub EnsureBrowserEmulationEnabled(Optional ByVal exename As String = "Reserveringsprogramma.exe", Optional ByVal uninstall As Boolean = False)
        Const versionValue As UInteger = 11001
        Const registryPath As String = "SOFTWARE\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION"

        Try
            ' OpenSubKey returns Nothing when the key does not exist. The next call then throws,
            ' and the empty Catch ends the method before any later step runs.
            Using key = Registry.CurrentUser.OpenSubKey(registryPath, True)
                If Not uninstall Then
                    ' An existing value is left untouched, so only a missing entry is written.
                    If key.GetValue(exename) Is Nothing Then key.SetValue(exename, versionValue, RegistryValueKind.DWord)
                Else
                    ' DeleteValue throws when the value is absent, which also ends the method at
                    ' this point.
                    key.DeleteValue(exename)
                End If
            End Using

            ' Force a 96 DPI display (set max page zoom to 100%)
            Using key = Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_96DPI_PIXEL", True)

                If Not uninstall Then
                    If key.GetValue(exename) Is Nothing Then key.SetValue(exename, 1UI, RegistryValueKind.DWord)
                Else
                    key.DeleteValue(exename)
                End If
            End Using

            ' Enable TLS 1.2
            Dim fromTLS = Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings", "SecureProtocols", "doesnotexists").ToString()

            ' The default "doesnotexists" separates a missing value from a stored one. Option
            ' Compare Text makes this comparison case-insensitive.
            If (fromTLS = "doesnotexists") Then
                ' &HA80 already contains the &H800 bit.
                Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings", "SecureProtocols", &HA80)
            Else
                Dim value As Integer = CInt(fromTLS)
                ' Check if flag is set. If not, add it.
                If (value And &H800) <> &H800 Then
                    ' Or adds the bit while keeping the other flags, e.g. &HA0 Or &H800 gives
                    ' &H8A0.
                    Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings", "SecureProtocols", value Or &H800)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
