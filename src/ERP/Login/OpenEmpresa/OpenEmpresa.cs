/*
 * Declares the client-side WCF contract for listing and opening a company and its exercicio and
 * seccao, plus the Config enum that selects which setting GetConfig reads and SetConfig writes. As
 * in the authentication contract, each operation has a blocking member and a Task-returning member
 * that share one Action, so both send the same message. codEmpresa is the common key for the
 * listing and opening operations. GetConfig and SetConfig instead address a setting by server,
 * system, company, filial code and Config member. The interface keeps no state, so any required
 * order between opening a company and opening its exercicio and seccao is left to the service.
 */
namespace ERP.Login.OpenEmpresa {
    using System.Runtime.Serialization;
    using System;
    
    
    /// <summary>
    /// Config
    /// </summary>
    [global::System.Runtime.Serialization.DataContractAttribute(Name="Config", Namespace="http://schemas.datacontract.org/2004/07/Eticadata.RiaServices.Startup.Servi" +
        "ces")]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    public enum Config : int {
        
        /// <summary>
        /// The numbers are explicit and not contiguous. They are the in-process values, but
        /// DataContractSerializer sends the member name, so neither the name nor the number should
        /// change.
        /// </summary>
        [global::System.Runtime.Serialization.EnumMemberAttribute()]
        EnvioAT_userName = 1190,
        
        /// <summary>
        /// Each member is its own key. Writing this one through SetConfig does not touch
        /// EnvioAT_userName, so updating a related pair takes two calls.
        /// </summary>
        [global::System.Runtime.Serialization.EnumMemberAttribute()]
        EnvioAT_passWord = 1191,
        
        /// <summary>
        /// Casting a number with no declared member, for example (Config)1194, and passing it to
        /// GetConfig fails at serialization. The serializer can only write named members.
        /// </summary>
        [global::System.Runtime.Serialization.EnumMemberAttribute()]
        PME_LocalNumber = 1192,
        
        /// <summary>
        /// This ends the run 1190 to 1193, and the next member jumps to 1854. Do not derive members
        /// by arithmetic on their numbers.
        /// </summary>
        [global::System.Runtime.Serialization.EnumMemberAttribute()]
        PME_EmissorCenter = 1193,
        
        /// <summary>
        /// Starts a second block. The numbers between 1193 and 1854 have no member, so casting any
        /// of them to Config produces a value the serializer rejects.
        /// </summary>
        [global::System.Runtime.Serialization.EnumMemberAttribute()]
        GRH_PBSS_userName = 1854,
        
        /// <summary>
        /// A separate key from GRH_PBSS_userName; each is read and written on its own.
        /// </summary>
        [global::System.Runtime.Serialization.EnumMemberAttribute()]
        GRH_PBSS_passWord = 1855,
        
        /// <summary>
        /// Its number is close to the GRH_PBSS pair, but 1856 to 1865 have no member, so this is a
        /// distinct block.
        /// </summary>
        [global::System.Runtime.Serialization.EnumMemberAttribute()]
        GRH_CompensationFunds_userName = 1866,
        
        /// <summary>
        /// As with the other passWord members, one SetConfig call writes only this entry.
        /// </summary>
        [global::System.Runtime.Serialization.EnumMemberAttribute()]
        GRH_CompensationFunds_passWord = 1867,
        
        /// <summary>
        /// The request carries the name SAPHETY_userName, so the service must define a member with
        /// exactly that name.
        /// </summary>
        [global::System.Runtime.Serialization.EnumMemberAttribute()]
        SAPHETY_userName = 1868,
        
        /// <summary>
        /// Last member. A new setting added here can only be exchanged once the service defines the
        /// same member name.
        /// </summary>
        [global::System.Runtime.Serialization.EnumMemberAttribute()]
        SAPHETY_passWord = 1869,
    }

    /// <summary>
    /// OpenEmpresaServicesoap
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [global::System.ServiceModel.ServiceContractAttribute(ConfigurationName="OpenEmpresa.OpenEmpresaServicesoap")]
    public interface OpenEmpresaServicesoap {
        
        /// <summary>
        /// Takes no input and returns the company list wrapped in QueryResultOfEmpresa rather than
        /// as a plain array.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetEmpresas", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetEmpresasResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/GetEmpresasDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        QueryResultOfEmpresa GetEmpresas();
        
        /// <summary>
        /// Asynchronous form of GetEmpresas. It sends the same empty request.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetEmpresas", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetEmpresasResponse")]
        System.Threading.Tasks.Task<QueryResultOfEmpresa> GetEmpresasAsync();
        
        /// <summary>
        /// Has a different Action from OpenEmpresa, so the service treats it as a separate
        /// operation even though the request and reply have the same shape.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaMin", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaMinResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaMinDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string OpenEmpresaMin(string codEmpresa);
        
