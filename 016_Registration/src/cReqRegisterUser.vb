Imports System.Xml
Imports System
Imports System.Windows.Forms.DialogResult
Imports System.Data


''' <summary>
''' Represents a user-registration request whose user and company fields are filled from registry
''' settings, written back to them, and serialized to XML. LoadFromReg reads each field from its own
''' value name through cUtile.GetValue. When that value is empty it falls back to older customer
''' values or fixed defaults. SaveAllInReg writes every field back under those same names, and
''' GetRequestValue turns the fields and the inherited mvarGUID and mvarHashGUID into a
''' RegisterUser_In document. The fields are public and are not checked, so callers load or set them
''' before building the request.
''' </summary>
Public Class cReqRegisterUser
    Inherits cReq

#Region "Properties"

    ' ///////////////
    ' PROPERTIES
    ' ///////////////

    'Definition of properties
    Public UsrSalutation As String
    Public UsrLastName As String
    Public UsrFirstName As String
    Public UsrJobTitle As String
    Public UsrEmail As String
    ''' <summary>
    ''' Kept as a string, and sent unchanged as the UserEmailSubscription element.
    ''' </summary>
    Public UsrEmailSubs As String
    Public UsrPhone As String
    Public UsrFax As String
    Public CompanyName As String
    Public CompanyAddr As String
    Public CompanyZipCode As String
    Public CompanyCity As String
    Public CompanyState As String
    Public CompanyCountry As String
    Public CompanyActivitySect As String
    Public CompanySize As String
    Public CompanyPhone As String
    Public CompanyFax As String

#End Region

