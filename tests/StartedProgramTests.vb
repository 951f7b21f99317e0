' The programs started as the README starts them, and used on the X display as a user uses them.
Public Class StartedProgramTests
    Implements IDisposable

    Public Sub New()
        ClearRegistry()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Both programs run under mono, so they are matched by command line (-f) rather than by
        ' process name, which ends any instance that a failed test left running.
        RunTool("pkill", "-f ""(GameportRegistryIrisHD|IrisSwitchTool)\.exe""")
    End Sub

    Private Shared Function VisibleWindows() As String()
        Return RunTool("xdotool", "search --onlyvisible --name .*")
    End Function

    <Fact>
    Public Sub EscAndExitEndTheGameportWindow()
        Const Title As String = "Assign GP Parameters"
        ' Windows with this title that already exist are remembered, so WaitForNew returns only
        ' the window of the program started next.
        Dim earlier = Windows(Title)
        Using program = StartProgram("GameportRegistryIrisHD.exe")
            RunTool("xdotool", "key --window " & WaitForNew(Function() Windows(Title), earlier) & " Escape")
            Assert.True(program.WaitForExit(10000))
        End Using
        Using program = StartProgram("GameportRegistryIrisHD.exe")
            ' The second start is ended by a click at 182,132 inside the window, and the test
            ' expects that click to end the program as Esc did.
            RunTool("xdotool", "mousemove --window " & WaitForNew(Function() Windows(Title), earlier) & " 182 132 click 1")
            Assert.True(program.WaitForExit(10000))
        End Using
    End Sub

    <Fact>
    Public Sub TheToolStartsInTheTrayAndARightClickOpensItsMenu()
        Dim icons = TrayIcons()
        Using tool = StartProgram("IrisSwitchTool.exe")
            Dim icon = WaitForNew(AddressOf TrayIcons, icons)
            ' The visible windows are listed before the right-click, so the opened menu is found
            ' as a window that was not there before.
            Dim shown = VisibleWindows()
            OpenTrayMenu(icon)
            Assert.NotEmpty(VisibleWindows().Except(shown))
        End Using
    End Sub

    <Fact>
    Public Sub ApplyInAdvancedStartsANewInstanceAndEndsThisOne()
        Dim icons = TrayIcons()
        Dim settings = Windows("Iris HD/SD")
        Using tool = StartProgram("IrisSwitchTool.exe")
            Dim icon = WaitForNew(AddressOf TrayIcons, icons)
            OpenTrayMenu(icon)
            ' With the menu open and nothing selected, one Up selects the last item (Exit, as the
            ' next test uses), so two Ups reach the item above it, which opens the settings
            ' window.
            RunTool("xdotool", "key Up Up Return")
            RunTool("xdotool", "mousemove --window " & WaitForNew(Function() Windows("Iris HD/SD"), settings) & " 213 112 click 1")
            Assert.True(tool.WaitForExit(10000))
            ' The ended instance's icon is added to the earlier ones, so only an icon from the
            ' newly started instance counts.
            WaitForNew(AddressOf TrayIcons, icons.Concat({icon}))
        End Using
    End Sub

    <Fact>
    Public Sub ExitEndsTheToolAndItsIconGoes()
        Dim icons = TrayIcons()
        Using tool = StartProgram("IrisSwitchTool.exe")
            Dim icon = WaitForNew(AddressOf TrayIcons, icons)
            OpenTrayMenu(icon)
            RunTool("xdotool", "key Up Return")
            Assert.True(tool.WaitForExit(10000))
            ' The icon can stay for a moment after the process exits, so its removal is polled
            ' rather than checked once.
            Assert.True(WaitFor(Function() Not TrayIcons().Contains(icon)), "the tray icon goes")
        End Using
    End Sub

End Class
