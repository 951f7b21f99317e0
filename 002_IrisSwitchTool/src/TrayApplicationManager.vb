Public Class TrayApplicationManager

    Private Sub ExitMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitMenuItem.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' The checks are recomputed from the registry each time the menu opens. Neither CheckOnClick
    ''' nor the designer defaults (both items Checked) track the actual driver state.
    ''' </summary>
    Private Sub RightClickMenu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles RightClickMenu.Opening
        'Open Normal context menus on right click that changes checkbox selections when selected (based on Iris2 check)

        'Get current projector by doing check for installed Iris 2 program
        'Set menu to reflect that check status
        If Environment.Is64BitOperatingSystem = True Then
            ' Exactly one item ends up checked: HD when the classic driver is not registered,
            ' classic when it is.
            If isIris2() Then
                IrisHDMenuItem.Checked = False
            Else
                IrisHDMenuItem.Checked = True
            End If
            If isIris2() = False Then
                IrisSDMenuItem.Checked = False
            Else
                IrisSDMenuItem.Checked = True
            End If
        ElseIf Environment.Is64BitOperatingSystem = False Then
            If isIris2() Then
                IrisHDMenuItem.Checked = False
            Else
                IrisHDMenuItem.Checked = True
            End If
            If isIris2() = False Then
                IrisSDMenuItem.Checked = False
            Else
                IrisSDMenuItem.Checked = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Registers the HD driver before unregistering the classic one. The tray icon is not changed
    ''' here; only a double-click changes it.
    ''' </summary>
    Private Sub IrisHDMenuItem_Click(sender As Object, e As EventArgs) Handles IrisHDMenuItem.Click
        IrisHD()
        Iris2Disable()
    End Sub

    Private Sub IrisSDMenuItem_Click(sender As Object, e As EventArgs) Handles IrisSDMenuItem.Click
        Iris2()
        IrisHDDisable()
    End Sub

    Private Sub SettingsMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsMenuItem.Click
        'https://msdn.microsoft.com/en-us/library/9f9ey2ck(v=vs.110).aspx
        'Open Settings Window
        Try
            ' Any exception from opening the form is swallowed, so the tray keeps running.
            SettingsForm.Show()
        Catch ex As Exception
        End Try

    End Sub

    'User double clicks on tray icon, which happens first, mouse down event then mouse click event. We will not use single click, but rather double click events, as "click" means a "click + mouse up", and it likes to hang for a follow up click event.
    Private Sub TrayIcon_MouseDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrayIcon.MouseDoubleClick
        ' Switches to whichever camera is not active now. Unlike the menu handlers, this disables
        ' the current driver before enabling the other one.
        If isIris2() Then
            Iris2Disable()
            IrisHD()
            TrayIcon.Icon = My.Resources.Resource1.IrisHDitem
        Else
            Iris2()
            IrisHDDisable()
            TrayIcon.Icon = My.Resources.Resource1.Iris2item
        End If
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub


End Class
