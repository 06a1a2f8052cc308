Imports Microsoft.Win32

''' <summary>
''' Registry access for the licence and trial checks, over Microsoft.Win32's registry.
''' </summary>
Module ModRegistry

    ''' <summary>2 gives HKEY_CURRENT_USER, 3 HKEY_LOCAL_MACHINE.</summary>
    Public Function GetKey(ByVal n As Integer) As RegistryKey
        If n = 3 Then Return Registry.LocalMachine
        Return Registry.CurrentUser
    End Function

    ''' <summary>The subkey opened for reading, or Nothing where it does not exist.</summary>
    Public Function OpenSKey(ByVal key As RegistryKey, ByVal path As String) As RegistryKey
        Return key.OpenSubKey(path)
    End Function

    ''' <summary>The subkey created or opened for writing; Nothing when that fails.</summary>
    Public Function CreateSKey(ByVal key As RegistryKey, ByVal name As String) As RegistryKey
        Try
            Return key.CreateSubKey(name)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>The value, Nothing when there is none.</summary>
    Public Function GetRegistry(ByVal key As RegistryKey, ByVal valueName As String) As Object
        Return key.GetValue(valueName)
    End Function

    ''' <summary>True when the value is written, False when it fails.</summary>
    Public Function SetRegistry(ByVal key As RegistryKey, ByVal valueName As String, ByVal value As Object) As Boolean
        Try
            key.SetValue(valueName, value)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
