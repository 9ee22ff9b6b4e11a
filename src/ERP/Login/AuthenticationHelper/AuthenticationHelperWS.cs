namespace ERP.Login.AuthenticationHelperWS {
    using System.Runtime.Serialization;
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="ChangeUserPasswordResult", Namespace="http://schemas.datacontract.org/2004/07/Telmebex.RiaServices")]
    public enum ChangeUserPasswordResult : int {
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        Ok = 0,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        OldPasswordEqual = 1,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        UnknownError = 2,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="AuthenticationHelper.AuthenticationHelperServicesoap")]
    public interface AuthenticationHelperServicesoap {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetServers", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetServersResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.AuthenticationHelper.DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/GetServersDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string[] GetServers();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetServers", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetServersResponse")]
        System.Threading.Tasks.Task<string[]> GetServersAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetSistemas", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetSistemasResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.AuthenticationHelper.DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/GetSistemasDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string[] GetSistemas(string serverName);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetSistemas", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetSistemasResponse")]
        System.Threading.Tasks.Task<string[]> GetSistemasAsync(string serverName);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetSystemInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetSystemInfoResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.AuthenticationHelper.DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/GetSystemInfoDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string GetSystemInfo(string serverName);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetSystemInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetSystemInfoResponse")]
        System.Threading.Tasks.Task<string> GetSystemInfoAsync(string serverName);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetAuthenticationMode", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetAuthenticationModeResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.AuthenticationHelper.DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/GetAuthenticationModeDomainServiceF" +
            "ault", Name="DomainServiceFault", Namespace="DomainServices")]
        string[] GetAuthenticationMode();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetAuthenticationMode", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetAuthenticationModeResponse")]
        System.Threading.Tasks.Task<string[]> GetAuthenticationModeAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadUserInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadUserInfoResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.AuthenticationHelper.DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadUserInfoDomainServiceFault" +
            "", Name="DomainServiceFault", Namespace="DomainServices")]
        string LoadUserInfo();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadUserInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadUserInfoResponse")]
        System.Threading.Tasks.Task<string> LoadUserInfoAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadEmpresaInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadEmpresaInfoResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.AuthenticationHelper.DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadEmpresaInfoDomainServiceFa" +
            "ult", Name="DomainServiceFault", Namespace="DomainServices")]
        string LoadEmpresaInfo();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadEmpresaInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadEmpresaInfoResponse")]
        System.Threading.Tasks.Task<string> LoadEmpresaInfoAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/CarregaConfiguracoes", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/CarregaConfiguracoesResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.AuthenticationHelper.DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/CarregaConfiguracoesDomainServiceF" +
            "ault", Name="DomainServiceFault", Namespace="DomainServices")]
        string CarregaConfiguracoes();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/CarregaConfiguracoes", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/CarregaConfiguracoesResponse")]
        System.Threading.Tasks.Task<string> CarregaConfiguracoesAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadCodigosSeccaoNaoPermitidos", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadCodigosSeccaoNaoPermitidosRe" +
            "sponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.AuthenticationHelper.DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadCodigosSeccaoNaoPermitidosD" +
            "omainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string LoadCodigosSeccaoNaoPermitidos();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadCodigosSeccaoNaoPermitidos", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadCodigosSeccaoNaoPermitidosRe" +
            "sponse")]
        System.Threading.Tasks.Task<string> LoadCodigosSeccaoNaoPermitidosAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadSuiteInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadSuiteInfoResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.AuthenticationHelper.DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadSuiteInfoDomainServiceFault" +
            "", Name="DomainServiceFault", Namespace="DomainServices")]
        string LoadSuiteInfo();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/LoadSuiteInfo", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/LoadSuiteInfoResponse")]
        System.Threading.Tasks.Task<string> LoadSuiteInfoAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/SetUserUconfigs", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/SetUserUconfigsRespons" +
            "e")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.AuthenticationHelper.DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/SetUserUconfigsDomainService" +
            "Fault", Name="DomainServiceFault", Namespace="DomainServices")]
        void SetUserUconfigs(string login, System.Collections.Generic.Dictionary<int, string> configs);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/SetUserUconfigs", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/SetUserUconfigsRespons" +
            "e")]
        System.Threading.Tasks.Task SetUserUconfigsAsync(string login, System.Collections.Generic.Dictionary<int, string> configs);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/ChangeUserPassword", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/ChangeUserPasswordRespon" +
            "se")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.AuthenticationHelper.DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/ChangeUserPasswordDomainServi" +
            "ceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        ERP.Login.AuthenticationHelperWS.ChangeUserPasswordResult ChangeUserPassword(string newPassword);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/ChangeUserPassword", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/ChangeUserPasswordRespon" +
            "se")]
        System.Threading.Tasks.Task<ERP.Login.AuthenticationHelperWS.ChangeUserPasswordResult> ChangeUserPasswordAsync(string newPassword);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetLangs", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetLangsResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.AuthenticationHelper.DomainServiceFault), Action="http://tempuri.org/AuthenticationHelperServicesoap/GetLangsDomainServiceFault" +
            "", Name="DomainServiceFault", Namespace="DomainServices")]
        System.Collections.Generic.Dictionary<string, string> GetLangs();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/AuthenticationHelperServicesoap/GetLangs", ReplyAction="http://tempuri.org/AuthenticationHelperServicesoap/GetLangsResponse")]
        System.Threading.Tasks.Task<System.Collections.Generic.Dictionary<string, string>> GetLangsAsync();
    }
}
