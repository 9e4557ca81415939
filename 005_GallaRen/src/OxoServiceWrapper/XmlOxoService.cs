using System;

using System.Reflection;
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{
/// <summary>
/// Wraps the generated SOAP proxy and calls every operation by name through reflection, so this
/// class compiles without a direct reference to the proxy's methods. Each operation name string
/// must match a proxy method exactly, or the call fails at run time with a MissingMethodException.
/// </summary>
public class XmlOxoService : ServiceWrapper
{
    /// <summary>
    /// Casts the base class's stored version to the OXO enum. Results that are built with this
    /// value use it to decide how fields are read.
    /// </summary>
    protected OxoServiceVersion version
    {
        get { return (OxoServiceVersion)m_version; }
    }

    public XmlOxoService(OxoServiceFactory factory)
        : base(factory.version)
    {
        // Only the simple type name is passed. The factory looks the proxy up by that name, so
        // renaming the generated class breaks construction.
        String className = typeof(GallaRen.OxoService.XmlOxoService).Name;

        m_inner = (System.Web.Services.Protocols.SoapHttpClientProtocol)factory.CreateRetryProxyInstance(className);

    }

    public RallarexStatus setOXOGlobalProperties(OXOGlobalPropertiesInvoke invoke)
    {
        // Pass the wrapped proxy object, not the wrapper, because the proxy method expects its own
        // generated parameter type.
        return new RallarexStatus(m_inner.GetType().InvokeMember(
                "setOXOGlobalProperties",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] { invoke.m_inner }));
    }   
    
/**
*This operation returns the OXO global properties for the dialogued node.
*
*@param sessionId the session identifier
*
*@return the OXO global properties
*
*@throws Exception
*/
    public virtual OXOGlobalPropertiesResult getOXOGlobalProperties(String sessionId)
    {
        return new OXOGlobalPropertiesResult(m_inner.GetType().InvokeMember(
                "getOXOGlobalProperties",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] {sessionId}), version);
    }

/**
*This operation returns the OXO Global Properties for the dialogued node from the
*specified application.
*
*@param app application identifer used to found the match. The default value is ‘*’
*
*@return OXO Global Properties
*/
    public OXOGlobalPropertiesResult getOXOGlobalPropertiesFromApp(String app)
    {
        return new OXOGlobalPropertiesResult(m_inner.GetType().InvokeMember(
                "getOXOGlobalPropertiesFromApp",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] {app}), version);
    }

    public AdminStatus setOXOUserProfile(setOXOUserProfileInvoke invoke)
    {
        return new AdminStatus(m_inner.GetType().InvokeMember(
                "setOXOUserProfile",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] { invoke.m_inner }));
    }

/**
* This operation returns the modification date of a OXO database. That date is
* returned modified by the dialogued OXO PABX time zone (which is returned
* through the result parameter). The returned modification date may be
* formatted using the result time zone.
*    
* <B>Object OXO :</B>
* <BR>&nbsp;&nbsp; Operation : OXO / OXE / SAC
* <BR>&nbsp;&nbsp; Parameter : REM_TIME
* <P>
*    
* @param remoteTime The server poll time. The given date must be
*                              formatted using the UTC time zone
*
* @return a date with time zone
*         inforamtion
*/
    public OXOTimeResult getOXOTime(String remoteTime)
    {
        // Version 1 servers take the poll time as the raw string. Later versions take a DateTime.
        Object dateInnerObject = null ;
        if (version == OxoServiceVersion.VERSION_1) {
            dateInnerObject = remoteTime;
        } else {
            try {
                // On runtime major version 1 the parsed value is sent as it is. On newer runtimes
                // it is converted to UTC first.
                if ((System.Environment.Version.Major) == 1 )
                {
                    dateInnerObject = DateTime.Parse(remoteTime);
                } else {                    
                    // A value without a zone marker is taken as UTC. A value with a zone marker is
                    // converted to UTC.
                    dateInnerObject = DateTime.Parse(remoteTime, System.Globalization.CultureInfo.CurrentCulture,
                        System.Globalization.DateTimeStyles.AssumeUniversal | System.Globalization.DateTimeStyles.AdjustToUniversal);
                }
            } catch(System.FormatException) {
               // An unparsable string does not throw. The local current time is sent instead, so
               // the caller gets no sign that its input was rejected.
               dateInnerObject = DateTime.Now;
            }
        }
        
        // Exceptions from the server arrive wrapped in TargetInvocationException because the call
        // is made through reflection.
        return new OXOTimeResult(m_inner.GetType().InvokeMember(
                "getOXOTime",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] { dateInnerObject }), version);
    }

    public OXOuserProfileResult getOXOUserProfile(getOXOuserProfileInvoke invoke)
    {
        return new OXOuserProfileResult(m_inner.GetType().InvokeMember(
                "getOXOUserProfile",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] { invoke.m_inner }), version);
    }

    public OXOuserProfileResult getOXOUserProfileFromApp(OXOUserFromAppInvoke invoke)
    {
        return new OXOuserProfileResult(m_inner.GetType().InvokeMember(
                "getOXOUserProfileFromApp",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] { invoke.m_inner }), version);
    }

    public RallarexGetLicenseResult GetOXOAppLicense(String sessionId)
    {
        // The wrapper method name differs from the proxy operation name, which is "GetLicense".
        return new RallarexGetLicenseResult(m_inner.GetType().InvokeMember(
                "GetLicense",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] {sessionId}));
    }
    
    public RallarexStatus FreeOxoAppLicense(String sessionId)
    {
        return new RallarexStatus(m_inner.GetType().InvokeMember(
                "FreeLicense",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] {sessionId}));
    }

    public RallarexLicenseAppInfo GetOxoAppLicenseInfo(String sessionId, ushort licType, ushort licId)
    {
        // The ushort arguments are boxed. They must stay ushort to match the proxy's parameter
        // types during reflective binding.
        return new RallarexLicenseAppInfo(m_inner.GetType().InvokeMember(
                "GetLicenseInfo",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] {sessionId,licType,licId}));
    }

    public virtual GetNetworkGlobalPropertiesResult getNetworkGlobalProperties(String sessionId)
    {
        return new GetNetworkGlobalPropertiesResult(m_inner.GetType().InvokeMember(
                "getNetworkGlobalProperties",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] {sessionId}), version);
    }

    public SetNetworkGlobalPropertiesResult setNetworkGlobalProperties(SetNetworkGlobalPropertiesInvoke invoke)
    {
        return new SetNetworkGlobalPropertiesResult(m_inner.GetType().InvokeMember(
                "setNetworkGlobalProperties",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] { invoke.m_inner }));
    }

