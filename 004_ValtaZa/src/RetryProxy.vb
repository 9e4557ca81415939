' Places a remoting transparent proxy in front of a MarshalByRefObject, so each method call runs
' on the real object and, if it fails with a web keep-alive failure, runs once more. CreateProxy
' builds the target and its proxy together, and Invoke handles every call made through that proxy.
Imports System.Runtime.Remoting.Proxies
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting
Imports TorviRen

<System.Runtime.InteropServices.ComVisible(False)> _
Public Class RetryProxy
    Inherits RealProxy
    Dim m_target As MarshalByRefObject
    Public Sub New(ByVal target As MarshalByRefObject)
        MyBase.New(target.GetType())
        m_target = target
    End Sub
    ' Called when a method is called on the Transparent Proxy. 

    Public Overloads Overrides Function Invoke(ByVal message As IMessage) As IMessage
        ' ExecuteMessage returns the target's exception inside the return message instead of
        ' throwing it, so the result is inspected rather than caught.
        Dim rm As IMethodReturnMessage = RemotingServices.ExecuteMessage(m_target, CType(message, IMethodCallMessage))
        If Not rm.Exception Is Nothing AndAlso TypeOf rm.Exception Is Net.WebException Then
            Dim we As Net.WebException = CType(rm.Exception, Net.WebException)
            If we.Status = Net.WebExceptionStatus.KeepAliveFailure Then
                MyGLog.Add(Assembly.ValtaZa, Severity.Debug, Category.Debug, "KeepAliveFailure occured, retrying...")
                ' Retries only once; the second result is returned whatever it holds, including
                ' another failure.
                rm = RemotingServices.ExecuteMessage(m_target, CType(message, IMethodCallMessage))
            End If
        End If
        Return rm
    End Function

    Public Shared Function CreateProxy(ByVal targetType As Type) As Object
        ' The type needs a parameterless constructor for Activator.CreateInstance; the returned
        ' proxy can be cast to targetType.
        If targetType.IsSubclassOf(GetType(MarshalByRefObject)) Then
            Dim target As MarshalByRefObject = _
                CType(Activator.CreateInstance(targetType), MarshalByRefObject)
            Return (New RetryProxy(target)).GetTransparentProxy()
        Else
            Throw New ArgumentException _
                ("The type must be a derived from MarshalByRefObject")
        End If
    End Function

End Class
