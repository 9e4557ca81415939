' Base for listeners that run their synchronization on a dedicated worker thread. StartThread
' first builds delegates to the derived class's Synchronize, Supervise and UnSupervise and
' prepares six manual-reset events. It then starts a thread that hands the stop, stopped, connect
' and disconnect events and the listener itself to a SynchronizeProcess. StopThread signals the
' stop event and blocks until the worker reports it has stopped or exits. m_bIsConnected and
' m_disposed hold state shared with derived classes.
Imports TorviRen.Telephony

Namespace Supervision.Listeners
	Public MustInherit Class PoolingListener

#Region "events"
		Public Event UserUpdate(ByVal sender As Object, ByVal e As UserUpdateEventArgs)
#End Region

#Region "fields"
		Public m_DelegateSynchronize As DelegateSynchronize
		Public m_DelegateThreadFinished As DelegateThreadFinished
		Public m_DelegateSupervise As DelegateSupervise
		Public m_DelegateUnSupervise As DelegateUnSupervise
		Protected m_EventStopThread As Threading.ManualResetEvent
		Protected m_EventThreadStopped As Threading.ManualResetEvent
		Protected m_EventConnect As Threading.ManualResetEvent
		Protected m_EventConnected As Threading.ManualResetEvent
		Protected m_EventDisconnect As Threading.ManualResetEvent
		Protected m_EventDisconnected As Threading.ManualResetEvent
		Protected m_WorkerThread As Threading.Thread
		Protected m_bIsConnected As Boolean = False
		Protected m_disposed As Boolean = False
#End Region

#Region "functions"
		Protected MustOverride Sub Dispose(ByVal disposing As Boolean)
		Public MustOverride Sub Supervise()
		Protected MustOverride Sub Synchronize()
		Public MustOverride Sub UnSupervise()

		''' <summary>
		''' Creates fresh delegates on each call; creates the events once and resets them to unsignaled on later calls.
		''' </summary>
		Public Sub StartSynchonize()
			m_DelegateThreadFinished = New DelegateThreadFinished(AddressOf ThreadFinished)
			m_DelegateSynchronize = New DelegateSynchronize(AddressOf Synchronize)
			m_DelegateSupervise = New DelegateSupervise(AddressOf Supervise)
			m_DelegateUnSupervise = New DelegateUnSupervise(AddressOf UnSupervise)
			If m_EventStopThread Is Nothing Then
				m_EventStopThread = New Threading.ManualResetEvent(False)
				m_EventThreadStopped = New Threading.ManualResetEvent(False)
				m_EventConnect = New Threading.ManualResetEvent(False)
				m_EventConnected = New Threading.ManualResetEvent(False)
				m_EventDisconnect = New Threading.ManualResetEvent(False)
				m_EventDisconnected = New Threading.ManualResetEvent(False)
			Else
				m_EventStopThread.Reset()
				m_EventThreadStopped.Reset()
				m_EventConnect.Reset()
				m_EventConnected.Reset()
				m_EventDisconnect.Reset()
				m_EventDisconnected.Reset()
			End If
		End Sub

		Public Sub StartThread()
			StartSynchonize()
			m_EventStopThread.Reset()
			m_EventThreadStopped.Reset()
			m_WorkerThread = New Threading.Thread(AddressOf WorkerThreadFunction)
			m_WorkerThread.Name = "Supervision Synchronize Thread"
			m_WorkerThread.Start()
		End Sub

		Private Shared Sub ThreadFinished()
		End Sub

		''' <summary>
		''' Returns at once when no worker was started or it has already ended. Otherwise it polls
		''' in 100 ms steps and returns as soon as the stopped event is signaled or the thread is no
		''' longer alive. It has no overall timeout.
		''' </summary>
		Protected Sub StopThread()
			If Not m_WorkerThread Is Nothing AndAlso m_WorkerThread.IsAlive Then
				m_EventStopThread.Set()
				While m_WorkerThread.IsAlive
					Dim aWaitHandle(0) As Threading.ManualResetEvent
					aWaitHandle(0) = m_EventThreadStopped
					Dim Res As Boolean = Threading.WaitHandle.WaitAll(aWaitHandle, 100, True)
					If Res Then
						Exit While
					End If
				End While
			End If
		End Sub

		''' <summary>
		''' Runs on the worker thread and needs the events to exist already, which StartThread
		''' ensures by calling StartSynchonize before starting the thread.
		''' </summary>
		Protected Sub WorkerThreadFunction()
			Dim processSynchronize As New SynchronizeProcess(m_EventStopThread, m_EventThreadStopped, m_EventConnect, m_EventDisconnect, Me)
			processSynchronize.Run()
		End Sub
#End Region

	End Class
End Namespace
