' Declares the client contract for a SOAP service whose operations take company, exercise and
' section codes as strings, plus the Config enum that selects a setting for GetConfig and
' SetConfig. A WCF channel over OpenEmpresaServicesoap sends each call as a request whose Action
' header names the operation. Every operation has a blocking form and a Task-returning form with
' identical Action and ReplyAction. Codes travel as string elements named after their parameters,
' and several operations return a String whose content is up to the service. Config values reach
' the service as member names, not as their numbers.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel
Imports System.Runtime.Serialization

Namespace GalroTia.OpenEmpresa
    
    ''' <summary>
    ''' The namespace literal is split with &amp; _ only for line length. The pieces are joined at
    ''' compile time with nothing inserted, and the joined text must equal the service type's data
    ''' contract namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Config", [Namespace]:="http://schemas.datacontract.org/2004/07/Eticadata.RiaServices.Startu"& _ 
        "p.Services")>  _
    Public Enum Config
        
        ''' <summary>
        ''' Config starts at 1190 rather than 0, so a variable declared As Config and never assigned
        ''' holds 0, which matches no member. Serializing that value for GetConfig or SetConfig
        ''' throws, because only members marked with EnumMemberAttribute can be written.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        EnvioAT_userName = 1190
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        EnvioAT_passWord = 1191
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        PME_LocalNumber = 1192
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        PME_EmissorCenter = 1193
    End Enum
    
    ''' <summary>
    ''' A client endpoint in configuration names this contract by its ConfigurationName, so the two
    ''' must change together.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="OpenEmpresa.OpenEmpresaServicesoap")>  _
    Public Interface OpenEmpresaServicesoap
        
        ''' <summary>
        ''' GetEmpresas takes no arguments and returns a QueryResultOfEmpresa rather than a String.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/GetEmpresas", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/GetEmpresasResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/OpenEmpresaServicesoap/GetEmpresasDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function GetEmpresas() As QueryResultOfEmpresa
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/GetEmpresas", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/GetEmpresasResponse")>  _
        Function GetEmpresasAsync() As System.Threading.Tasks.Task(Of QueryResultOfEmpresa)
        
        ''' <summary>
        ''' The fault Action is split across two lines, and the concatenation rebuilds one string.
        ''' Any edit must keep the joined text equal to the service's fault action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaMin", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaMinResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaMinDomainServiceFa"& _ 
            "ult", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function OpenEmpresaMin(ByVal codEmpresa As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaMin", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaMinResponse")>  _
        Function OpenEmpresaMinAsync(ByVal codEmpresa As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' OpenEmpresa and OpenEmpresaMin send the same single codEmpresa element and both return a
        ''' String. Only their Actions differ, so the Action alone decides which server operation
        ''' runs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresa", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaDomainServiceFaul"& _ 
            "t", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function OpenEmpresa(ByVal codEmpresa As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresa", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/OpenEmpresaResponse")>  _
        Function OpenEmpresaAsync(ByVal codEmpresa As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Returns a String array for the given company, which may be empty; the contract fixes no
        ''' order.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/GetCodigosExercicios", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/GetCodigosExerciciosResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/OpenEmpresaServicesoap/GetCodigosExerciciosDomainS"& _ 
            "erviceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function GetCodigosExercicios(ByVal codEmpresa As String) As String()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/GetCodigosExercicios", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/GetCodigosExerciciosResponse")>  _
        Function GetCodigosExerciciosAsync(ByVal codEmpresa As String) As System.Threading.Tasks.Task(Of String())
        
        ''' <summary>
        ''' Unlike GetCodigosExercicios, GetSeccoes wraps its answer in a QueryResultOfSeccao
        ''' instead of returning a bare array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/GetSeccoes", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/GetSeccoesResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/OpenEmpresaServicesoap/GetSeccoesDomainServiceFault"& _ 
            "", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function GetSeccoes(ByVal codEmpresa As String) As QueryResultOfSeccao
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/GetSeccoes", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/GetSeccoesResponse")>  _
        Function GetSeccoesAsync(ByVal codEmpresa As String) As System.Threading.Tasks.Task(Of QueryResultOfSeccao)
        
        ''' <summary>
        ''' The three codes are sent as separate string elements named codEmpresa, codExercicio and
        ''' codSeccao. Swapping two arguments still compiles, since they share a type, but sends
        ''' each value under the wrong name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/OpenExercicioAndSeccao", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/OpenExercicioAndSeccaoResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/OpenEmpresaServicesoap/OpenExercicioAndSeccaoDomain"& _ 
            "ServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function OpenExercicioAndSeccao(ByVal codEmpresa As String, ByVal codExercicio As String, ByVal codSeccao As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/OpenExercicioAndSeccao", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/OpenExercicioAndSeccaoResponse")>  _
        Function OpenExercicioAndSeccaoAsync(ByVal codEmpresa As String, ByVal codExercicio As String, ByVal codSeccao As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Only company and section codes are sent; no exercise code is part of this request.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/OpenCurrentExercicioAndSeccao", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/OpenCurrentExercicioAndSeccaoResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/OpenEmpresaServicesoap/OpenCurrentExercicioAndSecc"& _ 
            "aoDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function OpenCurrentExercicioAndSeccao(ByVal codEmpresa As String, ByVal codSeccao As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/OpenCurrentExercicioAndSeccao", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/OpenCurrentExercicioAndSeccaoResponse")>  _
        Function OpenCurrentExercicioAndSeccaoAsync(ByVal codEmpresa As String, ByVal codSeccao As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' The service reads the element names server, system, codCompany, pFilialCode and
        ''' codConfig. codConfig is written as a Config member name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/GetConfig", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/GetConfigResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/OpenEmpresaServicesoap/GetConfigDomainServiceFaul"& _ 
            "t", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function GetConfig(ByVal server As String, ByVal system As String, ByVal codCompany As String, ByVal pFilialCode As String, ByVal codConfig As Config) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/GetConfig", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/GetConfigResponse")>  _
        Function GetConfigAsync(ByVal server As String, ByVal system As String, ByVal codCompany As String, ByVal pFilialCode As String, ByVal codConfig As Config) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' SetConfig is a Sub without IsOneWay, so the call still waits for the service's reply and
        ''' can surface a DomainServiceFault. value is sent as a String whatever setting it belongs
        ''' to.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/SetConfig", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/SetConfigResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/OpenEmpresaServicesoap/SetConfigDomainServiceFaul"& _ 
            "t", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Sub SetConfig(ByVal server As String, ByVal system As String, ByVal codCompany As String, ByVal pFilialCode As String, ByVal codConfig As Config, ByVal value As String)
        
        ''' <summary>
        ''' Returns a non-generic Task that completes when SetConfig's reply arrives and yields no
        ''' value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/OpenEmpresaServicesoap/SetConfig", ReplyAction:="http://tempuri.org/OpenEmpresaServicesoap/SetConfigResponse")>  _
        Function SetConfigAsync(ByVal server As String, ByVal system As String, ByVal codCompany As String, ByVal pFilialCode As String, ByVal codConfig As Config, ByVal value As String) As System.Threading.Tasks.Task
    End Interface
End Namespace
