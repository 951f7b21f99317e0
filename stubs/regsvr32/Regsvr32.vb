' Stand-in for the 32-bit regsvr32 of a 64-bit Windows system (SysWOW64\regsvr32.exe), so that
' IrisSwitchTool's camera switch runs under Mono. It does what a camera filter's self-registration
' does: registering writes the filter's class with its InprocServer32 key and its entry in the video
' input device category; /u deletes both. The filter's class is read from the placeholder filter file.

Module Regsvr32

    Private Const VideoInputDeviceCategory As String = "{860BB310-5D01-11D0-BD3B-00A0C911CE86}"

    Function Main(ByVal args As String()) As Integer
        Dim unregister As Boolean = args.Contains("/u", StringComparer.OrdinalIgnoreCase)
        Dim file As String = FilterFile(args.LastOrDefault(Function(a) Not a.StartsWith("/")))
        If file Is Nothing OrElse Not IO.File.Exists(file) Then
            ' regsvr32's code for a module that could not be loaded
            Return 3
        End If
        Dim classId As String = IO.File.ReadAllLines(file).Last().Trim()

        Using clsid As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("WOW6432Node\CLSID")
            If unregister Then
                clsid.DeleteSubKeyTree(classId, False)
                clsid.DeleteSubKeyTree(VideoInputDeviceCategory & "\Instance\" & classId, False)
            Else
                Using server As Microsoft.Win32.RegistryKey = clsid.CreateSubKey(classId & "\InprocServer32")
                    server.SetValue("", file)
                    server.SetValue("ThreadingModel", "Both")
                End Using
                clsid.CreateSubKey(VideoInputDeviceCategory & "\Instance\" & classId).Close()
            End If
        End Using
        Return 0
    End Function

    ''' <summary>
    ''' The filter file in this program's own folder that the argument names. Under Mono the argument
    ''' arrives without its backslashes (\SysWOW64\netvecam.ax as SysWOW64netvecam.ax). Like any 32-bit
    ''' program on a 64-bit system, this one is given SysWOW64's file when it asks for System32's.
    ''' </summary>
    Private Function FilterFile(ByVal argument As String) As String
        If argument Is Nothing Then Return Nothing
        Dim systemFolder As String = IO.Path.GetDirectoryName(GetType(Regsvr32).Assembly.Location)
        Dim name As String = argument.Replace("\", "/").TrimStart("/"c)
        For Each folder In {"System32", "SysWOW64"}
            If name.StartsWith(folder, StringComparison.OrdinalIgnoreCase) Then
                Return IO.Path.Combine(systemFolder, name.Substring(folder.Length).TrimStart("/"c))
            End If
        Next
        Return argument
    End Function

End Module
