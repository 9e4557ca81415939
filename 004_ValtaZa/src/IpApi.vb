' Wraps a native signalling library, UASig.dll, for one telephone extension. Its main jobs are to
' start that library when the extension's login matches the configured EdnIP, to poll it for
' messages on a thread-pool timer, and to report error messages back to the extension as a custom
' property. It also drives an optional external handset, turning hook-off and hook-on events into
' answer, reconnect and clear requests on the extension's calls. The expected order is to
' construct with an ExtensionItem, call IPSetInit (which calls StartIpApi), use the handset and
' ringing methods, then call IPSetClose before Dispose. m_bEdnIp gates nearly every method,
' m_Hlibrary records whether the native session started, and m_DeleteIpApiMsg is written by
' extension property changes and read by the polling callback. Error texts are looked up in the
' ENGLISH_STRINGS section of Cstasp.ini.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports TorviRen.Telephony
Imports TorviRen
Imports aocutils
Imports System.Threading

''' <summary>
''' ComClass binds the class, interface and event identities to the three GUID constants below.
''' Members marked ComVisible(False) are left out of the COM interface, so COM clients reach members
''' such as MyHandset, ExtHandSet and ForceLoadAudioProperties but not the initialisation and close
''' methods.
''' </summary>
<ComClass("9A37F41E-BC30-43cf-8164-D2E46C73B647", "7EDD5508-22EC-4e5a-9D0E-5F14A69A6739", "5F5AB7A2-33DC-4da2-9F5A-EB097002E2C3")> _
<ComVisible(True)> _
Public Class IpApi
    Implements IDisposable

#Region "COM GUIDs"
    ' These  GUIDs provide the COM identity for this class 
    ' and its COM interfaces. If you change them, existing 
    ' clients will no longer be able to access the class.
    Friend Const ClassId As String = "9A37F41E-BC30-43cf-8164-D2E46C73B647"
    Friend Const InterfaceId As String = "7EDD5508-22EC-4e5a-9D0E-5F14A69A6739"
    Friend Const EventsId As String = "5F5AB7A2-33DC-4da2-9F5A-EB097002E2C3"
#End Region

#Region "Ip api object"
    <Guid("38EF4C0A-2A79-4a14-8B90-BEBD5012EBA2")> _
    <ComVisible(True)> _
    Public Enum ipApiError
        Success = 0 'TSCIP_API_OK
        ErrorLoadAbersLib = &H80 'TSCIP_CONFERENCE_NOT_AVAILABLE
        ErrorNoMacAddress = &H81 'TSCIP_NO_MAC_EXIST
        ErrorIplanMulticastNotFound = &H90 'TSCIP_NO_MULTICASR_MODULE
        ErrorIplanNotFound = &H91 'TSCIP_NO_IPLAN
        ErrorConnectionFailed = &H92 'TSCIP_NO_CONNECTION
        ErrorInternalFailed = &H93 'TSCIP_FAILED_INTERNAL
        ErrorTscipAlreadyInitialized = &H94 'TSCIP_ALREADY_INIT
        ErrorNoLicense = &H95 'TSCIP_NO_LICENCE
        ErrorIplanConnectionLost = &H96 'TSCIP_CONNECTION_LOST
        TscipConnected = &H97
        Disconnected = &H98 ' new for OXE connection status
        ''' <summary>
        ''' When a received message carries this code, IPAPITimerProc reads the real error code from
        ''' the following byte of the message instead.
        ''' </summary>
        ErrorMedia = &H99 ' TSCIP_MEDIA_ERROR
        ErrorNetwork = &H9A ' TSCIP_NETWORK_ERROR
        IplanReset = &H9B ' TSCIP_IPLAN_RESET
        ErrorBadParamFlag = &H9C ' TSCIP_BAD_PARAM_OR_FLAG
        ErrorPbxNotRepond = &H9D ' TSCIP_PBX_DOES_NOT_RESPOND
        ''' <summary>
        ''' This is 256, the same value StartIpApi returns as a literal when it catches an
        ''' exception.
        ''' </summary>
        ErrorIpApiInternal = &H100
        ErrorIncorrectIpEdn = &H1A8
        ''' <summary>
        ''' StartIpApi returns this code when Marshal.Prelink cannot bind InitTSCIP, meaning the
        ''' library or the entry point cannot be loaded.
        ''' </summary>
        ErrorLoadUaSig = &H1FF ' blocking error for the WIE
    End Enum

    'Provder type, the Ex can be extended.
    Public Const THIRD_PARTY As Integer = 2

    'Interface type
    Public Const IF_IP_API As Integer = 1
    ''' <summary>
    ''' IF_IP_API and IF_ABERS are the only two values StartIpApi passes to SetStack. Which one is
    ''' passed depends on whether the AbersOff registry key exists.
    ''' </summary>
    Public Const IF_ABERS As Integer = 2


#Region "Interop with uasig dll"

    ' Win32 functions to access the registry and libraries
    Declare Sub CloseTSCIP Lib "UASig.dll" ()
    Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer
    ''' <summary>
    ''' This is the ANSI form, so the String buffer must be pre-filled to its full length. The
    ''' return value is the number of characters copied, not counting the terminator. Callers use
    ''' that count with Mid to cut the padding away.
    ''' </summary>
    Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' lpSegmentSize is an output filled by the library. The hwnd argument is passed as 0 by
    ''' StartIpApi.
    ''' </summary>
    Declare Function InitTSCIP Lib "UASig.dll" (ByVal lMode As Integer, ByVal lCodec As Integer, ByVal spIpAddress As String, ByRef lpSegmentSize As Integer, ByVal hwnd As Integer) As Integer
    Declare Sub LoadAudioProperties Lib "UASig.dll" (ByVal lpAudioFileName As String)

    Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer

    ''' <summary>
    ''' Passing the first element of a Byte array ByRef hands the library a pointer to the whole
    ''' buffer. The library writes the message bytes there and sets lThreadLong to the message
    ''' length.
    ''' </summary>
    Declare Sub ReceiveUAMessage Lib "UASig.dll" (ByRef ThreadData2 As Byte, ByRef lThreadLong2 As Integer)
    Declare Function RegCloseKey Lib "advapi32.dll" (ByVal hKey As Integer) As Integer
    Declare Function RegOpenKeyEx Lib "advapi32.dll" Alias "RegOpenKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
    Declare Function SetStack Lib "UASig.dll" (ByVal lModeStack As Integer) As Integer
    Declare Function TestWave Lib "UASig.dll" (ByVal lWave As Integer) As Integer
    Declare Function VTAIdle Lib "UASig.dll" () As Integer
