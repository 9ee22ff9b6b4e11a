' Declares the client side of a SOAP authentication service for WCF. A channel or client built on
' AuthenticationServicesoap turns each call into a request message whose Action header selects the
' server operation, then deserializes the reply into the declared return type. Each operation
' appears twice, as a blocking method and as a Task-returning method with the same Action and
' ReplyAction, so both forms reach one server operation. DomainOperation is a data contract enum
' exchanged with the same service.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel
Imports System.Runtime.Serialization

Namespace GalroTia.Authentication
    
    ''' <summary>
    ''' ConfigurationName is the contract name that a client endpoint in the configuration file must
    ''' give. Renaming it on one side only leaves WCF unable to find the endpoint.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="Authentication.AuthenticationServicesoap")>  _
    Public Interface AuthenticationServicesoap
        
        ''' <summary>
        ''' With this FaultContractAttribute, a fault that the service sends with a
        ''' DomainServiceFault detail reaches the caller as FaultException(Of DomainServiceFault).
        ''' Its Name and Namespace must match the service's fault, or the detail is not recognized.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationServicesoap/GetUser", ReplyAction:="http://tempuri.org/AuthenticationServicesoap/GetUserResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationServicesoap/GetUserDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function GetUser() As QueryResultOfEtiUser
        
        ''' <summary>
        ''' WCF treats GetUserAsync and GetUser as one operation because their names differ only by
        ''' the Async suffix. Their Action and ReplyAction strings must stay identical, or loading
        ''' the contract fails.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationServicesoap/GetUser", ReplyAction:="http://tempuri.org/AuthenticationServicesoap/GetUserResponse")>  _
        Function GetUserAsync() As System.Threading.Tasks.Task(Of QueryResultOfEtiUser)
        
        ''' <summary>
        ''' Parameter names become the element names of the request body. Renaming login,
        ''' encryptedPassword or customData changes what the service receives, unless a
        ''' MessageParameterAttribute keeps the old name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationServicesoap/LoginMobile", ReplyAction:="http://tempuri.org/AuthenticationServicesoap/LoginMobileResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationServicesoap/LoginMobileDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function LoginMobile(ByVal login As String, ByVal encryptedPassword As String, ByVal customData As String) As QueryResultOfEtiUser
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationServicesoap/LoginMobile", ReplyAction:="http://tempuri.org/AuthenticationServicesoap/LoginMobileResponse")>  _
        Function LoginMobileAsync(ByVal login As String, ByVal encryptedPassword As String, ByVal customData As String) As System.Threading.Tasks.Task(Of QueryResultOfEtiUser)
        
        ''' <summary>
        ''' MessageParameterAttribute sends login1 under the element name "login", which is the name
        ''' LoginAsync uses, so the blocking and Task forms produce the same request body.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationServicesoap/Login", ReplyAction:="http://tempuri.org/AuthenticationServicesoap/LoginResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationServicesoap/LoginDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function Login(<System.ServiceModel.MessageParameterAttribute(Name:="login")> ByVal login1 As String, ByVal password As String, ByVal isPersistent As Boolean, ByVal customData As String) As QueryResultOfEtiUser
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationServicesoap/Login", ReplyAction:="http://tempuri.org/AuthenticationServicesoap/LoginResponse")>  _
        Function LoginAsync(ByVal login As String, ByVal password As String, ByVal isPersistent As Boolean, ByVal customData As String) As System.Threading.Tasks.Task(Of QueryResultOfEtiUser)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationServicesoap/Logout", ReplyAction:="http://tempuri.org/AuthenticationServicesoap/LogoutResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationServicesoap/LogoutDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function Logout() As QueryResultOfEtiUser
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationServicesoap/Logout", ReplyAction:="http://tempuri.org/AuthenticationServicesoap/LogoutResponse")>  _
        Function LogoutAsync() As System.Threading.Tasks.Task(Of QueryResultOfEtiUser)
        
        ''' <summary>
        ''' All entries travel in one request. The returned array is deserialized from the reply, so
        ''' it holds new ChangeSetEntry objects rather than the ones passed in.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationServicesoap/SubmitChanges", ReplyAction:="http://tempuri.org/AuthenticationServicesoap/SubmitChangesResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DomainServiceFault), Action:="http://tempuri.org/AuthenticationServicesoap/SubmitChangesDomainServiceFault", Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
        Function SubmitChanges(ByVal changeSet() As ChangeSetEntry) As ChangeSetEntry()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AuthenticationServicesoap/SubmitChanges", ReplyAction:="http://tempuri.org/AuthenticationServicesoap/SubmitChangesResponse")>  _
        Function SubmitChangesAsync(ByVal changeSet() As ChangeSetEntry) As System.Threading.Tasks.Task(Of ChangeSetEntry())
    End Interface
    
    ''' <summary>
    ''' No EnumMemberAttribute here sets a Value, so members go on the wire by name. Renaming a
    ''' member changes the message, while changing a number changes only the local value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="DomainOperation", [Namespace]:="DomainServices")>  _
    Public Enum DomainOperation
        
        ''' <summary>
        ''' A DomainOperation variable that is never assigned holds 0, which is None.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        None = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Query = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Insert = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Update = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Delete = 4
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Custom = 5
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Invoke = 6
    End Enum
End Namespace
