Imports Microsoft.Win32

''' <summary>
''' The application's settings in the registry, one key per section under HKEY_CURRENT_USER
''' (machine-wide ones under HKEY_LOCAL_MACHINE), below Software\BEx.
''' </summary>
Public Class BExRegistryServices

    ''' <summary>
    ''' Sections are appended to this root, so section "Grid" opens Software\BEx\Grid in the chosen
    ''' hive.
    ''' </summary>
    Private Const cRoot As String = "Software\BEx\"

    ''' <summary>
    ''' Any exception while opening or reading is traced and turns into Nothing, as does a missing
    ''' key or value, so callers fall back to their default in each of these cases.
    ''' </summary>
    Private Shared Function ReadValue(ByVal iHive As RegistryKey, ByVal iSection As String, ByVal iKey As String) As Object
        Try
            Using lKey As RegistryKey = iHive.OpenSubKey(cRoot & iSection)
                If lKey Is Nothing Then Return Nothing
                Return lKey.GetValue(iKey)
            End Using
        Catch ex As Exception
            BExTrace.WriteException("Registry read " & iSection & "\" & iKey, ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Values that are not strings come back through ToString; a missing key, a missing value or a
    ''' read failure gives iDefault.
    ''' </summary>
    Public Shared Function RegistryGet(ByVal iSection As String, ByVal iKey As String, ByVal iDefault As String) As String
        Dim lValue As Object = ReadValue(Registry.CurrentUser, iSection, iKey)
        If lValue Is Nothing Then Return iDefault
        Return lValue.ToString
    End Function

    Public Shared Function RegistryGetHKLMValue(ByVal iSection As String, ByVal iKey As String, ByVal iDefault As String) As String
        Dim lValue As Object = ReadValue(Registry.LocalMachine, iSection, iKey)
        If lValue Is Nothing Then Return iDefault
        Return lValue.ToString
    End Function

    ''' <summary>
    ''' Creates the section key when absent; unlike reads, errors here are not caught and reach the
    ''' caller. A Nothing value is stored as an empty string.
    ''' </summary>
    Public Shared Sub RegistrySet(ByVal iSection As String, ByVal iKey As String, ByVal iValue As String)
        Using lKey As RegistryKey = Registry.CurrentUser.CreateSubKey(cRoot & iSection)
            lKey.SetValue(iKey, If(iValue, ""))
        End Using
    End Sub

    ''' <summary>
    ''' RegistrySetBool writes "True" or "False"; anything that does not parse, such as an empty
    ''' string, gives iDefault.
    ''' </summary>
    Public Shared Function RegistryGetBool(ByVal iSection As String, ByVal iKey As String, ByVal iDefault As Boolean) As Boolean
        Dim lValue As Boolean
        If Boolean.TryParse(RegistryGet(iSection, iKey, ""), lValue) Then Return lValue
        Return iDefault
    End Function

    Public Shared Sub RegistrySetBool(ByVal iSection As String, ByVal iKey As String, ByVal iValue As Boolean)
        RegistrySet(iSection, iKey, iValue.ToString)
    End Sub

    ''' <summary>
    ''' Parses with the current culture, as RegistrySetInt writes it: "12" gives 12, while "" or
    ''' "abc" gives iDefault.
    ''' </summary>
    Public Shared Function RegistryGetInt(ByVal iSection As String, ByVal iKey As String, ByVal iDefault As Integer) As Integer
        Dim lValue As Integer
        If Integer.TryParse(RegistryGet(iSection, iKey, ""), lValue) Then Return lValue
        Return iDefault
    End Function

    Public Shared Sub RegistrySetInt(ByVal iSection As String, ByVal iKey As String, ByVal iValue As Integer)
        RegistrySet(iSection, iKey, iValue.ToString)
    End Sub

End Class
