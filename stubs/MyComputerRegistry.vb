' Stand-in for one member of Visual Basic's run-time library, compiled into IrisSwitchTool's build:
' under Mono, My.Computer.Registry.GetValue leaves the key it opened cached in the process, so a
' change that another process (regsvr32) makes later goes unseen. This Registry shadows the
' run-time's with the members that the tool calls; GetValue and SetValue open the key, use it and
' close it, so that every read is fresh and every write reaches the disk at once.
Namespace My

    Partial Friend Class MyComputer

        Public Shadows ReadOnly Property Registry() As ClosingRegistry
            Get
                Return New ClosingRegistry()
            End Get
        End Property

    End Class

    Friend Class ClosingRegistry

        Public ReadOnly Property ClassesRoot() As Microsoft.Win32.RegistryKey
            Get
                Return Microsoft.Win32.Registry.ClassesRoot
            End Get
        End Property

        Public ReadOnly Property CurrentUser() As Microsoft.Win32.RegistryKey
            Get
                Return Microsoft.Win32.Registry.CurrentUser
            End Get
        End Property

        Public Function GetValue(ByVal keyName As String, ByVal valueName As String, ByVal defaultValue As Object) As Object
            Using key As Microsoft.Win32.RegistryKey = BaseKey(keyName).OpenSubKey(SubKeyName(keyName))
                If key Is Nothing Then Return Nothing
                Return key.GetValue(valueName, defaultValue)
            End Using
        End Function

        Public Sub SetValue(ByVal keyName As String, ByVal valueName As String, ByVal value As Object, ByVal valueKind As Microsoft.Win32.RegistryValueKind)
            Using key As Microsoft.Win32.RegistryKey = BaseKey(keyName).CreateSubKey(SubKeyName(keyName))
                key.SetValue(valueName, value, valueKind)
            End Using
        End Sub

        Private Function BaseKey(ByVal keyName As String) As Microsoft.Win32.RegistryKey
            If keyName.StartsWith("HKEY_CLASSES_ROOT\", StringComparison.OrdinalIgnoreCase) Then Return ClassesRoot
            Return CurrentUser
        End Function

        Private Function SubKeyName(ByVal keyName As String) As String
            Return keyName.Substring(keyName.IndexOf("\"c) + 1)
        End Function

    End Class

End Namespace
