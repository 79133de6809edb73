' Defines wrapped SOAP message contracts for a WCF client, one request class and one response
' class for each of six operations: movement id lookup, producer card submission, registration
' category lookup, rail route upload, route processing check and site history. Every request puts
' the caller's identity string first, four of the six add an optional parametriAggiuntivi element
' next, and the operation's own arguments follow. Values can chain between pairs:
' idSISMovimentazione returned by RecuperaIdSISMovimentazioneResponse matches the field
' PutSchedaSISTRI_Produttore_BIANCARequest sends, and idSISPercorso from
' UploadPercorsoFerroviarioResponse matches what CheckStatoProcessamentoPercorsoRequest sends. The
' classes share no state and hold no logic beyond constructors that fill public fields. Their
' attributes make the debugger step over this code and hide the classes from default IntelliSense
' lists.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.ServiceModel

Namespace SIS
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RecuperaIdSISMovimentazioneRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class RecuperaIdSISMovimentazioneRequest
        
        ''' <summary>
        ''' Order:=0 makes identity the first child of the RecuperaIdSISMovimentazioneRequest
        ''' wrapper element. Because IsWrapped is True, every body member is nested inside that
        ''' wrapper, which is in the WrapperNamespace. Form Unqualified writes each child element
        ''' name without a namespace qualifier.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' IsNullable:=True writes a Nothing value as an empty element marked xsi:nil="true"
        ''' instead of leaving it out, so the element at Order 1 appears in every message.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' The identifiers are plain strings and are passed through unchanged. Nothing here checks
        ''' their format or emptiness: an empty string goes out as an empty element, while Nothing,
        ''' with no IsNullable set, drops the element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public movimentazione_idSISTRI As String
        
        ''' <summary>
        ''' Order:=3 makes this the last body element. Changing any Order value reorders the XML,
        ''' and the new order must still match what the service expects.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public movimentazione_NumeroSerie As String
        
        ''' <summary>
        ''' The serializer uses the parameterless constructor to create an empty instance and then
        ''' fills the public fields from the XML. Removing it would break deserialization.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The arguments come in the same order as the body Order values, so a positional call
        ''' lines up with the message layout.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal movimentazione_idSISTRI As String, ByVal movimentazione_NumeroSerie As String)
            MyBase.New
            ' Me. is needed because each parameter has the same name as its field. Without it, the
            ' line would assign the parameter to itself and leave the field Nothing.
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.movimentazione_idSISTRI = movimentazione_idSISTRI
            Me.movimentazione_NumeroSerie = movimentazione_NumeroSerie
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RecuperaIdSISMovimentazioneResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class RecuperaIdSISMovimentazioneResponse
        
        ''' <summary>
        ''' This is the only body member of the reply. It stays Nothing when the reply carries no
        ''' element of that name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISMovimentazione As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fills the single result field. Together with the parameterless form, this covers both an
        ''' empty response and a filled one.
        ''' </summary>
        Public Sub New(ByVal idSISMovimentazione As String)
            MyBase.New
            Me.idSISMovimentazione = idSISMovimentazione
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PutSchedaSISTRI_Produttore_BIANCARequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class PutSchedaSISTRI_Produttore_BIANCARequest
        
        ''' <summary>
        ''' identity is again at Order 0, and every request class here starts with it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' idSISMovimentazione sits at Order 2, right after the optional parameters. It has the
        ''' same name and String type as the value RecuperaIdSISMovimentazioneResponse returns, so
        ''' that value can be passed straight in.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISMovimentazione As String
        
        ''' <summary>
        ''' An array field with a named XmlElement is written as one tratteTrasporto element per
        ''' item, with no enclosing list element, and a Nothing array writes none. For example,
        ''' three items give three sibling tratteTrasporto elements between idSISMovimentazione and
        ''' scheda. With IsNullable, a Nothing item is written as a nil element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute("tratteTrasporto", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public tratteTrasporto() As Tratta_Base
        
        ''' <summary>
        ''' scheda has no IsNullable setting, so it is not given the nil form that the nullable
        ''' members around it use.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public scheda As SchedaSISTRI_Base
        
        ''' <summary>
        ''' UUID_Transazione is nullable and last at Order 5, so a Nothing value still produces a
        ''' nil element rather than being omitted.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public UUID_Transazione As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The six parameters mirror Orders 0 to 5. The array argument is stored as the same array
        ''' reference, so if the caller changes its items before the call, those changes appear in
        ''' the sent message.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISMovimentazione As String, ByVal tratteTrasporto() As Tratta_Base, ByVal scheda As SchedaSISTRI_Base, ByVal UUID_Transazione As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISMovimentazione = idSISMovimentazione
            Me.tratteTrasporto = tratteTrasporto
            Me.scheda = scheda
            Me.UUID_Transazione = UUID_Transazione
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PutSchedaSISTRI_Produttore_BIANCAResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class PutSchedaSISTRI_Produttore_BIANCAResponse
        
        ''' <summary>
        ''' idSISScheda is the only result of this call. UploadPercorsoFerroviarioRequest sends a
        ''' field with the same name and type, so this value can flow into the route upload.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISScheda As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal idSISScheda As String)
            MyBase.New
            Me.idSISScheda = idSISScheda
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RecuperaCategorieIscrizioneRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class RecuperaCategorieIscrizioneRequest
        
        ''' <summary>
        ''' The request body is identity, then the optional parametriAggiuntivi, then idSISSede at
        ''' Order 2.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISSede As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor assigns the three fields in their Order sequence. parametriAggiuntivi
        ''' may be Nothing because it is serialized as nil.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISSede As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISSede = idSISSede
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RecuperaCategorieIscrizioneResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class RecuperaCategorieIscrizioneResponse
        
        ''' <summary>
        ''' The first reply element is echo_idSISSede, and categorieIscrizione follows at Order 1. A
        ''' caller can compare echo_idSISSede with the idSISSede it sent in the request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public echo_idSISSede As String
        
        ''' <summary>
        ''' This uses the same flat array layout as tratteTrasporto: one categorieIscrizione element
        ''' per item and no wrapper around them.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute("categorieIscrizione", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public categorieIscrizione() As CategoriaIscrizione
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal echo_idSISSede As String, ByVal categorieIscrizione() As CategoriaIscrizione)
            MyBase.New
            Me.echo_idSISSede = echo_idSISSede
            Me.categorieIscrizione = categorieIscrizione
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadPercorsoFerroviarioRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class UploadPercorsoFerroviarioRequest
        
        ''' <summary>
        ''' Unlike the earlier requests, this one has no parametriAggiuntivi member, so its three
        ''' elements are identity, idSISScheda and percorso at Orders 0 to 2.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISScheda As String
        
        ''' <summary>
        ''' percorso is a single string carried as element text. The XML serializer escapes any
        ''' characters that are special in XML, so the caller passes the raw text.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public percorso As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Positional arguments match the Order sequence. Because this request has no
        ''' optional-parameters slot, an argument list copied from another request's constructor
        ''' will not fit.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal idSISScheda As String, ByVal percorso As String)
            MyBase.New
            Me.identity = identity
            Me.idSISScheda = idSISScheda
            Me.percorso = percorso
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadPercorsoFerroviarioResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class UploadPercorsoFerroviarioResponse
        
        ''' <summary>
        ''' The idSISPercorso returned here is the value CheckStatoProcessamentoPercorsoRequest
        ''' sends at Order 1.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISPercorso As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal idSISPercorso As String)
            MyBase.New
            Me.idSISPercorso = idSISPercorso
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckStatoProcessamentoPercorsoRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class CheckStatoProcessamentoPercorsoRequest
        
        ''' <summary>
        ''' This is a two-member request with no optional parameters: identity first, then
        ''' idSISPercorso.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISPercorso As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies both arguments. A caller that polls the processing state can build a new instance
        ''' for each check with the same two values.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal idSISPercorso As String)
            MyBase.New
            Me.identity = identity
            Me.idSISPercorso = idSISPercorso
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckStatoProcessamentoPercorsoResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class CheckStatoProcessamentoPercorsoResponse
        
        ''' <summary>
        ''' statoProcessamento is the only result. Its content is set by the StatoProcessamento
        ''' type, not by this class.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public statoProcessamento As StatoProcessamento
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal statoProcessamento As StatoProcessamento)
            MyBase.New
            Me.statoProcessamento = statoProcessamento
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetStoricoSedeRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetStoricoSedeRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' This is optional as in the other requests that carry it. When it is Nothing it still
        ''' occupies Order 1 as a nil element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISSede As String
        
        ''' <summary>
        ''' versioneSede is the fourth body element and has no IsNullable setting, unlike
        ''' parametriAggiuntivi before it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public versioneSede As LongNumber
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The four arguments follow Orders 0 to 3, so idSISSede must come before versioneSede in a
        ''' positional call.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISSede As String, ByVal versioneSede As LongNumber)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISSede = idSISSede
            Me.versioneSede = versioneSede
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetStoricoSedeResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetStoricoSedeResponse
        
        ''' <summary>
        ''' storicoSede is the single result element and is read into a StoricoSede instance. It is
        ''' Nothing when the reply lacks that element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public storicoSede As StoricoSede
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the given history object in the only body field, so a filled response can be
        ''' built in one step.
        ''' </summary>
        Public Sub New(ByVal storicoSede As StoricoSede)
            MyBase.New
            Me.storicoSede = storicoSede
        End Sub
    End Class
    
End Namespace
