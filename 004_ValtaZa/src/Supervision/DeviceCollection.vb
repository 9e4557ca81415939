' Holds the devices of one site in an ArrayList and raises Added, Deleted or Modified events for
' them. AddDevice and RemoveDevice change the list and raise the matching event themselves. The
' DoDevice methods let outside code raise any of the three events without changing the list. A
' private enumerator walks the live list by index for For Each loops.
Option Strict On
Option Explicit On 

Imports TorviRen

Namespace Supervision
    Public Class DeviceCollection
        Implements System.Collections.IEnumerable

#Region "properties"
        ''' <summary>
        ''' Reads the owning collection's list directly, not a copy, so adding or removing devices
        ''' during a loop shifts what Current returns.
        ''' </summary>
        Private Class DeviceEnumerator
            Implements System.Collections.IEnumerator
            Private m_Collection As DeviceCollection
            Private m_Index As Integer

            Public Sub New(ByVal collection As DeviceCollection)
                m_Collection = collection
                ' Starts before the first item, so MoveNext must be called before Current; reading
                ' Current at -1 makes the ArrayList throw.
                m_Index = -1
            End Sub

            Public ReadOnly Property Current() As Object Implements System.Collections.IEnumerator.Current
                Get
                    Return m_Collection.m_Device(m_Index)
                End Get
            End Property

            Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
                m_Index = m_Index + 1
                If m_Index >= m_Collection.m_Device.Count Then
                    Return False
                End If
                Return True
            End Function

            Public Sub Reset() Implements System.Collections.IEnumerator.Reset
                m_Index = -1
            End Sub
        End Class

        Private m_MySite As Site
        Private m_Device As ArrayList = New ArrayList
        ''' <summary>
        ''' Last count seen by the Count getter, kept only to decide when to write a log entry.
        ''' </summary>
        Private m_Count As Integer
#End Region

#Region "c'tors and d'tors"
        Public Sub New(ByVal site As Site)
            m_MySite = site
        End Sub
#End Region

        Public Event Added(ByVal sender As Object, ByVal e As DeviceEventArgs)
        Public Event Deleted(ByVal sender As Object, ByVal e As DeviceEventArgs)
        Public Event Modified(ByVal sender As Object, ByVal e As DeviceEventArgs)

        Public Sub DoDeviceAdded(ByVal e As DeviceEventArgs)
            RaiseEvent Added(Me, e)
        End Sub

        Public Sub DoDeviceDeleted(ByVal e As DeviceEventArgs)
            RaiseEvent Deleted(Me, e)
        End Sub

        Public Sub DoDeviceModified(ByVal e As DeviceEventArgs)
            RaiseEvent Modified(Me, e)
        End Sub

        Public ReadOnly Property Site() As Site
            Get
                Return m_MySite
            End Get
        End Property

#Region "public functions"
        ''' <summary>
        ''' No duplicate check: the same device can be added twice and is then enumerated twice.
        ''' ContainsDevice is available to test first.
        ''' </summary>
        Public Sub AddDevice(ByVal device As Device)
            m_Device.Add(device)
            RaiseEvent Added(Me, New DeviceEventArgs(device))
        End Sub

        Public Function ContainsDevice(ByVal device As Device) As Boolean
            Return m_Device.Contains(device)
        End Function

        ''' <summary>
        ''' A Nothing device is ignored without an event. A device not in the list still raises
        ''' Deleted, because ArrayList.Remove does nothing when the item is absent, and only the
        ''' first copy of a duplicate is removed.
        ''' </summary>
        Public Sub RemoveDevice(ByVal device As Device)
            If IsNothing(device) Then Return

            m_Device.Remove(device)
            RaiseEvent Deleted(Me, New DeviceEventArgs(device))

        End Sub

        Public Function GetDevices() As Device()
            ' Sized Count - 1 as an upper bound, so an empty list gives a zero-length array, not
            ' Nothing. The array is a snapshot; later changes to the collection do not affect it.
            Dim DummyList(m_Device.Count - 1) As Device
            m_Device.CopyTo(DummyList, 0)
            Return DummyList
        End Function


        ''' <summary>
        ''' Empties the list without raising Deleted for the removed devices.
        ''' </summary>
        Public Sub ClearDevices()
            m_Device.Clear()
        End Sub

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return New DeviceEnumerator(Me)
        End Function
#End Region

#Region "public properties"
        ''' <summary>
        ''' Reading Count has a side effect: whenever the number differs from the last read, an info
        ''' log entry with the new count and time of day is written and the cached value updated.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Dim local_new_count As Integer
                local_new_count = m_Device.Count
                If local_new_count <> m_Count Then
                    m_Count = local_new_count
                    Log_const.MyGLog.Add(Assembly.GDialClient, Severity.sevInfo, CategoryExtension, "Timer Ext -> count = " & CStr(local_new_count) & "(" & CStr(TimeOfDay()) & ")")
                End If
                Return m_Device.Count
            End Get
        End Property

#End Region


    End Class
End Namespace
