/*
 * Declares the client-side WCF contract for an authentication helper SOAP service, together with
 * the result enum that its password-change operation returns. Every operation is declared twice
 * with the same Action and ReplyAction: once as a blocking method and once as a Task-returning
 * method. WCF maps both to the same request and reply messages, so a caller can use either without
 * changing what goes over the wire. The FaultContract for DomainServiceFault appears only on the
 * blocking members, and WCF raises it on the client as FaultException<DomainServiceFault>. The
 * interface holds no state.
 */
namespace ERP.Login.AuthenticationHelper {
    using System.Runtime.Serialization;
    using System;
    
    
    /// <summary>
    /// ChangeUserPasswordResult
    /// </summary>
    [global::System.Runtime.Serialization.DataContractAttribute(Name="ChangeUserPasswordResult", Namespace="http://schemas.datacontract.org/2004/07/Eticadata.RiaServices")]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    public enum ChangeUserPasswordResult : int {
        
        /// <summary>
        /// DataContractSerializer writes enum members by name, so renaming Ok changes what the wire
        /// carries even though its number stays 0. The explicit numbers only matter inside the
        /// process.
        /// </summary>
        [global::System.Runtime.Serialization.EnumMemberAttribute()]
        Ok = 0,
        
        /// <summary>
        /// This member is separate from UnknownError, so a caller can tell this outcome apart from
        /// a general failure. ChangeUserPassword receives only newPassword, so any comparison
        /// against an old password has to use data the service already holds.
        /// </summary>
        [global::System.Runtime.Serialization.EnumMemberAttribute()]
        OldPasswordEqual = 1,
        
        /// <summary>
        /// This outcome arrives as an ordinary reply value, not as a DomainServiceFault. Callers
        /// therefore need to check the returned enum as well as catch FaultException.
        /// </summary>
        [global::System.Runtime.Serialization.EnumMemberAttribute()]
        UnknownError = 2,
    }
    
    
    /// <summary>
    /// AuthenticationHelperServicesoap
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [global::System.ServiceModel.ServiceContractAttribute(ConfigurationName="AuthenticationHelper.AuthenticationHelperServicesoap")]
    public interface AuthenticationHelperServicesoap {
        
        /// <summary>
        /// Takes no input and returns the server names as a string array. A reply with no items can
        /// deserialize as an empty array or as null, so check for both before indexing.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetServers", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetServersResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/GetServersDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string[] GetServers();
        
        /// <summary>
        /// Task-based twin of GetServers. It uses the same Action, so the request is identical, and
        /// awaiting the task rethrows whatever failure the exchange produced.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetServers", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetServersResponse")]
        System.Threading.Tasks.Task<string[]> GetServersAsync();
        
        /// <summary>
        /// serverName is the only input. The contract sets no rule for null or unknown names, so
        /// how they are handled is decided entirely by the service.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetSistemas", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetSistemasResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/GetSistemasDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string[] GetSistemas(string serverName);
        
        /// <summary>
        /// Asynchronous form of GetSistemas. It sends the same message, with serverName as a named
        /// element in the body.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetSistemas", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetSistemasResponse")]
        System.Threading.Tasks.Task<string[]> GetSistemasAsync(string serverName);
        
        /// <summary>
        /// Returns a single string whose format the contract does not describe. Any parsing depends
        /// on a convention agreed with the service.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetSystemInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetSystemInfoResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/GetSystemInfoDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string GetSystemInfo(string serverName);
        
        /// <summary>
        /// Asynchronous form of GetSystemInfo. It shares the same Action, so the service cannot
        /// tell the two calls apart.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetSystemInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetSystemInfoResponse")]
        System.Threading.Tasks.Task<string> GetSystemInfoAsync(string serverName);
        
        /// <summary>
        /// The return type is an array, so more than one mode may be reported. Do not assume the
        /// reply has exactly one element.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetAuthenticationMode", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetAuthenticationModeResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/GetAuthenticationModeDomainServi" +
            "ceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string[] GetAuthenticationMode();
        
        /// <summary>
        /// Asynchronous form of GetAuthenticationMode. Awaiting it yields the same array the
        /// blocking call would return.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetAuthenticationMode", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetAuthenticationModeResponse")]
        System.Threading.Tasks.Task<string[]> GetAuthenticationModeAsync();
        
