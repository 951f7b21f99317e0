''' <summary>
''' Runs the tray tool inside the test process. Each test builds a TrayApplicationContext and reads
''' its private manager by reflection to reach the menu items and the icon. Menu clicks,
''' double-clicks, the settings form and direct Program calls register or unregister the two filter
''' classes and rewrite the video key. The tests then read the registry afresh to see which class is
''' registered and which video values remain. Dispose closes every open form and the context, so no
''' window or icon carries into the next test.
''' </summary>
Public Class TrayToolTests
    Implements IDisposable

    Private ReadOnly context As New TrayApplicationContext()
    ''' <summary>
    ''' Reads the non-public instance field named manager, so renaming that field breaks every test
    ''' with a null reference here.
    ''' </summary>
    Private ReadOnly tray As TrayApplicationManager = CType(GetType(TrayApplicationContext).GetField("manager", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(context), TrayApplicationManager)

    Public Sub New()
        ClearRegistry()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing a form removes it from OpenForms, so the collection is copied to an array before
        ' it is walked.
        For Each form In Application.OpenForms.Cast(Of Form)().ToArray()
            form.Close()
        Next
        context.Dispose()
    End Sub

    ''' <summary>The imaging software's video settings as an installed imaging program leaves them.</summary>
    Private Shared Sub InstallImagingSoftware()
        Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(VideoKey)
            key.SetValue("VideoDeviceDesc", "Camera")
            key.SetValue("VideoFormat", "format")
            key.SetValue("VideoInfo", "info")
        End Using
    End Sub

    ''' <summary>The camera's values are written and VideoFormat and VideoInfo are gone.</summary>
    Private Shared Sub AssertVideoSettings(ByVal device As String, ByVal values As Integer())
        Dim video = ReadKey(Microsoft.Win32.Registry.CurrentUser, VideoKey)
        Assert.Equal(device, video("VideoDeviceDesc"))
        ' The values are compared in this fixed order, so {55, 1, 0, 0, 7, 44} means Brightness
        ' 55, OutputEnable 1, Contrast 0, Hue 0, Saturation 7 and Sharpness 44.
        Assert.Equal(values, {"Brightness", "OutputEnable", "Contrast", "Hue", "Saturation", "Sharpness"}.Select(Function(n) CInt(video(n))))
        Assert.False(video.ContainsKey("VideoFormat") OrElse video.ContainsKey("VideoInfo"))
    End Sub

    Private Function CheckedItems() As String()
        ' The menu is shown and closed before the marks are read, so whatever it does while
        ' opening has already run.
        tray.RightClickMenu.Show(0, 0)
        tray.RightClickMenu.Close()
        Return {tray.IrisHDMenuItem, tray.IrisSDMenuItem}.Where(Function(i) i.Checked).Select(Function(i) i.Text).ToArray()
    End Function

    Private Function ShownSettings() As SettingsForm
        Dim form As New SettingsForm()
        form.Show()
        Return form
    End Function

    ''' <summary>The listed file names with their marks; Mono joins the folder and the name with a slash.</summary>
    Private Shared Function ListedFilters(ByVal settings As SettingsForm) As String()
        settings.FilterListButton.PerformClick()
        ' Everything up to the last backslash or slash is cut off, so a folder path followed by
        ' "/netvecam.ax (SD)" is compared as "netvecam.ax (SD)".
        Return settings.FilterListBox.Items.Cast(Of String)().Select(Function(i) i.Substring(i.LastIndexOfAny({"\"c, "/"c}) + 1)).ToArray()
    End Function

    Private Shared Function Pixel(ByVal icon As Drawing.Icon) As Drawing.Color
        ' Icons are compared by the single pixel at 16,16 of their bitmaps.
        Return icon.ToBitmap().GetPixel(16, 16)
    End Function

    <Fact>
    Public Sub MenuChecksTheCameraWhoseFilterIsRegistered()
        ' With the registry emptied by the constructor, the HD item is the one checked.
        Assert.Equal({"Iris &HD"}, CheckedItems())
        tray.IrisSDMenuItem.PerformClick()
        Assert.Equal({"Iri&s (Classic)"}, CheckedItems())
        tray.IrisHDMenuItem.PerformClick()
        Assert.Equal({"Iris &HD"}, CheckedItems())
    End Sub

    <Fact>
    Public Sub IrisHDRegistersHDWritesItsValuesAndUnregistersClassic()
        InstallImagingSoftware()
        ' Switching to the classic filter first gives the HD switch a registered class to remove.
        Program.Iris2()
        tray.IrisHDMenuItem.PerformClick()
        Assert.True(IsRegistered(HDClass))
        Assert.False(IsRegistered(ClassicClass))
        AssertVideoSettings("Iris HD", {55, 1, 0, 0, 7, 44})
    End Sub

    <Fact>
    Public Sub IrisClassicRegistersClassicWritesItsValuesAndRemovesHD()
        InstallImagingSoftware()
        Program.IrisHD()
        tray.IrisSDMenuItem.PerformClick()
        Assert.True(IsRegistered(ClassicClass))
        Assert.False(IsRegistered(HDClass))
        AssertVideoSettings("Iris", {128, 1, 128, 0, 255, 2})
    End Sub

    <Fact>
    Public Sub WithoutVideoDeviceDescTheVideoSettingsStayAsTheyWere()
        Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(VideoKey)
            key.SetValue("VideoFormat", "format")
        End Using
        Program.IrisHD()
        Assert.True(IsRegistered(HDClass))
        ' The key keeps only VideoFormat, so without VideoDeviceDesc nothing is written and
        ' nothing is deleted.
        Assert.Equal({"VideoFormat"}, ReadKey(Microsoft.Win32.Registry.CurrentUser, VideoKey).Keys)
    End Sub

    <Fact>
    Public Sub DoubleClickSwitchesToTheOtherCameraAndItsIcon()
        ' The double-click handler is raised by reflection with a left-button event whose click
        ' count is 2.
        Dim doubleClick = GetType(NotifyIcon).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim click As New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)
        doubleClick.Invoke(tray.TrayIcon, {click})
        Assert.True(IsRegistered(ClassicClass))
        Assert.False(IsRegistered(HDClass))
        ' Starting from the default HD state, the first double-click switches to the classic
        ' filter and its icon, and the second switches back.
        Assert.Equal(Pixel(IrisSwitchTool.My.Resources.Resource1.Iris2item), Pixel(tray.TrayIcon.Icon))
        doubleClick.Invoke(tray.TrayIcon, {click})
        Assert.True(IsRegistered(HDClass))
        Assert.False(IsRegistered(ClassicClass))
        Assert.Equal(Pixel(IrisSwitchTool.My.Resources.Resource1.IrisHDitem), Pixel(tray.TrayIcon.Icon))
    End Sub

    <Fact>
    Public Sub AdvancedOpensTheSettingsWindow()
        tray.SettingsMenuItem.PerformClick()
        ' Single fails if no settings form is open or more than one is, which relies on Dispose
        ' having closed the forms of earlier tests.
        Dim settings = Application.OpenForms.OfType(Of SettingsForm)().Single()
        Assert.True(settings.Visible)
        Assert.Equal("Iris HD/SD", settings.Text)
    End Sub

    <Fact>
    Public Sub EnableBothAndDisableBothRegisterAndUnregisterBothFilters()
        Dim settings = ShownSettings()
        settings.RegisterButton.PerformClick()
        Assert.True(IsRegistered(ClassicClass) AndAlso IsRegistered(HDClass))
        settings.UnregisterButton.PerformClick()
        Assert.False(IsRegistered(ClassicClass) OrElse IsRegistered(HDClass))
    End Sub

    <Fact>
    Public Sub ListFiltersListsTheFilterFilesInTheSystemFolder()
        Dim settings = ShownSettings()
        Assert.Equal({"HD_Dental.ax (HD)", "netvecam.ax (SD)"}, ListedFilters(settings))
    End Sub

    <Fact>
    Public Sub AMissingFilterFileIsNeitherListedNorRegistered()
        ' The classic filter file is moved aside, and Finally moves it back even when an assertion
        ' fails, so later tests find it in place.
        IO.File.Move("/SysWOW64/netvecam.ax", "/SysWOW64/netvecam.ax.away")
        Try
            Dim settings = ShownSettings()
            Assert.Equal({"HD_Dental.ax (HD)"}, ListedFilters(settings))
            settings.RegisterButton.PerformClick()
            Assert.False(IsRegistered(ClassicClass))
            Assert.True(IsRegistered(HDClass))
        Finally
            IO.File.Move("/SysWOW64/netvecam.ax.away", "/SysWOW64/netvecam.ax")
        End Try
    End Sub

End Class
