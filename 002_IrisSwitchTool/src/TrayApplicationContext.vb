Public Class TrayApplicationContext
    Inherits ApplicationContext

    'https://msdn.microsoft.com/en-us/library/system.windows.forms.applicationcontext(v=vs.110).aspx#Examples
    'Assign a new instance of Tray application "manager" within the Tray application context.
    Private manager As New TrayApplicationManager

    'Overrides the design to dispose manager on exit
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing the manager also disposes its tray icon, so the icon does not stay in the
        ' notification area after exit.
        If disposing Then
            manager.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
