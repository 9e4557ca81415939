' Lazily creates one shared TAPI 3 object and derives dialing settings from the current Windows
' telephony location. GetTapiInstance builds the private instance under a mutex, and its
' constructor initializes TAPI into the shared field. findTelephonySettings reads the current
' location ID from the registry, then takes the outside-line, country, long-distance and area
' codes from TAPI's location collection or, when reaching TAPI throws, from a COM extension
' object, and finally derives the inter-area prefix from the registry country list. Each read-only
' property calls findTelephonySettings first, so the settings load on first use and are reused
' while mvarOutsideAccess is non-null. IsCountryCode checks a code by having TAPI translate a
' sample number.
Option Strict Off
Option Explicit On

Imports TorviRen
Imports TorviRen.Log
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Threading

Friend Class TapiSingleton
    ''' <summary>
    ''' Root key handle passed to the registry helper calls in findTelephonySettings.
    ''' </summary>
    Private Const HKEY_LOCAL_MACHINE As Integer = &H80000002

    ''' <summary>
    ''' Only its existence matters: the TAPI object itself lives in the shared m_tapi field.
    ''' </summary>
    Private Shared m_instance As TapiSingleton
    ''' <summary>
    ''' Serializes only the creation check in GetTapiInstance; findTelephonySettings and
    ''' IsCountryCode run without taking it.
    ''' </summary>
    Private Shared m_mutex As New Mutex
    Private Shared m_tapi As tapi3lib.TAPI
    ''' <summary>
    ''' Cached first TAPI address, created on demand and shared by findTelephonySettings and
    ''' IsCountryCode.
    ''' </summary>
    Private Shared m_oAddressTranslate As tapi3lib.ITAddressTranslation
    Private Shared m_oLocations As tapi3lib.ITCollection
    ''' <summary>
    ''' Also serves as the loop variable in findTelephonySettings, so after the matching loop exits
    ''' it still holds the matched location, whose CountryID is read afterwards.
    ''' </summary>
    Private Shared m_oLocation As tapi3lib.ITLocationInfo
    Private Shared m_oTranslationInfo As tapi3lib.ITAddressTranslationInfo
    Private Shared m_TelephonyOutsideAccess As String
    Private Shared mvarInterAreaPrefix As String
    ''' <summary>
    ''' Besides the outside access code, this acts as the "already loaded" flag:
    ''' findTelephonySettings does nothing while it is non-null.
    ''' </summary>
    Private Shared mvarOutsideAccess As String
    Private Shared mvarAreaCode As String
    Private Shared mvarCountryCode As String
    Private Shared mvarLongDistanceAccess As String

    ''' <summary>
    ''' Private, so only GetTapiInstance creates it; if Initialize throws a COMException, m_tapi is
    ''' left Nothing.
    ''' </summary>
    Private Sub New()
        m_tapi = New tapi3lib.TAPI
        Try
            m_tapi.Initialize()
        Catch ex As System.Runtime.InteropServices.COMException
            MyGLog.Add(Assembly.framework, Severity.ERR, Category.call, "TAPI Initialize Error: " & ex.Message)
            m_tapi = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Shuts down the shared TAPI object when the instance is collected, logging any COM or
    ''' null-reference failure instead of throwing from the finalizer.
    ''' </summary>
    Protected Overrides Sub Finalize()
        If Not m_tapi Is Nothing Then
            Try
                m_tapi.Shutdown()
            Catch ex As COMException
                MyGLog.Add(Assembly.framework, Severity.ERR, Category.call, "TAPI Shutdown Error: " & ex.Message)
            Catch ex As NullReferenceException
                MyGLog.Add(Assembly.framework, Severity.ERR, Category.call, "TAPI Shutdown Error: " & ex.Message)
            End Try
            m_tapi = Nothing
        End If
        MyBase.Finalize()
    End Sub

    ''' <summary>
    ''' Returns m_tapi, which is Nothing when Initialize failed; because m_instance is set even
    ''' then, later calls do not try to initialize again.
    ''' </summary>
    Public Shared Function GetTapiInstance() As tapi3lib.TAPI
        m_mutex.WaitOne()
        Try
            If m_instance Is Nothing Then
                ' call constructor
                m_instance = New TapiSingleton
            End If
        Finally
            m_mutex.ReleaseMutex()
        End Try
        Return m_tapi
    End Function

    Public Shared Sub findTelephonySettings()
        If mvarOutsideAccess Is Nothing Then
            Dim objActX As RensaNo.ExtensionItem
            Dim ActXLibrary As New aocutils.CRegSettings
            Dim currentID As Long
            Dim bUseWin32 As Boolean = False

            'Recherche l'identifiant du site courant :
            ActXLibrary.Company = "Microsoft"
            ' Reads the CurrentID value of the telephony locations key; it is matched against each
            ' location's PermanentLocationID below.
            currentID = ActXLibrary.GetDwordRegistryValue(HKEY_LOCAL_MACHINE, "Software\Microsoft\Windows\CurrentVersion\Telephony\Locations", "CurrentID", "")

            ' A negative ID falls to the Else branch, which stores fixed default values.
            If currentID >= 0 Then
                'ActX  : Active EXtensions
                If m_tapi Is Nothing Then
                    ' If TAPI is still Nothing after this, m_tapi.Addresses below throws, the
                    ' inner Catch sets bUseWin32, and the extension object supplies the settings.
                    GetTapiInstance()
                End If
                Dim pcRemove10 As Text.RegularExpressions.Regex
                Dim countryId As Int32
                Dim rules As String
                Try
                    Try
                        If m_oAddressTranslate Is Nothing Then
                            ' Takes the first entry of TAPI's address collection; Option Strict
                            ' Off allows its use as an address-translation interface.
                            m_oAddressTranslate = m_tapi.Addresses(1)
                        End If
                        If m_oLocations Is Nothing Then m_oLocations = m_oAddressTranslate.Locations

                    Catch ex As Exception
                        MyGLog.Add(Assembly.framework, Severity.ERR, Category.call, "findTelephonySettings() - TAPI Error")
                        bUseWin32 = True
                    End Try

                    If bUseWin32 Then
                        ' use win32
                        ' workaround to bug CLSID_ActTllExtItem
                        Dim CLSID_ActTllExtItem As Guid = New Guid("37629137-5F51-11D2-ABC1-00600872ED86")

                        ' The extension object created from this CLSID is queried for the same
                        ' four settings that the TAPI path reads from a location.
                        objActX = CType(Activator.CreateInstance(Type.GetTypeFromCLSID(CLSID_ActTllExtItem)), RensaNo.ExtensionItem)

                        If Not objActX Is Nothing Then
                            mvarOutsideAccess = objActX.TelephonyOutsideAccess
                            m_TelephonyOutsideAccess = mvarOutsideAccess
                            MyGLog.Add(Assembly.framework, Severity.DEBUG, Category.settings, "findTelephonySettings() OutsideAccess: " & mvarOutsideAccess)
                            mvarCountryCode = objActX.TelephonyCountryCode
                            MyGLog.Add(Assembly.framework, Severity.DEBUG, Category.settings, "findTelephonySettings() CountryCode: " & mvarCountryCode)
                            mvarLongDistanceAccess = objActX.TelephonylongDistanceAccess
                            MyGLog.Add(Assembly.framework, Severity.DEBUG, Category.settings, "findTelephonySettings() LongDistanceAccess: " & mvarLongDistanceAccess)
                            mvarAreaCode = objActX.TelephonyAreaCode
                            MyGLog.Add(Assembly.framework, Severity.DEBUG, Category.settings, "findTelephonySettings() AreaCode: " & mvarAreaCode)
                        End If
                    ElseIf Not (m_oLocations Is Nothing) Then


                        ' Stops at the first location whose permanent ID equals currentID; if none
                        ' matches, no settings are assigned.
                        For Each m_oLocation In m_oLocations
                            'Get the location:
                            If (m_oLocation.PermanentLocationID = currentID) Then
                                'The access code for the 'outside line to use' :
                                mvarOutsideAccess = m_oLocation.LocalAccessCode.ToString
                                m_TelephonyOutsideAccess = mvarOutsideAccess
                                MyGLog.Add(Assembly.framework, Severity.DEBUG, Category.settings, "findTelephonySettings() OutsideAccess: " & mvarOutsideAccess)

                                'The location 'country code' :
                                mvarCountryCode = m_oLocation.CountryCode.ToString
                                MyGLog.Add(Assembly.framework, Severity.DEBUG, Category.settings, "findTelephonySettings() CountryCode: " & mvarCountryCode)

                                mvarLongDistanceAccess = m_oLocation.LongDistanceAccessCode.ToString
                                MyGLog.Add(Assembly.framework, Severity.DEBUG, Category.settings, "findTelephonySettings() LongDistanceAccess: " & mvarLongDistanceAccess)

                                'The Location Area code (if it is not be set up in the registry) :
                                mvarAreaCode = m_oLocation.CityCode.ToString
                                MyGLog.Add(Assembly.framework, Severity.DEBUG, Category.settings, "findTelephonySettings() AreaCode: " & mvarAreaCode)

                                Exit For
                            End If
                        Next
                    End If

                    ' On the TAPI path, no matching location leaves mvarOutsideAccess Nothing, so
                    ' the method returns without storing anything and the next property access
                    ' repeats the whole lookup.
                    If bUseWin32 = False AndAlso mvarOutsideAccess Is Nothing Then Exit Sub

                    'Fetch (delete special chars) the LongDistance rule using the TAPI-Country code:
                    pcRemove10 = New Text.RegularExpressions.Regex("([^0-9])", Text.RegularExpressions.RegexOptions.Compiled)
                    If bUseWin32 = False Then
                        ' m_oLocation here is the location matched in the loop, which Exit For
                        ' left in the shared field.
                        countryId = CInt(m_oLocation.CountryID.ToString)

                    Else
                        ' On the extension-object path the country code string is the subkey name
                        ' under the country list.
                        countryId = CInt(mvarCountryCode)

                        objActX = Nothing
                    End If
                    ' Reads LongDistanceRule from the subkey named by the country number.
                    rules = ActXLibrary.GetSettingFromHKey(HKEY_LOCAL_MACHINE, "Windows\CurrentVersion\Telephony\Country List", CStr(countryId), "LongDistanceRule", "0")
                    mvarInterAreaPrefix = pcRemove10.Replace(rules, "")
                    MyGLog.Add(Assembly.framework, Severity.DEBUG, Category.settings, "findTelephonySettings() InterAreaPrefix: " & mvarInterAreaPrefix)

                Catch exCom As COMException
                    MyGLog.Add(Assembly.framework, Severity.ERR, Category.call, "findTelephonySettings() TAPI Error: " & exCom.Message)
                    mvarOutsideAccess = "0"
                    m_TelephonyOutsideAccess = mvarOutsideAccess
                    mvarCountryCode = "33"
                    mvarLongDistanceAccess = "0"
                    mvarAreaCode = ""
                    mvarInterAreaPrefix = "0"
                End Try
            Else
                ' These defaults mirror the COMException branch; both assign
                ' m_TelephonyOutsideAccess too, so keep the two sets in step.
                MyGLog.Add(Assembly.framework, Severity.ERR, Category.call, "findTelephonySettings() TAPI error: no current location")
                mvarOutsideAccess = "0"
                m_TelephonyOutsideAccess = mvarOutsideAccess
                mvarCountryCode = "33"
                mvarLongDistanceAccess = "0"
                mvarAreaCode = ""
                mvarInterAreaPrefix = "0"
            End If
        End If
    End Sub

    ''' <summary>
    ''' m_TelephonyOutsideAccess is assigned together with mvarOutsideAccess everywhere, so this
    ''' returns the same value as OutsideAccess.
    ''' </summary>
    Public Shared ReadOnly Property TelephonyOutsideAccess() As String
        Get
            findTelephonySettings()
            Return m_TelephonyOutsideAccess
        End Get
    End Property

    Public Shared ReadOnly Property CountryCode() As String
        Get
            findTelephonySettings()
            Return mvarCountryCode
        End Get
    End Property

    Public Shared ReadOnly Property AreaCode() As String
        Get
            findTelephonySettings()
            Return mvarAreaCode
        End Get
    End Property

    Public Shared ReadOnly Property OutsideAccess() As String
        Get
            findTelephonySettings()
            Return mvarOutsideAccess
        End Get
    End Property

    Public Shared ReadOnly Property LongDistanceAccess() As String
        Get
            findTelephonySettings()
            Return mvarLongDistanceAccess
        End Get
    End Property

    Public Shared ReadOnly Property InterAreaPrefix() As String
        Get
            findTelephonySettings()
            Return mvarInterAreaPrefix
        End Get
    End Property

    ''' <summary>
    ''' Val parses leading digits, so "33" gives 33 and an empty string gives 0.
    ''' </summary>
    Public Shared ReadOnly Property GetCountryCode() As Integer
        Get
            findTelephonySettings()
            Return CInt(Val(mvarCountryCode))
        End Get
    End Property

    ''' <summary>
    ''' Guards the retry in IsCountryCode so that showing the TAPI dialog leads to at most one
    ''' nested call.
    ''' </summary>
    Private Shared bIsCountryCode_recurse As Boolean

    ''' <summary>
    ''' Returns False unless TAPI translates the sample number or the extension object reports the
    ''' code as valid.
    ''' </summary>
    Public Shared Function IsCountryCode(ByVal _CountryCode As Integer) As Boolean
        Dim ObjActX As RensaNo.ExtensionItem
        Dim oTranslationInfo As tapi3lib.ITAddressTranslationInfo
        Dim bIsCountryCode_TAPI As Boolean = False
        Dim bUseWin32 As Boolean = False

        If m_tapi Is Nothing Then
            GetTapiInstance()
        End If
        Try
            Try
                If m_oAddressTranslate Is Nothing Then
                    m_oAddressTranslate = m_tapi.Addresses(1)
                End If
                ' For 49 the translated string is "+49 (0) 0"; reaching the next line without an
                ' exception counts as a valid code.
                oTranslationInfo = m_oAddressTranslate.TranslateAddress("+" & _CountryCode & " (0) 0", 0, CInt(0))
                bIsCountryCode_TAPI = True
            Catch ex As Exception When Not (TypeOf ex Is COMException AndAlso m_oAddressTranslate IsNot Nothing)
                MyGLog.Add(Assembly.framework, Severity.ERR, Category.call, "IsCountryCode - TAPI Error")
                bUseWin32 = True
            End Try
            If bUseWin32 Then
                ' use win32
                ObjActX = New RensaNo.ExtensionItem()

                If Not ObjActX Is Nothing Then
                    ObjActX.SetCountryCode(_CountryCode)
                    bIsCountryCode_TAPI = ObjActX.IsCountryCode
                End If
            End If

        Catch exLineOpen As System.Runtime.InteropServices.COMException
            ' These two specific codes yield False without logging, while codes not listed here
            ' are logged and leave the result False.
            Select Case exLineOpen.ErrorCode
                Case &H8004000C
                    bIsCountryCode_TAPI = False
                Case &H80040013
                    bIsCountryCode_TAPI = False
                Case &H8004004D
                    ' Shows the TAPI translation dialog, then retries once with the recursion flag
                    ' set, taking the nested call's result.
                    Call m_oAddressTranslate.TranslateDialog(0, Nothing)
                    If bIsCountryCode_recurse = False Then
                        bIsCountryCode_recurse = True
                        bIsCountryCode_TAPI = IsCountryCode(_CountryCode)
                        bIsCountryCode_recurse = False
                    End If
                Case Else
                    MyGLog.Add(Assembly.framework, Severity.ERR, Category.call, "IsCountryCode TAPI Error: " & exLineOpen.Message)
            End Select
        Catch ex As Exception
            ' Errors other than COM ones are only logged; the method still returns whatever result
            ' was set before the failure.
            MyGLog.Add(Assembly.framework, Severity.ERR, Category.call, "IsCountryCode Error: " & ex.Message)
        End Try

        Return bIsCountryCode_TAPI
    End Function


End Class
