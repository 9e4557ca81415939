' Shows a registration form that collects user and company details, fills them in from values
' saved in the registry, and submits them on a background thread. The constructor fills the four
' drop-down lists and loads the saved request through oRegisterUser.oReq. It then copies that
' request into the text boxes, selects the matching list entries by code, builds the
' privacy-policy link and sets whether Submit is enabled. Each edit to a required field re-runs
' CheckMandatoryFiels, which enables Submit only when all six required fields are filled. Submit
' starts RegisterTask on a worker thread, which reads the controls back on the UI thread, saves
' the request to the registry, calls RegisterUser and closes the form on success.
Imports System.Threading


Public Class frmRegisterUsr
    ''' <summary>
    ''' Holds the request object oReq. It is the source that fills the controls at start-up and the
    ''' target that LoadInfoFromUI fills before submission. The constructor, the UI handlers and the
    ''' worker thread all share this one instance.
    ''' </summary>
    Private oRegisterUser As New cWebRegister
    ''' <summary>
    ''' Worker thread for the current or most recent submission. StartRegisterTask replaces it only
    ''' after it has ended, because a .NET Thread object cannot be started a second time.
    ''' </summary>
    Private thRegisterTask As Thread

    ''' <summary>
    ''' Builds the form in a fixed order: lists first, then saved text values, then list selections
    ''' by code, so SetItemFromCode has items to search. An exception at any step skips all later
    ''' steps and is only traced, so the form can open half set up, without the registry flag
    ''' written and without the final required-field check.
    ''' </summary>
    Public Sub New()
        ' Base construction and InitializeComponent must run before any control is touched below,
        ' because that is where the combo boxes, text boxes and labels are created.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Try
            ' AppTitle is stored on cCustomPIMphony, not on the form, so it must be set here
            ' before Me.Text reads it below. Other code that reads it afterwards also sees the
            ' registration title.
            cCustomPIMphony.AppTitle = cCustomPIMphony.localizer.GetString("121={0} Registration", cCustomPIMphony.ShortName)

            'Activity sector list
            cboActSector.Items.Clear()
            ' Each list starts with a blank entry whose code is empty. Choosing it gives the same
            ' empty code as having no selection, which is what the Get* functions return and what
            ' CheckMandatoryFiels tests for the country.
            cboActSector.Items.Add(New cItem("", ""))
            ' The display text is localized, but only the code after it is stored in oReq.
            ' SetItemFromCode therefore matches saved values by code, whatever language the list
            ' is shown in.
            cboActSector.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("1=CONSTRUCTION AND REAL ESTATE"), "CON"))
            cboActSector.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("2=DEFENSE AND SECURITY"), "ADM"))
            cboActSector.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("3=EDUCATION"), "UNIV"))
            cboActSector.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("4=ENERGY AND UTILITIES"), "NRG"))
            cboActSector.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("5=FINANCE AND INSURANCE"), "FIN"))
            cboActSector.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("6=HOSPITALITY AND CRUISE"), "SER2"))
            cboActSector.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("7=HOSPITALS AND HEATHCARE"), "HEA"))
            cboActSector.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("8=MANUFACTURING"), "MAN"))
            cboActSector.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("9=OTHER GOVERNMENT"), "ADM2"))
            cboActSector.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("10=OTHERS"), "DIV"))
            cboActSector.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("11=PROCESS INDUSTRIES"), "ALI"))
            cboActSector.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("12=RETAIL"), "DIS"))
            cboActSector.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("13=SERVICE PROVIDERS"), "TEL"))
            cboActSector.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("14=SERVICES"), "SER"))
            cboActSector.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("15=TRANSPORTATION"), "TRA"))

            'salutation list
            cboSalutation.Items.Clear()
            cboSalutation.Items.Add(New cItem("", ""))
            ' For salutations the stored code is the English word itself, while the text shown may
            ' be translated.
            cboSalutation.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("50=Mr"), "Mr"))
            cboSalutation.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("51=Ms"), "Ms"))
            cboSalutation.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("52=Mrs"), "Mrs"))
            cboSalutation.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("53=Dr"), "Dr"))

            'Size list
            cboCompanySize.Items.Clear()
            ' Size codes follow list order: code "1" goes with the smallest band shown and "6"
            ' with the largest. A saved CompanySize of "3" therefore reselects the "51-100
            ' employees" entry.
            cboCompanySize.Items.Add(New cItem("", ""))
            cboCompanySize.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("60=6-20 employees"), "1"))
            cboCompanySize.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("61=21-50 employees"), "2"))
            cboCompanySize.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("62=51-100 employees"), "3"))
            cboCompanySize.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("63=101-250 employees"), "4"))
            cboCompanySize.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("64=251-500 employees"), "5"))
            cboCompanySize.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("65=>500 employees"), "6"))

            'COUNTRY
            cboCountry.Items.Clear()
            ' Countries appear in the order they are added here, not sorted. The group from code
            ' AE onward is appended after the rest, and because SetItemFromCode scans the whole
            ' list, this order affects only what the user sees.
            cboCountry.Items.Add(New cItem("", ""))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("201=Andorra"), "AD"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("202=Bermuda"), "BM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("203=Brunei Dar-es-S"), "BN"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("204=Bolivia"), "BO"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("205=Brazil"), "BR"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("206=Bahamas"), "BS"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("207=Bhutan"), "BT"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("208=Bouvet Island"), "BV"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("209=Botswana"), "BW"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("210=White Russia"), "BY"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("211=Belize"), "BZ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("212=Canada"), "CA"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("213=Coconut Islands"), "CC"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("214=Central Afr.Rep"), "CF"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("215=Congo"), "CG"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("216=Switzerland"), "CH"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("217=Ivory Coast"), "CI"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("218=Cook Islands"), "CK"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("219=Chile"), "CL"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("220=Cameroon"), "CM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("221=China"), "CN"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("222=Columbia"), "CO"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("223=Costa Rica"), "CR"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("224=Cuba"), "CU"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("225=Cape Verde"), "CV"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("226=Christmas Islnd"), "CX"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("227=Cyprus"), "CY"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("228=Czech Republic"), "CZ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("229=Germany"), "DE"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("230=Djibouti"), "DJ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("231=Denmark"), "DK"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("232=Dominica"), "DM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("233=Dominican Rep."), "DO"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("234=Algeria"), "DZ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("235=Ecuador"), "EC"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("236=Estonia"), "EE"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("237=Egypt"), "EG"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("238=Western Sahara"), "EH"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("239=Eritrea"), "ER"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("240=Spain"), "ES"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("241=Ethiopia"), "ET"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("242=Finland"), "FI"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("243=Fiji"), "FJ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("244=Falkland Islnds"), "FK"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("245=Micronesia"), "FM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("246=Faeroe"), "FO"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("247=France"), "FR"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("248=Gabon"), "GA"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("249=United Kingdom"), "GB"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("250=Grenada"), "GD"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("251=Georgia"), "GE"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("252=French Guinea"), "GF"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("253=Ghana"), "GH"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("254=Gibraltar"), "GI"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("255=Greenland"), "GL"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("256=Gambia"), "GM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("257=Guinea"), "GN"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("258=Guadeloupe"), "GP"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("259=Equatorial Guin"), "GQ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("260=Greece"), "GR"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("261=Georgia/I.Sandw"), "GS"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("262=Guatemala"), "GT"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("263=Guam"), "GU"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("264=Guinea-Bissau"), "GW"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("265=Guyana"), "GY"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("266=Hong Kong"), "HK"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("267=Heard/McDon.Isl"), "HM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("268=Honduras"), "HN"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("269=Croatia"), "HR"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("270=Haiti"), "HT"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("271=Hungary"), "HU"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("272=Indonesia"), "ID"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("273=Ireland"), "IE"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("274=Israel"), "IL"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("275=India"), "IN"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("276=Brit.Ind.Oc.Ter"), "IO"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("277=Iraq"), "IQ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("278=Iran"), "IR"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("279=Iceland"), "IS"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("280=Italy"), "IT"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("281=Jamaica"), "JM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("282=Jordan"), "JO"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("283=Japan"), "JP"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("284=Kenya"), "KE"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("285=Kirghistan"), "KG"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("286=Cambodia"), "KH"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("287=Kiribati"), "KI"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("288=Comoro"), "KM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("289=St.Chr.Nevis"), "KN"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("290=North Korea"), "KP"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("291=South Korea"), "KR"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("292=Kuwait"), "KW"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("293=Cayman Islands"), "KY"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("294=Kazakhstan"), "KZ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("295=Laos"), "LA"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("296=Lebanon"), "LB"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("297=St. Lucia"), "LC"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("298=Liechtenstein"), "LI"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("299=Sri Lanka"), "LK"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("300=Liberia"), "LR"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("301=Lesotho"), "LS"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("302=Lithuania"), "LT"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("303=Luxembourg"), "LU"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("304=Latvia"), "LV"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("305=Libya"), "LY"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("306=Morocco"), "MA"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("307=Monaco"), "MC"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("308=Moldavia"), "MD"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("309=Madagascar"), "MG"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("310=Marshall Islnds"), "MH"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("311=Macedonia"), "MK"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("312=Mali"), "ML"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("313=Myanmar"), "MM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("314=Mongolia"), "MN"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("315=Macau"), "MO"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("316=N.Mariana Islnd"), "MP"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("317=Martinique"), "MQ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("318=Mauretania"), "MR"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("319=Montserrat"), "MS"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("320=Malta"), "MT"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("321=Mauritius"), "MU"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("322=Maldives"), "MV"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("323=Malawi"), "MW"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("324=Mexico"), "MX"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("325=Malaysia"), "MY"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("326=Mozambique"), "MZ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("327=Namibia"), "NA"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("328=New Caledonia"), "NC"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("329=Niger"), "NE"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("330=Norfolk Island"), "NF"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("331=Nigeria"), "NG"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("332=Nicaragua"), "NI"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("333=Netherlands"), "NL"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("334=Norway"), "NO"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("335=Nepal"), "NP"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("336=Nauru"), "NR"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("337=Niue Islands"), "NU"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("338=New Zealand"), "NZ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("339=Oman"), "OM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("340=Panama"), "PA"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("341=Peru"), "PE"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("342=Frenc.Polynesia"), "PF"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("343=Pap. New Guinea"), "PG"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("344=Philippines"), "PH"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("345=Pakistan"), "PK"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("346=Poland"), "PL"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("347=St.Pier,Miquel."), "PM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("348=Pitcairn Islnds"), "PN"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("349=Puerto Rico"), "PR"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("350=Portugal"), "PT"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("351=Palau"), "PW"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("352=Paraguay"), "PY"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("353=Qatar"), "QA"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("354=Reunion"), "RE"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("355=Rumania"), "RO"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("356=Russian Fed."), "RU"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("357=Rwanda"), "RW"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("358=Saudi Arabia"), "SA"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("359=Solomon Islands"), "SB"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("360=Seychelles"), "SC"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("361=Sudan"), "SD"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("362=Sweden"), "SE"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("363=Singapore"), "SG"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("364=St. Helena"), "SH"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("365=Slovenia"), "SI"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("366=Svalbard"), "SJ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("367=Slovakia"), "SK"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("368=Sierra Leone"), "SL"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("369=San Marino"), "SM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("370=Senegal"), "SN"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("371=Somalia"), "SO"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("372=Suriname"), "SR"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("373=S.Tome,Principe"), "ST"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("374=stateless"), "STL"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("375=El Salvador"), "SV"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("376=Syria"), "SY"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("377=Swaziland"), "SZ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("378=Turksh Caicosin"), "TC"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("379=Chad"), "TD"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("380=Togo"), "TG"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("381=Thailand"), "TH"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("382=Tadzhikistan"), "TJ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("383=Tokelau Islands"), "TK"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("384=Turkmenistan"), "TM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("385=Tunisia"), "TN"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("386=Tonga"), "TO"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("387=East Timor"), "TP"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("388=Turkey"), "TR"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("389=Trinidad,Tobago"), "TT"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("390=Tuvalu"), "TV"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("391=Taiwan"), "TW"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("392=Tanzania"), "TZ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("393=Ukraine"), "UA"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("394=Uganda"), "UG"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("395=Minor Outl.Isl."), "UM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("396=USA"), "US"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("397=Uruguay"), "UY"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("398=Uzbekistan"), "UZ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("399=Vatican City"), "VA"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("400=St. Vincent"), "VC"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("401=Venezuela"), "VE"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("402=Brit.Virgin Is."), "VG"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("403=Amer.Virgin Is."), "VI"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("404=Vietnam"), "VN"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("405=Vanuatu"), "VU"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("406=Wallis,Futuna"), "WF"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("407=Western Samoa"), "WS"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("408=Yemen"), "YE"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("409=Mayotte"), "YT"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("410=Serbia Monteneg"), "YU"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("411=South Africa"), "ZA"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("412=Zambia"), "ZM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("413=Demo. Rep Congo"), "ZR"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("414=Zimbabwe"), "ZW"))
            ' Any entry with a non-empty code, this one included, meets the country requirement in
            ' CheckMandatoryFiels.
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("415=Unspecified"), "XX"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("416=Utd.Arab.Emir."), "AE"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("417=Afghanistan"), "AF"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("418=Antigua/Barbads"), "AG"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("419=Anguilla"), "AI"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("420=Albania"), "AL"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("421=Armenia"), "AM"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("422=Dutch Antilles"), "AN"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("423=Angola"), "AO"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("424=Antarctica"), "AQ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("425=Argentina"), "AR"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("426=Samoa,American"), "AS"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("427=Austria"), "AT"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("428=Australia"), "AU"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("429=Aruba"), "AW"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("430=Azerbaijan"), "AZ"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("431=Bosnia-Herz."), "BA"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("432=Barbados"), "BB"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("433=Bangladesh"), "BD"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("434=Belgium"), "BE"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("435=Burkina-Faso"), "BF"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("436=Bulgaria"), "BG"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("437=Bharain"), "BH"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("438=Burundi"), "BI"))
            cboCountry.Items.Add(New cItem(cCustomPIMphony.localizer.GetString("439=Benin"), "BJ"))

            ' Icon and title come from shared application values. Me.Text reads the AppTitle
            ' assigned at the top of the constructor.
            Me.Icon = cCustomPIMphony.AppIcon
            Me.Text = cCustomPIMphony.AppTitle
            ' LocalizeForm runs before lbInform and lbPrivPolicy get their formatted texts. The
            ' texts assigned below are the ones left on screen, whatever LocalizeForm set for
            ' those two labels.
            cCustomPIMphony.localizer.LocalizeForm(CType(Me, Form))

            'get the user request saved in the reg
            oRegisterUser.oReq.LoadFromReg()
            ' This must follow LoadFromReg so the boxes show the saved values. Setting a box to a
            ' different text raises its TextChanged handler, which re-runs CheckMandatoryFiels
            ' while the country list still has no selection.
            LoadInfoToUI()
            ' Selects the list entries whose codes match the saved ones. Selecting a country
            ' raises cboCountry_SelectedIndexChanged, which re-checks the required fields with the
            ' country now known.
            SetComboBox()
            ' The operator name is formatted into the text, and this assignment replaces any
            ' earlier text on lbInform.
            lbInform.Text = cCustomPIMphony.localizer.GetString("117=Stay informed! Get updates about featured products, solutions, services and educational opportunities. Let {0} and its partners provide you with information about other offerings.", cCustomPIMphony.AppOperName)

            ' Only the policy phrase inside the sentence becomes clickable, so its position has to
            ' be found within the final translated text.
            Dim strLink As String
            Dim intpos As Integer
            lbPrivPolicy.LinkArea = New LinkArea() 'clear the link definition
            'Text link
            strLink = cCustomPIMphony.localizer.GetString("123=Privacy policy")
            ' The link phrase is formatted into the sentence, so in a translation it may sit
            ' anywhere, and its position is looked up rather than fixed.
            lbPrivPolicy.Text = cCustomPIMphony.localizer.GetString("120=By submitting this form, you agree that {0} may process your data in the manner as described in our {1}.", cCustomPIMphony.AppOperName, strLink)
            ' IndexOf returns the first occurrence of the phrase. With the English default the
            ' phrase is "Privacy policy", 14 characters, so the link covers those 14 characters
            ' starting where the phrase begins near the end of the sentence.
            intpos = lbPrivPolicy.Text.IndexOf(strLink, 0)
            ' The policy URL is stored as the link's LinkData, and lbPrivPolicy_LinkClicked reads
            ' it back when the user clicks.
            lbPrivPolicy.Links.Add(intpos, strLink.Length, cCustomPIMphony.AppOperURLPolicy)
            'set value in the reg: so that in the next start up we do n't ask for register again
            cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "RegisterUserFirst", "1")
            ' This final check covers loading where no change event fired, for example when every
            ' saved value was empty. Submit then matches the loaded data instead of keeping its
            ' designer state.
            CheckMandatoryFiels()

        Catch ex As Exception
            ' Errors are only traced, and the form still opens with whatever was set up before the
            ' failure.
            cTrace.TraceError(ex, "", "INIT FORM")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the saved text fields and the subscription flag into the controls. Salutation,
    ''' country, sector and size are not handled here; SetComboBox restores them from their codes.
    ''' </summary>
    Private Sub LoadInfoToUI()
        txtFirstName.Text = oRegisterUser.oReq.UsrFirstName
        txtLastName.Text = oRegisterUser.oReq.UsrLastName
        txtjobTitle.Text = oRegisterUser.oReq.UsrJobTitle
        txtUsrEmail.Text = oRegisterUser.oReq.UsrEmail
        ' Only the exact string "Yes" ticks the box. Any other value, including empty, leaves it
        ' unchecked, which matches the "Yes"/"No" that LoadInfoFromUI writes.
        If oRegisterUser.oReq.UsrEmailSubs = "Yes" Then chkEmailSubscrip.Checked = True Else chkEmailSubscrip.Checked = False
        txtUsrPhone.Text = oRegisterUser.oReq.UsrPhone
        txtUsrFax.Text = oRegisterUser.oReq.UsrFax

        txtName.Text = oRegisterUser.oReq.CompanyName
        txtAddr.Text = oRegisterUser.oReq.CompanyAddr
        txtZipcode.Text = oRegisterUser.oReq.CompanyZipCode
        txtCity.Text = oRegisterUser.oReq.CompanyCity
        txtState.Text = oRegisterUser.oReq.CompanyState
        txtCompanyPhone.Text = oRegisterUser.oReq.CompanyPhone
        txtCompanyFax.Text = oRegisterUser.oReq.CompanyFax
    End Sub

    ''' <summary>
    ''' Does the reverse of LoadInfoToUI and also stores the four list codes. Because it reads
    ''' controls, RegisterTask runs it through Me.Invoke on the UI thread instead of calling it from
    ''' the worker thread.
    ''' </summary>
    Private Sub LoadInfoFromUI()
        oRegisterUser.oReq.UsrSalutation = GetSalutation()
        oRegisterUser.oReq.UsrFirstName = txtFirstName.Text
        oRegisterUser.oReq.UsrLastName = txtLastName.Text
        oRegisterUser.oReq.UsrJobTitle = txtjobTitle.Text
        oRegisterUser.oReq.UsrEmail = txtUsrEmail.Text
        ' Stored as "Yes" or "No" so that LoadInfoToUI can restore the checkbox on the next start.
        If chkEmailSubscrip.Checked = True Then oRegisterUser.oReq.UsrEmailSubs = "Yes" Else oRegisterUser.oReq.UsrEmailSubs = "No"
        oRegisterUser.oReq.UsrPhone = txtUsrPhone.Text
        oRegisterUser.oReq.UsrFax = txtUsrFax.Text

        oRegisterUser.oReq.CompanyName = txtName.Text
        oRegisterUser.oReq.CompanyAddr = txtAddr.Text
        oRegisterUser.oReq.CompanyZipCode = txtZipcode.Text
        oRegisterUser.oReq.CompanyCity = txtCity.Text
        oRegisterUser.oReq.CompanyState = txtState.Text
        ' List choices are stored as codes, not display text. A blank or missing selection stores
        ' an empty string.
        oRegisterUser.oReq.CompanyCountry = GetCountryCode()
        oRegisterUser.oReq.CompanyActivitySect = GetActivitySect()
        oRegisterUser.oReq.CompanySize = GetSize()
        oRegisterUser.oReq.CompanyPhone = txtCompanyPhone.Text
        oRegisterUser.oReq.CompanyFax = txtCompanyFax.Text

    End Sub

    ''' <summary>
    ''' Returns the code of the selected salutation. Both no selection and the blank first entry
    ''' give an empty string.
    ''' </summary>
    Private Function GetSalutation() As String
        Dim item As cItem
        item = CType(cboSalutation.SelectedItem, cItem)
        If item Is Nothing Then Return ""
        Return item.Code
    End Function

    ''' <summary>
    ''' Same pattern for company size: returns "" when nothing is chosen, otherwise "1" to "6".
    ''' </summary>
    Private Function GetSize() As String
        Dim item As cItem
        item = CType(cboCompanySize.SelectedItem, cItem)
        If item Is Nothing Then Return ""
        Return item.Code
    End Function

    ''' <summary>
    ''' Same pattern for the activity sector; the blank entry and no selection both give "".
    ''' </summary>
    Private Function GetActivitySect() As String
        Dim item As cItem
        item = CType(cboActSector.SelectedItem, cItem)
        If item Is Nothing Then Return ""
        Return item.Code
    End Function

    ''' <summary>
    ''' Also used by CheckMandatoryFiels, where an empty result keeps Submit disabled.
    ''' </summary>
    Private Function GetCountryCode() As String
        Dim item As cItem
        item = CType(cboCountry.SelectedItem, cItem)
        If item Is Nothing Then Return ""
        Return item.Code
    End Function

    ''' <summary>
    ''' The four lists are independent, so their order here does not matter. Only the country
    ''' selection raises a handler that re-checks the required fields.
    ''' </summary>
    Private Sub SetComboBox()
        'set activity sector code
        SetItemFromCode(cboActSector, oRegisterUser.oReq.CompanyActivitySect)
        'set CompanySize
        SetItemFromCode(cboCompanySize, oRegisterUser.oReq.CompanySize)
        'set salutation
        SetItemFromCode(cboSalutation, oRegisterUser.oReq.UsrSalutation)
        'set country
        SetItemFromCode(cboCountry, oRegisterUser.oReq.CompanyCountry)
    End Sub

    ''' <summary>
    ''' Selects the first item in oCbo whose code equals codeToFind. An empty code, or one with no
    ''' match, leaves the current selection unchanged, so an unknown saved code leaves the list
    ''' blank at start-up. For example, a saved CompanySize of "2" selects the "21-50 employees"
    ''' entry.
    ''' </summary>
    Private Sub SetItemFromCode(ByRef oCbo As ComboBox, ByVal codeToFind As String)
        Dim it As cItem
        'find the code in the list that matches the selected code 
        If Len(codeToFind) > 0 Then
            Dim ie As System.Collections.IEnumerator = oCbo.Items.GetEnumerator
            If Not ie Is Nothing Then
                ' Walks every item in list order until a match is found or the list ends.
                While ie.MoveNext
                    it = CType(ie.Current, cItem)
                    If Not it Is Nothing Then
                        If it.Code = codeToFind Then
                            'it is the one => set the selected index to the index of this item
                            oCbo.SelectedItem = it
                            ' Stops at the first match, so if two items shared a code only the
                            ' earlier one could be selected.
                            Exit While
                        End If
                    End If
                End While
            End If
        End If
    End Sub

    Private Sub cmdSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubmit.Click
        ' The wait cursor is reset on the UI thread, at the request of RegisterTask when it finishes.
        Me.Cursor = Cursors.WaitCursor
        ' Runs registration off the UI thread so the form keeps responding. A click while a task
        ' is still running starts no second task.
        StartRegisterTask()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closes without copying or saving anything from the form. The registry flag set in the
        ' constructor is already written by this point.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the URL that the constructor attached to the policy phrase as LinkData.
    ''' </summary>
    Private Sub lbPrivPolicy_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbPrivPolicy.LinkClicked
        Dim url As String

        ' Marks the clicked link as visited, so the label draws it in its visited colour.
        lbPrivPolicy.Links(lbPrivPolicy.Links.IndexOf(e.Link)).Visited = True
        url = CType(e.Link.LinkData, String)
        ' In VB, comparing a string with Nothing treats Nothing as empty, so both a missing and an
        ' empty URL are skipped. Only values that begin with "http" are passed on.
        If Not Nothing = url AndAlso url.StartsWith("http") Then
            ' Process.Start hands the URL to the system's default handler for that scheme, usually
            ' the web browser.
            System.Diagnostics.Process.Start(url)
        End If
    End Sub

