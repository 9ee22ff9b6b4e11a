/*
 * A synchronous WCF client that sends a server name to the helper service and returns the string
 * it replies with; DomainServiceFault here is its own class, mapped to the same contract name and
 * namespace as the same-named classes in the other login namespaces.
 */
namespace ERP.Login.AuthenticationHelper {
    using System.Runtime.Serialization;
    using System;
    
    
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public partial class AuthenticationHelperServicesoapClient : global::System.ServiceModel.ClientBase<AuthenticationHelperServicesoap> {
        
        public AuthenticationHelperServicesoapClient(string endpointConfigurationName, global::System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public string GetSystemInfo(string serverName) {
            // Blocks until the reply arrives or the binding's timeout expires; the string is
            // returned unchanged.
            return base.Channel.GetSystemInfo(serverName);
        }
    }
    
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [global::System.Runtime.Serialization.DataContractAttribute(Name="DomainServiceFault", Namespace="DomainServices")]
    public partial class DomainServiceFault {
        
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ErrorMessage { get; set; }
    }
}
