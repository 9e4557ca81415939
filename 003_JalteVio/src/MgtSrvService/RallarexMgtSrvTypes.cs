namespace JalteVio.MgtSrvService {
    using System.Diagnostics;
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class Session : System.Web.Services.Protocols.SoapHeader {
        
        /// <remarks/>
        public string SessionId;
        
        /// <remarks/>
        public string SessionKind;
        
        /// <remarks/>
        public bool SessionConsultationMode;
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum RallarexTerminalType {

        /// <remarks/>
        NO_TERMINAL = 0,

        /// <remarks/>
        MODULAR8 = 1,

        /// <remarks/>
        MODULAR644 = 2,

        /// <remarks/>
        MODULAR1220 = 3,

        /// <remarks/>
        MODULAR1230 = 4,

        /// <remarks/>
        MODULAR1230G2 = 5,

        /// <remarks/>
        MODULAR1230G3 = 6,

        /// <remarks/>
        MODULAR31IP = 7,

        /// <remarks/>
        MODULAR3144 = 8,

        /// <remarks/>
        OMNIPHONE11 = 9,

        /// <remarks/>
        OMNIPHONE20 = 10,

        /// <remarks/>
        OMNIPHONE30 = 11,

        /// <remarks/>
        OMNIPHONE4019 = 12,

        /// <remarks/>
        OMNIPHONE4050 = 13,

        /// <remarks/>
        OMNIPHONE4035G2 = 14,

        /// <remarks/>
        OMNIPHONE4055G2 = 15,

        /// <remarks/>
        OMNIPHONE4059 = 16,

        /// <remarks/>
        OMNIPHONE4068 = 17,

        /// <remarks/>
        OMNIPHONE8059 = 18,

        /// <remarks/>
        OMNIPHONE8068 = 19,

        /// <remarks/>
        DECT4135 = 20,

        /// <remarks/>
        DECT4175 = 21,

        /// <remarks/>
        WIFI8118 = 22,

        /// <remarks/>
        MOBILE = 23,

        /// <remarks/>
        FAX = 24,

        /// <remarks/>
        ACD = 25,

        /// <remarks/>
        ANALYZER_ISDN = 26,

        /// <remarks/>
        MODULAR4019 = 27,

        /// <remarks/>
        MODULAR4059 = 28,

        /// <remarks/>
        MODULAR4068 = 29,

        /// <remarks/>
        MODULAR8059 = 30,

        /// <remarks/>
        MODULAR8068 = 31,

        /// <remarks/>
        USB_CTI = 32,

        /// <remarks/>
        LOGO_CTI = 33,

        /// <remarks/>
        BRIDGE_ON_ANALOG = 34,

        /// <remarks/>
        ANALOG = 35,

        /// <remarks/>
        NETWORK_LINK = 36,

        /// <remarks/>
        OMNIPHONE4035 = 37,

        /// <remarks/>
        OMNIPHONE4055 = 38,

        /// <remarks/>
        IP_TERMINAL_NODE = 39,

        /// <remarks/>
        IP_TERMINAL_CLIENT = 40,

        /// <remarks/>
        IP_TERMINAL_MGR = 41,

        /// <remarks/>
        SEARCH_KEY = 42,

        /// <remarks/>
        NICE_RECORDER = 43,

        /// <remarks/>
        PROG_KEY = 44,

        /// <remarks/>
        NO_OTHER_TERMINAL = 255,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum RallarexTerminalConfiguration {

        /// <remarks/>
        NONE = 0,

        /// <remarks/>
        STANDARD = 1,

        /// <remarks/>
        PASS_OVER = 2,

        /// <remarks/>
        SYN = 3,

        /// <remarks/>
        ACD = 4,

        /// <remarks/>
        OTHER = 5,
    }
    
    /// <summary>
    /// Enumère les modes d’abonnement SDA possible.
    /// </summary>
    /// <seealso cref="RallarexIndividualRepertoryElementcs"/>
    /// <seealso cref="RallarexIndividualRepertoryElement"/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum IndividualRepertoryElementState {

        /// <summary>
        /// Position non chargée dans la base de donnnée SDA.
        /// </summary>
        REY_STATE_NOT_FILLED = 0,
        
        /// <summary>
        /// Position chargée dans la base de donnnée SDA.
        /// </summary>
        REY_STATE_FILLED = 1,
    }
    
    /// <summary>
    /// Enumère les types de renvoi possible.
    /// </summary>
    /// <see cref="Hunt"/><seealso cref="ManageCallForward"/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum CallForwardKind {

        /// <summary>
        /// N’est pas utiliser dans ce webservices.
        /// </summary>
        CF_NOT_USED = 0,
        
        /// <summary>
        /// Renvoi des communications arrivant sur une position appelée inconditionnellement.
        /// </summary>
        CF_UNCONDITIONAL = 1,
        
        /// <summary>
        /// Renvoi des communications arrivant sur une position appelée en cas de non-réponse à l’appel.
        /// </summary>
        CF_NO_REPLY = 2,
        
        /// <summary>
        /// Renvoi des communications arrivant sur une position appelée en cas de poste occupé.
        /// </summary>
        CF_BUSY = 3,
        
        /// <summary>
        /// Renvoi des communications arrivant sur une position appelée en cas de non-réponse et de poste occupé.
        /// </summary>
        CF_BUSY_NO_REPLY = 4,

        /// <summary>
        /// Renvoi des communications arrivant sur une position appelée en cas de poste occupé, de ligne occupée, d’indisponibilité des ressources et de temporisation sur un poste libre.
        /// </summary>
        CF_NOT_AVAILABLE = 5,
    }
    
    /// <summary>
    /// Structure contenant des informations sur un utilisateur appelé en configurant un renvoi d’appel (ACTION par le webservices).
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class ManagedCallForward {
        
        /// <summary>
        /// Type de renvoi en cours.
        /// </summary>
        /// <see cref="CallForwardKind?selector=T:AlcatelIE.SessionManager.Data.CallForwardKind"/>
        public CallForwardKind CurrentForwardKind;
        
        /// <summary>
        /// Renvoi activé.
        /// </summary>
        public bool Activated;
        
        /// <summary>
        /// Numéro interne du poste (EDN) configuré pour recevoir les renvois d’appel
        /// </summary>
        public string DestinationEDN;
        
        /// <summary>
        /// Numéro ou chemin SDA configuré pour recevoir les renvois d’appel
        /// </summary>
        public string Destinationprefixnumber;
        
        /// <summary>
        /// Numéro externe configuré pour recevoir les renvois d’appel
        /// </summary>
        public string DestinationExternalNumber;
    }
    
    /// <summary>
    /// Liste des statuts possibles en réponse aux appels des webservices
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum Status {

        /// <summary>
        /// Opération réussie.
        /// </summary>
        OK = 0,
        
        /// <summary>
        /// Opération échouée car le SDA ou l'EDN ne correspond pas à une position téléphonique.
        /// </summary>
        INVALID = 1,
        
        /// <summary>
        /// Opération échouée car le SDA ou l'EDN correspond à une position téléphonique appelée déconnectée.
        /// </summary>
        DISCONNECTED = 2,
        
        /// <summary>
        /// Opération échouée car le SDA ou l'EDN correspond à une maquette.
        /// </summary>
        DUMMY = 3,
        
        /// <summary>
        /// Opération échouée car le SDA ou l'EDN est une position téléphonique non identifiée.
        /// </summary>
        UNKNOWN = 4,
        
        /// <summary>
        /// Opération échouée car la fonction concerné par le traitement est désactivée sur le central.
        /// </summary>
        DISABLED = 5,
        
        /// <summary>
        /// Opération échouée car la position téléphonique est déjà initialisée.
        /// </summary>
        NOT_FREE = 6,
        
        /// <summary>
        /// Opération échouée car le renvoi n’est pas autorisé depuis le SDA ou l'EDN.
        /// </summary>
        NOT_AUTHORIZED = 7,
        
        /// <summary>
        /// Opération échouée car le renvoi est refusé car vers une position interne.
        /// </summary>
        REFUSED_INTERNAL_FORWARD_NO_AUTHORIZED = 8,
        
        /// <summary>
        /// Opération échouée car le renvoi est refusé car vers une position  externe.
        /// </summary>
        REFUSED_EXTERNAL_FORWARD_NO_AUTHORIZED = 9,
        
        /// <summary>
        /// Opération échouée car le mode manager n’est plus manager de la position recherchée (retour automatique au mode standard).
        /// </summary>
        NO_LONGER_MANAGEUR = 10,
        
        /// <summary>
        /// Opération échouée car l’automate est occupé.
        /// </summary>
        BUSY = 11,
        
        /// <summary>
        /// Code d'erreur indiquant un problème de bloquage de l'EDN.
        /// </summary>
        LOCKING_FAILED = 12,
        
        /// <summary>
        /// Code d'erreur lorsque le manager est déjà connecté en CTI
        /// </summary>
        CSTA_ALREADY_CONNECTED = 13,
        
        /// <summary>
        /// Code d'erreur lorsque l'AvST est saturé
        /// </summary>
        AVST_FULL = 14,

        UnknowSessionOrSessionClosed = 15,

        EmptyResult = 16,

        ServerError = 17,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum RallarexMailBoxState {

        /// <remarks/>
        MB_STATE_NOT_ACTIVATED = 0,

        /// <remarks/>
        MB_STATE_NEW = 1,

        /// <remarks/>
        MB_STATE_READ = 2,

        /// <remarks/>
        MB_STATE_SENT = 3,

        /// <remarks/>
        MB_STATE_URGENT = 4,

        /// <remarks/>
        MB_STATE_AUTO_REPEAT_NEW = 5,

        /// <remarks/>
        MB_STATE_AUTO_REPEAT_READ = 6,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum MailBoxType {

        /// <remarks/>
        MAILBOX_VLM_TYPE = 0,

        /// <remarks/>
        MAILBOX_BVM_TYPE = 1,

        /// <remarks/>
        MAILBOX_VLMPJ_TYPE = 2,

        /// <remarks/>
        MAILBOX_VLR_TYPE = 3,

        /// <remarks/>
        MAILBOX_EOL_ERROR = 4,

        /// <remarks/>
        MAILBOX_FAX_TYPE = 5,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum RallarexSystemType {

        /// <remarks/>
        LAWSUIT = 0,

        /// <remarks/>
        MISTRAL4 = 1,

        /// <remarks/>
        MISTRAL8 = 2,

        /// <remarks/>
        MISTRAL32 = 3,

        /// <remarks/>
        MISTRAL16_ISDN = 4,

        /// <remarks/>
        MISTRAL4_INSIDE_UA = 5,

        /// <remarks/>
        MISTRAL16 = 6,

        /// <remarks/>
        MISTRAL7 = 7,

        /// <remarks/>
        MISTRAL10 = 8,

        /// <remarks/>
        OMNITRAVEL = 9,

        /// <remarks/>
        MERCURY_LITE = 10,

        /// <remarks/>
        MANAGER = 11,

        /// <remarks/>
        OMNIEXACTO = 12,

        /// <remarks/>
        OMNIPCX_4400 = 13,

        /// <remarks/>
        OMNIPCX_4400_IDT = 14,

        /// <remarks/>
        OMNIPCX_4400_IDL = 15,

        /// <remarks/>
        OMNIPCX_4400_IPK = 16,

        /// <remarks/>
        OMNIPCX_4400_BRD = 17,

        /// <remarks/>
        OMNIPCX_4400_MA = 18,

        /// <remarks/>
        OMNIPCX_4400_GA = 19,

        /// <remarks/>
        OMNIPCX_4400_S52 = 20,

        /// <remarks/>
        OMNIPCX_4400_IS52 = 21,

        /// <remarks/>
        OMNIPCX_4400_US52 = 22,

        /// <remarks/>
        OMNIPCX_4400_4MIC = 23,

        /// <remarks/>
        OMNIPCX_4500_IPL = 24,

        /// <remarks/>
        OMNIPCX_4400_IPE = 25,

        /// <remarks/>
        OMNIPCX_4400_IMEGA = 26,

        /// <remarks/>
        OMNIPCX_4400_IPHOST = 27,

        /// <remarks/>
        OMNIPCX_4400_SS52 = 28,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum RallarexPersonnalAssistantState {

        /// <remarks/>
        ACTIVATED = 0,

        /// <remarks/>
        ACTIVATION_ERROR = 1,

        /// <remarks/>
        CAS_REVIEW = 2,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum RallarexCollectiveSpeedDialState {

        /// <remarks/>
        CSD_STATE_EMPTY = 0,

        /// <remarks/>
        CSD_STATE_FILLED = 1,

        /// <remarks/>
        CSD_STATE_UPDATED = 2,

        /// <remarks/>
        CSD_STATE_DELETED = 3,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public enum RallarexPhoneBookState {

        /// <remarks/>
        PB_STATE_EMPTY = 0,

        /// <remarks/>
        PB_STATE_FILLED = 1,

        /// <remarks/>
        PB_STATE_OBSOLETE = 2,

        /// <remarks/>
        PB_STATE_GLOBAL = 3,
    }
    
    /// <summary>
    /// Structure décrivant l’ensemble des données d’un affichage public (Paging Zone).
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexPagingZone {
        
        /// <summary>
        /// Numéro de zone d’affichage Mask.
        /// </summary>
        public int ExternalNumber;
        
        /// <summary>
        /// Etat
        /// </summary>
        public int Status;
        
        /// <summary>
        /// Origine de la mise en zone d’affichage
        /// </summary>
        public int Origin;
        
        /// <summary>
        /// Identification de l’abonné qui est à l’origine de la mise en zone d’affichage.
        /// </summary>
        public int OriginExternalNumber;
        
        /// <summary>
        /// Libellé décrivant la zone d’affichage.
        /// </summary>
        public string Label;
        
        /// <remarks/>
        public bool Collective;
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexPagingZoneCollection {
        
        /// <remarks/>
        private RallarexPagingZone[] pagingZonesField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute(IsNullable=false)]
        public RallarexPagingZone[] PagingZones {
            get {
                return this.pagingZonesField;
            }
            set {
                this.pagingZonesField = value;
            }
        }
    }
    
    /// <summary>
    /// Structure décrivant l’ensemble des données d’un utilisateur.
    /// </summary>
    /// <seealso cref="RallarexIndividualRepertoryFeature"/>
    /// <seealso cref="RallarexMailBox"/>
    /// <seealso cref="RallarexUserLineDescription"/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexIndividualRepertoryElement {
        
        /// <summary>
        /// Numéro de position interne
        /// </summary>
        /// <see cref="RallarexUserLineDescription?selector=F:AlcatelIE.SessionManager.Data.Guest.Line.RallarexUserLineDescription.EDN"/>
        public string EDN;
        
        /// <summary>
        /// Longueur du SDA Alcatel pour une communication entre 2 parties contenues sur le même site.
        /// </summary>
        public int SdaLength;
        
        /// <summary>
        /// Numéro du poste (SDA)
        /// </summary>
        public string Sda;
        
        /// <summary>
        /// Chemin utilisé pour atteindre le poste
        /// </summary>
        public string Path;
        
        /// <summary>
        /// Nom du poste
        /// </summary>
        public string Name;
        
        /// <summary>
        /// Liste des informations disponible sur la boîte vocale.
        /// </summary>
        public RallarexIndividualRepertoryFeature Mail;
        
        /// <summary>
        /// Chemin rentré en touche programmable.
        /// </summary>
        public string FeatureName;
        
        /// <summary>
        /// Type de position téléphonique sur l’utilisateur.
        /// </summary>
        /// <seealso cref="RallarexUserLineDescription?selector=F:AlcatelIE.SessionManager.Data.Guest.Line.RallarexUserLineDescription.Configuration"/>
        public RallarexTerminalType TeType;
        
        /// <summary>
        /// Permet de connaître le profil de la position.
        /// </summary>
        /// <see cref="RallarexUserLineDescription?selector=F:AlcatelIE.SessionManager.Data.Guest.Line.RallarexUserLineDescription.Profile"/>
        public RallarexTerminalConfiguration profile;
        
        /// <summary>
        /// Configuration des options applicatives pour une position téléphonique.
        /// </summary>
        public RallarexIndividualRepertoryConfiguration Configuration;
        
        /// <summary>
        /// Position à renouveler par WebRouter
        /// </summary>
        public bool Updated;
        
        /// <summary>
        /// Etat du SDA.
        /// </summary>
        /// <seealso cref="AlcatelIE.SessionManager.Data.Guest.SDA.IndividualRepertoryElementState"/>
        public IndividualRepertoryElementState State;
        
        /// <summary>
        /// Identifie la structure dans laquelle l'entrée se trouve (hors service ou active).
        /// </summary>
        /// <see cref="RallarexIndividualRepertoryState"/>
        public RallarexIndividualRepertoryState ListeCourante;

        /// <summary>
        /// Identifie le porteur initial de l'EDN de l'entrée del'annuaire individuel
        /// </summary>
        public string OwnerEdn;
    }
    
    /// <summary>
    /// Provides information on the various operations that can be activated/deactivated on the subscriber
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexIndividualRepertoryConfiguration {
        
        /// <summary>
        /// Indicates if the "Secret line" service is activated on the subscriber.
        /// </summary>
        public bool HideLine;
        
        /// <summary>
        /// Indicates if the "General do not disturb" service is activated on the subscriber.
        /// </summary>
        public bool GeneralDodDisturb;
        
        /// <summary>
        /// Indicates if external fowarding is authorized to an external number created/declared by the PABX.
        /// </summary>
        public bool ExternalDiversionAuthorized;
        
        /// <summary>
        /// Indicates if external fowarding is authorized to a line internal number.
        /// </summary>
        public bool InternalDiversionAuthorized;
        
        /// <summary>
        /// Indicates if external fowarding is authorized to a dialable number created by user.
        /// </summary>
        public bool AllExternalDiversionAuthorized;
        
        /// <summary>
        /// Indicates if the  do not fowarding to busy an internal line answering an external incoming call.
        /// </summary>
        public bool ExternalLineBusyCallBackOnDiversionAuthorized;
        
        /// <summary>
        /// Indicates if the "No Call" service is activated on the subscriber.
        /// </summary>
        public bool NoCall;
        
        /// <summary>
        /// Indicates if a flux IPHost is for an application (true) or alized for a hardware peripheral (false).
        /// </summary>
        public bool IPHostApplicationFlux;
        
        /// <summary>
        /// Indicatesif the incoming calls from this hardware peripheral are managed in accordance with the mixed mode (voice and fax). Ignored if "GeneralDodDisturb" = "false").
        /// </summary>
        public bool IPHostCompatible;
    }
    
    /// <summary>
    /// Liste contenant les services disponibles des boites vocales.
    /// </summary>
    /// <seealso cref="RallarexIndividualRepertoryElement"/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class RallarexIndividualRepertoryFeature {
        
        /// <summary>
        /// Message d’absence sur boîte vocale.
        /// </summary>
        /// <see cref="RallarexIndividualRepertoryElement?selector=F:AlcatelIE.SessionManager.Data.Guest.Sda.RallarexIndividualRepertoryElement.Mail?text=MailBoxState?id=RallarexIndividualRepertoryElement.MailBoxState"/>
        public bool Ram;
        
        /// <summary>
        /// Enregistrement d’un mail en ligne.
        /// </summary>
        /// <see cref="RallarexIndividualRepertoryElement?selector=F:AlcatelIE.SessionManager.Data.Guest.Sda.RallarexIndividualRepertoryElement.Mail?text=MailBoxState?id=RallarexIndividualRepertoryElement.MailBoxState"/>
        public bool MesEn;
        
        /// <summary>
        /// Mails récupérés et détruits sur une boîte vocale.
        /// </summary>
        /// <see cref="RallarexIndividualRepertoryElement?selector=F:AlcatelIE.SessionManager.Data.Guest.Sda.RallarexIndividualRepertoryElement.Mail?text=MailBoxState?id=RallarexIndividualRepertoryElement.MailBoxState"/>
        public bool RecupDest;
        
        /// <summary>
        /// Possibilité de transférer un message.
        /// </summary>
        /// <see cref="RallarexIndividualRepertoryElement?selector=F:AlcatelIE.SessionManager.Data.Guest.Sda.RallarexIndividualRepertoryElement.Mail?text=MailBoxState?id=RallarexIndividualRepertoryElement.MailBoxState"/>
        public bool Foward;
    }
    
    /// <summary>
    /// Structure regroupant l’ensemble des informations de l’adresse.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.alcatel.com/OmniPCXOffice/")]
    public partial class IPHostServices {
        
        /// <summary>
        /// Activation de l’adresse IP virtuelle pour les liens passerelles sur les communications M800.
        /// </summary>
        public bool TelephonyGateway;
        
        /// <summary>
        /// Activation de l’adresse IP virtuelle pour les applications mettant en œuvre le protocole TAPI.
        /// </summary>
        public bool Tapi;
        
        /// <summary>
        /// Activation de l’adresse IP virtuelle pour les applications mettant en œuvre le protocole ETSI 101106.
        /// </summary>
        public bool Etsi101106;
        
        /// <summary>
        /// Activation de l’adresse IP virtuelle pour les liens passerelles sur les communications H.323.
        /// </summary>
        public bool H323Gateway;
        
        /// <summary>
        /// Activation de l’adresse IP virtuelle pour les applications mettant en œuvre le protocole CSTA Phase I.
        /// </summary>
        public bool CstaPhase1;
        
        /// <summary>
        /// Activation de l’adresse IP virtuelle pour les applications mettant en œuvre le protocole CSTA Phase III
        /// </summary>
        public bool CstaPhase3;
    }
}