#Region "Register task"
    ''' <summary>
    ''' Runs on thRegisterTask. When cReq.Init is False, it copies the form into oReq on the UI
    ''' thread, saves the request to the registry and calls RegisterUser; on success it shows a
    ''' confirmation and closes the form. In every case it then resets the cursor if the form still
    ''' exists.
    ''' </summary>
    Private Sub RegisterTask()

        If False = cReq.Init Then
            'register the user
            Me.Invoke(New MethodInvoker(AddressOf LoadInfoFromUI))
            ' Saved before the registration call, so the entered details are reloaded on the next
            ' start even if RegisterUser returns False.
            oRegisterUser.oReq.SaveAllInReg()
            If True = oRegisterUser.RegisterUser() Then
                ' Shown from the worker thread with no owner window. The form stays open until the
                ' user dismisses this box, because Close is only invoked afterwards.
                MessageBox.Show(cCustomPIMphony.localizer.GetString("1041=Registration operation completed successfully"), cCustomPIMphony.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' When registration fails this step is skipped, and the form stays open with its
                ' data still entered, ready for another Submit.
                Me.Invoke(New MethodInvoker(AddressOf Me.Close))
            End If
        End If
        ' After a successful Close the form may already be disposed, and invoking on it would
        ' fail. The cursor reset is therefore marshalled only while the form and its window handle
        ' still exist.
        If Not Me.IsDisposed AndAlso Me.IsHandleCreated Then
            Me.Invoke(New MethodInvoker(AddressOf ResetCursor))
        End If
    End Sub

    ''' <summary>
    ''' Called only through Me.Invoke from RegisterTask, so it runs on the UI thread that owns the
    ''' cursor.
    ''' </summary>
    Private Sub ResetCursor()
        Me.Cursor = Cursors.Default
    End Sub

    ' User started NEW register by step click
    Public Sub StartRegisterTask()
        ' A new thread is created when there is none yet or the previous one has ended. A thread
        ' that is still running is kept, and the check below then starts nothing.
        If thRegisterTask Is Nothing Then
            thRegisterTask = New Thread(AddressOf RegisterTask)
        ElseIf thRegisterTask.IsAlive = False Then
            thRegisterTask = New Thread(AddressOf RegisterTask)
        End If

        If False = thRegisterTask.IsAlive Then
            ' As a background thread, it does not keep the process alive if the application exits
            ' during registration.
            thRegisterTask.IsBackground = True
            thRegisterTask.Name = "Register Task"
            ' Runs at the lowest priority, and the trace line records each start.
            thRegisterTask.Priority = ThreadPriority.Lowest
            cTrace.TraceInfo("Start Register Task")
            ' Start returns immediately, so the click handler finishes while RegisterTask runs on
            ' its own.
            thRegisterTask.Start()
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Enables Submit only when company name, address, zip code, city, company phone and country
    ''' are all non-empty. State, faxes, sector, size, salutation and all personal fields are
    ''' optional, and text of only spaces counts as filled. VB's And evaluates every operand, so
    ''' GetCountryCode runs on each check.
    ''' </summary>
    Private Sub CheckMandatoryFiels()
        If (txtName.Text <> "") And (txtAddr.Text <> "") And (txtZipcode.Text <> "") And _
        (txtCity.Text <> "") And (txtCompanyPhone.Text <> "") And (GetCountryCode() <> "") Then
            cmdSubmit.Enabled = True
        Else
            cmdSubmit.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each required text box and the country list re-run the check whenever they change, so
    ''' Submit's state always matches the six required fields.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        CheckMandatoryFiels()
    End Sub

    Private Sub txtAddr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddr.TextChanged
        CheckMandatoryFiels()
    End Sub

    Private Sub txtZipcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZipcode.TextChanged
        CheckMandatoryFiels()
    End Sub

    Private Sub txtCity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCity.TextChanged
        CheckMandatoryFiels()
    End Sub

    Private Sub txtCompanyPhone_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCompanyPhone.TextChanged
        CheckMandatoryFiels()
    End Sub

    Private Sub cboCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCountry.SelectedIndexChanged
        CheckMandatoryFiels()
    End Sub

End Class
