Public Class SettingsForm

    Private Sub AboutForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub UnregisterButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnregisterButton.Click

        ' On a 64-bit OS the SysWOW64 copies are used, so the 32-bit regsvr32 handles the filters;
        ' the variable names do not match the folders they hold.
        Dim sFolderL As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
        Dim sFolderx86 As String = sFolderL & "\System32\"
        Dim sFolderx64 As String = sFolderL & "\SysWOW64\"

        Dim wizardProcess As New Process
        If Environment.Is64BitOperatingSystem Then

            wizardProcess.StartInfo.FileName = sFolderx64 & "regsvr32.exe"
            ' /U unregisters and /S suppresses regsvr32's message boxes, so the user sees no
            ' confirmation either way.
            wizardProcess.StartInfo.Arguments = "/U /S " & sFolderx64 & "netvecam.ax"
            wizardProcess.StartInfo.UseShellExecute = False
            wizardProcess.StartInfo.RedirectStandardOutput = True
            wizardProcess.StartInfo.CreateNoWindow = True
            wizardProcess.Start()
            wizardProcess.WaitForExit()

            ' The same Process is reused with only Arguments changed, so it keeps the FileName and
            ' flags set above; WaitForExit keeps the two calls from overlapping.
            wizardProcess.StartInfo.Arguments = "/U /S " & sFolderx64 & "HD_Dental.ax"
            wizardProcess.Start()
            wizardProcess.WaitForExit()

        Else If Not Environment.Is64BitOperatingSystem Then

            wizardProcess.StartInfo.FileName = sFolderx86 & "regsvr32.exe"
            wizardProcess.StartInfo.Arguments = "/U /S " & sFolderx86 & "netvecam.ax"
            wizardProcess.StartInfo.UseShellExecute = False
            wizardProcess.StartInfo.RedirectStandardOutput = True
            wizardProcess.StartInfo.CreateNoWindow = True
            wizardProcess.Start()
            wizardProcess.WaitForExit()

            wizardProcess.StartInfo.Arguments = "/U /S " & sFolderx86 & "HD_Dental.ax"
            wizardProcess.Start()
            wizardProcess.WaitForExit()
        End If
        wizardProcess.Dispose()

    End Sub

    ''' <summary>
    ''' Same as UnregisterButton_Click without /U: registers the SD filter, then the HD filter.
    ''' </summary>
    Private Sub RegisterButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RegisterButton.Click
        Dim sFolderL As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
        Dim sFolderx86 As String = sFolderL & "\System32\"
        Dim sFolderx64 As String = sFolderL & "\SysWOW64\"
        Dim wizardProcess As New Process
        If Environment.Is64BitOperatingSystem Then

            wizardProcess.StartInfo.FileName = sFolderx64 & "regsvr32.exe"
            wizardProcess.StartInfo.Arguments = "/S " & sFolderx64 & "netvecam.ax"
            wizardProcess.StartInfo.UseShellExecute = False
            wizardProcess.StartInfo.RedirectStandardOutput = True
            wizardProcess.StartInfo.CreateNoWindow = True
            wizardProcess.Start()
            wizardProcess.WaitForExit()

            wizardProcess.StartInfo.Arguments = "/S " & sFolderx64 & "HD_Dental.ax"
            wizardProcess.Start()
            wizardProcess.WaitForExit()

        Else If Not Environment.Is64BitOperatingSystem Then

            wizardProcess.StartInfo.FileName = sFolderx86 & "regsvr32.exe"
            wizardProcess.StartInfo.Arguments = "/S " & sFolderx86 & "netvecam.ax"
            wizardProcess.StartInfo.UseShellExecute = False
            wizardProcess.StartInfo.RedirectStandardOutput = True
            wizardProcess.StartInfo.CreateNoWindow = True
            wizardProcess.Start()
            wizardProcess.WaitForExit()

            wizardProcess.StartInfo.Arguments = "/S " & sFolderx86 & "HD_Dental.ax"
            wizardProcess.Start()
            wizardProcess.WaitForExit()

        End If
        wizardProcess.Dispose()

    End Sub

    ''' <summary>
    ''' Enabling HD and disabling SD run the same pair of calls, so exactly one mode stays enabled;
    ''' DisHD and EnSD mirror this.
    ''' </summary>
    Private Sub EnHDButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnHDButton.Click
        Call Program.IrisHD()
        Call Program.Iris2Disable()
    End Sub

    Private Sub DisHDButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisHDButton.Click
        Call Program.Iris2()
        Call Program.IrisHDDisable()
    End Sub

    Private Sub EnSDButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnSDButton.Click
        Call Program.Iris2()
        Call Program.IrisHDDisable()
    End Sub

    Private Sub DisSDButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisSDButton.Click
        Call Program.IrisHD()
        Call Program.Iris2Disable()
    End Sub

    Private Sub ListButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterListButton.Click

        ' Lists the filter files that exist on disk, not whether they are registered.
        Dim sFolderL As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
        Dim sFolderx86 As String = sFolderL & "\System32\"
        Dim sFolderx64 As String = sFolderL & "\SysWOW64\"

        FilterListBox.Items.Clear()

        If Environment.Is64BitOperatingSystem Then
            ' The pattern is an exact file name, so each search yields zero or one entry; a
            ' missing file simply adds nothing.
            For Each File In System.IO.Directory.GetFiles(sFolderx64, "HD_Dental.ax")
                FilterListBox.Items.Add(File & " (HD)")
            Next

            For Each File In System.IO.Directory.GetFiles(sFolderx64, "netvecam.ax")
                FilterListBox.Items.Add(File & " (SD)")
            Next

        Else If Not Environment.Is64BitOperatingSystem Then

            For Each File In System.IO.Directory.GetFiles(sFolderx86, "HD_Dental.ax")
                FilterListBox.Items.Add(File & " (HD)")
            Next

            For Each File In System.IO.Directory.GetFiles(sFolderx86, "netvecam.ax")
                FilterListBox.Items.Add(File & " (SD)")
            Next

        End If

    End Sub

    Private Sub ApplyButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyButton.Click

        ' Shuts this tool down and starts a new instance of it; no other process is restarted.
        Call Application.Restart()

    End Sub

    Private Sub FilterListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterListBox.SelectedIndexChanged

    End Sub

End Class
