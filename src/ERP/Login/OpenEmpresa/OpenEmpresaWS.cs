namespace ERP.Login.OpenEmpresaWS {
    using System.Runtime.Serialization;
    using System;
    

    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="Config", Namespace="http://schemas.datacontract.org/2004/07/Telmebex.RiaServices.Startup.Services")]
    public enum Config : int {
        [System.Runtime.Serialization.EnumMemberAttribute()]
        EnvioAT_userName = 1190,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        EnvioAT_passWord = 1191,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        PME_LocalNumber = 1192,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        PME_EmissorCenter = 1193,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        GRH_PBSS_userName = 1854,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        GRH_PBSS_passWord = 1855,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        GRH_CompensationFunds_userName = 1866,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        GRH_CompensationFunds_passWord = 1867,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        SAPHETY_userName = 1868,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        SAPHETY_passWord = 1869,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="OpenEmpresa.OpenEmpresaServicesoap")]
    public interface OpenEmpresaServicesoap {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetEmpresas", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetEmpresasResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.OpenEmpresa.DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/GetEmpresasDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        ERP.Login.OpenEmpresa.QueryResultOfEmpresa GetEmpresas();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetEmpresas", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetEmpresasResponse")]
        System.Threading.Tasks.Task<ERP.Login.OpenEmpresa.QueryResultOfEmpresa> GetEmpresasAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaMin", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaMinResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.OpenEmpresa.DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaMinDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string OpenEmpresaMin(string codEmpresa);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaMin", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaMinResponse")]
        System.Threading.Tasks.Task<string> OpenEmpresaMinAsync(string codEmpresa);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresa", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.OpenEmpresa.DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string OpenEmpresa(string codEmpresa);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresa", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaResponse")]
        System.Threading.Tasks.Task<string> OpenEmpresaAsync(string codEmpresa);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetCodigosExercicios", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetCodigosExerciciosResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.OpenEmpresa.DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/GetCodigosExerciciosDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string[] GetCodigosExercicios(string codEmpresa);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetCodigosExercicios", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetCodigosExerciciosResponse")]
        System.Threading.Tasks.Task<string[]> GetCodigosExerciciosAsync(string codEmpresa);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetSeccoes", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetSeccoesResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.OpenEmpresa.DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/GetSeccoesDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        ERP.Login.OpenEmpresa.QueryResultOfSeccao GetSeccoes(string codEmpresa);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetSeccoes", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetSeccoesResponse")]
        System.Threading.Tasks.Task<ERP.Login.OpenEmpresa.QueryResultOfSeccao> GetSeccoesAsync(string codEmpresa);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenExercicioAndSeccao", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenExercicioAndSeccaoResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.OpenEmpresa.DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/OpenExercicioAndSeccaoDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string OpenExercicioAndSeccao(string codEmpresa, string codExercicio, string codSeccao);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenExercicioAndSeccao", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenExercicioAndSeccaoResponse")]
        System.Threading.Tasks.Task<string> OpenExercicioAndSeccaoAsync(string codEmpresa, string codExercicio, string codSeccao);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenCurrentExercicioAndSeccao", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenCurrentExercicioAndSeccaoResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.OpenEmpresa.DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/OpenCurrentExercicioAndSeccaoDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string OpenCurrentExercicioAndSeccao(string codEmpresa, string codSeccao);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenCurrentExercicioAndSeccao", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenCurrentExercicioAndSeccaoResponse")]
        System.Threading.Tasks.Task<string> OpenCurrentExercicioAndSeccaoAsync(string codEmpresa, string codSeccao);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetConfig", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetConfigResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.OpenEmpresa.DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/GetConfigDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string GetConfig(string server, string system, string codCompany, string pFilialCode, ERP.Login.OpenEmpresaWS.Config codConfig);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetConfig", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetConfigResponse")]
        System.Threading.Tasks.Task<string> GetConfigAsync(string server, string system, string codCompany, string pFilialCode, ERP.Login.OpenEmpresaWS.Config codConfig);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/SetConfig", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/SetConfigResponse")]
        [System.ServiceModel.FaultContractAttribute(typeof(ERP.Login.OpenEmpresa.DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/SetConfigDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        void SetConfig(string server, string system, string codCompany, string pFilialCode, ERP.Login.OpenEmpresaWS.Config codConfig, string value);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/SetConfig", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/SetConfigResponse")]
        System.Threading.Tasks.Task SetConfigAsync(string server, string system, string codCompany, string pFilialCode, ERP.Login.OpenEmpresaWS.Config codConfig, string value);
    }
}
