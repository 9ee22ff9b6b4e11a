Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel
Imports System.Runtime.Serialization

Namespace GalroTia.OpenEmpresa
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class OpenEmpresaServicesoapClient
        Inherits System.ServiceModel.ClientBase(Of OpenEmpresaServicesoap)
        
        ''' <summary>
        ''' The binding comes from the named configuration endpoint and the address from
        ''' remoteAddress, as in the other proxies.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Returns the wrapper rather than the array. The companies sit in RootResults, which is
        ''' Nothing when the reply omits that element.
        ''' </summary>
        Public Function GetEmpresas() As QueryResultOfEmpresa
            Return MyBase.Channel.GetEmpresas()
        End Function
        
        ''' <summary>
        ''' Sends codEmpresa unchanged and blocks until the service replies; a fault or a lost
        ''' connection leaves this client faulted, as with the other proxies.
        ''' </summary>
        Public Function GetCodigosExercicios(ByVal codEmpresa As String) As String()
            Return MyBase.Channel.GetCodigosExercicios(codEmpresa)
        End Function
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="QueryResult", [Namespace]:="DomainServices")>  _
    Partial Public Class QueryResult
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="QueryResultOfEmpresa", [Namespace]:="DomainServices")>  _
    Partial Public Class QueryResultOfEmpresa
        Inherits QueryResult
        
        ''' <summary>
        ''' In a data contract the base class's members are serialised before the derived ones.
        ''' Adding a member to QueryResult would therefore change the element order of every derived
        ''' result, and the service would have to match that order.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property RootResults() As Empresa()
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="QueryResultOfSeccao", [Namespace]:="DomainServices")>  _
    Partial Public Class QueryResultOfSeccao
        Inherits QueryResult
        
        ''' <summary>
        ''' Has the same shape as QueryResultOfEmpresa but holds Seccao items. Its distinct contract
        ''' name is what lets the serializer tell the two result types apart.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property RootResults() As Seccao()
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Empresa", [Namespace]:="http://schemas.datacontract.org/2004/07/Eticadata.RiaServices.Startup.Services")>  _
    Partial Public Class Empresa
        
        ''' <summary>
        ''' Empresa uses a different contract namespace from the DomainServices namespace of its
        ''' wrapper. Both must match the reply, or Codigo comes back as Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Codigo() As String
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Seccao", [Namespace]:="http://schemas.datacontract.org/2004/07/Eticadata.RiaServices.Startup.Services")>  _
    Partial Public Class Seccao
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="DomainServiceFault", [Namespace]:="DomainServices")>  _
    Partial Public Class DomainServiceFault
        
        ''' <summary>
        ''' Separate from the identically named fault types in the other proxy namespaces, although
        ''' all of them map to one data contract.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ErrorMessage() As String
    End Class
End Namespace
