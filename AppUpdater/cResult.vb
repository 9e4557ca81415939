Imports System.Xml.Linq

''' <summary>
''' A reply of the update web service: an XML document whose child elements Result, Error,
''' AvailableVersion, FileName, UpdatePath, MD5Key (the package's MD5 in Base64) and InfoPath
''' carry the answer; an element that is absent reads as "".
''' </summary>
Public Class cResult

    Public Const UPDATE_NEW_VERSION As String = "UPDATE_NEW_VERSION"
    Public Const UPDATE_ISUPTODATE As String = "UPDATE_ISUPTODATE"
    Public Const UPDATE_ERROR As String = "UPDATE_ERROR"
    Public Const DOWNLOAD_COMPLETE_OK As String = "DOWNLOAD_COMPLETE_OK"
    Public Const REGISTER_USER_OK As String = "REGISTER_USER_OK"
    Public Const REGISTER_USER_ERROR As String = "REGISTER_USER_ERROR"

    ' Errors of the check that leave the installed version as the one to keep.
    Public Const CU_BRANCH_DEFINITION_AMBIGUITY As String = "CU_BRANCH_DEFINITION_AMBIGUITY"
    Public Const CU_CURRENT_MORE_RECENT As String = "CU_CURRENT_MORE_RECENT"
    Public Const CU_NO_DEFINED_BRANCH As String = "CU_NO_DEFINED_BRANCH"

    Public Result As String
    Public iError As String
    Public AvailableVersion As String
    Public FileName As String
    Public UpdatePath As String
    Public MD5Key As String
    Public InfoPath As String

    Public Sub New(ByVal sXml As String)
        Dim reply As XElement = XElement.Parse(sXml)
        Result = Value(reply, "Result")
        iError = Value(reply, "Error")
        AvailableVersion = Value(reply, "AvailableVersion")
        FileName = Value(reply, "FileName")
        UpdatePath = Value(reply, "UpdatePath")
        MD5Key = Value(reply, "MD5Key")
        InfoPath = Value(reply, "InfoPath")
    End Sub

    Private Shared Function Value(ByVal reply As XElement, ByVal sName As String) As String
        Dim element As XElement = reply.Element(sName)
        If element Is Nothing Then Return String.Empty
        Return element.Value
    End Function

End Class
