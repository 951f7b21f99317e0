Public Class TrayApplicationContext
    Inherits ApplicationContext

    'https://msdn.microsoft.com/en-us/library/system.windows.forms.applicationcontext(v=vs.110).aspx#Examples
    'Assign a new instance of Tray application "manager" within the Tray application context.
    Private manager As New TrayApplicationManager

    'Overrides the design to dispose manager on exit
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The tray icon is disposed with the manager, so the icon does not stay in the
        ' notification area after exit. Mono's NotifyIcon does not join the manager's
        ' container, so it is disposed here by name.
        If disposing Then
            manager.TrayIcon.Dispose()
            manager.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
