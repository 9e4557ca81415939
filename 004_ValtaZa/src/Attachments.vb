Imports System.Runtime.InteropServices

'/*
'* Encapsulates a collection of Attachment items
'* <description>
'*  For internal use only(by ValtaZa application).
'* </description>
'/
<ComClass("8DFEE24C-3BD2-4e86-A5C2-BED583A3BF6F", "EA46CB86-A645-4e73-A81D-C855804E2C76", "DC88832E-851E-4e1c-B6C3-72146D5EDC32")> _
<System.Runtime.InteropServices.ComVisible(True)>  _
Public Class Attachments
  Implements IEnumerable

  ''' <summary>
  ''' Visual Basic Collection: indexes start at 1, and each item may carry a string key that must be
  ''' unique.
  ''' </summary>
  Dim mCol As Collection

  Private Sub Initialize()
    mCol = New Collection()
  End Sub

  Sub New()
    Call Initialize()
  End Sub

  Private Sub Terminate()
    mCol = Nothing
  End Sub

  ''' <summary>
  ''' Hidden from COM, so For Each works from .NET code only.
  ''' </summary>
  <ComVisible(False)>  _
  Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
    GetEnumerator = mCol.GetEnumerator
  End Function

  '/*
  '* =============================================================
  '* Adds an attachment to the collection
  '* -------------------------------------------------------------
  '* Inputs :
  '*   N/A
  '*
  '* Returns:
  '*   N/A
  '*
  '* Raises :
  '*   None.
  '*
  '* =============================================================
  '/
  <DispId(1)>  _
  Public Function Add(Optional ByRef sKey As String = "") As Attachment

    Dim newAttachment As Attachment = New Attachment()

    ' With an empty key the attachment is stored without a key and can be reached only by index or
    ' enumeration. A key already present makes Add throw and nothing is stored.
    If sKey.Length = 0 Then
      mCol.Add(newAttachment)
    Else
      mCol.Add(newAttachment, sKey)
    End If

    Return newAttachment

  End Function


  '/*
  '* =============================================================
  '* Returns the number of items in the collection
  '* -------------------------------------------------------------
  '* Inputs :
  '*   N/A
  '*
  '* Returns:
  '*   N/A
  '*
  '* Raises :
  '*   None.
  '*
  '* =============================================================
  '/
  <DispId(2)>  _
  Public ReadOnly Property Count() As Integer
    Get
      Count = mCol.Count()
    End Get
  End Property

  '/*
  '* =============================================================
  '* Removes an item from the collection
  '* -------------------------------------------------------------
  '* Inputs :
  '*   N/A
  '*
  '* Returns:
  '*   N/A
  '*
  '* Raises :
  '*   None.
  '*
  '* =============================================================
  '/
  <DispId(3)>  _
  Public Sub Remove(ByRef vntIndexKey As Object)
    ' Takes a 1-based Integer index or a String key; a missing one throws. Later items move down
    ' one index.
    mCol.Remove(vntIndexKey)
  End Sub

  '/*
  '* =============================================================
  '* Retrieves an Attachment object from the collection
  '* -------------------------------------------------------------
  '* Inputs :
  '*   N/A
  '*
  '* Returns:
  '*   N/A
  '*
  '* Raises :
  '*   None.
  '*
  '* =============================================================
  '/
  Public ReadOnly Property Item(ByVal vntIndexKey As Object) As Attachment
    Get
      ' Same lookup rules as Remove; the stored Object is converted to Attachment.
      Item = mCol(vntIndexKey)
    End Get
  End Property

End Class
