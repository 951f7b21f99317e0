''' <summary>
''' Runs a system-tray application and holds the routines that switch which of two .ax filter files
''' is registered with regsvr32, along with matching capture settings in the current user's
''' registry. Main starts the tray context and blocks in its message loop. The tray menu and icon
''' handlers then call these routines in enable/disable pairs, so one filter is registered as the
''' other is removed. isIris2 reads the current state only from whether a COM registration value is
''' present; Iris2 creates that registration through regsvr32 and Iris2Disable deletes it. Each
''' routine picks regsvr32 and its folder by whether the OS is 64-bit, runs it silently and waits
''' for it to exit.
''' </summary>
Module Program

    ''' <summary>
    ''' This is the main entry point of the application. 
    ''' </summary>
    ''' <remarks></remarks>
    Sub Main()

        'https://msdn.microsoft.com/en-us/library/system.windows.forms.applicationcontext(v=vs.110).aspx#Examples
        Dim appContext As New IrisSwitchTool.TrayApplicationContext
        ' Run blocks until the tray manager's Exit item calls Application.Exit, and only then does
        ' the dispose below run.
        Application.Run(appContext)
        ' Disposing the context removes the tray icon before the process ends.
        appContext.Dispose()

    End Sub


    'Is an Iris 2 program enabled?
    Public Function isIris2() As Boolean
        ' Holds whatever GetValue returns. It is only compared to Nothing, so the actual
        ' threading-model text does not matter.
        Dim GUIDdata As Object
        ' On a 64-bit OS, 32-bit COM registrations sit under WOW6432Node, so the CLSID is looked
        ' up there. This path must match the one Iris2Disable deletes.
        If Environment.Is64BitOperatingSystem = True Then
            'its a 64 bit computer
            GUIDdata = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\WOW6432Node\CLSID\{4EB9D747-65C6-4850-8972-01C6C039FFBC}\InprocServer32", "ThreadingModel", Nothing)

        Else
            'its a 32 bit computer
            GUIDdata = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\CLSID\{4EB9D747-65C6-4850-8972-01C6C039FFBC}\InprocServer32", "ThreadingModel", Nothing)
        End If

        ' GetValue yields Nothing both when the key is absent and when the value is absent, and
        ' either case counts as not enabled. For example, right after Iris2Disable deletes
        ' InprocServer32, this returns False.
        If GUIDdata Is Nothing Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Sets the Iris Direct 2 program to be enabled.
    ''' </summary>
    Public Sub Iris2()
        ' The folders are built from the Windows directory. The trailing backslash lets the file
        ' names be appended directly.
        Dim WindowsFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
        Dim System32folder As String = WindowsFolder & "\System32\"
        Dim SYSWOW64folder As String = WindowsFolder & "\SysWOW64\"

        Dim p As New Process()
        ' On 64-bit, the 32-bit regsvr32 in SysWOW64 registers the file from the same folder,
        ' which places the registration in the WOW6432Node view that isIris2 reads. "/s"
        ' suppresses regsvr32's message box.
        If Environment.Is64BitOperatingSystem = True Then
            p.StartInfo.FileName = SYSWOW64folder & "regsvr32.exe"
            p.StartInfo.Arguments = "/s " + SYSWOW64folder & "netvecam.ax"
            p.StartInfo.UseShellExecute = False
            p.StartInfo.RedirectStandardOutput = True
            p.StartInfo.CreateNoWindow = True
            p.Start()
            ' Waiting makes registration finish before the registry settings below are written.
            p.WaitForExit()
        ElseIf Environment.Is64BitOperatingSystem = False Then
            p.StartInfo.FileName = System32folder & "regsvr32.exe"
            p.StartInfo.Arguments = "/s " + System32folder & "netvecam.ax"
            p.StartInfo.UseShellExecute = False
            p.StartInfo.RedirectStandardOutput = False
            p.StartInfo.CreateNoWindow = True
            p.Start()
            p.WaitForExit()
        End If
        p.Dispose()

        'Set the registry values for the Iris Direct 2
        Try
            ' Settings are written only when the WDM key already has VideoDeviceDesc. If that
            ' value is missing, GetValue returns Nothing, the ToString call throws, and the empty
            ' Catch skips the whole block, so nothing is created for a user without that value.
            Dim VideoDeviceDesc = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "VideoDeviceDesc", Nothing).ToString
            If VideoDeviceDesc IsNot Nothing Then
                ' This profile writes brightness 128, contrast 128, hue 0, saturation 255,
                ' sharpness 2 and output enabled. IrisHD writes 55, 0, 0, 7 and 44 for the same
                ' fields.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "VideoDeviceDesc", "Iris", Microsoft.Win32.RegistryValueKind.String)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "Brightness", 128, Microsoft.Win32.RegistryValueKind.DWord)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "OutputEnable", 1, Microsoft.Win32.RegistryValueKind.DWord)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "Contrast", 128, Microsoft.Win32.RegistryValueKind.DWord)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "Hue", 0, Microsoft.Win32.RegistryValueKind.DWord)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "Saturation", 255, Microsoft.Win32.RegistryValueKind.DWord)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "Sharpness", 2, Microsoft.Win32.RegistryValueKind.DWord)

                ' The stored format and info values are removed after the profile is written.
                ' DeleteValue throws when a value is absent, so a missing VideoFormat also leaves
                ' VideoInfo untouched, and the Catch swallows the exception.
                Using WDMKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Eaglesoft\Chairside\Video\WDM", True)
                    WDMKey.DeleteValue("VideoFormat")
                    WDMKey.DeleteValue("VideoInfo")
                End Using
            End If
        Catch ex As Exception
        End Try


        My.Computer.Registry.CurrentUser.Close()
    End Sub

    ''' <summary>
    ''' Sets the Iris Direct 2 program to be disabled.
    ''' </summary>
    Public Sub Iris2Disable()
        Dim WindowsFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
        Dim System32folder As String = WindowsFolder & "\System32\"
        Dim SYSWOW64folder As String = WindowsFolder & "\SysWOW64\"

        Dim p As New Process()
        ' "/u" unregisters the filter. The InprocServer32 key is then deleted directly, which is
        ' what makes isIris2 return False afterwards. Passing False means an already-missing key
        ' raises no error.
        If Environment.Is64BitOperatingSystem = True Then
            p.StartInfo.FileName = SYSWOW64folder & "regsvr32.exe"
            p.StartInfo.Arguments = "/u /s " + SYSWOW64folder & "netvecam.ax"
            p.StartInfo.UseShellExecute = False
            p.StartInfo.RedirectStandardOutput = True
            p.StartInfo.CreateNoWindow = True
            p.Start()
            p.WaitForExit()

            My.Computer.Registry.ClassesRoot.DeleteSubKey("WOW6432Node\CLSID\{4EB9D747-65C6-4850-8972-01C6C039FFBC}\InprocServer32", False)
        Else
            p.StartInfo.FileName = System32folder & "regsvr32.exe"
            p.StartInfo.Arguments = "/u /s " + System32folder & "netvecam.ax"
            p.StartInfo.UseShellExecute = False
            p.StartInfo.RedirectStandardOutput = True
            p.StartInfo.CreateNoWindow = True
            p.Start()
            p.WaitForExit()

            My.Computer.Registry.ClassesRoot.DeleteSubKey("CLSID\{4EB9D747-65C6-4850-8972-01C6C039FFBC}\InprocServer32", False)
        End If
        p.Dispose()
    End Sub

    ''' <summary>
    ''' Sets the Iris Direct HD program to be enabled.
    ''' </summary>
    Public Sub IrisHD()
        Dim WindowsFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
        Dim System32folder As String = WindowsFolder & "\System32\"
        Dim SYSWOW64folder As String = WindowsFolder & "\SysWOW64\"

        ' The HD filter has no check of its own. The tray code treats it as enabled whenever
        ' isIris2 returns False.
        Dim p As New Process()
        If Environment.Is64BitOperatingSystem = True Then
            p.StartInfo.FileName = SYSWOW64folder & "regsvr32.exe"
            p.StartInfo.Arguments = "/s " + System32folder & "HD_Dental.ax"
            p.StartInfo.UseShellExecute = False
            p.StartInfo.RedirectStandardOutput = False
            p.StartInfo.CreateNoWindow = True
            p.Start()
            p.WaitForExit()
        ElseIf Environment.Is64BitOperatingSystem = False Then
            p.StartInfo.FileName = System32folder & "regsvr32.exe"
            p.StartInfo.Arguments = "/s " + System32folder & "HD_Dental.ax"
            p.StartInfo.UseShellExecute = False
            p.StartInfo.RedirectStandardOutput = False
            p.StartInfo.CreateNoWindow = True
            p.Start()
            p.WaitForExit()
        End If
        p.Dispose()


        'Set the registry values for the Iris Direct HD
        Try
            ' This is the same guard as in Iris2: an absent VideoDeviceDesc throws at ToString and
            ' skips every write below.
            Dim VideoDeviceDesc = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "VideoDeviceDesc", Nothing).ToString
            If VideoDeviceDesc IsNot Nothing Then

                'Iris HD Eaglesoft values
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "VideoDeviceDesc", "Iris HD", Microsoft.Win32.RegistryValueKind.String)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "Brightness", 55, Microsoft.Win32.RegistryValueKind.DWord)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "OutputEnable", 1, Microsoft.Win32.RegistryValueKind.DWord)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "Contrast", 0, Microsoft.Win32.RegistryValueKind.DWord)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "Hue", 0, Microsoft.Win32.RegistryValueKind.DWord)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "Saturation", 7, Microsoft.Win32.RegistryValueKind.DWord)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Eaglesoft\Chairside\Video\WDM", "Sharpness", 44, Microsoft.Win32.RegistryValueKind.DWord)

                Using WDMKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Eaglesoft\Chairside\Video\WDM", True)
                    WDMKey.DeleteValue("VideoFormat")
                    WDMKey.DeleteValue("VideoInfo")
                End Using
            End If
        Catch ex As Exception
        End Try

        My.Computer.Registry.CurrentUser.Close()
    End Sub

    ''' <summary>
    ''' Mirrors Iris2Disable for HD_Dental.ax. After unregistering, it removes both the filter's
    ''' InprocServer32 key and its Instance entry listed under a second CLSID.
    ''' </summary>
    Public Sub IrisHDDisable()
        Dim WindowsFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
        Dim System32folder As String = WindowsFolder & "\System32\"
        Dim SYSWOW64folder As String = WindowsFolder & "\SysWOW64\"

        Dim p As New Process()
        If Environment.Is64BitOperatingSystem = True Then
            p.StartInfo.FileName = SYSWOW64folder & "regsvr32.exe"
            p.StartInfo.Arguments = "/u /s " + SYSWOW64folder & "HD_Dental.ax"
            p.StartInfo.UseShellExecute = False
            p.StartInfo.RedirectStandardOutput = True
            p.StartInfo.CreateNoWindow = True
            p.Start()
            p.WaitForExit()

            ' DeleteSubKeyTree removes the key together with all its subkeys. False means a tree
            ' that is already gone is ignored instead of throwing.
            My.Computer.Registry.ClassesRoot.DeleteSubKeyTree("WOW6432Node\CLSID\{806FE53D-C34B-40D6-A767-308F2B260D2A}\InprocServer32", False)
            My.Computer.Registry.ClassesRoot.DeleteSubKeyTree("WOW6432Node\CLSID\{860BB310-5D01-11D0-BD3B-00A0C911CE86}\Instance\{806FE53D-C34B-40D6-A767-308F2B260D2A}", False)
        Else
            p.StartInfo.FileName = System32folder & "regsvr32.exe"
            p.StartInfo.Arguments = "/u /s " + System32folder & "HD_Dental.ax"
            p.StartInfo.UseShellExecute = False
            p.StartInfo.RedirectStandardOutput = True
            p.StartInfo.CreateNoWindow = True
            p.Start()
            p.WaitForExit()

            My.Computer.Registry.ClassesRoot.DeleteSubKeyTree("CLSID\{806FE53D-C34B-40D6-A767-308F2B260D2A}\InprocServer32", False)
            My.Computer.Registry.ClassesRoot.DeleteSubKeyTree("CLSID\{860BB310-5D01-11D0-BD3B-00A0C911CE86}\Instance\{806FE53D-C34B-40D6-A767-308F2B260D2A}", False)
        End If
        p.Dispose()
    End Sub

End Module
