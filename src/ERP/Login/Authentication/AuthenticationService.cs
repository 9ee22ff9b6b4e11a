/*
 * Carries one sign-in call over WCF: AuthenticationServicesoapClient forwards Login through the
 * channel that ClientBase builds from a named endpoint configuration and an address. The service
 * answers with a QueryResultOfEtiUser whose RootResults hold EtiUser records. A fault the service
 * declares arrives as a FaultException<DomainServiceFault> carrying its ErrorMessage. The
 * attributes, not the CLR names, fix the SOAP actions, XML element names and namespaces, so these
 * must stay equal to the service's for messages to be matched and read.
 */
namespace ERP.Login.Authentication {
    using System.Runtime.Serialization;
    using System;
    
    
    /// <summary>
    /// AuthenticationServicesoap
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [global::System.ServiceModel.ServiceContractAttribute(ConfigurationName="Authentication.AuthenticationServicesoap")]
    public interface AuthenticationServicesoap {
        
        /// <summary>
        /// WCF routes the request and matches the reply by these action URIs, so they must equal
        /// the ones the service publishes; with a different action the service cannot dispatch the
        /// message.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationServicesoap/Login", ReplyAction="http://tempuri.org/AuthenticationServicesoap/LoginResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/AuthenticationServicesoap/LoginDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        QueryResultOfEtiUser Login(string login, string password, bool isPersistent, string customData);
    }
    
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public partial class AuthenticationServicesoapClient : global::System.ServiceModel.ClientBase<AuthenticationServicesoap>, AuthenticationServicesoap {
        
        /// <summary>
        /// The name picks a client endpoint from the application's configuration for its binding,
        /// and remoteAddress replaces that endpoint's address.
        /// </summary>
        public AuthenticationServicesoapClient(string endpointConfigurationName, global::System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public QueryResultOfEtiUser Login(string login, string password, bool isPersistent, string customData) {
            // The call is synchronous: it blocks until the reply arrives or the binding's timeout
            // expires, and faults and communication failures surface as exceptions.
            return base.Channel.Login(login, password, isPersistent, customData);
        }
    }
    
    /// <summary>
    /// Representa o resultado de uma operação de consulta.
    /// </summary>
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [global::System.Runtime.Serialization.DataContractAttribute(Name="QueryResultOfEtiUser", Namespace="DomainServices")]
    public partial class QueryResultOfEtiUser {
        
        /// <summary>
        /// With EmitDefaultValue false, a null array is left out of the message, and an absent
        /// element deserializes to null rather than an empty array.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public EtiUser[] RootResults { get; set; }
    }
    
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [global::System.Runtime.Serialization.DataContractAttribute(Name="EtiUser", Namespace="http://schemas.datacontract.org/2004/07/Eticadata.RiaServices")]
    public partial class EtiUser {
        
        /// <summary>
        /// With no Order set, DataContractSerializer writes and expects these members in ordinal
        /// name order, so ConnectionStringComplement and SessionId come before defaultEmpresa,
        /// defaultExercicio and loginResult; element names equal the property names, case included.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ConnectionStringComplement { get; set; }
        
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string SessionId { get; set; }
        
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string defaultEmpresa { get; set; }
        
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string defaultExercicio { get; set; }
        
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int loginResult { get; set; }
    }
    
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [global::System.Runtime.Serialization.DataContractAttribute(Name="DomainServiceFault", Namespace="DomainServices")]
    public partial class DomainServiceFault {
        
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ErrorMessage { get; set; }
    }
}
