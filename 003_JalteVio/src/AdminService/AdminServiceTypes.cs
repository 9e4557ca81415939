// The admin proxy's data types that XmlAdminService.cs lacks: the status types in the form of the
// XmlOxo v1 ones (005_GallaRen OxoServiceOXO400), the rest written from the operations that carry
// them (only loginAdmin and logoutAdmin have callers); plus the generated EventArgs and delegates.
namespace JalteVio.AdminService {

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public class Status {

        private int codeField;

        private string labelField;
        
        public int code {
            get {
                return this.codeField;
            }
            set {
                this.codeField = value;
            }
        }
        
        public string label {
            get {
                return this.labelField;
            }
            set {
                this.labelField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public class RejectedLine {
        
        private string dirNumberField;

        private string licenseField;
        
        public string dirNumber {
            get {
                return this.dirNumberField;
            }
            set {
                this.dirNumberField = value;
            }
        }
        
        public string license {
            get {
                return this.licenseField;
            }
            set {
                this.licenseField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public class AdminStatus {
        
        private Status statusField;

        private RejectedLine[] contentField;
        
        public Status status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public RejectedLine[] content {
            get {
                return this.contentField;
            }
            set {
                this.contentField = value;
            }
        }
    }

    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public partial class RallarexLogonAdminResult {
        public RallarexStatus status { get; set; }
        public string sessionId { get; set; }
    }

    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public partial class User {
        public string loginName { get; set; }
        public string password { get; set; }
        public string name { get; set; }
        public string firstName { get; set; }
        public Line[] lines { get; set; }
    }

    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public partial class Line {
        public string dirNumber { get; set; }
        public string setType { get; set; }
    }

    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public partial class UsersResult {
        public RallarexStatus status { get; set; }
        public int total { get; set; }
        public User[] users { get; set; }
    }

    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public partial class GetUsersInvoke {
        public string sessionId { get; set; }
        public int index { get; set; }
        public int nbItems { get; set; }
    }

    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public partial class GetUserByNumberInvoke {
        public string sessionId { get; set; }
        public string number { get; set; }
    }

    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public partial class SetUsersInvoke {
        public string sessionId { get; set; }
        public User[] users { get; set; }
    }

    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://xmlapi.alcatel.com/admin/types")]
    public partial class DeleteUsersInvoke {
        public string sessionId { get; set; }
        public string[] loginNames { get; set; }
    }

    public partial class deleteUsersCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal deleteUsersCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public AdminStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((AdminStatus)(this.results[0]));
            }
        }
    }

    public partial class getLineCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal getLineCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public PbxLinesResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((PbxLinesResult)(this.results[0]));
            }
        }
    }

    public partial class getPbxLinesCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal getPbxLinesCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public PbxLinesResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((PbxLinesResult)(this.results[0]));
            }
        }
    }

    public partial class getUserByNumberCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal getUserByNumberCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public UsersResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((UsersResult)(this.results[0]));
            }
        }
    }

    public partial class getUsersCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal getUsersCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public UsersResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((UsersResult)(this.results[0]));
            }
        }
    }

    public partial class loginAdminCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal loginAdminCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexLogonAdminResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexLogonAdminResult)(this.results[0]));
            }
        }
    }

    public partial class logoutAdminCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal logoutAdminCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public RallarexStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((RallarexStatus)(this.results[0]));
            }
        }
    }

    public partial class setUsersCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal setUsersCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) {
            this.results = results;
        }
        public AdminStatus Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((AdminStatus)(this.results[0]));
            }
        }
    }

    public delegate void deleteUsersCompletedEventHandler(object sender, deleteUsersCompletedEventArgs e);
    public delegate void getLineCompletedEventHandler(object sender, getLineCompletedEventArgs e);
    public delegate void getPbxLinesCompletedEventHandler(object sender, getPbxLinesCompletedEventArgs e);
    public delegate void getUserByNumberCompletedEventHandler(object sender, getUserByNumberCompletedEventArgs e);
    public delegate void getUsersCompletedEventHandler(object sender, getUsersCompletedEventArgs e);
    public delegate void loginAdminCompletedEventHandler(object sender, loginAdminCompletedEventArgs e);
    public delegate void logoutAdminCompletedEventHandler(object sender, logoutAdminCompletedEventArgs e);
    public delegate void setUsersCompletedEventHandler(object sender, setUsersCompletedEventArgs e);
}
