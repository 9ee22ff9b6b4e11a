Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel
Imports System.Runtime.Serialization

Namespace GalroTia.Authentication
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class AuthenticationServicesoapClient
        Inherits System.ServiceModel.ClientBase(Of AuthenticationServicesoap)
        
        ''' <summary>
        ''' Takes its binding and behaviours from the endpoint element of that name in the
        ''' application configuration and replaces that element's address with remoteAddress, so one
        ''' configuration entry can be pointed at several servers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Passes the four arguments unchanged over the channel, which ClientBase opens on first
        ''' use, and blocks until the reply arrives. A SOAP fault surfaces as a FaultException, and
        ''' a lost connection or timeout as a communication or timeout exception; after either, this
        ''' client is faulted and can only be aborted.
        ''' </summary>
        Public Function Login(ByVal login1 As String, ByVal password As String, ByVal isPersistent As Boolean, ByVal customData As String) As QueryResultOfEtiUser
            Return MyBase.Channel.Login(login1, password, isPersistent, customData)
        End Function
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="QueryResultOfEtiUser", [Namespace]:="DomainServices")>  _
    Partial Public Class QueryResultOfEtiUser
        
        ''' <summary>
        ''' With EmitDefaultValue false, a null array is left out of the message. A reply without
        ''' the element deserialises to Nothing, so callers must check for Nothing as well as for an
        ''' empty array.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property RootResults() As EtiUser()
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="EtiUser", [Namespace]:="http://schemas.datacontract.org/2004/07/Eticadata.RiaServices")>  _
    Partial Public Class EtiUser
        
        ''' <summary>
        ''' Each member takes its property name, with its exact casing, as the element name on the
        ''' wire, and without an Order the members are read alphabetically. Renaming a property
        ''' breaks the match with the service and leaves that value at its default.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ConnectionStringComplement() As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SessionId() As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property defaultEmpresa() As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property defaultExercicio() As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property loginResult() As Integer
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ChangeSetEntry", [Namespace]:="DomainServices")>  _
    Partial Public Class ChangeSetEntry
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
    Partial Public Class DomainServiceFault
        
        ''' <summary>
        ''' Each proxy namespace declares its own DomainServiceFault. They share the contract name
        ''' and namespace but are distinct .NET types, so a handler for one does not catch
        ''' another's.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ErrorMessage() As String
    End Class
End Namespace
