/*
 * Client-side proxy and data contracts for a SOAP web service, where each class here is turned
 * into XML by the .NET XML serializer. Login sends a ControllerObject with its nested project and
 * preference configuration, plus two code strings, and gets back a SessionKey. Logout sends no
 * body arguments and carries only the AuthSoapHeaderValue header. Login never fills that header
 * itself, so the caller must copy the returned key into it before calling Logout. Element names on
 * the wire come from the field names, so renaming any field changes the messages.
 */
namespace Controller.WebControlService {
    #pragma warning disable 1591
    
    /// <summary>
    /// The web service's client proxy. Login returns the session key; the calls after it carry
    /// the key in the AuthSoapHeader.
    /// </summary>
    [System.Web.Services.WebServiceBindingAttribute(Name="WebControlServiceSoap", Namespace="http://tempuri.org/")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(MarshalByRefObject))]
    public class WebControlService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// The SoapHeader attribute on Logout names this field, so the framework reads it at call
        /// time and writes it as that request's header.
        /// </summary>
        public AuthSoapHeader AuthSoapHeaderValue;
        
        /// <summary>
        /// Only the endpoint is set here; timeouts, credentials and other protocol settings keep
        /// the SoapHttpClientProtocol defaults.
        /// </summary>
        public WebControlService(string url) {
            this.Url = url;
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Login", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public SessionKey Login(ControllerObject controller, string softwareCode, string hardwareCode) {
            // Invoke serializes the arguments in this order as children of the wrapped Login
            // request element, and returns the deserialized response parts.
            object[] results = this.Invoke("Login", new object[] {
                        controller,
                        softwareCode,
                        hardwareCode});
            // The single return part is the serialized SessionKey.
            return ((SessionKey)(results[0]));
        }
        
        [System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Logout", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void Logout() {
            // The empty argument array matches Logout's empty request body, so the session is
            // identified only through the header.
            this.Invoke("Logout", new object[0]);
        }
    }
    
    /// <summary>
    /// The serializer writes an instance of this class into the SOAP header block instead of the
    /// body.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://tempuri.org/", IsNullable=false)]
    public class AuthSoapHeader : System.Web.Services.Protocols.SoapHeader {
        
        public string Key;
        
        public int OperationFlag;
        
        public string Msg;
    }
    
    /// <summary>
    /// Inside this namespace this abstract class hides System.MarshalByRefObject. The XmlInclude
    /// attributes let the serializer write and read both derived classes wherever this base type
    /// appears.
    /// </summary>
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ControllerProject))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ControllerObject))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public abstract class MarshalByRefObject {
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class ControllerProject : MarshalByRefObject {
        
        /// <summary>
        /// Nesting runs ControllerObject.Project to ControllerProject, then UserConfig to
        /// UserPreferenceConfig, and on to the panel and signal-view configs. Login serializes all
        /// of it.
        /// </summary>
        public UserPreferenceConfig UserConfig;
        
        public int ProjectType;
        
        public string[] AllSignalNames;
        
        public string[] RequestedSignals;
        
        public int ChannelID;
        
        /// <summary>
        /// Because the elements are typed as object, each one is written with an explicit XML type
        /// so it can be read back.
        /// </summary>
        public object[] RequestedStatus;
        
        public int[] IntStatus;
        
        public float[] FloatStatus;
        
        public string[] ChanUnits;
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class UserPreferenceConfig {
        
        public int Version;
        
        public string HardwareType;
        
        public int HardwareSN;
        
        public int SoftwareType;
        
        public int ProjectType;
        
        public CustomControlPanelConfig ControlPanelConfig;
        
        public SignalViewSetupConfig SignalViewSetupConfig;
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class CustomControlPanelConfig {
        
        public ControlPanelConfigStatusItem[] StatusItems;
        
        public ControlPanelConfigCommandItem[] CommandItems;
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class ControlPanelConfigStatusItem {
        
        public string Name;
        
        public int BackColor;
        
        public int ValueType;
        
        public int ChannelID;
        
        public int Index;
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class ControlPanelConfigCommandItem {
        
        public string Name;
        
        public int Type;
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class SignalViewSetupConfig {
        
        public string[] SignalNames;
        
        public int DisplayFormat;
        
        public float ScaleX;
        
        public float ScaleY;
    }
    
    /// <summary>
    /// Login takes this type as its first argument, and it is one of the two types registered on
    /// the shared base class.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class ControllerObject : MarshalByRefObject {
        
        public string FullControlSessionUserKey;
        
        public string SoftwareType;
        
        public int SoftwareVersion;
        
        public int[] AllValidProjectTypes;
        
        public ControllerProject Project;
        
        public int PortNum;
        
        public string AccessPassword;
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class SessionKey {
        
        public bool IsAuthenticated;
        
        public string Key;
        
        public System.DateTime ExpirationDateTime;
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class SessionObject {
        
        public bool CanFullControl;
        
        public string UserName;
        
        public string UserHostAddress;
        
        /// <summary>
        /// The element name on the wire is taken from this field name exactly as spelled, so it
        /// must stay as it is to match the service.
        /// </summary>
        public string ContollerKey;
    }
}

#pragma warning restore 1591
