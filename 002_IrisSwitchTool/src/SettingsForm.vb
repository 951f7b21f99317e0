''' <summary>
''' Lets the user register or unregister two filter files with regsvr32, switch between the HD and
''' SD filter sets through Program, list which of those files are present, and restart the
''' application. Register and unregister both pick SysWOW64 on a 64-bit OS and System32 otherwise.
''' They then run regsvr32 once per file, netvecam.ax first and HD_Dental.ax second, and wait for
''' each run to finish. The four switch buttons share only two call pairs, so enabling one set is
''' the same action as disabling the other.
''' </summary>
Public Class SettingsForm

    Private Sub SettingsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub UnregisterButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnregisterButton.Click

        ' On a 64-bit OS the SysWOW64 copies are used, so the 32-bit regsvr32 handles the filters.
        Dim WindowsFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
        Dim System32folder As String = WindowsFolder & "\System32\"
        Dim SYSWOW64folder As String = WindowsFolder & "\SysWOW64\"

        ' One Process object is reused for both runs. StartInfo is filled once, and only Arguments
        ' changes before the second Start, so both files go through the same regsvr32 with the
        ' same hidden, redirected settings.
        Dim regsvr32Process As New Process
        If Environment.Is64BitOperatingSystem Then

            regsvr32Process.StartInfo.FileName = SYSWOW64folder & "regsvr32.exe"
            ' /U unregisters and /S suppresses regsvr32's message boxes, so no success or failure
            ' dialog is shown to the user.
            regsvr32Process.StartInfo.Arguments = "/U /S " & SYSWOW64folder & "netvecam.ax"
            ' UseShellExecute must be False for RedirectStandardOutput to be allowed, and
            ' CreateNoWindow keeps regsvr32's console hidden.
            regsvr32Process.StartInfo.UseShellExecute = False
            regsvr32Process.StartInfo.RedirectStandardOutput = True
            regsvr32Process.StartInfo.CreateNoWindow = True
            regsvr32Process.Start()
            ' Waiting here keeps the two regsvr32 runs strictly sequential, so the second Start on
            ' the same Process object only happens after the first instance has exited.
            regsvr32Process.WaitForExit()

            regsvr32Process.StartInfo.Arguments = "/U /S " & SYSWOW64folder & "HD_Dental.ax"
            regsvr32Process.Start()
            regsvr32Process.WaitForExit()

        Else If Not Environment.Is64BitOperatingSystem Then

            regsvr32Process.StartInfo.FileName = System32folder & "regsvr32.exe"
            regsvr32Process.StartInfo.Arguments = "/U /S " & System32folder & "netvecam.ax"
            regsvr32Process.StartInfo.UseShellExecute = False
            regsvr32Process.StartInfo.RedirectStandardOutput = True
            regsvr32Process.StartInfo.CreateNoWindow = True
            regsvr32Process.Start()
            regsvr32Process.WaitForExit()

            regsvr32Process.StartInfo.Arguments = "/U /S " & System32folder & "HD_Dental.ax"
            regsvr32Process.Start()
            regsvr32Process.WaitForExit()
        End If
        regsvr32Process.Dispose()

    End Sub

    Private Sub RegisterButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RegisterButton.Click
        Dim WindowsFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
        Dim System32folder As String = WindowsFolder & "\System32\"
        Dim SYSWOW64folder As String = WindowsFolder & "\SysWOW64\"
        Dim regsvr32Process As New Process
        If Environment.Is64BitOperatingSystem Then

            regsvr32Process.StartInfo.FileName = SYSWOW64folder & "regsvr32.exe"
            ' This is the same sequence as UnregisterButton_Click but without /U, so each file is
            ' registered silently instead, again netvecam.ax before HD_Dental.ax.
            regsvr32Process.StartInfo.Arguments = "/S " & SYSWOW64folder & "netvecam.ax"
            regsvr32Process.StartInfo.UseShellExecute = False
            regsvr32Process.StartInfo.RedirectStandardOutput = True
            regsvr32Process.StartInfo.CreateNoWindow = True
            regsvr32Process.Start()
            regsvr32Process.WaitForExit()

            regsvr32Process.StartInfo.Arguments = "/S " & SYSWOW64folder & "HD_Dental.ax"
            regsvr32Process.Start()
            regsvr32Process.WaitForExit()

        Else If Not Environment.Is64BitOperatingSystem Then

            regsvr32Process.StartInfo.FileName = System32folder & "regsvr32.exe"
            regsvr32Process.StartInfo.Arguments = "/S " & System32folder & "netvecam.ax"
            regsvr32Process.StartInfo.UseShellExecute = False
            regsvr32Process.StartInfo.RedirectStandardOutput = True
            regsvr32Process.StartInfo.CreateNoWindow = True
            regsvr32Process.Start()
            regsvr32Process.WaitForExit()

            regsvr32Process.StartInfo.Arguments = "/S " & System32folder & "HD_Dental.ax"
            regsvr32Process.Start()
            regsvr32Process.WaitForExit()

        End If
        regsvr32Process.Dispose()

    End Sub

    Private Sub EnHDButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnHDButton.Click
        ' DisSDButton_Click runs this identical pair, IrisHD and then Iris2Disable, so enabling HD
        ' and disabling SD behave the same.
        Call Program.IrisHD()
        Call Program.Iris2Disable()
    End Sub

    Private Sub DisHDButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisHDButton.Click
        ' EnSDButton_Click runs this identical pair, Iris2 and then IrisHDDisable, so disabling HD
        ' and enabling SD behave the same.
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

    Private Sub FilterListButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterListButton.Click

        Dim WindowsFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
        Dim System32folder As String = WindowsFolder & "\System32\"
        Dim SYSWOW64folder As String = WindowsFolder & "\SysWOW64\"

        ' Clearing first means each click rebuilds the list rather than appending duplicate
        ' entries.
        FilterListBox.Items.Clear()

        If Environment.Is64BitOperatingSystem Then
            ' The pattern has no wildcard, so GetFiles returns either that one file or nothing.
            ' The list therefore ends with zero to two entries, with the HD file listed before the
            ' SD file.
            For Each File In System.IO.Directory.GetFiles(SYSWOW64folder, "HD_Dental.ax")
                FilterListBox.Items.Add(File & " (HD)")
            Next

            For Each File In System.IO.Directory.GetFiles(SYSWOW64folder, "netvecam.ax")
                FilterListBox.Items.Add(File & " (SD)")
            Next

        Else If Not Environment.Is64BitOperatingSystem Then

            For Each File In System.IO.Directory.GetFiles(System32folder, "HD_Dental.ax")
                FilterListBox.Items.Add(File & " (HD)")
            Next

            For Each File In System.IO.Directory.GetFiles(System32folder, "netvecam.ax")
                FilterListBox.Items.Add(File & " (SD)")
            Next

        End If

    End Sub

    Private Sub ApplyButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyButton.Click

        ' Restart closes this instance and launches a new one, so Program's startup runs again
        ' after registration or switching changes.
        Call Application.Restart()

    End Sub

    Private Sub FilterListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterListBox.SelectedIndexChanged

    End Sub

End Class
