Imports System.DirectoryServices
Imports System.Text

Public Class LdapNetCtrl
    Implements ILdapNetCtrl
    ' connection parameters
    Private m_LdapHost As String = ""
    Private m_LdapPort As Integer = 389
    Private m_LdapBase As String = ""
    Private m_LdapUser As String = ""
    Private m_LdapPwd As String = ""

    ' advanced parameters
    Private m_LdapTimeout As Integer = 10
    Private m_LdapMaxResult As Integer = 50
    Private m_LdapMinRequest As Integer = 2

    ' other parmaters
    Private m_LdapFilter As String = ""
    Private m_LdapEntries As Integer = 0
    Private m_LdapResultFound As Boolean = False
    Private m_LdapSearcher As DirectorySearcher = Nothing
    Private m_LdapEntry As DirectoryEntry = Nothing
    Private m_LdapConfigured As Boolean = True


    ' thread to search 
    Private m_ThreadSearch As Threading.Thread = Nothing
    Private m_RequestFinished As Boolean = True
    Private m_SearchResult As SearchResultCollection = Nothing
    Private m_CurrentRequest As String = ""
    Private m_InitialRequest As String = ""
    Private m_RestartRequest As Boolean = False
    Private m_ArrayEntry As New ArrayList

    ''' <summary>
    ''' initialize connection parameters for the LDAP server
    ''' </summary>
    ''' <param name="ldapHost"></param>
    ''' <param name="ldapPort"></param>
    ''' <param name="ldapBase"></param>
    ''' <param name="ldapUser"></param>
    ''' <param name="ldapPwd"></param>
    ''' <returns></returns>
    Public Function setConnectionParameters(ByVal ldapHost As String, ByVal ldapPort As Integer, ByVal ldapBase As String, Optional ByVal ldapUser As String = "", Optional ByVal ldapPwd As String = "") As Integer Implements ILdapNetCtrl.setConnectionParameters
        m_LdapHost = ldapHost
        m_LdapPort = ldapPort
        m_LdapBase = ldapBase
        m_LdapUser = ldapUser
        m_LdapPwd = ldapPwd
        Return 0
    End Function

    ''' <summary>
    ''' initialize advanced parameters for the LDAP server
    ''' </summary>
    ''' <param name="ldapTimeout"></param>
    ''' <param name="ldapMaxResult"></param>
    ''' <param name="ldapMinRequest"></param>
    ''' <returns></returns>
    Public Function setAdvancedParameters(ByVal ldapTimeout As Integer, ByVal ldapMaxResult As Integer, ByVal ldapMinRequest As Integer) As Integer Implements ILdapNetCtrl.setAdvancedParameters
        m_LdapTimeout = ldapTimeout
        m_LdapMaxResult = ldapMaxResult
        m_LdapMinRequest = ldapMinRequest
        Return 0
    End Function

    Public Function startConnection() As Integer Implements ILdapNetCtrl.startConnection
        Dim properties_to_search() As String = {"cn", "sn", "givenName", "mail", "telephonenumber"}
        m_LdapConfigured = True
        Try
            ' check if mandatory parameters are set
            If (Len(m_LdapHost) = 0 Or Len(m_LdapBase) = 0 Or m_LdapPort < 0) Then
                m_LdapConfigured = False
                Exit Function
            End If

            ' set up connection to the LDAP server
            If (m_LdapSearcher Is Nothing) Then
                m_LdapSearcher = New DirectorySearcher()
            End If

            m_LdapSearcher.CacheResults = True
            m_LdapSearcher.ClientTimeout = New TimeSpan(0, 0, m_LdapTimeout)
            If (m_LdapEntry Is Nothing) Then
                m_LdapEntry = New DirectoryEntry
            End If
            m_LdapEntry.Path = "LDAP://" & m_LdapHost & ":" & CStr(m_LdapPort) & "/" & m_LdapBase

            ' setting up acces to the server
            If (Len(m_LdapUser) = 0 And Len(m_LdapPwd) = 0) Then
                m_LdapEntry.AuthenticationType = AuthenticationTypes.Anonymous
            Else
                m_LdapEntry.AuthenticationType = AuthenticationTypes.None
            End If
            m_LdapEntry.Username = m_LdapUser
            m_LdapEntry.Password = m_LdapPwd
            m_LdapSearcher.SearchRoot = m_LdapEntry
            m_LdapSearcher.ServerTimeLimit = New TimeSpan(-1)
            m_LdapSearcher.SizeLimit = m_LdapMaxResult
            m_LdapSearcher.PropertiesToLoad.AddRange(properties_to_search)
            m_LdapSearcher.SearchScope = SearchScope.Subtree

            Return 0
        Catch e As Exception
            Trace.WriteLine("LDAPNET::startConnection() : " & e.ToString)
            m_LdapConfigured = False
            Return -1
        End Try
    End Function

    Public Function stopConnection() As Integer Implements ILdapNetCtrl.stopConnection
        m_LdapSearcher = Nothing
    End Function

    Public Function isConnected() As Boolean Implements ILdapNetCtrl.isConnected
        Return m_LdapConfigured
    End Function

    Public Function isRequestFinished() As Boolean Implements ILdapNetCtrl.isRequestFinished
        Return m_RequestFinished
    End Function

    ''' <summary>
    ''' Start a search using the provided filter
    ''' </summary>
    ''' <param name="filter">LDAP filter to be used for the search</param>
    ''' <returns></returns>
    Public Function search(ByVal filter As String) As Integer Implements ILdapNetCtrl.search
        Try
            m_CurrentRequest = filter
            If (m_RequestFinished) Then
                m_InitialRequest = filter
                m_LdapEntries = 0
                m_ArrayEntry.Clear()

                m_ThreadSearch = New Threading.Thread(AddressOf Me.DoWork)
                m_ThreadSearch.Start()
            End If
            Return 0
        Catch e As Exception
            Trace.WriteLine("LDAPNET::search() : " & e.ToString)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Real search operation done on the LDAP server
    ''' </summary>
    Public Sub DoWork()
        Try
            ' start the work
            m_RequestFinished = False
            m_LdapResultFound = False
            m_LdapEntries = 0
            m_LdapFilter = m_InitialRequest
            m_RestartRequest = True
            While m_RestartRequest
                ' check length of the filter
                If (Len(m_LdapFilter) <= m_LdapMinRequest) Then
                    m_SearchResult = Nothing
                    m_RequestFinished = True
                    m_LdapResultFound = False
                    Exit Sub
                End If

                ' the filter will be chanced if a specific filter is used to change from the UI
                ' to bybass the normal action: increment characters used to set-up the filter
                m_LdapSearcher.Filter = "(&" & m_LdapFilter & "(telephoneNumber=*))"
                m_SearchResult = m_LdapSearcher.FindAll()
                m_LdapEntries = m_SearchResult.Count
                If (m_LdapEntries > 0) Then
                    ' extract entries from search result
                    m_ArrayEntry.Clear()
                    For i As Integer = 0 To m_LdapEntries - 1
                        m_ArrayEntry.Add(New Person(m_SearchResult.Item(i)))
                    Next
                    ' and sort the array
                    m_ArrayEntry.Sort()
                    ' update variable
                    m_LdapResultFound = True
                Else
                    m_LdapResultFound = False
                End If

                ' check if the user has / is still typing
                m_RestartRequest = False
                If (m_InitialRequest.CompareTo(m_CurrentRequest) <> 0) Then
                    m_RestartRequest = True
                    m_LdapResultFound = False
                    ' restart the request
                    m_LdapFilter = m_CurrentRequest
                    m_InitialRequest = m_CurrentRequest
                    ' delete previous result
                    m_SearchResult = Nothing
                End If
            End While

            ' end of the work
            m_LdapEntries = 1
            m_RequestFinished = True
        Catch e As Exception
            Trace.WriteLine("LDAPNET::DoWork() : " & e.ToString)
            m_SearchResult = Nothing
            m_RequestFinished = True
            m_LdapResultFound = False
        End Try
    End Sub

    ''' <summary>
    ''' goto previous entry from the search result list
    ''' </summary>
    ''' <returns></returns>
    Public Function findPrevious() As Integer Implements ILdapNetCtrl.findPrevious
        Try
            If (Not (m_SearchResult Is Nothing)) Then
                m_LdapEntries = m_LdapEntries - 1
                If m_LdapEntries = 0 Then
                    m_LdapEntries = m_SearchResult.Count
                End If
            End If
        Catch e As Exception
            Trace.WriteLine("LDAPNET::findPrevious() : " & e.ToString)
        End Try
    End Function

    ''' <summary>
    ''' goto next entry from the search result list
    ''' </summary>
    ''' <returns></returns>
    Public Function findNext() As Integer Implements ILdapNetCtrl.findNext
        Try
            If (Not (m_SearchResult Is Nothing)) Then
                m_LdapEntries = m_LdapEntries + 1
                If m_LdapEntries > m_SearchResult.Count Then
                    m_LdapEntries = 1
                End If
            End If
        Catch e As Exception
            Trace.WriteLine("LDAPNET::findNext() : " & e.ToString)
        End Try
    End Function

    ''' <summary>
    ''' get data from the LDAP server related to one entry
    ''' </summary>
    ''' <returns>string containing all available entry information</returns>
    Public Function getOneEntry() As String Implements ILdapNetCtrl.getOneEntry
        Dim separator As String = "#@$!&#"
        Dim sb As New StringBuilder

        Try
            ' return information build as string and separated by specific serator
            ' First-Character will be used as separator value
            ' 1st loop: properties
            ' 2nd loop: values associated to the property
            If (Not (m_SearchResult Is Nothing)) Then
                Dim peopleTmp As Person = m_ArrayEntry.Item(m_LdapEntries - 1)
                Dim searchResultEntry As SearchResult = peopleTmp.getSearchResultEntry
                If (Not (searchResultEntry Is Nothing)) Then
                    sb.Append(separator)
                    For Each propertyName_i As String In searchResultEntry.Properties.PropertyNames
                        Dim propertyValuesCollection As ResultPropertyValueCollection = searchResultEntry.Properties.Item(propertyName_i)
                        For Each propertyValue_j As Object In propertyValuesCollection
                            Trace.WriteLine("LDAPNET::getOneEntry() : " & propertyName_i & ":" & propertyValue_j.ToString)
                            sb.Append(propertyName_i)
                            sb.Append(":")
                            sb.Append(propertyValue_j.ToString)
                            sb.Append(separator)
                        Next
                    Next
                    Return sb.ToString
                End If
            Else
                Return ""
            End If
        Catch e As Exception
            Trace.WriteLine("LDAPNET::getOneEntry() : " & e.ToString)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' get number of entries found with the latest filter
    ''' </summary>
    ''' <returns>number of entries found (0 if not)</returns>
    Public Function getNumberOfResultFound() As Integer Implements ILdapNetCtrl.getNumberOfResultFound
        If (Not (m_SearchResult Is Nothing)) Then
            Return m_SearchResult.Count
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' method to test if the connection to the LDAP server has been established
    ''' </summary>
    ''' <returns>
    ''' 0 if the connection is good (at least being able to send a request)
    ''' -1 if it is not.
    ''' </returns>
    Public Function testConnection() As Integer Implements ILdapNetCtrl.testConnection
        Try
            Dim searchResult As SearchResult
            m_LdapSearcher.Filter = "(sn=*)"
            m_LdapSearcher.SearchScope = DirectoryServices.SearchScope.Subtree
            searchResult = m_LdapSearcher.FindOne()
            searchResult = Nothing
            Return 0
        Catch e As Exception
            Trace.WriteLine("LDAPNET::testConnection() : " & e.ToString)
            Return -1
        End Try
    End Function
End Class
