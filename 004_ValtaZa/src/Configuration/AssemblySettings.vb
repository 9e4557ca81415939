Imports System
Imports System.Configuration
Imports System.Reflection
Imports System.Xml
Imports System.io

Namespace Configuration
Public Class AssemblySettings
  ' gets the assemblysettings section from valtaZa.dll.config,
  ' parses the section into an IDictionary, and then allows
  ' access to the values
  Private settings As IDictionary

  Public Sub New()
    MyClass.New(System.Reflection.Assembly.GetCallingAssembly())
  End Sub

  Public Sub New(ByVal asm As System.Reflection.Assembly)
    settings = GetConfig(asm)
  End Sub

  Default Public ReadOnly Property Item(ByVal key As String) As String
    Get
      Dim value As String = String.Empty

      If Not settings Is Nothing Then
        value = If(CStr(settings(key)), String.Empty)
      End If

      Item = value
    End Get

  End Property

  Public Shared Function GetConfig() As IDictionary

    Try
      GetConfig = GetConfig(System.Reflection.Assembly.GetCallingAssembly())
    Catch ex As Exception
      MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Critical, TorviRen.Category.Fail, "Exception thrown getting ValtaZa Assembly settings")
      MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Critical, TorviRen.Category.Fail, ex.ToString)
      GetConfig = Nothing
    End Try

  End Function

  Public Shared Function GetConfig(ByVal asm As System.Reflection.Assembly) As IDictionary

    ' gets the filename for this DLL's config file
    ' and then process out the the DLL section

    Const ASM_SETTINGS As String = "assemblySettings"
    Dim sCurrentDir As System.String
    Try

      ' The path is built from the process's current directory, so the file is found only when the
      ' working directory holds valtaZa.dll.config.
      sCurrentDir = System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory, "valtaZa.dll.config")

      Dim xd As New XmlDocument
      Using xr As New XmlTextReader(sCurrentDir)
        ' With no resolver the reader does not fetch external DTDs or entities that the file refers
        ' to.
        xr.XmlResolver = Nothing
        xd.Load(xr)
      End Using

      Dim nodeList As XmlNodeList = xd.GetElementsByTagName(ASM_SETTINGS)

      Dim node As XmlNode
      For Each node In nodeList

        ' Only the first assemblySettings element is used; any later ones are ignored.
        If node.LocalName = ASM_SETTINGS Then
          Dim nvch As New DictionarySectionHandler

          ' DictionarySectionHandler turns the section's add/remove/clear children into a key to
          ' value dictionary.
          Return CType(nvch.Create(Nothing, Nothing, node), IDictionary)

        End If

      Next
    Catch ex As Exception
      MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Critical, TorviRen.Category.Fail, "Exception thrown getting ValtaZa Assembly settings")
      MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Critical, TorviRen.Category.Fail, ex.ToString)
    End Try

    ' Nothing means the file is missing, unreadable or has no section. Item then reads every key
    ' as an empty string.
    Return Nothing

  End Function

End Class
End Namespace
