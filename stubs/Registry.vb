' Stand-in for My.Computer.Registry.GetValue, compiled into the program where the build is not on
' Windows: under Mono a key that Registry.GetValue opens stays open and is never read again, so a
' value that lmutil changes later would not be seen. This one opens the key, reads it and closes it.
Imports Microsoft.Win32

Namespace My
    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Registry As MonoRegistry
            Get
                Return New MonoRegistry()
            End Get
        End Property
    End Class

    Friend Class MonoRegistry
        ' Only HKEY_CURRENT_USER keys are called.
        Public Function GetValue(ByVal keyName As String, ByVal valueName As String, ByVal defaultValue As Object) As Object
            Using Key As RegistryKey = Global.Microsoft.Win32.Registry.CurrentUser.OpenSubKey(keyName.Substring(keyName.IndexOf("\") + 1))
                If Key Is Nothing Then Return defaultValue
                Return Key.GetValue(valueName, defaultValue)
            End Using
        End Function
    End Class
End Namespace