        /// <summary>
        /// Asynchronous form of OpenEmpresaMin.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaMin", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaMinResponse")]
        System.Threading.Tasks.Task<string> OpenEmpresaMinAsync(string codEmpresa);
        
        /// <summary>
        /// The result is a plain string. Any outcome not raised as a DomainServiceFault has to be
        /// read from that string by convention with the service.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresa", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string OpenEmpresa(string codEmpresa);
        
        /// <summary>
        /// Asynchronous form of OpenEmpresa. It shares the same Action and ReplyAction.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresa", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaResponse")]
        System.Threading.Tasks.Task<string> OpenEmpresaAsync(string codEmpresa);
        
        /// <summary>
        /// Returns the codes for one company as a string array. As with the other arrays, allow for
        /// an empty array or null.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetCodigosExercicios", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetCodigosExerciciosResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/GetCodigosExerciciosDomainSer" +
            "viceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string[] GetCodigosExercicios(string codEmpresa);
        
        /// <summary>
        /// Asynchronous form of GetCodigosExercicios.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetCodigosExercicios", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetCodigosExerciciosResponse")]
        System.Threading.Tasks.Task<string[]> GetCodigosExerciciosAsync(string codEmpresa);
        
        /// <summary>
        /// Returns the seccoes of one company wrapped in QueryResultOfSeccao.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetSeccoes", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetSeccoesResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/GetSeccoesDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        QueryResultOfSeccao GetSeccoes(string codEmpresa);
        
        /// <summary>
        /// Asynchronous form of GetSeccoes.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetSeccoes", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetSeccoesResponse")]
        System.Threading.Tasks.Task<QueryResultOfSeccao> GetSeccoesAsync(string codEmpresa);
        
        /// <summary>
        /// WCF sends the parameters as elements named after them, so renaming codEmpresa,
        /// codExercicio or codSeccao here changes the request the service receives.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenExercicioAndSeccao", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenExercicioAndSeccaoResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/OpenExercicioAndSeccaoDomainSer" +
            "viceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string OpenExercicioAndSeccao(string codEmpresa, string codExercicio, string codSeccao);
        
        /// <summary>
        /// Asynchronous form of OpenExercicioAndSeccao. It uses the same three named elements.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenExercicioAndSeccao", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenExercicioAndSeccaoResponse")]
        System.Threading.Tasks.Task<string> OpenExercicioAndSeccaoAsync(string codEmpresa, string codExercicio, string codSeccao);
        
        /// <summary>
        /// Same request as OpenExercicioAndSeccao but without codExercicio, so the service decides
        /// which exercicio counts as current.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenCurrentExercicioAndSeccao", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenCurrentExercicioAndSeccaoResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/OpenCurrentExercicioAndSeccaoD" +
            "omainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string OpenCurrentExercicioAndSeccao(string codEmpresa, string codSeccao);
        
        /// <summary>
        /// Asynchronous form of OpenCurrentExercicioAndSeccao.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/OpenCurrentExercicioAndSeccao", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/OpenCurrentExercicioAndSeccaoResponse")]
        System.Threading.Tasks.Task<string> OpenCurrentExercicioAndSeccaoAsync(string codEmpresa, string codSeccao);
        
        /// <summary>
        /// Addresses one setting by five parts. For example, with codConfig set to
        /// Config.PME_LocalNumber, the request carries the name PME_LocalNumber, not 1192.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetConfig", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetConfigResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/GetConfigDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        string GetConfig(string server, string system, string codCompany, string pFilialCode, ERP.Login.OpenEmpresa.Config codConfig);
        
        /// <summary>
        /// Asynchronous form of GetConfig. It uses the same five-part addressing.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/GetConfig", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/GetConfigResponse")]
        System.Threading.Tasks.Task<string> GetConfigAsync(string server, string system, string codCompany, string pFilialCode, ERP.Login.OpenEmpresa.Config codConfig);
        
        /// <summary>
        /// Uses the same addressing as GetConfig plus value. It declares a ReplyAction, so the
        /// blocking call returns only after the service replies or faults.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/SetConfig", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/SetConfigResponse")]
        [global::System.ServiceModel.FaultContractAttribute(typeof(DomainServiceFault), Action="http://tempuri.org/OpenEmpresaServicesoap/SetConfigDomainServiceFault", Name="DomainServiceFault", Namespace="DomainServices")]
        void SetConfig(string server, string system, string codCompany, string pFilialCode, ERP.Login.OpenEmpresa.Config codConfig, string value);
        
        /// <summary>
        /// Asynchronous form of SetConfig. The task completes when the empty reply arrives.
        /// </summary>
        [global::System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/OpenEmpresaServicesoap/SetConfig", ReplyAction="http://tempuri.org/OpenEmpresaServicesoap/SetConfigResponse")]
        System.Threading.Tasks.Task SetConfigAsync(string server, string system, string codCompany, string pFilialCode, ERP.Login.OpenEmpresa.Config codConfig, string value);
    }
}
