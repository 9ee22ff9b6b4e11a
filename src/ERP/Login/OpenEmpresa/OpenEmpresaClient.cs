/*
 * A synchronous WCF client for the company service: GetEmpresas returns a QueryResultOfEmpresa,
 * and GetCodigosExercicios returns the string codes the service gives for one company code. Both
 * calls go through the channel that ClientBase builds from a named endpoint configuration and an
 * address. The data contracts fix the XML names and namespaces the replies must use, each Empresa
 * carries its Codigo, and a DomainServiceFault carries a fault's ErrorMessage.
 */
namespace ERP.Login.OpenEmpresa {
    using System.Runtime.Serialization;
    using System;
    
    
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public partial class OpenEmpresaServicesoapClient : global::System.ServiceModel.ClientBase<OpenEmpresaServicesoap> {
        
        /// <summary>
        /// The named configuration supplies the binding, and remoteAddress overrides its address.
        /// </summary>
        public OpenEmpresaServicesoapClient(string endpointConfigurationName, global::System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public QueryResultOfEmpresa GetEmpresas() {
            return base.Channel.GetEmpresas();
        }
        
        public string[] GetCodigosExercicios(string codEmpresa) {
            // The codes come back in the form the service sends them; the client neither sorts nor
            // filters them.
            return base.Channel.GetCodigosExercicios(codEmpresa);
        }
    }
    
    /// <summary>
    /// Representa o resultado de uma operação de consulta.
    /// </summary>
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [global::System.Runtime.Serialization.DataContractAttribute(Name="QueryResult", Namespace="DomainServices")]
    public partial class QueryResult : global::System.ComponentModel.INotifyPropertyChanged {
        
        public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        protected void RaisePropertyChanged(string propertyName) {
            // Copying the handler first means that a subscriber removed on another thread between
            // the check and the call cannot leave a null delegate to invoke.
            global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            // With no subscribers, nothing is raised.
            if ((propertyChanged != null)) {
                propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
    
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [global::System.Runtime.Serialization.DataContractAttribute(Name="Empresa", Namespace="http://schemas.datacontract.org/2004/07/Eticadata.RiaServices.Startup.Services")]
    public partial class Empresa {
        
        /// <summary>
        /// An Empresa reply without a Codigo element leaves this null.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Codigo { get; set; }
    }
    
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [global::System.Runtime.Serialization.DataContractAttribute(Name="Seccao", Namespace="http://schemas.datacontract.org/2004/07/Eticadata.RiaServices.Startup.Services")]
    public partial class Seccao {
    }
    
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [global::System.Runtime.Serialization.DataContractAttribute(Name="ValidationResultInfo", Namespace="DomainServices")]
    public partial class ValidationResultInfo {
    }
    
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [global::System.Runtime.Serialization.DataContractAttribute(Name="DomainServiceFault", Namespace="DomainServices")]
    public partial class DomainServiceFault {
        
        /// <summary>
        /// This is a separate CLR type from the DomainServiceFault classes of the other login
        /// namespaces, although all of them map to the same contract name and namespace.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ErrorMessage { get; set; }
    }
}
