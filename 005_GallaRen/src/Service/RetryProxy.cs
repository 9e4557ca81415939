/*
 * Wraps a MarshalByRefObject in a .NET Remoting transparent proxy that forwards each call to the
 * real object. When a call fails with a keep-alive WebException, the proxy repeats it once.
 * CreateProxy instantiates the type through its parameterless constructor and returns the proxy,
 * which callers use in place of the object.
 */
using System;
using System.Net;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;

namespace GallaRen.Service
{
    public class RetryProxy : RealProxy
    {
        private MarshalByRefObject m_target;

        public RetryProxy( MarshalByRefObject target ) : base( target.GetType( ) )
		{
			m_target = target;
		}

		public override IMessage Invoke( IMessage message )
		{
            // ExecuteMessage runs the call on the target and returns the outcome, with any thrown
            // exception carried in the return message instead of being thrown here.
            IMethodReturnMessage result = RemotingServices.ExecuteMessage(m_target, (IMethodCallMessage)message);
            if (result.Exception != null && result.Exception is WebException)
            {
                WebException exception = (WebException)result.Exception;
                if (exception.Status == WebExceptionStatus.KeepAliveFailure)
                {
                    RallarexTrace.Trace("KeepAliveFailure occured, retrying...");
                    // Only one retry: if the second attempt also fails, its result, exception
                    // included, is returned.
                    result = RemotingServices.ExecuteMessage(m_target, (IMethodCallMessage)message);
                }
            }

            return result;
		}

		//Creates an instance of the given type and returns it wrapped in a retrying transparent proxy.
		public static object CreateProxy(Type targetType )
		{
			// Only strict subclasses of MarshalByRefObject pass; any other type throws
			// ArgumentException before an instance is created.
			if ( targetType.IsSubclassOf( typeof( MarshalByRefObject ) ) )
			{
                MarshalByRefObject marshalByRefObject = (MarshalByRefObject)
					Activator.CreateInstance( targetType );
				return new RetryProxy( marshalByRefObject ).GetTransparentProxy( );
			}
			else
				throw new ArgumentException( "The type must be a derived from MarshalByRefObject" );
		}
    }
}
