Imports Microsoft.Win32

Namespace Global.AberNet4
    ''' <summary>
    ''' One string value of the registry, under the current user or, when localMachine is set, the
    ''' local machine: ReadReg loads it into RegValueData ("" when absent), SaveReg writes
    ''' RegValueData back, creating the key.
    ''' </summary>
    Public Class cCSProperty
        Private ReadOnly m_Key As String
        Private ReadOnly m_ValueName As String
        Private ReadOnly m_Root As RegistryKey

        Public Property RegValueData As String = ""

        Public Sub New(ByVal key As String, ByVal valueName As String, ByVal localMachine As Boolean)
            m_Key = key
            m_ValueName = valueName
            m_Root = If(localMachine, Registry.LocalMachine, Registry.CurrentUser)
        End Sub

        Public Sub ReadReg()
            Using regKey As RegistryKey = m_Root.OpenSubKey(m_Key)
                RegValueData = If(regKey Is Nothing, "", CStr(regKey.GetValue(m_ValueName, "")))
            End Using
        End Sub

        Public Sub SaveReg()
            Using regKey As RegistryKey = m_Root.CreateSubKey(m_Key)
                regKey.SetValue(m_ValueName, RegValueData)
            End Using
        End Sub
    End Class
End Namespace