#Region "Constants"

    ' ///////////////
    ' CONSTANTS
    ' ///////////////

    'Version management
    Private Const versionnumber As String = "1.0"

    'Registry value names
    Private Const REG_USR_SALUTATION As String = "RegUsrSalutation"
    ''' <summary>
    ''' Each REG_ name is used both to read in LoadFromReg and to write in SaveAllInReg. Renaming
    ''' one means values saved under the old name are no longer found.
    ''' </summary>
    Private Const REG_USR_LASTNAME As String = "RegUsrLastName"
    Private Const REG_USR_FIRSTNAME As String = "RegUsrFirstName"
    Private Const REG_USR_JOBTITLE As String = "RegUsrJobTitle"
    Private Const REG_USR_EMAIL As String = "RegUsrEmail"
    Private Const REG_USR_EMAILSUBS As String = "RegUsrEmailSubs"
    Private Const REG_USR_PHONE As String = "RegUsrPhone"
    Private Const REG_USR_FAX As String = "RegUsrFax"
    Private Const REG_COMP_NAME As String = "RegCompanyName"
    Private Const REG_COMP_ADDR As String = "RegCompanyAddr"
    Private Const REG_COMP_ZIPCODE As String = "RegCompanyZipCode"
    Private Const REG_COMP_CITY As String = "RegCompanyCity"
    Private Const REG_COMP_STATE As String = "RegCompanyState"
    Private Const REG_COMP_COUNTRY As String = "RegCompanyCountry"
    Private Const REG_COMP_ACTIV As String = "RegCompanyActivitySect"
    Private Const REG_COMP_SIZE As String = "RegCompanySize"
    Private Const REG_COMP_PHONE As String = "RegCompanyPhone"
    Private Const REG_COMP_FAX As String = "RegCompanyFax"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Fills every public field from the settings key. A field's own REG_ value always wins.
    ''' Otherwise a CS-prefixed customer value, a part of the pipe-separated CSCustomerAddress, or a
    ''' fixed default is used, depending on the field. UsrSalutation, UsrEmail, CompanyName,
    ''' CompanyPhone and CompanyFax fall back to a single value. The address fields fall back to the
    ''' split parts.
    ''' </summary>
    Public Sub LoadFromReg()
        ' tmpline holds the raw CSCustomerAddress value. tabparam holds its pipe-separated parts
        ' in the order address, zip code, city, country, state, activity sector, size.
        Dim tmpline As String
        Dim tabparam() As String = Nothing

        ' Retrieve user info from registry
        UsrSalutation = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_SALUTATION)
        ' In Visual Basic, comparing to "" is also true for Nothing, so both a missing value and
        ' an empty value get the default.
        If UsrSalutation = "" Then
            UsrSalutation = "Mr"
        End If
        UsrLastName = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_LASTNAME)
        UsrFirstName = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_FIRSTNAME)
        UsrJobTitle = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_JOBTITLE)
        UsrEmailSubs = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_EMAILSUBS)
        UsrPhone = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_PHONE)
        UsrFax = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_FAX)
        UsrEmail = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_EMAIL)
        ' Falls back to the customer email setting only when no email of its own was saved.
        If UsrEmail = "" Then
            UsrEmail = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", "CSUserEmailAddress")
        End If

        ' Retrieve CustomerData info from registry
        ' In case nothing is filled by user into registration dialog specific registered data
        CompanyName = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_NAME)
        If CompanyName = "" Then
            CompanyName = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", "CSCustomerName")
        End If
        tmpline = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", "CSCustomerAddress")
        ' A limit of 7 gives at most seven parts, and the seventh keeps any further pipes. For
        ' example, "1 Main St|75001|Paris|fr" gives four elements.
        tabparam = tmpline.Split(New Char() {"|"c}, 7)
        ' Resizing to indexes 0 through 6 makes every later tabparam(n) access in range. Slots the
        ' split did not produce stay Nothing, so in the example above tabparam(4) through (6) are
        ' Nothing. An empty source string still yields tabparam(0) = "", which is not Nothing.
        ReDim Preserve tabparam(6)
        CompanyAddr = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_ADDR)
        If CompanyAddr = "" Then
            ' A part taken from the address can still be an empty string, so the field may end up
            ' empty even after the fallback.
            If Not tabparam(0) Is Nothing Then
                CompanyAddr = tabparam(0)
            End If
        End If
        CompanyZipCode = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_ZIPCODE)
        If CompanyZipCode = "" Then
            If Not tabparam(1) Is Nothing Then
                CompanyZipCode = tabparam(1)
            End If
        End If
        CompanyCity = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_CITY)
        If CompanyCity = "" Then
            If Not tabparam(2) Is Nothing Then
                CompanyCity = tabparam(2)
            End If
        End If
        CompanyCountry = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_COUNTRY)
        If CompanyCountry = "" Then
            If Not tabparam(3) Is Nothing Then
                ' Uppercased, so "fr" from the address becomes "FR".
                CompanyCountry = tabparam(3).ToUpper
            Else
                ' Reached only when the address had fewer than four parts. The current region's
                ' two-letter code is used instead. A present but empty fourth part leaves the
                ' country empty rather than reaching this line.
                CompanyCountry = System.Globalization.RegionInfo.CurrentRegion.TwoLetterISORegionName.ToUpper
            End If
        End If
        CompanyState = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_STATE)
        If CompanyState = "" Then
            If Not tabparam(4) Is Nothing Then
                ' The state part is uppercased just like the country.
                CompanyState = tabparam(4).ToUpper
            End If
        End If
        CompanyActivitySect = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_ACTIV)
        If CompanyActivitySect = "" Then
            If Not tabparam(5) Is Nothing Then
                CompanyActivitySect = tabparam(5)
            End If
        End If
        CompanySize = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_SIZE)
        If CompanySize = "" Then
            If Not tabparam(6) Is Nothing Then
                CompanySize = tabparam(6)
            Else
                ' The default "2" is used only when the address had fewer than seven parts.
                CompanySize = "2"
            End If
        End If
        CompanyPhone = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_PHONE)
        If CompanyPhone = "" Then
            CompanyPhone = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", "CSCustomerPhone")
        End If
        CompanyFax = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_FAX)
        If CompanyFax = "" Then
            CompanyFax = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", "CSCustomerFax")
        End If
    End Sub

    ' -----------------------------------------------------------------
    '  Sub Name     : SaveAllInReg
    '
    '  Description  : Save registered data in registry
    '
    '  Parameters   :  No parameter
    '
    '  Return Value :  No return value
    '
    '   ----------------------------------------------------------------
    Public Sub SaveAllInReg()

        ' Writes only the REG_ names, never the CS-prefixed customer values, so those stay
        ' untouched. An empty field saved here still counts as empty in LoadFromReg, which then
        ' applies the fallback again on the next load.
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_SALUTATION, UsrSalutation)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_LASTNAME, UsrLastName)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_FIRSTNAME, UsrFirstName)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_JOBTITLE, UsrJobTitle)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_EMAIL, UsrEmail)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_EMAILSUBS, UsrEmailSubs)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_PHONE, UsrPhone)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_USR_FAX, UsrFax)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_NAME, CompanyName)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_ADDR, CompanyAddr)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_ZIPCODE, CompanyZipCode)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_CITY, CompanyCity)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_STATE, CompanyState)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_COUNTRY, CompanyCountry)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_ACTIV, CompanyActivitySect)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_SIZE, CompanySize)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_PHONE, CompanyPhone)
        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", REG_COMP_FAX, CompanyFax)

    End Sub


    ' -----------------------------------------------------------------
    '  Function Name: GetRequestValue
    '
    '  Description  : Build XML representation for Register request
    '
    '  Parameters   :  No parameter
    '
    '  Return Value :  XML Content
    '
    '   ----------------------------------------------------------------
    Public Function GetRequestValue() As String

        ' Stays empty if anything below throws, so the function then returns the empty string.
        Dim strXmlContent As String = String.Empty

        ' Any exception while writing is caught silently. An empty return is therefore the only
        ' sign of failure, and callers should check for it. The element order is fixed, and no XML
        ' declaration is written because WriteStartDocument is never called.
        Try
            'XML layout generation
            Dim stringWriter As New System.IO.StringWriter()

            ' Create new XmlTextWriter pointing to our StringWriter

            Dim xmlWriter As New XmlTextWriter(stringWriter)

            'Start element 'RegisterUser_In'
            xmlWriter.WriteStartElement("RegisterUser_In")
            'Write version
            xmlWriter.WriteAttributeString("version", versionnumber)
            'Requested info
            'Write GUID
            xmlWriter.WriteElementString("GUID", mvarGUID)
            'Write HashGUID
            xmlWriter.WriteElementString("HashGUID", mvarHashGUID)

            'Write user salutation
            xmlWriter.WriteElementString("UserSalutation", UsrSalutation)
            'Write user last name
            xmlWriter.WriteElementString("UserLastName", UsrLastName)
            'Write user first name
            xmlWriter.WriteElementString("UserFirstName", UsrFirstName)
            'Write user job title
            xmlWriter.WriteElementString("UserJobTitle", UsrJobTitle)
            'Write user email
            xmlWriter.WriteElementString("UserEmail", UsrEmail)
            'Write user email subscription
            xmlWriter.WriteElementString("UserEmailSubscription", UsrEmailSubs)
            'Write user phone
            xmlWriter.WriteElementString("UserPhone", UsrPhone)
            'Write user fax
            xmlWriter.WriteElementString("UserFax", UsrFax)

            'Write company name
            xmlWriter.WriteElementString("CompanyName", CompanyName)
            'Write company address
            xmlWriter.WriteElementString("CompanyAddress", CompanyAddr)
            'Write company zipcode
            xmlWriter.WriteElementString("CompanyZipCode", CompanyZipCode)
            'Write company city
            xmlWriter.WriteElementString("CompanyCity", CompanyCity)
            'Write company state
            xmlWriter.WriteElementString("CompanyState", CompanyState)
            'Write company country
            xmlWriter.WriteElementString("CompanyCountry", CompanyCountry)
            'Write Company activity sector
            xmlWriter.WriteElementString("CompanyActivitySector", CompanyActivitySect)
            'Write company size
            xmlWriter.WriteElementString("CompanySize", CompanySize)
            'Write company phone
            xmlWriter.WriteElementString("CompanyPhone", CompanyPhone)
            'Write company fax
            xmlWriter.WriteElementString("CompanyFax", CompanyFax)

            'Start product element
            xmlWriter.WriteStartElement("Application")
            'Write product name
            xmlWriter.WriteAttributeString("Product", "PIMphony")
            'End element 'Application'
            xmlWriter.WriteEndElement()

            'End element 'RegisterUser_In'
            xmlWriter.WriteEndElement()

            ' XmlTextWriter buffers its output. Without this flush, the string read next could
            ' miss the closing tags.
            xmlWriter.Flush()

            ' The string is taken before Close, after both end elements have been written and
            ' flushed.
            strXmlContent = stringWriter.ToString()
            ' Close is skipped if an exception occurs earlier, because the catch block does
            ' nothing.
            xmlWriter.Close()

        Catch ex As Exception

        End Try

        ' Returns either the complete RegisterUser_In document or the empty string.
        Return strXmlContent
    End Function


#End Region

End Class
