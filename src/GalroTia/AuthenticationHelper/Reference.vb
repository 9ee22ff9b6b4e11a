' Declares the client contract for a SOAP service, plus the enum that one of its operations
' returns. A WCF channel over AuthenticationHelperServicesoap sends each call as a request whose
' Action header names the operation. Paired blocking and Task-returning methods share the same
' Action and ReplyAction, so either form reaches the same operation. Most operations take no
' argument or a single server name and return plain strings or string arrays whose content comes
' entirely from the service. SetUserUconfigs sends a dictionary of settings, ChangeUserPassword
' returns ChangeUserPasswordResult, and GetMobileLicense returns an Integer.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel
Imports System.Runtime.Serialization
Imports System.Collections.Generic

Namespace GalroTia.AuthenticationHelper
    
    ''' <summary>
    ''' Client endpoints in configuration refer to this contract by its ConfigurationName. The two
    ''' must change together, or WCF cannot match the endpoint.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="AuthenticationHelper.AuthenticationHelperServicesoap")>  _
    Public Interface AuthenticationHelperServicesoap
        
        ''' <summary>
        ''' GetServers takes no arguments. The reply is deserialized into a String array, and the
        ''' contract imposes no order or count on it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/GetServers", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/GetServersResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationHelperServicesoap/GetServersDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function GetServers() As String()
        
        ''' <summary>
        ''' Shares GetServers' Action and ReplyAction, which lets WCF merge the Task form with the
        ''' blocking one. Awaiting the Task yields the same String array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/GetServers", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/GetServersResponse")>  _
        Function GetServersAsync() As System.Threading.Tasks.Task(Of String())
        
        ''' <summary>
        ''' serverName goes into the request under that exact element name. The string is passed
        ''' through with no check on this side, so an empty or unknown name is judged only by the
        ''' service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/GetSistemas", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/GetSistemasResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationHelperServicesoap/GetSistemasDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function GetSistemas(ByVal serverName As String) As String()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/GetSistemas", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/GetSistemasResponse")>  _
        Function GetSistemasAsync(ByVal serverName As String) As System.Threading.Tasks.Task(Of String())
        
        ''' <summary>
        ''' GetSystemInfo takes the same serverName argument as GetSistemas, but its reply is a
        ''' single String rather than an array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/GetSystemInfo", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/GetSystemInfoResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationHelperServicesoap/GetSystemInfoDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function GetSystemInfo(ByVal serverName As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/GetSystemInfo", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/GetSystemInfoResponse")>  _
        Function GetSystemInfoAsync(ByVal serverName As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' GetAuthenticationMode returns a String array, not a single string, so callers must
        ''' handle zero, one or several entries.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/GetAuthenticationMode", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/GetAuthenticationModeResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationHelperServicesoap/GetAuthenticationModeDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function GetAuthenticationMode() As String()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/GetAuthenticationMode", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/GetAuthenticationModeResponse")>  _
        Function GetAuthenticationModeAsync() As System.Threading.Tasks.Task(Of String())
        
        ''' <summary>
        ''' LoadUserInfo, LoadEmpresaInfo, CarregaConfiguracoes, LoadCodigosSeccaoNaoPermitidos and
        ''' LoadSuiteInfo all take no arguments and return one String. The request body carries
        ''' nothing beyond its Action, and the format of the returned string is defined by the
        ''' service, not by this contract.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/LoadUserInfo", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/LoadUserInfoResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationHelperServicesoap/LoadUserInfoDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function LoadUserInfo() As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/LoadUserInfo", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/LoadUserInfoResponse")>  _
        Function LoadUserInfoAsync() As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/LoadEmpresaInfo", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/LoadEmpresaInfoResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationHelperServicesoap/LoadEmpresaInfoDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function LoadEmpresaInfo() As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/LoadEmpresaInfo", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/LoadEmpresaInfoResponse")>  _
        Function LoadEmpresaInfoAsync() As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/CarregaConfiguracoes", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/CarregaConfiguracoesResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationHelperServicesoap/CarregaConfiguracoesDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function CarregaConfiguracoes() As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/CarregaConfiguracoes", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/CarregaConfiguracoesResponse")>  _
        Function CarregaConfiguracoesAsync() As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/LoadCodigosSeccaoNaoPermitidos", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/LoadCodigosSeccaoNaoPermitidosResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationHelperServicesoap/LoadCodigosSeccaoNaoPermitidosDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function LoadCodigosSeccaoNaoPermitidos() As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/LoadCodigosSeccaoNaoPermitidos", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/LoadCodigosSeccaoNaoPermitidosResponse")>  _
        Function LoadCodigosSeccaoNaoPermitidosAsync() As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/LoadSuiteInfo", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/LoadSuiteInfoResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationHelperServicesoap/LoadSuiteInfoDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function LoadSuiteInfo() As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/LoadSuiteInfo", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/LoadSuiteInfoResponse")>  _
        Function LoadSuiteInfoAsync() As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' SetUserUconfigs is a Sub, but it is not marked IsOneWay, so it is still request/reply:
        ''' the caller waits for the empty reply and still receives a DomainServiceFault if the
        ''' service raises one. The Dictionary(Of Integer, String) is serialized as a list of
        ''' key/value pairs, with each Integer key sent once.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/SetUserUconfigs", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/SetUserUconfigsResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationHelperServicesoap/SetUserUconfigsDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Sub SetUserUconfigs(ByVal login As String, ByVal configs As Dictionary(Of Integer, String))
        
        ''' <summary>
        ''' The Task form of a Sub returns a non-generic Task. It completes when the reply arrives
        ''' and carries no value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/SetUserUconfigs", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/SetUserUconfigsResponse")>  _
        Function SetUserUconfigsAsync(ByVal login As String, ByVal configs As Dictionary(Of Integer, String)) As System.Threading.Tasks.Task
        
        ''' <summary>
        ''' Only newPassword is sent; no login or current password appears in this message. The
        ''' reply is a ChangeUserPasswordResult decoded by member name, so a name sent by the
        ''' service that the enum lacks makes deserialization fail instead of producing a number.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/ChangeUserPassword", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/ChangeUserPasswordResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationHelperServicesoap/ChangeUserPasswordDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function ChangeUserPassword(ByVal newPassword As String) As ChangeUserPasswordResult
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/ChangeUserPassword", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/ChangeUserPasswordResponse")>  _
        Function ChangeUserPasswordAsync(ByVal newPassword As String) As System.Threading.Tasks.Task(Of ChangeUserPasswordResult)
        
        ''' <summary>
        ''' GetMobileLicense returns a bare Integer decoded from the reply. The contract gives that
        ''' number no range or meaning.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/GetMobileLicense", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/GetMobileLicenseResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationHelperServicesoap/GetMobileLicenseDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function GetMobileLicense() As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationHelperServicesoap/GetMobileLicense", ReplyAction:="http://tempuri.org/AuthenticationHelperServicesoap/GetMobileLicenseResponse")>  _
        Function GetMobileLicenseAsync() As System.Threading.Tasks.Task(Of Integer)
    End Interface
    
    ''' <summary>
    ''' This enum's data contract namespace is not "DomainServices" but one based on a CLR
    ''' namespace. It must equal the namespace of the service's type for the reply to deserialize.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ChangeUserPasswordResult", [Namespace]:="http://schemas.datacontract.org/2004/07/Eticadata.RiaServices")>  _
    Public Enum ChangeUserPasswordResult
        
        ''' <summary>
        ''' Ok = 0 is also the value an unassigned ChangeUserPasswordResult variable holds, so such
        ''' a variable reads as success until a reply assigns it.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Ok = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        OldPasswordEqual = 1
        
        ''' <summary>
        ''' Members serialize by name, so OldPasswordEqual and UnknownError must match the service's
        ''' names exactly, whatever numbers they carry here.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        UnknownError = 2
    End Enum
End Namespace
