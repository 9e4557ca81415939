' Normalizes a telephone number into two forms: a canonical form, written as "+CC rest" when a
' country code can be found, and a dialable form made by TAPI address translation or by local
' rules. Setting Number, or calling SetNumber, with a call-origin bit mask runs TranslateAddress.
' TranslateAddress cleans the input, picks a country-specific classifier from
' TapiSingleton.GetCountryCode, and sets or clears the internal and external bits in the shared
' origin field. A classifier returns True only when the canonical form can go straight to TAPI;
' otherwise TranslateAddress builds a "T"-prefixed dialable string itself, adding TapiSingleton's
' outside-access sequence when the rules call for it. Two registry settings, the external address
' threshold and the FORCELD option, are read on first use and cached until Empty resets them.
Option Explicit On

Imports System.Runtime.InteropServices

''' <summary>
''' Represents a telecom address
''' Depends on TAPI3 library
''' Depends also on AOCUtils.DLL
''' </summary>
<ComClass(Address.ClassId, Address.InterfaceId, Address.EventsId)> _
Public Class Address

#Region "COM GUIDs"
    ' These  GUIDs provide the COM identity for this class 
    ' and its COM interfaces. If you change them, existing 
    ' clients will no longer be able to access the class.
    Friend Const ClassId As String = "591A76BB-36DA-422f-866F-F195C30F8207"
    Friend Const InterfaceId As String = "EACF83B4-1FBF-47f4-86C9-C3DD1CFA068F"
    Friend Const EventsId As String = "C557E607-7342-4980-A8CE-4A07945EC056"
#End Region
    ''' <summary>
    ''' In the French path, the shortest remainder accepted after a country code (at least 5
    ''' digits). In the other-countries path, the default threshold, where a number needs more than
    ''' 5 digits to count as external.
    ''' </summary>
    Private Const MIN_ADDRESS_SIZE As Integer = 5

    Dim mvarDialableNumber As String 'local copy
    ''' <summary>
    ''' Reading rewrites the stored field through ExtractSignificantDigits, which keeps only 0-9, #,
    ''' * and A-D. So the "T" prefix and the spaces that TranslateAddress leaves are gone after the
    ''' first read: a stored "T0 123" reads back as "0123". Writing stores the value as given and
    ''' runs no translation.
    ''' </summary>
    Public Property DialableNumber() As String
        Get
            If mvarDialableNumber Is Nothing Then
                mvarDialableNumber = ""
            End If

            If mvarDialableNumber.Length Then
                ExtractSignificantDigits(mvarDialableNumber)
            End If

            DialableNumber = mvarDialableNumber
        End Get

        Set(ByVal Value As String)
            mvarDialableNumber = Value

        End Set
    End Property

    Dim mvarName As String 'local copy
    Public Property Name() As String
        Get
            If mvarName Is Nothing Then
                mvarName = ""
            End If
            Name = mvarName
        End Get
        Set(ByVal value As String)
            mvarName = value
        End Set
    End Property


    Dim mvarFirstName As String 'local copy
    Public Property FirstName() As String
        Get
            If mvarFirstName Is Nothing Then
                mvarFirstName = ""
            End If
            FirstName = mvarFirstName
        End Get
        Set(ByVal value As String)
            mvarFirstName = value
        End Set
    End Property

    Dim mvarNameAndFirstName As String 'local copy
    Public Property NameAndFirstName() As String
        Get
            If mvarNameAndFirstName Is Nothing Then
                mvarNameAndFirstName = ""
            End If
            NameAndFirstName = mvarNameAndFirstName
        End Get
        Set(ByVal value As String)
            mvarNameAndFirstName = value
        End Set
    End Property

    Dim mvarCanonicalNumber As String 'local copy
    Public Property CanonicalNumber() As String
        Get
            If mvarCanonicalNumber Is Nothing Then
                mvarCanonicalNumber = ""
            End If
            CanonicalNumber = mvarCanonicalNumber
        End Get
        Set(ByVal value As String)
            mvarCanonicalNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Starts from the cleaned DialableNumber and, for an external origin, drops a leading
    ''' outside-access sequence: with outside access "0", dialable "0123456" gives "123456". For
    ''' other origins the cleaned dialable string comes back unchanged.
    ''' </summary>
    Public ReadOnly Property NetworkNumber() As String
        Get
            Dim Ce As String

            Ce = DialableNumber

            If (Origin And aocAddressCallOrigin.OriginExternal) Then
                Dim outsideAccess As String = TapiSingleton.TelephonyOutsideAccess
                If Ce.StartsWith(outsideAccess) Then
                    Ce = Ce.Remove(0, outsideAccess.Length)
                End If
            End If

            NetworkNumber = Ce
        End Get
    End Property


    ''' <summary>
    ''' Call-origin bit mask made of aocAddressCallOrigin values. SetNumber sets it, then the
    ''' translation routines adjust it, setting one of OriginInternal or OriginExternal and clearing
    ''' the other.
    ''' </summary>
    Dim m_Origin As Integer

    Public ReadOnly Property Origin() As Integer
        Get
            Origin = m_Origin
        End Get
    End Property
    <ComVisible(True)> _
    Public Enum aocAddressCallOrigin As Integer
        OriginOutbound = 1

        OriginInternal = 2

        OriginExternal = 4

        OriginInbound = &H80

        OriginUser = &H40

        OriginMakeCall = &H20
    End Enum
    <ComVisible(True)> _
    Public Enum aocAddressField As Integer
        DialableNumberField = 0
        CanonicalNumberField = 1
        NameField = 2
        FirstNameField = 3
        NameAndFirstNameField = 4
    End Enum

    Private mvarNumber As String

    Public Property Number() As String
        Get
            If mvarNumber Is Nothing Then
                mvarNumber = ""
            End If

            Number = mvarNumber

        End Get
        Set(ByVal Value As String)
            ' Without an origin the number is set as origin 0.
            SetNumber(0, Value)
        End Set
    End Property

    ''' <summary>
    ''' Has the same effect as SetNumber, offered as a parameterized property for COM callers. When
    ''' both the number and the origin repeat the last input, nothing is retranslated.
    ''' </summary>
    Public WriteOnly Property Number(ByVal iOrigin As aocAddressCallOrigin) As String
        Set(ByVal Value As String)
            If (mvarInputNumber <> Value) Or (mvarInputOrigin <> iOrigin) Then


                mvarInputNumber = Value
                mvarInputOrigin = iOrigin

                mvarNumber = Value
                m_Origin = iOrigin
                TranslateAddress()

                m_Origin = m_Origin And (Not (aocAddressCallOrigin.OriginUser))
                m_Origin = m_Origin And (Not (aocAddressCallOrigin.OriginMakeCall))

            End If
        End Set
    End Property

    <ComVisible(False)> _
    Public Sub SetNumber(ByVal iOrigin As aocAddressCallOrigin, ByVal Value As String)
        ' Translation runs only when the number or the origin differs from the last input. VB
        ' string comparison treats Nothing as "", so on a fresh object setting "" with origin 0
        ' does nothing.
        If (mvarInputNumber <> Value) Or (mvarInputOrigin <> iOrigin) Then


            mvarInputNumber = Value
            mvarInputOrigin = iOrigin

            mvarNumber = Value
            ' The hint bits must be present while TranslateAddress runs, because the classifiers
            ' read OriginUser and OriginMakeCall; they are cleared only afterwards.
            m_Origin = iOrigin
            TranslateAddress()

            m_Origin = m_Origin And (Not (aocAddressCallOrigin.OriginUser))
            m_Origin = m_Origin And (Not (aocAddressCallOrigin.OriginMakeCall))

        End If
    End Sub

    ''' <summary>
    ''' Last raw input passed to SetNumber. It is kept apart from mvarNumber because translation
    ''' rewrites mvarNumber.
    ''' </summary>
    Dim mvarInputNumber As String
    Dim mvarInputOrigin As aocAddressCallOrigin

    ''' <summary>
    ''' -1 means the value has not yet been read from the registry; 0 means no threshold is
    ''' configured.
    ''' </summary>
    Private m_MinExternalAddressSize As Long = -1

    Private ReadOnly Property MinExternalAddressSize() As Long
        Get
            ' Read once from the AddOutsidePrefixOverNDigits setting under the assembly's company
            ' name; an empty value counts as 0. Empty sets the cache back to -1, so the next read
            ' reloads it.
            If m_MinExternalAddressSize = -1 Then
                Dim cRegSettings As New aocutils.CRegSettings
                cRegSettings.Company = FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).CompanyName
                cRegSettings.AppName = "4902\ValtaZa"
                Dim reg = cRegSettings.GetSetting("Settings", "AddOutsidePrefixOverNDigits", "0")
                If reg.Length Then
                    m_MinExternalAddressSize = CLng(reg)
                Else
                    m_MinExternalAddressSize = 0
                End If
            End If

            MinExternalAddressSize = m_MinExternalAddressSize
        End Get
    End Property


    <Flags()> _
    Private Enum LINETRANSLATEOPTION As Integer
        CARDOVERRIDE = &H1 ' Override card table
        CANCELCALLWAITING = &H2 ' Cancel call waiting
        FORCELOCAL = &H4 ' Force local call
        FORCELD = &H8 ' Force long distance call
    End Enum

    ''' <summary>
    ''' Option mask passed to TAPI's TranslateAddress. It starts at 0, becomes CARDOVERRIDE after
    ''' Empty, and has FORCELD added or removed from the registry.
    ''' </summary>
    Private m_TranslateOption As Long

    Private ReadOnly Property TranslateOption()
        Get
            ' Only the FORCELD bit is loaded, once per m_ForceLDLoad cycle, and any other bits
            ' already in the mask are kept. A setting of "1" sets the bit; any other value clears
            ' it.
            If m_ForceLDLoad = False Then
                Dim cRegSettings As New aocutils.CRegSettings
                cRegSettings.Company = FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).CompanyName
                cRegSettings.AppName = "4902\ValtaZa"
                Dim reg = cRegSettings.GetSetting("Settings", "FORCELD", "0")
                If reg.Length Then
                    If reg = "1" Then
                        m_TranslateOption = (m_TranslateOption Or LINETRANSLATEOPTION.FORCELD)
                    Else
                        m_TranslateOption = (m_TranslateOption And Not (LINETRANSLATEOPTION.FORCELD))
                    End If
                Else
                    m_TranslateOption = (m_TranslateOption And Not (LINETRANSLATEOPTION.FORCELD))
                End If

                m_ForceLDLoad = True
            End If
            TranslateOption = m_TranslateOption
        End Get
    End Property
    ''' <summary>
    ''' Result flags from ITAddressTranslationInfo.TranslationResults; TranslateAddress tests only
    ''' CANONICAL.
    ''' </summary>
    <Flags()> _
    Private Enum LINETRANSLATERESULT As Integer
        CANONICAL = &H1
        INTERNATIONAL = &H2
        LONGDISTANCE = &H4
        LOCAL = &H8
        INTOLLLIST = &H10
        NOTINTOLLLIST = &H20
        DIALBILLING = &H40
        DIALQUIET = &H80
        DIALDIALTONE = &H100
        DIALPROMPT = &H200
        VOICEDETECT = &H400
        NOTRANSLATION = &H800
    End Enum

    ''' <summary>
    ''' Copies the current values and the cached settings, but not the last-input pair or
    ''' m_ForceLDLoad. So the target decides whether to retranslate on its next SetNumber by its own
    ''' last input, and it reloads FORCELD on first use. Reading src.DialableNumber also strips the
    ''' source's stored dialable string.
    ''' </summary>
    Sub Assign(ByRef src As Address)

        CanonicalNumber = src.CanonicalNumber
        mvarDialableNumber = src.DialableNumber
        mvarName = src.Name
        mvarFirstName = src.FirstName
        mvarNameAndFirstName = src.NameAndFirstName
        mvarNumber = src.Number
        m_Origin = src.Origin

        m_TranslateOption = src.m_TranslateOption
        m_MinExternalAddressSize = src.m_MinExternalAddressSize

    End Sub

    Private m_ForceLDLoad As Boolean = False

    ''' <summary>
    ''' Clears the text fields and the last input, so the next SetNumber with any non-empty number
    ''' retranslates, and resets both registry caches to force a reload. The origin mask is left as
    ''' it is.
    ''' </summary>
    Public Function Empty()

        CanonicalNumber = ""
        DialableNumber = ""
        Name = ""
        FirstName = ""
        NameAndFirstName = ""
        mvarNumber = ""
        mvarInputNumber = ""
        mvarInputOrigin = 0

        m_TranslateOption = LINETRANSLATEOPTION.CARDOVERRIDE
        m_ForceLDLoad = False
        m_MinExternalAddressSize = -1

    End Function

    ''' <summary>
    ''' Returns True only when TAPI, or its fallback, produced the dialable string. Every outcome
    ''' handled locally returns False, even when canonical and dialable were filled in.
    ''' </summary>
    Public Function TranslateAddress() As Boolean
        Dim oTapi As tapi3lib.TAPI

        Dim iCountryCode As Integer

        Dim tempStr As String
        Dim i As Integer
        Dim Result As Boolean
        Dim chkInput As System.Text.RegularExpressions.Regex

        Dim mvarCExtensionItem As rensano.ExtensionItem
        Dim chkEmpty As System.Text.RegularExpressions.Regex

        Dim mvarCAddress As tapi3lib.ITAddressTranslation

        Dim Translation As tapi3lib.ITAddressTranslationInfo

        Result = False

        If Number Is Nothing Then
            mvarNumber = ""
            mvarCanonicalNumber = ""
            mvarDialableNumber = ""
            Return False
        ElseIf Number.Length = 0 Then
            mvarNumber = ""
            mvarCanonicalNumber = ""
            mvarDialableNumber = ""
            Return False
        End If

        iCountryCode = 0

        ' We strip any unwanted characters here
        mvarDialableNumber = Number

        ' Bracketed numbers: check for ISDN calls like [number] or (number)
        chkEmpty = New System.Text.RegularExpressions.Regex("(^\[(?<number>.*)\]$)|(^\((?<number>.*)\)$)", System.Text.RegularExpressions.RegexOptions.Compiled)
        ' A number wrapped entirely in [ ] or ( ) is unwrapped first: "[0123]" becomes "0123".
        ' Partial brackets stay and are dealt with later.
        If chkEmpty.IsMatch(mvarNumber) Then
            mvarNumber = chkEmpty.Match(mvarNumber).Result("${number}")
        End If

        ' Characters outside this set are deleted. The set keeps digits, #, *, A-D, T, P,
        ' brackets, slash, space, the range from + through : (which takes in , - . / and digits),
        ' period, line feed and form feed. For example, "Tel: 01 23" becomes "T: 01 23".
        chkInput = New System.Text.RegularExpressions.Regex("([^0-9#*A-DTP\[\]\(\)\/ +-:.\x0a\x0c])", System.Text.RegularExpressions.RegexOptions.Compiled)

        chkEmpty = New System.Text.RegularExpressions.Regex("([^0-9#*A-D])", System.Text.RegularExpressions.RegexOptions.Compiled)

        tempStr = chkInput.Replace(mvarNumber, "")

        If tempStr.Length = 0 Then
            ' Garbage input; skip translation process

            mvarNumber = ""
            mvarCanonicalNumber = ""
            mvarDialableNumber = ""
            Return False
        End If

        ' All three forms start out equal; the steps below refine canonical and dialable
        ' separately.
        mvarNumber = tempStr

        mvarCanonicalNumber = tempStr

        mvarDialableNumber = tempStr

        ' A leading T or P is dropped only when the rest still holds a separator or another
        ' non-dialable character. "T: 01 23" loses its T, while "T0123" keeps it and goes on to
        ' the tone path.
        If (mvarNumber.Chars(0) = "T"c) Or (mvarNumber.Chars(0) = "P"c) Then
            chkEmpty = New System.Text.RegularExpressions.Regex("([^0-9#*A-D])", System.Text.RegularExpressions.RegexOptions.Compiled)
            If chkEmpty.IsMatch(mvarNumber, 1) Then
                mvarNumber = mvarNumber.Remove(0, 1)
                mvarCanonicalNumber = mvarNumber
                mvarDialableNumber = mvarNumber

            End If
        End If
        If mvarNumber.Length Then
            ' For non-internal origins, a kept T or P is removed from the canonical form, together
            ' with a following outside-access sequence: with access "0", "T00123" gives canonical
            ' "0123".
            If (CInt(m_Origin) And aocAddressCallOrigin.OriginInternal) = 0 Then
                If (mvarNumber.Chars(0) = "T"c) Or (mvarNumber.Chars(0) = "P"c) Then
                    mvarCanonicalNumber = mvarCanonicalNumber.Remove(0, 1)

                    If TapiSingleton.TelephonyOutsideAccess.Length Then
                        If mvarCanonicalNumber.Length Then
                            If Left(mvarCanonicalNumber, CInt(TapiSingleton.TelephonyOutsideAccess.Length)) = TapiSingleton.TelephonyOutsideAccess Then
                                mvarCanonicalNumber = mvarCanonicalNumber.Remove(0, CInt(TapiSingleton.TelephonyOutsideAccess.Length))
                            End If
                        End If

                    End If
                    tempStr = mvarCanonicalNumber
                End If
            End If
        Else
            ' Function SetNumber takes care that input is not null or empty 
            Return False
        End If

        '
        ' We need to get the country code
        '
        If iCountryCode = 0 Then
            ' If TapiSingleton returns a country code of -1, it falls back to 33, which selects
            ' the CanonicalTranslationInFRA path.
            iCountryCode = TapiSingleton.GetCountryCode

            If iCountryCode = -1 Then
                iCountryCode = 33
            End If

        End If

        Dim IsTranslated As Boolean

        If iCountryCode = 33 Then
            IsTranslated = CanonicalTranslationInFRA()
        Else
            IsTranslated = CanonicalTranslationInOtherCountries(iCountryCode)
        End If


        If IsTranslated Then

            ' The classifier accepted the number as a full canonical form, so it is treated as
            ' external, whatever bits were set before.
            m_Origin = m_Origin Or aocAddressCallOrigin.OriginExternal
            m_Origin = m_Origin And (Not (aocAddressCallOrigin.OriginInternal))
        Else

            ' A number that still starts with T or P keeps the cleaned input as its dialable
            ' string.
            If (mvarNumber.Chars(0) = "T"c) Or (mvarNumber.Chars(0) = "P"c) Then
                ' Try to dial tone
            Else
                mvarDialableNumber = mvarCanonicalNumber

                ' With no threshold configured, the outside access is prepended unless the caller
                ' passed OriginUser or OriginMakeCall, and canonical takes the same value; with a
                ' threshold, only the dialable form gets the prefix. For example, with access "0",
                ' threshold 0 and an external origin without hints, canonical "123456" gives
                ' dialable "T0123456" and canonical "0123456".
                If m_Origin And Address.aocAddressCallOrigin.OriginExternal Then
                    If MinExternalAddressSize = 0 Then
                        If (m_Origin And (aocAddressCallOrigin.OriginUser Or aocAddressCallOrigin.OriginMakeCall)) = 0 And _
                        TapiSingleton.TelephonyOutsideAccess.Length <> 0 Then
                            mvarDialableNumber = CStr(TapiSingleton.TelephonyOutsideAccess & mvarDialableNumber)

                        End If
                        mvarCanonicalNumber = mvarDialableNumber
                    Else
                        If TapiSingleton.TelephonyOutsideAccess.Length Then
                            mvarDialableNumber = CStr(TapiSingleton.TelephonyOutsideAccess & mvarDialableNumber)
                        End If
                    End If
                End If


                ' The T prefix is stored here, but it is removed again when DialableNumber is
                ' read.
                mvarDialableNumber = "T" & mvarDialableNumber

            End If

            Return False
        End If


        Dim Er As System.Exception


        ' Reached only when IsTranslated is True. A dialable string that still starts with T or P
        ' returns False without calling TAPI.
        If (mvarCanonicalNumber.Length = 0) Then
            i = -1
        ElseIf (mvarDialableNumber.Chars(0) = "T"c) Or (mvarDialableNumber.Chars(0) = "P"c) Then
            Return False
        End If

        oTapi = TapiSingleton.GetTapiInstance()

        Try
            ' Inserts a space after the detected country code, so TAPI receives "+CC rest":
            ' "+441234" becomes "+44 1234" when ExtractCountryCode returns 44.
            If mvarCanonicalNumber.Chars(0) = "+"c Then
                i = ExtractCountryCode(mvarCanonicalNumber.Remove(0, 1))
                If mvarCanonicalNumber.Length > i.ToString.Length + 1 AndAlso mvarCanonicalNumber.Chars(i.ToString.Length + 1) <> " "c Then
                    mvarCanonicalNumber = mvarCanonicalNumber.Insert(i.ToString.Length + 1, " ")
                End If

            End If
            Try
                ' Translation uses the first address in the TAPI address collection, with the
                ' option mask from TranslateOption. Any exception here switches to the
                ' rensano.ExtensionItem fallback.
                mvarCAddress = oTapi.Addresses(1)

                Translation = mvarCAddress.TranslateAddress(mvarCanonicalNumber, 0, CInt(TranslateOption))
                mvarDialableNumber = Translation.DialableString

            Catch Er
                Log_const.MyGLog.Add(TorviRen.Assembly.Dial, TorviRen.Severity.MsgError, TorviRen.Category.Tapi, "TranslateAddress - TAPI Error")
                Result = True
            End Try
            If Result Then
                ' The fallback receives the canonical number, the current dialable string and the
                ' option mask, and its DialableString replaces the dialable form. A failure is
                ' only logged, leaving the earlier dialable string in place.
                Try
                    mvarCExtensionItem = New rensano.ExtensionItem()
                    If mvarCExtensionItem IsNot Nothing Then
                        mvarCExtensionItem.TranslateCanonicalNumber(mvarCanonicalNumber, mvarDialableNumber, mvarCanonicalNumber, CInt(TranslateOption))

                        mvarDialableNumber = mvarCExtensionItem.DialableString
                    End If
                Catch Ex As Exception
                    Log_const.MyGLog.Add(TorviRen.Assembly.Dial, TorviRen.Severity.MsgError, TorviRen.Category.Tapi, "TranslateAddress - mvarCExtensionItem NOK")
                End Try
            ElseIf IsTranslated = False Or (Translation.TranslationResults And LINETRANSLATERESULT.CANONICAL) = 0 Then
                ' When TAPI reports that the input was not in canonical form, canonical reverts to
                ' the cleaned number.
                mvarCanonicalNumber = mvarNumber
            End If

        Catch exCom As COMException
            ' A COMException that reaches this handler leaves canonical as the cleaned number and
            ' dialable empty. The code logs this HRESULT as an invalid country code.
            If exCom.ErrorCode = &H80040013 Then
                Log_const.MyGLog.Add(TorviRen.Assembly.Dial, TorviRen.Severity.MsgError, TorviRen.Category.Tapi, "Invalid country code")
            Else
                Log_const.MyGLog.Add(TorviRen.Assembly.Dial, TorviRen.Severity.MsgError, TorviRen.Category.Tapi, "TAPI Error: " & exCom.Message)
            End If
            mvarCanonicalNumber = mvarNumber
            mvarDialableNumber = ""

            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Applies the other-countries rules with country code 1.
    ''' </summary>
    Private Function CanonicalTranslationInUSA() As Boolean
        Return CanonicalTranslationInOtherCountries(1)
    End Function

    ''' <summary>
    ''' Classifies a number under the rules used when the line's country code is 33. It returns True
    ''' when mvarCanonicalNumber holds a "+CC rest" form, for three kinds of input: one already
    ''' starting with "+", a 00-prefixed international number whose country code is recognized, and
    ''' a 9- or 10-digit national number turned into "+33 ...". Otherwise it returns False, after
    ''' stripping the canonical form to significant digits and, for some lengths, setting the
    ''' internal or external bit.
    ''' </summary>
    Private Function CanonicalTranslationInFRA() As Boolean
        Dim tempAddress As String
        Dim tempStr As String
        Dim i As Integer
        Dim iSignificantDigits As Integer

        iSignificantDigits = 0

        Log_const.MyGLog.Add(TorviRen.Assembly.Dial, TorviRen.Severity.MsgInfo, TorviRen.Category.MdcId, "CanonicalTranslationInFRA Number: <" & mvarNumber & ">")
        If mvarCanonicalNumber.Length Then
            If mvarCanonicalNumber.Chars(0).Equals("+"c) Then
                Return True
            End If
        End If
        ' The plus sign is not a significant digit, which is why the "+" check has to come before
        ' this stripping.
        iSignificantDigits = ExtractSignificantDigits(mvarCanonicalNumber)

        tempStr = mvarCanonicalNumber

        Log_const.MyGLog.Add(TorviRen.Assembly.Dial, _
            TorviRen.Severity.MsgInfo, _
            TorviRen.Category.MdcId, _
            "CanonicalTranslationInFRA Temp: <" & tempStr & ">, size=" & CStr(iSignificantDigits))

        'Check the size of the final extracted string
        If iSignificantDigits < 1 Then
            mvarCanonicalNumber = ""
            Return False
        End If
        ' Check if outside access sequence was dialed
        If ((CInt(m_Origin) And aocAddressCallOrigin.OriginUser) Or (CInt(m_Origin) And aocAddressCallOrigin.OriginMakeCall)) And ((iSignificantDigits = 10 + TapiSingleton.TelephonyOutsideAccess.Length _
        Or iSignificantDigits = 4 + TapiSingleton.TelephonyOutsideAccess.Length) _
        ) Then
            ' This applies only to user or MakeCall input whose length is exactly 10 or 4 digits
            ' plus the outside access. With access "0", "00123456789" (11 digits) drops the access
            ' to become "0123456789" (10).
            If TapiSingleton.TelephonyOutsideAccess.Length Then
                If Left(tempStr, CInt(TapiSingleton.TelephonyOutsideAccess.Length)) = TapiSingleton.TelephonyOutsideAccess Then
                    tempStr = tempStr.Remove(0, CInt(TapiSingleton.TelephonyOutsideAccess.Length))
                    iSignificantDigits = iSignificantDigits - CInt(TapiSingleton.TelephonyOutsideAccess.Length)
                End If
            End If
        End If

        If iSignificantDigits >= 8 Then
            'Check international  <outside_access><country_code>[0]<French_number> 
            tempAddress = Left(tempStr, TapiSingleton.TelephonyOutsideAccess.Length + 2)

            ' For user or MakeCall input that starts with the access and then "00", the access is
            ' removed so the 00 test below sees the international prefix: with access "0",
            ' "0004412345" becomes "004412345".
            If (tempAddress = CStr(TapiSingleton.TelephonyOutsideAccess & "00")) AndAlso ((CInt(m_Origin) And aocAddressCallOrigin.OriginUser) <> 0 Or (CInt(m_Origin) And aocAddressCallOrigin.OriginMakeCall) <> 0) AndAlso TapiSingleton.TelephonyOutsideAccess.Length <> 0 Then
                ' Remove the outside access which precedes the international prefix

                If Left(tempStr, CInt(TapiSingleton.TelephonyOutsideAccess.Length)) = TapiSingleton.TelephonyOutsideAccess And tempStr.Chars(CInt(TapiSingleton.TelephonyOutsideAccess.Length + 1)).Equals("0"c) Then
                    tempStr = tempStr.Remove(0, CInt(TapiSingleton.TelephonyOutsideAccess.Length))
                    iSignificantDigits = iSignificantDigits - CInt(TapiSingleton.TelephonyOutsideAccess.Length)
                End If
            End If

            ' International call
            If Left(tempStr, 2) = "00" Then
                ' Remove "00"
                tempStr = tempStr.Remove(0, 2)

                ' Extract Country Code and build the canonical number
                i = ExtractCountryCode(tempStr)

                Log_const.MyGLog.Add(TorviRen.Assembly.Dial, _
                    TorviRen.Severity.MsgInfo, _
                    TorviRen.Category.MdcId, _
                    "CanonicalTranslationInFRA Canonical: " & tempStr & ", size: " & CStr(iSignificantDigits))

                ' i is 0 when no country code is recognized, which returns False with canonical
                ' still holding the stripped digits.
                If i Then
                    tempAddress = String.Format("+{0} ", i.ToString)
                    ' tempAddress.Length - 2 is the number of country-code digits, since "+{0} "
                    ' adds two characters. For example, "0044123456" becomes "44123456"; country
                    ' code 44 gives "+44 " and removes 2 digits, leaving "123456", so canonical
                    ' becomes "+44 123456". Fewer than MIN_ADDRESS_SIZE remaining digits returns
                    ' False.
                    tempStr = tempStr.Remove(0, tempAddress.Length - 2)
                    If tempStr.Length < MIN_ADDRESS_SIZE Then
                        Return False
                    End If
                    mvarCanonicalNumber = tempAddress & tempStr

                    Return True
                Else
                    Return False
                End If
            End If
        End If
        ' Ten digits lose their first digit; nine are used as they are, unless they begin with the
        ' outside access. For example, "0123456789" becomes "+33 123456789".
        If iSignificantDigits = 9 Or iSignificantDigits = 10 Then

            If iSignificantDigits = 10 Then
                tempStr = tempStr.Remove(0, 1)
            Else
                If TapiSingleton.TelephonyOutsideAccess.Length Then
                    If Left(tempStr, CInt(TapiSingleton.TelephonyOutsideAccess.Length)) = TapiSingleton.TelephonyOutsideAccess Then
                        Return False
                    End If
                End If
            End If
            mvarCanonicalNumber = "+33 " & tempStr
            Return True
        ElseIf iSignificantDigits = 4 Then

            ' A four-digit outbound number starting with 36 is marked external and kept as local
            ' digits, gaining the outside-access prefix when no threshold is set. It still returns
            ' False, so TranslateAddress builds the T-prefixed dialable string. Other four-digit
            ' numbers return False with the origin unchanged.
            If (CInt(m_Origin) And aocAddressCallOrigin.OriginOutbound) Then
                If tempStr.Substring(0, 2) = "36" Then
                    mvarCanonicalNumber = tempStr
                    If (MinExternalAddressSize = 0) And _
                      TapiSingleton.TelephonyOutsideAccess.Length <> 0 Then
                        mvarCanonicalNumber = CStr(TapiSingleton.TelephonyOutsideAccess & mvarCanonicalNumber)
                    End If

                    m_Origin = m_Origin Or aocAddressCallOrigin.OriginExternal
                    m_Origin = m_Origin And (Not (aocAddressCallOrigin.OriginInternal))
                    Return False

                End If
            End If

        Else
            ' Every other length, including 8 or more digits that were not international, is
            ' classified as internal: "123" sets OriginInternal and clears OriginExternal.
            m_Origin = m_Origin Or aocAddressCallOrigin.OriginInternal
            m_Origin = m_Origin And (Not (aocAddressCallOrigin.OriginExternal))

            ' Can not change the canonical number because 
            ' number can be dialed back on the network and internal call will be external call

            Return False
        End If
        Return False
    End Function

    ''' <summary>
    ''' Classifies a number for any country code other than 33. The registry threshold, or
    ''' MIN_ADDRESS_SIZE when the threshold is 0, serves as the length limit between internal and
    ''' external numbers. It returns True for a "+" input, a "(" input given a country code, or a 00
    ''' international number whose country code is recognized. Otherwise it stores the stripped
    ''' digits as canonical, sets the internal or external bit and returns False.
    ''' </summary>
    Private Function CanonicalTranslationInOtherCountries(ByVal _CountryCode As Integer) As Boolean

        Dim tempAddress As String
        Dim tempStr As String
        Dim i As Integer
        Dim iSignificantDigits As Integer

        iSignificantDigits = 0

        Log_const.MyGLog.Add(TorviRen.Assembly.Dial, _
            TorviRen.Severity.MsgInfo, _
            TorviRen.Category.MdcId, _
            "CanonicalTranslationInOtherCountries Number: <" & mvarNumber & ">")

        If mvarCanonicalNumber.Length Then
            If mvarCanonicalNumber.Chars(0).Equals("+"c) Then
                Return True
            End If
        End If
        Dim MinExtAddressSize As Integer
        If mvarCanonicalNumber.Length Then
            ' Whitespace is removed first. A "(+" start drops the bracket; any other start gets
            ' "+CC " in front. With country code 1, "(020) 1234" becomes "+1 (020)1234".
            If mvarCanonicalNumber.Chars(0).Equals("("c) Then
                Dim chkEmpty As New System.Text.RegularExpressions.Regex("([\s])", System.Text.RegularExpressions.RegexOptions.Compiled)
                mvarCanonicalNumber = chkEmpty.Replace(mvarCanonicalNumber, "")
                If mvarCanonicalNumber.Chars(1).Equals("+"c) Then
                    mvarCanonicalNumber = mvarCanonicalNumber.Remove(0, 1)
                Else
                    tempAddress = String.Format("+{0} ", _CountryCode.ToString)
                    mvarCanonicalNumber = tempAddress & mvarCanonicalNumber
                End If
                Return True
            End If
        End If
        iSignificantDigits = ExtractSignificantDigits(mvarCanonicalNumber)

        tempStr = mvarCanonicalNumber

        Log_const.MyGLog.Add(TorviRen.Assembly.Dial, _
            TorviRen.Severity.MsgInfo, _
            TorviRen.Category.MdcId, _
            " CanonicalTranslationInOtherCountries csTemp: <" & tempStr & ">, size: " & CStr(iSignificantDigits))

        'Check the size of the final extracted string
        If iSignificantDigits < 1 Then
            mvarCanonicalNumber = ""
            Return False
        End If
        ' MinExtAddressSize holds the limit in effect: the configured threshold, or 5 when none is
        ' set.
        If MinExternalAddressSize Then
            MinExtAddressSize = CInt(MinExternalAddressSize)
        Else
            MinExtAddressSize = MIN_ADDRESS_SIZE
        End If
        ' International parsing needs at least three digits beyond the limit (8 with the default)
        ' and no user or MakeCall hint, and a third "0" rules out the 00 prefix. For example,
        ' "0044123456" gives "+44 123456" when 44 is recognized, since the 6 remaining digits
        ' exceed 5.
        If iSignificantDigits >= (3 + MinExtAddressSize) Then

            If (m_Origin And Address.aocAddressCallOrigin.OriginUser) = 0 And _
                (m_Origin And Address.aocAddressCallOrigin.OriginMakeCall) = 0 Then


                If (tempStr.Substring(0, 2) = "00") And tempStr.Chars(2).Equals("0"c) = False Then
                    ' Remove "00"
                    tempStr = tempStr.Remove(0, 2)

                    ' Extract Country Code and build the canonical number
                    i = ExtractCountryCode(tempStr)

                    Log_const.MyGLog.Add(TorviRen.Assembly.Dial, TorviRen.Severity.MsgInfo, TorviRen.Category.MdcId, "CanonicalTranslationInOtherCountries Canonical: " & mvarCanonicalNumber & ", size: " & CStr(iSignificantDigits))

                    If i Then
                        tempAddress = String.Format("+{0} ", i.ToString)
                        tempStr = tempStr.Remove(0, tempAddress.Length - 2)
                        ' The remainder after the country code must exceed the limit, a stricter
                        ' test than the French path's at-least-five.
                        If tempStr.Length <= MinExtAddressSize Then
                            Return False
                        End If
                        mvarCanonicalNumber = tempAddress & tempStr

                        Return True
                    Else
                        Return False
                    End If
                End If
            End If
        End If
        ' Longer than the limit means external: with the default limit, "123456" is external and
        ' "12345" is internal. When a threshold is set, the inner test repeats the same
        ' comparison.
        If (iSignificantDigits > MinExtAddressSize) Then
            ' This is external call
            If (MinExternalAddressSize <> 0) Then
                If (iSignificantDigits > MinExternalAddressSize) Then
                    m_Origin = m_Origin Or aocAddressCallOrigin.OriginExternal
                    m_Origin = m_Origin And (Not (aocAddressCallOrigin.OriginInternal))
                End If
            Else
                m_Origin = m_Origin Or aocAddressCallOrigin.OriginExternal
                m_Origin = m_Origin And (Not (aocAddressCallOrigin.OriginInternal))
            End If
        Else
            m_Origin = m_Origin Or aocAddressCallOrigin.OriginInternal
            m_Origin = m_Origin And (Not (aocAddressCallOrigin.OriginExternal))
        End If
        ' Canonical keeps the stripped digits without a country code, and TranslateAddress then
        ' uses them to build the dialable string.
        mvarCanonicalNumber = tempStr

        Return False

    End Function

    ''' <summary>
    ''' Returns the longest prefix, from four digits down to one, that TapiSingleton.IsCountryCode
    ''' accepts. It returns 0 for an empty string, a leading 0 or no match. For "3312345" it tries
    ''' 3312, 331, 33 and 3, in that order.
    ''' </summary>
    Private Function ExtractCountryCode(ByVal csDialString As String) As Integer

        Const COUNTRY_CODE_SIZE_MAX As Integer = 4

        Dim siCountryCode As Integer

        Dim siCharSizeString As Integer

        If csDialString.Length Then
            If csDialString.Chars(0).Equals("0"c) Then

                Return 0 'No country code found
            End If
        Else
            Return 0
        End If
        siCharSizeString = csDialString.Length

        If siCharSizeString >= COUNTRY_CODE_SIZE_MAX Then
            siCountryCode = CInt(Val(csDialString.Substring(0, 4)))

            If (TapiSingleton.IsCountryCode(siCountryCode)) Then
                Return siCountryCode
            End If
        End If


        If siCharSizeString >= 3 Then
            siCountryCode = CInt(Val(csDialString.Substring(0, 3)))
            If (TapiSingleton.IsCountryCode(siCountryCode)) Then
                Return siCountryCode
            End If
        End If


        If siCharSizeString >= 2 Then
            siCountryCode = CInt(Val(csDialString.Substring(0, 2)))
            If (TapiSingleton.IsCountryCode(siCountryCode)) Then
                Return siCountryCode
            End If
        End If


        If siCharSizeString >= 1 Then
            siCountryCode = CInt(Val(csDialString.Substring(0, 1)))
            If (TapiSingleton.IsCountryCode(siCountryCode)) Then
                Return siCountryCode
            End If
        End If


        'last chance 
        Return 0 'No country code found

    End Function
    ''' <summary>
    ''' Removes, in place, every character except 0-9, #, * and A-D, and returns the count that is
    ''' left: "+33 1-23" becomes "33123" and returns 5. Callers rely on the ByRef rewrite, not just
    ''' on the count.
    ''' </summary>
    Private Shared Function ExtractSignificantDigits(ByRef csString As String) As Integer

        Dim tempStr As String
        Dim chkEmpty As System.Text.RegularExpressions.Regex

        chkEmpty = New System.Text.RegularExpressions.Regex("([^0-9#*A-D])", System.Text.RegularExpressions.RegexOptions.Compiled)
        tempStr = chkEmpty.Replace(csString, "")

        csString = tempStr

        Return tempStr.Length

    End Function
    ''' <summary>
    ''' Uses the stored fields directly, so the dialable part may still show the T prefix that
    ''' reading DialableNumber would strip.
    ''' </summary>
    <ComVisible(False)> _
    Public Overrides Function ToString() As String
        ToString = String.Format("Canonical {0}, Dialable {1}", mvarCanonicalNumber, mvarDialableNumber)
    End Function
End Class
