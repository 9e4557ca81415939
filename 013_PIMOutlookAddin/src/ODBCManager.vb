Imports Microsoft.Win32

''' <summary>
''' The cache's ODBC data source, kept where the ODBC driver manager reads a user's data sources:
''' the registry key Software\ODBC\ODBC.INI. The Create functions return "" or the error's text.
''' Where the Access driver isn't installed (ODBCINST.INI), they write nothing and say so; the data
''' source is then set up outside the add-in (see README).
''' </summary>
Module ODBCManager

    Private Const OdbcIni As String = "Software\ODBC\ODBC.INI"
    Private Const AccessDriver As String = "Microsoft Access Driver (*.mdb)"

    Public Function CheckODBCDriverExist(ByVal DSN As String) As Boolean
        Using Key As RegistryKey = Registry.CurrentUser.OpenSubKey(OdbcIni & "\" & DSN)
            Return Key IsNot Nothing
        End Using
    End Function

    ''' <summary>The data source's file type (FIL), such as "MS Access;".</summary>
    Public Function CheckODBCType(ByVal DSN As String) As String
        Return GetKeyValue(HKEY_CURRENT_USER, OdbcIni & "\" & DSN, "FIL")
    End Function

    Public Function CreateODBCDriver(ByVal DSN As String, ByVal DBQ As String, ByVal FileType As String, ByVal UID As String, ByVal PWD As String) As String
        Dim Driver As String = GetKeyValue(HKEY_LOCAL_MACHINE, "SOFTWARE\ODBC\ODBCINST.INI\" & AccessDriver, "Driver")
        If Driver.Length = 0 Then Return "ODBC driver not installed: " & AccessDriver
        Return WriteValues(OdbcIni & "\" & DSN, "Driver", Driver, "DBQ", DBQ, "DriverId", 25, "FIL", FileType, "UID", UID, "PWD", PWD, "SafeTransactions", 0)
    End Function

    Public Function CreateEngine(ByVal DSN As String) As String
        If Not CheckODBCDriverExist(DSN) Then Return "No data source " & DSN
        Return WriteValues(OdbcIni & "\" & DSN & "\Engines\Jet", "ImplicitCommitSync", "", "MaxBufferSize", 2048, "PageTimeout", 5, "Threads", 3, "UserCommitSync", "Yes")
    End Function

    ''' <summary>Lists the data source among the user's data sources.</summary>
    Public Function CreateDataSourceRegistry(ByVal DSN As String) As String
        If Not CheckODBCDriverExist(DSN) Then Return "No data source " & DSN
        Return WriteValues(OdbcIni & "\ODBC Data Sources", DSN, AccessDriver)
    End Function

    ''' <summary>Writes name and value pairs under the key; numbers go as DWORDs.</summary>
    Private Function WriteValues(ByVal Key As String, ByVal ParamArray NamesAndValues() As Object) As String
        Try
            Using SubKey As RegistryKey = Registry.CurrentUser.CreateSubKey(Key)
                For I As Integer = 0 To NamesAndValues.Length - 1 Step 2
                    SubKey.SetValue(CStr(NamesAndValues(I)), NamesAndValues(I + 1))
                Next
            End Using
            Return String.Empty
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

End Module
