Imports Microsoft.Win32

Friend Module RegistryUtils

    Public NotInheritable Class RegistrySettings
        Public _currentValues As RegistryValues
        Private _registryKey As RegistryKey

        ''' <summary>
        ''' One registry value held as three strings: its name, its data and its kind, so values of
        ''' every kind are kept as text.
        ''' </summary>
        Public Structure RegistryValues
            Public _valueName As String
            Public _valueData As String
            Public _valueKind As String
        End Structure
    End Class

End Module
