''' <summary>
''' Declares the calls used to drive an LDAP directory connection: set connection and advanced
''' parameters, start, stop and test the connection, run a search with a filter, then step through
''' the results with findNext/findPrevious and getOneEntry while checking completion and result
''' count.
''' </summary>
Public Interface ILdapNetCtrl
    Function setConnectionParameters(ByVal ldapHost As String, ByVal ldapPort As Integer, ByVal ldapBase As String, Optional ByVal ldapUser As String = "", Optional ByVal ldapPwd As String = "") As Integer
    Function setAdvancedParameters(ByVal ldapTimeout As Integer, ByVal ldapMaxResult As Integer, ByVal ldapMinRequest As Integer) As Integer

    Function startConnection() As Integer
    Function stopConnection() As Integer
    Function isConnected() As Boolean

    Function search(ByVal filter As String) As Integer

    Function getOneEntry() As String


    Function findPrevious() As Integer
    Function findNext() As Integer

    Function isRequestFinished() As Boolean
    Function getNumberOfResultFound() As Integer
    Function testConnection() As Integer
End Interface
