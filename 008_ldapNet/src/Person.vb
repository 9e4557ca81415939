Imports System.DirectoryServices

Public Class Person : Implements IComparable
    Private LastName As String
    Private FirstName As String
    Private cn As String
    Private searchResultEntry As SearchResult

    Public Sub New(ByVal _searchResult As SearchResult)
        Try
            Me.searchResultEntry = _searchResult

            Me.cn = _searchResult.Path
            Dim idx1 As Integer = Me.cn.IndexOf("=")
            Dim idx2 As Integer = Me.cn.IndexOf(",")
            ' IndexOf returns -1 when there is no comma, so both that case and a comma before the
            ' "=" take the name to the end of the path.
            If idx2 <= idx1 Then idx2 = Me.cn.Length
            ' For a path such as CN=John Smith,OU=Staff this yields "John Smith".
            Dim tmpViewName As String = Me.cn.Substring(idx1 + 1, (idx2 - (idx1 + 1)))

            Dim idx3 As Integer = tmpViewName.IndexOf(" ")
            Me.LastName = tmpViewName.Substring(idx3 + 1, tmpViewName.Length - (idx3 + 1))
            ' With no space idx3 is -1, so the whole text becomes the last name and the first name
            ' stays empty.
            If idx3 >= 0 Then Me.FirstName = tmpViewName.Substring(0, idx3) Else Me.FirstName = String.Empty

        Catch e As Exception
            Trace.WriteLine("LDAPNET::Person::New() : " & e.ToString)
        End Try
    End Sub

    Public Function getSearchResultEntry() As SearchResult
        Return Me.searchResultEntry
    End Function

    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        Dim otherPerson As Person = CType(obj, Person)
        Dim value As Integer
        ' Orders by last name, then by first name, so sorting Person objects gives surname order.
        value = String.Compare(Me.LastName, otherPerson.LastName)
        If (value = 0) Then
            value = String.Compare(Me.FirstName, otherPerson.FirstName)
        End If
        Return value
    End Function
End Class
