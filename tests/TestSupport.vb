' What the tests share: the registry keys that the programs use, emptied before each test (the
' run's own registry lies in fresh folders: tests/run.sh points HOME and MONO_REGISTRY_PATH there),
' and the X tools (xdotool, xwininfo) that drive a started program as a user does.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module TestSupport

    Friend Const GameportKey As String = "SOFTWARE\Wow6432Node\NET GmbH\HD Dental"
    Friend Const VideoKey As String = "SOFTWARE\Eaglesoft\Chairside\Video\WDM"
    Friend Const ClassicClass As String = "{4EB9D747-65C6-4850-8972-01C6C039FFBC}"
    Friend Const HDClass As String = "{806FE53D-C34B-40D6-A767-308F2B260D2A}"

    Friend Sub ClearRegistry()
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(GameportKey, False)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\Eaglesoft", False)
        Microsoft.Win32.Registry.ClassesRoot.DeleteSubKeyTree("WOW6432Node", False)
    End Sub

    ''' <summary>Reads a key afresh (opened and closed), as another process would see it.</summary>
    Friend Function ReadKey(ByVal root As Microsoft.Win32.RegistryKey, ByVal name As String) As Dictionary(Of String, Object)
        Using key As Microsoft.Win32.RegistryKey = root.OpenSubKey(name)
            If key Is Nothing Then Return Nothing
            Return key.GetValueNames().ToDictionary(Function(n) n, Function(n) key.GetValue(n))
        End Using
    End Function

    ''' <summary>The filter's class and its video input device entry are both registered.</summary>
    Friend Function IsRegistered(ByVal classId As String) As Boolean
        Dim server = ReadKey(Microsoft.Win32.Registry.ClassesRoot, "WOW6432Node\CLSID\" & classId & "\InprocServer32")
        Dim entry = ReadKey(Microsoft.Win32.Registry.ClassesRoot, "WOW6432Node\CLSID\{860BB310-5D01-11D0-BD3B-00A0C911CE86}\Instance\" & classId)
        Return server IsNot Nothing AndAlso server.ContainsKey("ThreadingModel") AndAlso entry IsNot Nothing
    End Function

    ''' <summary>Runs a tool and returns the lines it prints.</summary>
    Friend Function RunTool(ByVal tool As String, ByVal arguments As String) As String()
        Using p As Process = Process.Start(New ProcessStartInfo(tool, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    ''' <summary>Starts a program of this build as the README does, from the tests' folder.</summary>
    Friend Function StartProgram(ByVal exe As String) As Process
        Return Process.Start(New ProcessStartInfo("mono", exe) With {.UseShellExecute = False, .WorkingDirectory = AppContext.BaseDirectory})
    End Function

    Friend Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        For i = 1 To 60
            If condition() Then Return True
            Threading.Thread.Sleep(250)
        Next
        Return False
    End Function

    Friend Function Windows(ByVal title As String) As String()
        Return RunTool("xdotool", "search --name """ & title & """")
    End Function

    ''' <summary>The icons that the system tray (trayer's panel) holds now.</summary>
    Friend Function TrayIcons() As String()
        Dim panel As String = RunTool("xdotool", "search --name ^panel$")(0)
        Return RunTool("xwininfo", "-children -id " & panel).Select(Function(l) l.Trim()).
            Where(Function(l) l.StartsWith("0x") AndAlso Not l.Contains(" 1x1+")).
            Select(Function(l) l.Split(" "c)(0)).ToArray()
    End Function

    ''' <summary>Waits for a window or tray icon that is not among those listed before. Those of the
    ''' tests' own process stay listed, as no message loop runs there to remove them.</summary>
    Friend Function WaitForNew(ByVal list As Func(Of String()), ByVal before As IEnumerable(Of String)) As String
        Dim found As String = Nothing
        WaitFor(Function()
                    found = list().Except(before).FirstOrDefault()
                    Return found IsNot Nothing
                End Function)
        Assert.True(found IsNot Nothing, "a new window or tray icon appears")
        ' Gives it a moment to be shown before it is used.
        Threading.Thread.Sleep(500)
        Return found
    End Function

    ''' <summary>Right-clicks the icon, which opens its menu.</summary>
    Friend Sub OpenTrayMenu(ByVal icon As String)
        RunTool("xdotool", "mousemove --window " & icon & " 12 12 click 3")
        Threading.Thread.Sleep(1000)
    End Sub

End Module
