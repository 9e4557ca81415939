Imports System.Threading
Imports TorviRen
Imports TorviRen.Telephony
Imports TorviRen.Telephony.CSTA
Imports ValtaZa.AppService
Imports ValtaZa.SupervisionService

Namespace Supervision.Listeners

''' <summary>
''' Worker loop for a pooling listener. Each pass handles stop first, then disconnect, then connect,
''' and otherwise synchronizes while connected. The loop reads the events but never resets them; the
''' listener methods clear them.
''' </summary>
Public Class SynchronizeProcess

    Private m_EventStop As ManualResetEvent
    Private m_EventStopped As ManualResetEvent
    Private m_EventConnect As ManualResetEvent
    Private m_EventDisconnect As ManualResetEvent
    Private m_EventTimer As ManualResetEvent

    Private m_Listener As PoolingListener

    Public Sub New(ByVal StopThreadEvent As ManualResetEvent, ByVal StoppedThreadEvent As ManualResetEvent, ByVal ConnectEvent As ManualResetEvent, ByVal DisconnectEvent As ManualResetEvent, ByVal Listener As PoolingListener)
        m_EventStop = StopThreadEvent
        m_EventStopped = StoppedThreadEvent
        m_EventConnect = ConnectEvent
        m_EventDisconnect = DisconnectEvent
        m_EventTimer = New System.Threading.ManualResetEvent(False)
        m_Listener = Listener
    End Sub

    Public Sub Run()

        Dim bConnectedToServer As Boolean
        Dim processStart As System.Diagnostics.Stopwatch

        While 1 = 1
            processStart = System.Diagnostics.Stopwatch.StartNew()

            If m_EventStop.WaitOne(0, True) Then 'if received event to stop worker thread- reply and end loop.
                m_EventStopped.Set()
                Exit While
            End If

            ' Disconnect is checked before connect, so it wins when both are set.
            If m_EventDisconnect.WaitOne(0, True) Then ' if received event to disconnect

                Log_const.MyGLog.Add(Assembly.Supervision, Severity.High, Category.failure, "Listener Disconnect Request")
                m_Listener.m_DelegateUnSupervise.Invoke()
                bConnectedToServer = False

            ElseIf m_EventConnect.WaitOne(0, True) Then ' if received event to connect

                Log_const.MyGLog.Add(Assembly.Supervision, Severity.High, Category.failure, "Listener Connect Request")
                m_Listener.m_DelegateSupervise.Invoke()
                ' This is set even when the login failed. m_EventConnect then stays set, so the
                ' connect branch runs again instead of a synchronize.
                bConnectedToServer = True

            ElseIf bConnectedToServer Then ' if connected, do sync regularly

                m_Listener.m_DelegateSynchronize.Invoke()

            End If

            ' control the execution time (1 sec)
            ' Paces passes to one second: a 300 ms pass waits 700 ms more. m_EventTimer is never
            ' set, so the wait always runs its full time. A pass over 1000 ms is logged, and the
            ' next pass starts at once.
            Dim processExecTime As Integer = CInt(processStart.ElapsedMilliseconds)

            If processExecTime > 1000 Then
                Log_const.MyGLog.Add(Assembly.Supervision, Severity.High, Category.failure, "Listener request done in " & processExecTime.ToString() & " milliseconds!")
            Else
                m_EventTimer.WaitOne(1000 - processExecTime, True)
            End If

        End While
        ' Reached only after a stop request has been answered with m_EventStopped.
        m_Listener.m_DelegateThreadFinished()
    End Sub

End Class

End Namespace
