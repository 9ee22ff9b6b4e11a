namespace ERP.Login.OpenEmpresa {
    using System.Runtime.Serialization;
    using System;
    
    
    /// <summary>
    /// Representa o resultado de uma operação de consulta.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="QueryResultOfSeccao", Namespace="DomainServices")]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.Empresa))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.Seccao))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.Empresa[]))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.Seccao[]))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.Config))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.QueryResultOfEmpresa))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.QueryResult))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.DomainServiceFault))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.ValidationResultInfo[]))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.ValidationResultInfo))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(object[]))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(string[]))]
    public class QueryResultOfSeccao : ERP.Login.OpenEmpresa.QueryResult {
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private object[] IncludedResultsField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private ERP.Login.OpenEmpresa.Seccao[] RootResultsField;
        
        /// <summary>
        /// Recupera ou entra com os resultados incluídos no resultado da consulta.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public object[] IncludedResults {
            get {
                return this.IncludedResultsField;
            }
            set {
                if ((object.ReferenceEquals(this.IncludedResultsField, value) != true)) {
                    this.IncludedResultsField = value;
                    this.RaisePropertyChanged("IncludedResults");
                }
            }
        }
        
        /// <summary>
        /// Recupera ou entra com os resultados raiz devolvidos no resultado da consulta.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public ERP.Login.OpenEmpresa.Seccao[] RootResults {
            get {
                return this.RootResultsField;
            }
            set {
                if ((object.ReferenceEquals(this.RootResultsField, value) != true)) {
                    this.RootResultsField = value;
                    this.RaisePropertyChanged("RootResults");
                }
            }
        }
    }
    
    /// <summary>
    /// Representa o resultado de uma operação de consulta.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="QueryResultOfEmpresa", Namespace="DomainServices")]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.Empresa))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.Seccao))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.Empresa[]))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.Seccao[]))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.Config))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.QueryResult))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.DomainServiceFault))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.ValidationResultInfo[]))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.ValidationResultInfo))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ERP.Login.OpenEmpresa.QueryResultOfSeccao))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(object[]))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(string[]))]
    public class QueryResultOfEmpresa : ERP.Login.OpenEmpresa.QueryResult {
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private object[] IncludedResultsField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private ERP.Login.OpenEmpresa.Empresa[] RootResultsField;
        
        /// <summary>
        /// Recupera ou entra com os resultados incluídos no resultado da consulta.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public object[] IncludedResults {
            get {
                return this.IncludedResultsField;
            }
            set {
                if ((object.ReferenceEquals(this.IncludedResultsField, value) != true)) {
                    this.IncludedResultsField = value;
                    this.RaisePropertyChanged("IncludedResults");
                }
            }
        }
        
        /// <summary>
        /// Recupera ou entra com os resultados raiz devolvidos no resultado da consulta.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public ERP.Login.OpenEmpresa.Empresa[] RootResults {
            get {
                return this.RootResultsField;
            }
            set {
                if ((object.ReferenceEquals(this.RootResultsField, value) != true)) {
                    this.RootResultsField = value;
                    this.RaisePropertyChanged("RootResults");
                }
            }
        }
    }
}