#End Region

    Public Const ERROR_SUCCESS As Integer = 0
    Public Const KEY_READ As Integer = &H20000

#End Region


#Region "Constants"
    'HandSetExt
    Public Const CONFIG_DIALER_EXTERNAL_HANDSET_KEY = "ExtHandSet"
    Public Const CONFIG_DIALER_EXTERNAL_HANDSET_CHANGE = &H20
    Public Const CONFIG_DIALER_EXTERNAL_HANDSET_PORT_KEY = "ExtHandSetPort"
    Public Const CONFIG_DIALER_EXTERNAL_HANDSET_USB_KEY = "ExtHandSetUSB"
    Public Const CONFIG_DIALER_FORCE_PREFIX_DEFAULT As Integer = 5
    ''' <summary>
    ''' IPSetInit reads this key from the Settings section, applies its value with SetForcePrefix,
    ''' and writes it straight back.
    ''' </summary>
    Public Const CONFIG_DIALER_FORCE_PREFIX_KEY = "AddOutsidePrefixOverNDigits"
    Public Const CONFIG_DIALER_FORCE_PREFIX_CHANGE = &H40
#End Region

#Region "Private variables"
    Private m_disposed As Boolean = False
#End Region

#Region "Object private variable"

    ''' <summary>
    ''' This form is created in the constructor only so that its window handle can be given to the
    ''' handset's Capture call.
    ''' </summary>
    Private WithEvents m_IPPhoneForm As IPPhoneForm
    Private WithEvents m_Extension As ExtensionItem
    Private WithEvents m_CallItems As CallItems
    Private m_Edn As String
    Private MyHandSetUsbType As Integer
    Private m_bCaptureDone As Boolean
    Public m_HandsetCallId As Integer
    ''' <summary>
    ''' Set to True when a handset hook event led to an answer, reconnect or clear on a call. Set to
    ''' False when the handset was simply put back on hook.
    ''' </summary>
    Public m_bHooKbyHandset As Boolean
    ''' <summary>
    ''' While True, IPAPITimerProc still drains messages from the library but discards them unread.
    ''' OnPropertyChangeForIPTel sets it on link down and clears it on link up.
    ''' </summary>
    Public m_DeleteIpApiMsg As Boolean
    Public m_sIpAddress As String
    Public m_lNULL As Long
    ''' <summary>
    ''' Used as a flag rather than a module handle. StartIpApi sets it to 1 after a successful
    ''' Prelink and resets it to 0 on any start failure. IPSetClose only calls CloseTSCIP when it is
    ''' nonzero.
    ''' </summary>
    Public m_Hlibrary As Long
    ''' <summary>
    ''' True only for the extension whose login matches the configured EdnIP. Nearly every method
    ''' checks it before touching the native library or the handset.
    ''' </summary>
    Private m_bEdnIp As Boolean
    Private WithEvents m_MyHandset As brimefen.HandSet
    ''' <summary>
    ''' IPSetInit sets this to 0 before the first capture. SetExtHandset passes it as the capture
    ''' port.
    ''' </summary>
    Private m_MyHandSetPort As Long
    Private m_ExtHandSetEnable As Boolean
    Private m_AddOutsidePrefixOver As Long
    ''' <summary>
    ''' Guards the polling callback against overlap. If one thread-pool tick is still inside
    ''' ReceiveUAMessage, the next tick returns at once.
    ''' </summary>
    Private m_bWaitingRes As Boolean = False
    ''' <summary>
    ''' Nothing in this class signals this event, so the registered callback runs on each 1000 ms
    ''' timeout. In effect it is a periodic poll.
    ''' </summary>
    Private m_IpAPITimerEvt As New AutoResetEvent(False)
    Private m_IpAPITimerProcHandle As RegisteredWaitHandle
#End Region '' Member Variables

#Region "Class Constructor"
    Private Sub Initialize()

    End Sub

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New(ByVal Ext As ExtensionItem)
        MyBase.New()
        Initialize()
        ' m_Extension and m_CallItems are WithEvents fields. Assigning them here attaches the
        ' PropertyChange handler, and m_CallItems is later walked by the hook methods, which index
        ' it from 1 to Count.
        m_Extension = Ext
        If Ext IsNot Nothing Then
            m_CallItems = Ext.CallItems
        End If
        m_IPPhoneForm = New IPPhoneForm()
    End Sub

    ''' <summary>
    ''' The parameterless constructor is private, so every instance must be created with an
    ''' ExtensionItem.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Clear objects and variables"

    Private Sub Terminate()
    End Sub

    ''' <summary>
    '''This function dispose the ipapi.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Dispose only stops the polling callback. It neither calls CloseTSCIP nor releases the
        ' handset, so IPSetClose must run first to end the native session.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    '''This function dispose the hand set
    ''' </summary>
    Private Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not m_disposed Then
            If m_IpAPITimerProcHandle IsNot Nothing Then
                ' Passing Nothing to Unregister returns without waiting, so a callback already
                ' running may still finish after Dispose returns.
                m_IpAPITimerProcHandle.Unregister(CType(Nothing, Threading.WaitHandle))
                m_IpAPITimerProcHandle = Nothing
            End If
            'do not dispose phone because can be used by other classes!
        End If
        m_disposed = True
    End Sub

#End Region

#Region "IP Api implementation"
    ''' <summary>
    ''' Testing Wave
    ''' </summary>
    <ComVisible(False)> _
    Public Function TestingWave() As Integer
        Dim ErrDetail As Integer, msgErr As String, theWaveRet As Integer = 0
        Dim NomErr As String = ""
        Dim TheErr As String
        Dim theErrTyp As Integer
        Dim rep As String = ""
        Dim l_ret As Integer = ipApiError.Success
        Dim ret As String

        ' Buffer for the ini lookups. With 50 characters, at most 49 characters of text can be
        ' copied into it.
        ret = Space(50)
        Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- TestingWave() Enter")

        Try
            ' On a non-IP set, the method skips the library entirely and returns Success.
            If m_bEdnIp Then ' IP Set
                Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API TestWave start")
                ' theWaveRet is still 0 here, so TestWave always receives 0 from this method, the
                ' same argument OffHookHandset passes.
                l_ret = TestWave(theWaveRet)
                Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API TestWave end")
                If l_ret = ipApiError.Success Then
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API TestWave is Success")
                Else
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "IP API TestWave is KO")
                    theErrTyp = 1

                    ' These keys use the hex form of the code. For example, a return of &H99 gives
                    ' the key "ERR_99".
                    TheErr = "ERR_" & Hex(l_ret)
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- ErrStr = " & TheErr)
                    ' If the key is missing, the default "N/A" is copied and the count is 3, so
                    ' rep becomes "N/A" rather than staying empty.
                    ErrDetail = GetPrivateProfileString("ENGLISH_STRINGS", TheErr, "N/A", ret, ret.Length(), "Cstasp.ini")
                    If ErrDetail Then
                        rep = Trim(Mid(ret, 1, ErrDetail))
                        Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- ErrReport = " & rep)
                    End If
                    TheErr = "ERRLABEL_" & Hex(l_ret)
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- ErrStr = " & TheErr)
                    ErrDetail = GetPrivateProfileString("ENGLISH_STRINGS", TheErr, "N/A", ret, ret.Length(), "Cstasp.ini")
                    If ErrDetail Then
                        NomErr = Trim(Mid(ret, 1, ErrDetail))
                        Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- ErrDetail = " & NomErr)
                    End If
                    msgErr = Format(l_ret, "02###")

                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- ErrCode = " & msgErr)

                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- NumExts(NumExts.PreferredEntryID).LineName = " & m_Extension.UserLogin)
                    Log_const.MyGLog.AddSeparator(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "Error information")
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "Error type   : " & theErrTyp.ToString())
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "Error code   : " & msgErr)
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "error detail : " & NomErr)
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "Error report : " & rep)
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "Line         : " & m_Extension.UserLogin)
                    Log_const.MyGLog.AddSeparatorEnd(Assembly.IFDial, Severity.Error, Category.CommunicationToLink)
                    ' MessageBox.Show is modal and blocks the calling thread until the user closes
                    ' it. The method then returns the failing code.
                    MessageBox.Show(NomErr & vbCrLf & "  " & rep & " - 0x" & Hex(msgErr) & "  (" & theErrTyp.ToString() & ")", "Line " & m_Extension.UserLogin, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "TestingWave exception occurs : " & ex.ToString)
        End Try

        Return l_ret

    End Function

    ''' <summary>
    ''' Gets the Ip Edn Flag (IP or Not ip)
    ''' </summary>
    <ComVisible(False)> Public Property IsEdnIP() As Boolean
        Get
            Return m_bEdnIp
        End Get
        Set(ByVal value As Boolean)
            m_bEdnIp = value
        End Set
    End Property

    ''' <summary>
    ''' Because m_MyHandset is declared WithEvents, assigning a new handset here moves the HookOff
    ''' and HookOn handlers to the new object.
    ''' </summary>
    Public Property MyHandset() As brimefen.HandSet
        Get
            Return m_MyHandset
        End Get
        Set(ByVal Value As brimefen.HandSet)
            m_MyHandset = Value
        End Set
    End Property

    ''' <summary>
    '''    Return BOOLEAN m_ExtHandSetEnable: gives Status Handset
    ''' </summary>
    <ComVisible(False)> Public Property ExtHandSetEnable() As Boolean
        Get
            Return m_ExtHandSetEnable
        End Get
        Set(ByVal value As Boolean)
            ' This setter only stores the flag. ExtHandSet's setter is the one that also captures
            ' or releases the device.
            m_ExtHandSetEnable = value
        End Set
    End Property

    ''' <summary>
    '''    Return BOOLEAN m_ExtHandSetEnable: gives Status Handset
    ''' </summary>
    Public Property ExtHandSet() As Boolean
        Get
            Return m_ExtHandSetEnable
        End Get
        Set(ByVal Value As Boolean)
            ' Going through SetExtHandset means that setting True captures the handset and puts it
            ' on hook, and setting False releases it.
            SetExtHandset(Value)
        End Set
    End Property


    ''' <summary>
    ''' Set Handset
    ''' </summary>
    <ComVisible(False)> Public Function SetExtHandset(ByVal HandsetEnable As Boolean, Optional ByVal USBType As Integer = -1)
        ' The return type is not declared, so with Option Strict Off the function returns Object,
        ' and that value is always True. USBType is accepted but not used in the body.
        Try
            ' The flag is stored before the handset is checked, so it reflects the request even
            ' when no handset object exists.
            m_ExtHandSetEnable = HandsetEnable

            If m_MyHandset IsNot Nothing Then
                If HandsetEnable Then
                    ' Capture binds the device to the hidden form's window handle and to
                    ' m_MyHandSetPort, which IPSetInit sets to 0.
                    MyHandset.Capture(m_IPPhoneForm.Handle.ToInt32(), CInt(m_MyHandSetPort))
                    If m_MyHandset IsNot Nothing Then
                        Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "SetHandSet(OnHookHandSet)")
                        ' After capture, the handset is put on hook so that it starts idle and the
                        ' first lift raises HookOffEvent.
                        m_MyHandset.OnHookHandset()
                    End If
                Else
                    m_MyHandset.ReleaseCapture()
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "SetExtHandset exception occurs : " & ex.ToString)
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Gets the value of the m_uHandSetEnable variable
    ''' </summary>
    Private Function GetExtHandSet() As Integer
        ' CInt of a Boolean gives -1 for True and 0 for False, so an enabled handset reads as -1,
        ' not 1.
        GetExtHandSet = CInt(ExtHandSetEnable)
    End Function

    ''' <summary>
    ''' Set Force prfix
    ''' </summary>
    <ComVisible(False)> Public Sub SetForcePrefix(ByVal value As Long)
        ' The prefix value goes into the high byte of TranslateOption and the low byte is kept.
        ' For example, value 5 with an option of 3 gives 5*256 Or 3 = 1283. A value of 128 or more
        ' exceeds the Short range, so CShort throws.
        m_Extension.TranslateOption = CShort(value * 256 Or (m_Extension.TranslateOption And 255))
    End Sub

    ''' <summary>
    ''' This Init ipset.
    ''' </summary>
    <ComVisible(False)> Public Function IPSetInit(ByRef iIpApiReturnCode As Integer) As Boolean
        Dim regAOC As CRegSettings
        Dim ret As String
        Dim iRet As Integer
        Try
            ' Err is cleared first so that the Err.Number test after the handset setup reflects
            ' only failures from this call.
            Err.Clear()
            iIpApiReturnCode = ipApiError.Success
            Dim bOkForIpApi As Boolean
            regAOC = New CRegSettings
            bOkForIpApi = True
            regAOC.Company = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).CompanyName
            regAOC.AppName = "TSpi_CSTA"
            ' This setting names the single login that should run the IP stack on this machine.
            ret = regAOC.GetSetting("Provider", "EdnIP")
            'Test if IP Api has to be loaded
            If m_Extension IsNot Nothing Then
                If m_Extension.UserLogin IsNot Nothing Then
                    If m_Extension.UserLogin.Length > 0 Then
                        ' When a valid login does not match, bOkForIpApi stays True and m_bEdnIp
                        ' is unchanged. The method then still applies the prefix setting and
                        ' returns True without starting the native library.
                        If m_Extension.UserLogin = ret Then
                            m_bEdnIp = True
                            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- StartIpApi begin with EdnIP = " & m_Extension.UserLogin)
                            iIpApiReturnCode = StartIpApi(m_Extension.UserLogin)
                            If iIpApiReturnCode <> ipApiError.Success Then
                                Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "IPSetInit - StartIpApi failed with EdnIP = " & m_Extension.UserLogin & " and return code = " & iIpApiReturnCode.ToString())
                                bOkForIpApi = False
                            End If
                        End If
                    Else
                        Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "IPSetInit - Don't start IPAPI, UserLogin not correct")
                        bOkForIpApi = False
                    End If
                Else
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "IPSetInit - Don't start IPAPI, UserLogin is null")
                    bOkForIpApi = False
                End If
            Else
                Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "IPSetInit - Don't start IPAPI, ExtensionItem is null")
                bOkForIpApi = False
            End If

            ' False is returned only for a missing extension, a null or empty login, or a failed
            ' StartIpApi. In those cases the code in iIpApiReturnCode says which StartIpApi step
            ' failed, if any.
            If Not bOkForIpApi Then
                Return False
            End If

            If m_bEdnIp Then    ' IP Set
                ' Initialize the handset
                Try
                    m_MyHandset = New brimefen.HandSet
                    ' A nonzero result from Installed(-1) is taken as the presence of a device and
                    ' enables the external handset.
                    iRet = m_MyHandset.Installed(-1)
                    If iRet <> 0 Then
                        ExtHandSetEnable = True
                    End If
                Catch exHandset As Exception
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "IPSetInit handset exception occurs : " & exHandset.ToString)
                    m_MyHandset = Nothing
                End Try
                ' In VB a Catch block sets the Err object, so a failure inside the try above sends
                ' execution to the no-handset branch, as does the cleared handset object.
                If Err.Number = 0 AndAlso m_MyHandset IsNot Nothing Then
                    ' The port must be set before SetExtHandset, because the capture uses it.
                    m_MyHandSetPort = 0
                    ' Start  listening
                    SetExtHandset(ExtHandSetEnable)

                Else ' no handset
                    ' The no-handset branch clears the object and the enable flag together, so
                    ' that later handset calls are skipped.
                    m_MyHandset = Nothing
                    m_ExtHandSetEnable = False
                    Err.Clear()
                End If
            End If

            ' The same settings object is reused with another application path. The prefix setting
            ' is read from this path and not from the provider path above.
            regAOC.AppName = "4902\ValtaZa"
            ' A missing value yields 0. A non-numeric value makes CLng throw, which the outer
            ' Catch logs, and the method still returns True.
            m_AddOutsidePrefixOver = CLng(regAOC.GetSetting("Settings", CONFIG_DIALER_FORCE_PREFIX_KEY, 0))
            SetForcePrefix(m_AddOutsidePrefixOver)
            ' Writing the value straight back makes sure the setting exists, so it can be edited
            ' later.
            regAOC.SaveSetting("Settings", CONFIG_DIALER_FORCE_PREFIX_KEY, CStr(m_AddOutsidePrefixOver))
        Catch ex As Exception
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "IPSetInit exception occurs : " & ex.ToString)
        End Try
        ' True is returned after caught exceptions as well, so only the explicit early exit above
        ' reports failure.
        Return True
    End Function


    ''' <summary>
    ''' This will force the load of wav for the ping sound.
    ''' </summary>
    Public Sub ForceLoadAudioProperties(ByVal filePath As String)
        Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API LoadAudioProperties start")
        ' There is no m_bEdnIp check and no Try here. If UASig.dll cannot be loaded, the resulting
        ' DllNotFoundException reaches the caller.
        LoadAudioProperties(filePath)  ' force the load of the wave file, for the ping sound
        Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API LoadAudioProperties end")
    End Sub

    ''' <summary>
    ''' This handle ipset close
    ''' </summary>
    <ComVisible(False)> Public Function IPSetClose() As Boolean
        Try
            If m_bEdnIp Then    ' IP Set
                If m_IpAPITimerProcHandle IsNot Nothing Then
                    ' Unregistering with an event and waiting on it blocks until any running
                    ' IPAPITimerProc call has finished. This ensures CloseTSCIP never runs while
                    ' ReceiveUAMessage is still in use.
                    Using l_unregistered As New ManualResetEvent(False)
                        ' Unregister returns False if the handle was already unregistered. In that
                        ' case the event is never signalled, so the wait is skipped.
                        If m_IpAPITimerProcHandle.Unregister(l_unregistered) Then
                            l_unregistered.WaitOne()
                        End If
                    End Using
                    m_IpAPITimerProcHandle = Nothing
                End If
                'IP Api close
                If m_Hlibrary <> 0 Then
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API CloseTSCIP start")
                    CloseTSCIP()
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API CloseTSCIP end")
                End If
            End If

            If m_bEdnIp And Not m_MyHandset Is Nothing Then
                ' The capture is released before the reference is dropped, so the device is not
                ' left bound to the hidden form.
                m_MyHandset.ReleaseCapture()
                m_MyHandset = Nothing
            End If

            Return True
        Catch ex As Exception
            ' After a caught exception, control falls off the end of the function, which returns
            ' False.
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "IPSetClose exception occurs : " & ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' This handle Ip tel property change
    ''' </summary>
    Private Sub OnPropertyChangeForIPTel(ByRef _Property As ExtensionItem.aocExtensionProperties, ByRef value As Object) Handles m_Extension.PropertyChange
        Try
            ' Only connection-state changes are handled. Other extension properties pass through
            ' with no effect.
            Select Case _Property
                Case ExtensionItem.aocExtensionProperties.PropConnectionState
                    If Not value Is Nothing Then
                        Select Case CInt(value)
                            Case TorviRen.ExtensionItem.aocConnectionState.ConnectionStateUp
                                If m_bEdnIp Then
                                    ' On link up, the polling callback resumes reporting the
                                    ' messages it reads.
                                    m_DeleteIpApiMsg = False
                                End If
                            Case TorviRen.ExtensionItem.aocConnectionState.ConnectionStateDown
                                ' Delete ipapi message when link down
                                ' To avoid receiving ipapi message at next windows session
                                If m_bEdnIp Then
                                    m_DeleteIpApiMsg = True
                                End If
                            ' Disabled and Connecting leave m_DeleteIpApiMsg as it was.
                            Case TorviRen.ExtensionItem.aocConnectionState.ConnectionStateDisabled
                            Case TorviRen.ExtensionItem.aocConnectionState.ConnectionStateConnecting
                        End Select
                    Else
                        Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "OnPropertyChangeForIPTel: value is empty")
                    End If
            End Select
        Catch ex As Exception
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "OnPropertyChangeForIPTel exception occurs : " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread for each timeout of the registered wait. It reads at most one
    ''' message per tick from the library and, unless messages are being discarded, turns a nonzero,
    ''' non-connected code into an ERROR_VOIP custom property on the extension.
    ''' </summary>
    Private Sub IPAPITimerProc(ByVal task As Object, ByVal timedOut As Boolean)
        Dim theErrReport As String
        Dim theErrDetail As String
        Dim theErrKey As String
        Dim theErrType As Integer
        Dim ErrDetail As Integer
        Dim tempStr As String
        Dim logStr As String
        Dim theInfo As String
        Dim theToken As Integer
        ' A VB array bound of 256 gives 257 bytes, starting at index 0.
        Dim ThreadData(256) As Byte
        Dim lThreadLong As Integer
        Dim i As Integer
        Dim theErr As Integer

        Try

            theErrDetail = ""
            theErrReport = ""
            theToken = 0
            theInfo = ""
            lThreadLong = 2
            theErrType = 1
            ' A 50-character buffer is reused for all three ini lookups. The returned count limits
            ' Mid to the newest text, so leftover characters from an earlier lookup are not read.
            tempStr = Space(50)

            ' The early exit happens before the flag is set, so a skipped tick leaves the running
            ' call's flag alone.
            If m_bWaitingRes Then
                Exit Sub
            End If
            m_bWaitingRes = True

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' UASIG device side responses
            ' We  read IP API messages (AS22-User-Attach, AS39-Device-Server-Fault and all others CSTA events)
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            ReceiveUAMessage(ThreadData(0), lThreadLong)

            'Do ok if the IP API return parameter  is set by ReceiveUAMessage
            'Nothing has to be done in other condition , specially, in the case  
            'which a "Network fault svc" has CALLED ReceiveUAMessage.

            If Not m_DeleteIpApiMsg Then
                ' A length of 0 means the library returned no message on this tick.
                If lThreadLong <> 0 Then
                    For i = 0 To lThreadLong
                        theInfo = theInfo + " 0x" + Hex(ThreadData(i))
                    Next

                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "IPAPITimerProc() lThreadLong = " & lThreadLong & " ThreadData() =" & theInfo)

                    ' Byte 2 of the message holds the code. For a media error (&H99), byte 3 holds
                    ' the code that is actually reported, while theErr keeps &H99.
                    theErr = ThreadData(2)
                    theToken = theErr
                    If theErr = ipApiError.ErrorMedia Then
                        theToken = ThreadData(3)
                    End If

                    '  Test if an error occure
                    If theToken <> ipApiError.TscipConnected And theToken <> 0 Then
                        ' This code is reached only when the reported code is neither 0 nor
                        ' TscipConnected.
                        logStr = "  theErr=0x" & Hex(theToken) & " - " & theToken
                        ' These keys use the decimal form of the code. For example, code &H9A
                        ' gives "ERRTYPE_154", not "ERRTYPE_9A".
                        theErrKey = "ERRTYPE_" & Trim(theToken)
                        ' When the key is missing, the default "4" is copied, so the error type
                        ' becomes 4 instead of the initial 1.
                        ErrDetail = GetPrivateProfileString("ENGLISH_STRINGS", theErrKey, "4", tempStr, tempStr.Length(), "Cstasp.ini")
                        If ErrDetail Then
                            theErrType = CInt(Trim(Mid(tempStr, 1, ErrDetail)))
                            logStr = logStr + "  ErrType = " & theErrType
                        End If
                        theErrKey = "ERR_" & Trim(theToken)
                        ErrDetail = GetPrivateProfileString("ENGLISH_STRINGS", theErrKey, "N/A", tempStr, tempStr.Length(), "Cstasp.ini")
                        If ErrDetail Then
                            theErrReport = Trim(Mid(tempStr, 1, ErrDetail))
                            logStr = logStr + "  ErrReport = " & theErrReport
                        End If
                        theErrKey = "ERRLABEL_" & Trim(theToken)
                        ErrDetail = GetPrivateProfileString("ENGLISH_STRINGS", theErrKey, "N/A", tempStr, tempStr.Length(), "Cstasp.ini")
                        If ErrDetail Then
                            theErrDetail = Trim(Mid(tempStr, 1, ErrDetail))
                            logStr = logStr + "  ErrDetail = " & theErrDetail
                        End If
                        Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "IPAPITimerProc() media error occurs : " & logStr)

                        ' The fields are joined with "#" as code, token, type, report and detail.
                        ' For example, a media error with byte 3 equal to 5 and no ini entries
                        ' gives "153#5#4#N/A#N/A".
                        logStr = theErr.ToString & "#" & theToken.ToString & "#" & theErrType.ToString & "#" & theErrReport & "#" & theErrDetail
                        'Raise OnIpApiError alarm
                        m_Extension.SetCustomProperty("ERROR_VOIP", logStr)
                    End If
                End If
            End If
            ' The guard is cleared on both the normal path and the exception path. Otherwise every
            ' later tick would exit at once.
            m_bWaitingRes = False

        Catch ex As Exception
            m_bWaitingRes = False
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "IPAPITimerProc() exception occurs : " & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Start IpApi
    ''' </summary>
    <ComVisible(False)> Public Function StartIpApi(ByVal strEdnIP As String) As Integer
        Dim hKey As Microsoft.Win32.RegistryKey
        Dim lRegRet As Integer
        Dim Ret As Integer
        Dim p_lSizeSegment As Integer
        Dim sHKLMAbers As String = String.Empty
        Dim sCodec As String = String.Empty
        Dim regAOC As CRegSettings

        regAOC = New CRegSettings
        Try
            ' Assigning to the function name sets the default result. It is overwritten below only
            ' when a step fails.
            StartIpApi = ipApiError.Success
            m_bCaptureDone = False
            m_bHooKbyHandset = False

            regAOC.Company = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).CompanyName
            regAOC.AppName = "TSpi_CSTA"
            p_lSizeSegment = 0
            lRegRet = 0
            'Ip set
            ' Binding one entry point loads UASig.dll; Prelink throws when the library or the entry is missing.
            Try
                Marshal.Prelink(GetType(IpApi).GetMethod("InitTSCIP"))
                ' 1 is only a marker that the library could be bound. It is not a module handle.
                m_Hlibrary = 1
            Catch
                m_Hlibrary = 0
            End Try
            If m_Hlibrary <> 0 Then

                m_sIpAddress = regAOC.GetSetting("Provider", "IpAddress")
                ' m_bEdnIp is also set here, so calling StartIpApi directly marks the instance as
                ' an IP set.
                m_bEdnIp = True
                sCodec = regAOC.GetSetting("Provider", "Codec", "0")
                ' Val returns 0 for non-numeric text. A codec outside 0 to 10, such as "12", is
                ' replaced by "0".
                If Val(sCodec) < 0 Or Val(sCodec) > 10 Then
                    sCodec = "0"
                End If

                sHKLMAbers = "Software\" & FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).CompanyName & "\TSpi_CSTA\Provider\AbersOff"
                ' Only the existence of the AbersOff key under HKEY_CURRENT_USER matters, so
                ' the key is closed at once. If the key is present, the IP_API stack is used.
                ' If it is missing or cannot be opened, ABERS is used.
                hKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sHKLMAbers)
                'Dialer init
                If hKey Is Nothing Then
                    ' The registry key doesn't yet exist or we haven't got
                    ' sufficient access rights to open it.
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API SetStack with ABERS start")
                    SetStack(IF_ABERS)
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API SetStack with ABERS end")
                Else
                    hKey.Close()
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API SetStack with IP_API start")
                    SetStack(IF_IP_API)
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API SetStack with IP_API end")
                End If

                Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- InitTSCIP begin, Codec is " & sCodec & " , IP Address is " & m_sIpAddress & ", EDN is " & strEdnIP)
                Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API InitTSCIP start")
                ' InitTSCIP is called with mode 2, the clamped codec, the configured address and a
                ' window handle of 0. p_lSizeSegment receives the segment size but is not used
                ' afterwards.
                Ret = InitTSCIP(2, Val(sCodec), m_sIpAddress, p_lSizeSegment, 0)
                Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API InitTSCIP end")
                If Ret <> ipApiError.Success Then
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "IP API InitTSCIP is KO")
                Else
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API InitTSCIP is Success")
                    ' Any previous registration is dropped first, so that calling StartIpApi again
                    ' does not leave two polling callbacks.
                    If Not m_IpAPITimerProcHandle Is Nothing Then
                        m_IpAPITimerProcHandle.Unregister(CType(Nothing, Threading.WaitHandle))
                    End If
                    ' The callback is registered with a 1000 ms timeout and executeOnlyOnce set to
                    ' False. Because the event is never signalled, IPAPITimerProc runs about once
                    ' a second until it is unregistered.
                    m_IpAPITimerProcHandle = ThreadPool.RegisterWaitForSingleObject( _
                                                      m_IpAPITimerEvt, _
                                                      New WaitOrTimerCallback(AddressOf Me.IPAPITimerProc), _
                                                      Me, _
                                                      1000, _
                                                      False)

                End If
            Else
                Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "StartIpApi - UASig.dll is not found!!!")
                ' When the library cannot be bound, this code is returned without calling SetStack
                ' or InitTSCIP.
                Ret = ipApiError.ErrorLoadUaSig
            End If
            ' On any failure m_Hlibrary is reset to 0. This makes IPSetClose skip
            ' CloseTSCIP for a session that never started.
            If Ret <> ipApiError.Success Then
                If m_Hlibrary <> 0 Then
                    m_Hlibrary = 0
                End If
                StartIpApi = Ret
            End If
        Catch ex As Exception
            If m_Hlibrary <> 0 Then
                m_Hlibrary = 0
            End If
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "StartIpApi exception occurs : " & ex.ToString())
            ' 256 equals ipApiError.ErrorIpApiInternal.
            StartIpApi = 256
        End Try

    End Function

    ' this function will decode and display the various
    ' error returned from the API
    <ComVisible(False)> Public Function DisplayError(ByVal theErr As Integer) As Integer

        Dim theErrReport As String
        Dim theErrDetail As String
        Dim msgErr As String
        Dim theErrType As Integer
        Dim Ret As Integer
        Dim theErrKey As String
        Dim rep As String
        Dim sHex As String

        Try
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- DisplayError enter")

            theErrDetail = ""
            theErrReport = ""
            theErrType = 1
            ' The 200-character buffer allows longer texts than the 50-character buffers used
            ' elsewhere.
            rep = Space(200)
            sHex = Trim(Hex(theErr))
            theErrKey = "ERRTYPE_" & sHex
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- ErrStr = " & theErrKey)
            ' When the type key is missing, the default "4" becomes the type. A non-numeric entry
            ' makes the CInt below throw, which is logged by the Catch and no box is shown.
            Ret = GetPrivateProfileString("ENGLISH_STRINGS", theErrKey, "4", rep, rep.Length(), "Cstasp.ini")
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- nSize = " & Ret)
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- ret = " & rep)
            If Ret Then
                theErrType = CInt(Trim(Mid(rep, 1, Ret)))
                Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- theErrTyp = " & theErrType)
            End If
            theErrKey = "ERR_" & sHex
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- ErrStr = " & theErrKey)
            Ret = GetPrivateProfileString("ENGLISH_STRINGS", theErrKey, "N/A", rep, rep.Length(), "Cstasp.ini")
            If Ret Then
                theErrReport = Trim(Mid(rep, 1, Ret))
                Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- ErrReport = " & theErrReport)
            End If
            ' The type and report keys use hex, but this key uses decimal. For code &H99, the
            ' lookups are "ERRTYPE_99", "ERR_99" and "ERRLABEL_153".
            theErrKey = "ERRLABEL_" & Trim(theErr)
            Ret = GetPrivateProfileString("ENGLISH_STRINGS", theErrKey, "N/A", rep, rep.Length(), "Cstasp.ini")
            If Ret Then
                theErrDetail = Trim(Mid(rep, 1, Ret))
                Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- ErrDetail = " & theErrDetail)
            End If
            msgErr = Format$(theErr, "02###")
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "- ErrCode = " & msgErr)

            Log_const.MyGLog.AddSeparator(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "Error information")
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "Error type   : " & theErrType.ToString())
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "Error code   : " & msgErr)
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "error detail : " & theErrDetail)
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "Error report : " & theErrReport)
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "Line         : " & m_Extension.UserLogin)
            Log_const.MyGLog.AddSeparatorEnd(Assembly.IFDial, Severity.Error, Category.CommunicationToLink)
            MessageBox.Show(theErrDetail & vbCrLf & "  " & theErrReport & " - 0x" & Hex(theErr) & "  (" & theErrType.ToString() & ")", "Line " & m_Extension.UserLogin, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "DisplayError exception occurs : " & ex.ToString())
        End Try

    End Function

    ''' <summary>
    ''' Off Hook Handset
    ''' </summary>
    <ComVisible(False)> Public Function OffHookHandset(ByVal action As String) As Boolean
        Dim l_IsTestWaveOK As Boolean = True
        Dim l_ret As Integer = ipApiError.Success
        Dim l_numCall As Integer
        Try
            If IsEdnIP Then ' IP Set
                Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API TestWave start")

                ' The audio test is skipped whenever any call is connected, because the audio path
                ' is then already in use.
                For l_numCall = 1 To m_CallItems.Count
                    If m_CallItems.Item(l_numCall).State = CallItem.aocCallStates.CallStateConnected Then
                        l_IsTestWaveOK = False
                        ' Setting the loop counter to Count makes the loop end after this pass.
                        l_numCall = m_CallItems.Count
                    End If
                Next

                If l_IsTestWaveOK Then
                    ' When the test is skipped, l_ret stays Success, so the handset is taken off
                    ' hook without testing.
                    l_ret = TestWave(0)
                End If

                Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "IP API TestWave end")
                If l_ret = ipApiError.Success Then
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CommunicationToLink, "OffHookHandset - " & action & " TestWave is Success")
                    If Not MyHandset Is Nothing Then
                        MyHandset.OffHookHandset()
                    End If
                    Return True
                Else
                    Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "OffHookHandset - " & action & " TestWave is KO - ret : " & l_ret.ToString())
                    ' A failed test leaves the handset as it was and returns False. A caught
                    ' exception also returns False, because no value is assigned.
                    Return False
                End If
            Else
                ' A non-IP set does nothing and returns True.
                Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "OffHookHandset - " & action & " with physical set")
                Return True
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "OffHookHandset exception occurs : " & ex.ToString())
        End Try
    End Function

    ''' <summary>
    ''' On Hook Handset
    ''' </summary>
    <ComVisible(False)> Public Function OnHookHandset() As Boolean
        Dim result As Boolean = True
        Dim bHandsetMustOnHook As Boolean
        Dim i As Short
        Try
            If m_bEdnIp AndAlso Not MyHandset Is Nothing Then
                bHandsetMustOnHook = True
                ' The handset is put on hook only if no call is connected. Any connected call
                ' keeps it off hook. The result is always True.
                For i = 1 To CShort(m_CallItems.Count)
                    If m_CallItems.Item(i).State = CallItem.aocCallStates.CallStateConnected Then
                        bHandsetMustOnHook = False
                    End If
                Next
                If bHandsetMustOnHook Then
                    MyHandset.OnHookHandset()
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "OnHookHandset exception occurs : " & ex.ToString)
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Fires when the user lifts the external handset. It acts on the current call entry: answer if
    ''' the call can be answered, otherwise reconnect if it can be reconnected, otherwise put the
    ''' handset back on hook. When a call has both capabilities, answer takes priority.
    ''' </summary>
    Private Sub m_MyHandset_HookOff() Handles m_MyHandset.HookOffEvent
        Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "Hook off")
        Dim l_call As CallItem
        Try
            If m_CallItems.Count > 0 Then
                l_call = m_CallItems.Item(m_CallItems.CurrentCallEntryID)
                If l_call IsNot Nothing Then
                    If (l_call.Capabilities And CallItem.aocCallCapabilities.CallAnswer) <> 0 Then
                        ' this session is flagged, so call can be answered
                        m_bHooKbyHandset = True
                        l_call.Answer()
                        Exit Sub
                    ElseIf (l_call.Capabilities And CallItem.aocCallCapabilities.CallReconnect) <> 0 Then
                        ' this session is held, so call can be retrieved
                        m_bHooKbyHandset = True
                        l_call.Reconnect()
                        Exit Sub
                    Else ' or else make it available again
                        ' With no action available, the handset is put back on hook so that it
                        ' stays idle until a call can use it.
                        MyHandset.OnHookHandset()
                        m_bHooKbyHandset = False
                    End If
                Else
                    MyHandset.OnHookHandset()
                    m_bHooKbyHandset = False
                End If
            Else
                MyHandset.OnHookHandset()
                m_bHooKbyHandset = False
            End If
        Catch ex As Exception
            ' Any failure also puts the handset back on hook, so it is not left off hook with no
            ' call attached.
            MyHandset.OnHookHandset()
            m_bHooKbyHandset = False
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "m_MyHandset_HookOff exception occurs : " & ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Fires when the user puts the external handset down. A current call that can be cleared is
    ''' cleared. A call without the clear capability is left as it is.
    ''' </summary>
    Private Sub m_MyHandset_HookOn() Handles m_MyHandset.HookOnEvent
        Log_const.MyGLog.Add(Assembly.IFDial, Severity.Debug, Category.CSTAGeneral, "Hook on")
        Dim l_call As CallItem
        Try
            If m_CallItems.Count > 0 Then
                l_call = m_CallItems.Item(m_CallItems.CurrentCallEntryID)
                If l_call IsNot Nothing Then
                    If (l_call.Capabilities And CallItem.aocCallCapabilities.CallClear) <> 0 Then
                        m_bHooKbyHandset = True
                        l_call.Clear()
                    End If
                End If
            Else
                ' When there are no calls, this handler puts the handset into the off-hook state
                ' and sets the flag to True, the opposite of the HookOff handler's no-call path.
                MyHandset.OffHookHandset()
                m_bHooKbyHandset = True
            End If
        Catch ex As Exception
            MyHandset.OffHookHandset()
            m_bHooKbyHandset = True
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.CommunicationToLink, "m_MyHandset_HookOn exception occurs : " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Ringing State
    ''' </summary>
    <ComVisible(False)> Public Function NotifyRingingState(ByVal incoming As Boolean) As Boolean
        Dim result As Boolean = True
        Try
            If m_bEdnIp Then    ' IP Set
                If Not MyHandset Is Nothing Then
                    ' CInt of the Boolean passes -1 for an incoming ring and 0 otherwise. The call
                    ' is made only on an IP set that has a handset, and the result is always True.
                    MyHandset.NotifyRingingState(CInt(incoming))
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(Assembly.IFDial, Severity.Error, Category.Tapi, "NotifyRingingState exception occurs : " & ex.ToString)
        End Try
        Return result
    End Function
#End Region

End Class