        /// <summary>
        /// No user is passed in, so whose data comes back cannot come from the request body. It is
        /// decided by the service for the calling context.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadUserInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadUserInfoResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadUserInfoDomainServiceFau" +
            "lt", Name="DomainServiceFault", Namespace="DomainServices")]
        string LoadUserInfo();
        
        /// <summary>
        /// Asynchronous form of LoadUserInfo. It sends the same empty request.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadUserInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadUserInfoResponse")]
        System.Threading.Tasks.Task<string> LoadUserInfoAsync();
        
        /// <summary>
        /// Like LoadUserInfo, this operation has no parameters. The returned string is opaque at
        /// this level, and the service defines its layout.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadEmpresaInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadEmpresaInfoResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadEmpresaInfoDomainService" +
            "Fault", Name="DomainServiceFault", Namespace="DomainServices")]
        string LoadEmpresaInfo();
        
        /// <summary>
        /// Asynchronous form of LoadEmpresaInfo.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadEmpresaInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadEmpresaInfoResponse")]
        System.Threading.Tasks.Task<string> LoadEmpresaInfoAsync();
        
        /// <summary>
        /// Returns a single string rather than a structured type. Any settings it carries must be
        /// decoded by agreement with the service.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/CarregaConfiguracoes", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/CarregaConfiguracoesResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/CarregaConfiguracoesDomai" +
            "nServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string CarregaConfiguracoes();
        
        /// <summary>
        /// Asynchronous form of CarregaConfiguracoes. It shares the same Action and ReplyAction.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/CarregaConfiguracoes", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/CarregaConfiguracoesResponse")]
        System.Threading.Tasks.Task<string> CarregaConfiguracoesAsync();
        
        /// <summary>
        /// The action strings are split across literals only for line length. The concatenated
        /// result must still match the service exactly, or the reply will not be matched to this
        /// operation.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadCodigosSeccaoNaoPermitidos", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadCodigosSeccaoNaoPermitidosRe" +
            "sponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadCodigosSeccaoNaoPermitidos" +
            "DomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string LoadCodigosSeccaoNaoPermitidos();
        
        /// <summary>
        /// Asynchronous form of LoadCodigosSeccaoNaoPermitidos. Its ReplyAction is built from the
        /// same two concatenated pieces.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadCodigosSeccaoNaoPermitidos", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadCodigosSeccaoNaoPermitidosRe" +
            "sponse")]
        System.Threading.Tasks.Task<string> LoadCodigosSeccaoNaoPermitidosAsync();
        
        /// <summary>
        /// Takes no parameters and returns one string, following the same pattern as the other Load
        /// operations in this contract.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadSuiteInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadSuiteInfoResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadSuiteInfoDomainServiceF" +
            "ault", Name="DomainServiceFault", Namespace="DomainServices")]
        string LoadSuiteInfo();
        
        /// <summary>
        /// Asynchronous form of LoadSuiteInfo.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadSuiteInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadSuiteInfoResponse")]
        System.Threading.Tasks.Task<string> LoadSuiteInfoAsync();
        
        /// <summary>
        /// Returns void but still declares a ReplyAction, so it is request/reply and not one-way.
        /// The call returns only after the service answers or faults. The dictionary is serialized
        /// as a list of key/value pairs, and its int keys cannot repeat on the client side.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/SetUserUconfigs", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/SetUserUconfigsResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/SetUserUconfigsDomainServ" +
            "iceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        void SetUserUconfigs(string login, System.Collections.Generic.Dictionary<int, string> configs);
        
        /// <summary>
        /// The task has no result. It completes when the service's empty reply arrives, or faults
        /// if the exchange fails.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/SetUserUconfigs", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/SetUserUconfigsResponse")]
        System.Threading.Tasks.Task SetUserUconfigsAsync(string login, System.Collections.Generic.Dictionary<int, string> configs);
        
        /// <summary>
        /// The reply is the ChangeUserPasswordResult member name. If the service ever sends a name
        /// this enum does not declare, deserializing the reply fails, so the enum must stay in step
        /// with the service.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/ChangeUserPassword", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/ChangeUserPasswordResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/ChangeUserPasswordDomai" +
            "nServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        ERP.Login.AuthenticationHelper.ChangeUserPasswordResult ChangeUserPassword(string newPassword);
        
        /// <summary>
        /// Asynchronous form of ChangeUserPassword. Awaiting it gives Ok, OldPasswordEqual or
        /// UnknownError.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/ChangeUserPassword", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/ChangeUserPasswordResponse")]
        System.Threading.Tasks.Task<ERP.Login.AuthenticationHelper.ChangeUserPasswordResult> ChangeUserPasswordAsync(string newPassword);
        
        /// <summary>
        /// The dictionary is rebuilt from serialized key/value pairs. A reply containing a repeated
        /// key fails while it is rebuilt, because Dictionary rejects duplicate keys.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetLangs", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetLangsResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/GetLangsDomainServiceF" +
            "ault", Name="DomainServiceFault", Namespace="DomainServices")]
        System.Collections.Generic.Dictionary<string, string> GetLangs();
        
        /// <summary>
        /// Asynchronous form of GetLangs. It is subject to the same dictionary rebuilding on
        /// deserialization.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetLangs", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetLangsResponse")]
        System.Threading.Tasks.Task<System.Collections.Generic.Dictionary<string, string>> GetLangsAsync();
    }
}
