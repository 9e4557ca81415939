' Attachment is a COM-exposed holder for two references, a Session and an untyped parent object,
' which callers set and read back through properties. Parent is hidden from COM, while Session is
' exposed with dispatch id 1.
Imports System.Runtime.InteropServices

'/**
'* <description>
'*  For internal use only(by ValtaZa application).
'* </description>
'/
<ComClass("E187F78B-70CB-4cea-A88C-A65BCF85680A", "3FEB9F97-52E8-4e0b-9DBF-33F8A0CB3444", "E82B7A14-2A9B-40d0-866F-4937E5D5EB8D")> _
<System.Runtime.InteropServices.ComVisible(True)>  _
Public Class Attachment

  Dim mvarSession As Session '/* local copy */
  Dim mvarParent As Object '/* local copy */

  <ComVisible(False)>  _
  Public Property Parent() As Object
    Get
      Parent = mvarParent
    End Get
    Set(ByVal Value As Object)
      mvarParent = Value
    End Set
  End Property

  <DispId(1)>  _
  Public Property Session() As Session
    Get
      Session = mvarSession
    End Get
    Set(ByVal Value As Session)
      mvarSession = Value
    End Set
  End Property

End Class