/**
*This operation returns the API version supported by the server.
*
*@param sessionId the session identifier
*
*@return the API version
*
*@throws Exception when failed
*/
    public virtual String getAPIVersion(String sessionId)
    {
        String result = null;
        try
        {
                
        // The proxy returns the version as a string, and the cast fails if it returns anything
        // else.
        result=(String)m_inner.GetType().InvokeMember(
                "getAPIVersion",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] {sessionId});

        }
        catch(System.Reflection.TargetInvocationException e)
        {
                // An InvalidOperationException from the proxy is taken to mean the server lacks
                // this operation, and the version falls back to "1.0". A null InnerException would
                // raise a NullReferenceException here.
                if (e.InnerException.GetType() != typeof(System.InvalidOperationException))
                {
                        RallarexTrace.Trace("Caught unexpected exception type, rethrowing");
                        // A plain throw keeps the original TargetInvocationException and its stack
                        // trace.
                        throw;
                }
                // "1.0" is the assumed version for servers that cannot answer this query.
                result = "1.0";
        }
        return result;

    }

/**
*This operation returns the API version supported by the server for a GAP application.
*
*@param app application identifier.
*
*@return the API version for the given GAP application.
*
*@throws Exception when failed.
*/
        public String getAPIVersionFromApp(String app)
    {
        String result = null;
        try{
            
        result=(String)m_inner.GetType().InvokeMember(
                "getAPIVersionFromApp",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] {app});

                return result;
            
        }catch(System.Reflection.TargetInvocationException e)
    {
                // Same fallback rule as getAPIVersion: only an InvalidOperationException maps to
                // "1.0", and any other failure is rethrown.
                if (e.InnerException.GetType() != typeof(System.InvalidOperationException))
                {
                        RallarexTrace.Trace("Caught unexpected exception type, rethrowing");
                        throw;
                }
                result = "1.0";
        }
        return result;
    }
    
    public GetNetworkGlobalPropertiesResult getNetworkGlobalPropertiesFromApp(String app)
    {
        return new GetNetworkGlobalPropertiesResult(m_inner.GetType().InvokeMember(
                "getNetworkGlobalPropertiesFromApp",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] { app}), version);
    }

    public GetOXOUserStateResult getOXOUserState(GetOXOUserStateInvoke invoke)
    {
        return new GetOXOUserStateResult(m_inner.GetType().InvokeMember(
                "getOXOUserState",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] {invoke.m_inner}), version);
    }

    public GetOXOUserStateResult getOXOUserStateFromApp(OXOUserFromAppInvoke invoke)
    {
        return new GetOXOUserStateResult(m_inner.GetType().InvokeMember(
                "getOXOUserStateFromApp",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] {invoke.m_inner}), version);
    }

    public RallarexStatus setOXOUserState(SetOXOUserStateInvoke invoke)
    {
        return new RallarexStatus(m_inner.GetType().InvokeMember(
                "setOXOUserState",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] { invoke.m_inner }));
    }

    public RallarexStatus setOXOTime(setOXOTimeInvoke invoke)
    {
        return new RallarexStatus(m_inner.GetType().InvokeMember(
                "setOXOTime",
                BindingFlags.InvokeMethod, null,
                m_inner, new Object[] { invoke.m_inner}));
    }
}
}
