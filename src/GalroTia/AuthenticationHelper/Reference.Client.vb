Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel
Imports System.Runtime.Serialization

Namespace GalroTia.AuthenticationHelper
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class AuthenticationHelperServicesoapClient
        Inherits System.ServiceModel.ClientBase(Of AuthenticationHelperServicesoap)
        
        ''' <summary>
        ''' As in the authentication proxy, the named configuration endpoint supplies the binding
        ''' and remoteAddress the address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Function GetServers() As String()
            Return MyBase.Channel.GetServers()
        End Function
        
        ''' <summary>
        ''' Like GetServers and GetSystemInfo, this blocks until the service answers and passes
        ''' serverName through unchanged.
        ''' </summary>
        Public Function GetSistemas(ByVal serverName As String) As String()
            Return MyBase.Channel.GetSistemas(serverName)
        End Function
        
        Public Function GetSystemInfo(ByVal serverName As String) As String
            Return MyBase.Channel.GetSystemInfo(serverName)
        End Function
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
    Partial Public Class DomainServiceFault
        
        ''' <summary>
        ''' Maps to the same data contract as the other proxies' DomainServiceFault but is a
        ''' separate type, so fault handlers must name this namespace's class.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ErrorMessage() As String
    End Class
End Namespace
