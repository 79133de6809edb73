' Defines the request and response message shapes for a remote web service's operations, built on
' the platform's service-model and XML-serialization attributes. Each request carries the caller's
' identity string, in most cases an optional parametriAggiuntivi block, and one operation-specific
' key or payload. Each response carries a single returned value. Wrapped message contracts nest
' their fields inside an element named by WrapperName and write them in the Order each field
' declares. The delete operations use a different pattern: a plain data class with change
' notification forms the content, and an unwrapped message class holds it. No class here calls
' another; a caller fills a request object, hands it to the service layer, and reads the fields of
' the matching response, with the XmlElement settings governing the XML wherever these types pass
' through XmlSerializer.
Namespace SIS
    
    ''' <summary>
    ''' The wire identifies the operation by WrapperName and WrapperNamespace, not by the class
    ''' name. This class and the two list requests below declare identical fields and differ only in
    ''' WrapperName, so changing either wrapper value changes the element the service receives. The
    ''' debugger step-through and Advanced browsable attributes affect only debugging and
    ''' IntelliSense listing, never the message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersioneMovimentazioneRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetVersioneMovimentazioneRequest
        
        ''' <summary>
        ''' Order 0 places identity first inside the wrapper, and body members are written in
        ''' ascending Order, so adding a field means choosing a free position. The unqualified form
        ''' writes the child element without a namespace. Because IsNullable is not set, an identity
        ''' of Nothing is left out of the message entirely rather than sent as an empty or nil
        ''' element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' IsNullable makes a parametriAggiuntivi of Nothing travel as an element marked xsi:nil,
        ''' so the element is present but empty. Fields without IsNullable are dropped instead. Most
        ''' requests in this file repeat this field at Order 1 with these same settings.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' The operation-specific key sits at Order 2. Like identity it is not nullable, so a
        ''' Nothing value removes the element from the body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISMovimentazione As String
        
        ''' <summary>
        ''' Leaves every field Nothing, so a caller can assign fields one at a time before sending.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the three arguments exactly as passed, with no validation, so each Nothing
        ''' argument reaches the wire according to its own field's IsNullable setting.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISMovimentazione As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISMovimentazione = idSISMovimentazione
        End Sub
    End Class
    
    ''' <summary>
    ''' The body holds one LongNumber. The element is matched by the field name versione, because
    ''' neither attribute overrides the name, so renaming the field changes which element is read
    ''' from the response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersioneMovimentazioneResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetVersioneMovimentazioneResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public versione As LongNumber
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal versione As LongNumber)
            MyBase.New
            Me.versione = versione
        End Sub
    End Class
    
    ''' <summary>
    ''' Shares all three fields and their Order with GetVersioneMovimentazioneRequest, but the two
    ''' classes are distinct types. An object built for one operation cannot be sent as the other;
    ''' its fields must be copied into this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetElencoSchedeSISTRIRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetElencoSchedeSISTRIRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISMovimentazione As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISMovimentazione As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISMovimentazione = idSISMovimentazione
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetElencoSchedeSISTRIResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetElencoSchedeSISTRIResponse
        
        ''' <summary>
        ''' Giving an array field an XmlElement name flattens it. Each SchedaSISTRI_summary is
        ''' written as a repeated schedeSISTRI element directly inside the response wrapper, with no
        ''' enclosing array element around the list.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("schedeSISTRI", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public schedeSISTRI() As SchedaSISTRI_summary
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps the array reference handed in rather than a copy, so later edits to that array's
        ''' items show through this response object.
        ''' </summary>
        Public Sub New(ByVal schedeSISTRI() As SchedaSISTRI_summary)
            MyBase.New
            Me.schedeSISTRI = schedeSISTRI
        End Sub
    End Class
    
    ''' <summary>
    ''' Field for field identical to GetElencoSchedeSISTRIRequest. What sets the zipped operation
    ''' apart in this file is the item type of its response below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetElencoSchedeSISTRI_zippedRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetElencoSchedeSISTRI_zippedRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISMovimentazione As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISMovimentazione As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISMovimentazione = idSISMovimentazione
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetElencoSchedeSISTRI_zippedResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetElencoSchedeSISTRI_zippedResponse
        
        ''' <summary>
        ''' Items are SchedaSISTRI_zipped instead of SchedaSISTRI_summary but use the same flattened
        ''' schedeSISTRI layout. Code that reads both list responses therefore sees the same element
        ''' name carrying different item types.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("schedeSISTRI", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public schedeSISTRI() As SchedaSISTRI_zipped
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal schedeSISTRI() As SchedaSISTRI_zipped)
            MyBase.New
            Me.schedeSISTRI = schedeSISTRI
        End Sub
    End Class
    
    ''' <summary>
    ''' Selects one scheda by idSISScheda, placed at the same Order 2 slot that the list requests
    ''' use for idSISMovimentazione.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetSchedaSISTRIRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetSchedaSISTRIRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISScheda As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISScheda As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISScheda = idSISScheda
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetSchedaSISTRIResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetSchedaSISTRIResponse
        
        ''' <summary>
        ''' A single SchedaSISTRI rather than an array. If the response has no schedaSISTRI element,
        ''' the deserialized field simply stays Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public schedaSISTRI As SchedaSISTRI
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal schedaSISTRI As SchedaSISTRI)
            MyBase.New
            Me.schedaSISTRI = schedaSISTRI
        End Sub
    End Class
    
    ''' <summary>
    ''' The request with the most fields in this file: identity, parametriAggiuntivi, a
    ''' tratteTrasporto array, the scheda itself and UUID_Transazione, written in Order 0 through 4.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PutSchedaSISTRI_ProduttoreRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class PutSchedaSISTRI_ProduttoreRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' tratteTrasporto is flattened into repeated tratteTrasporto elements with no container,
        ''' written between parametriAggiuntivi and scheda. The array reference is stored as given,
        ''' not copied.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute("tratteTrasporto", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public tratteTrasporto() As Tratta_Base
        
        ''' <summary>
        ''' scheda is typed as SchedaSISTRI_Base and is not nullable, so Nothing omits it from the
        ''' body instead of sending a nil element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public scheda As SchedaSISTRI_Base
        
        ''' <summary>
        ''' UUID_Transazione is nullable. Passing Nothing still sends a nil element at Order 4, so
        ''' the element is always present.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public UUID_Transazione As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters follow wire Order 0 to 4. identity and UUID_Transazione are both String, so a
        ''' positional call that swaps them still compiles and sends each value in the other's
        ''' element.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal tratteTrasporto() As Tratta_Base, ByVal scheda As SchedaSISTRI_Base, ByVal UUID_Transazione As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.tratteTrasporto = tratteTrasporto
            Me.scheda = scheda
            Me.UUID_Transazione = UUID_Transazione
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PutSchedaSISTRI_ProduttoreResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class PutSchedaSISTRI_ProduttoreResponse
        
        ''' <summary>
        ''' Returns a single idSISScheda string. GetSchedaSISTRIRequest and
        ''' UpdateSchedaSISTRIRequest take a field of the same name and type, so the value can be
        ''' passed straight into them.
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
    
    ''' <summary>
    ''' Unlike the Produttore request, this one sends no tratteTrasporto array. It names its target
    ''' with idSISMovimentazione plus progressivoTratta, followed by the scheda and
    ''' UUID_Transazione.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PutSchedaSISTRI_Trasportatore_DestinatarioRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class PutSchedaSISTRI_Trasportatore_DestinatarioRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISMovimentazione As String
        
        ''' <summary>
        ''' progressivoTratta is the only nullable LongNumber among these messages. Nothing sends it
        ''' as a nil element at Order 3 rather than dropping it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public progressivoTratta As LongNumber
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public scheda As SchedaSISTRI_Base
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public UUID_Transazione As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Six parameters in wire order. identity, idSISMovimentazione and UUID_Transazione are all
        ''' String, so a positional call that mixes them up still compiles.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISMovimentazione As String, ByVal progressivoTratta As LongNumber, ByVal scheda As SchedaSISTRI_Base, ByVal UUID_Transazione As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISMovimentazione = idSISMovimentazione
            Me.progressivoTratta = progressivoTratta
            Me.scheda = scheda
            Me.UUID_Transazione = UUID_Transazione
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PutSchedaSISTRI_Trasportatore_DestinatarioResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class PutSchedaSISTRI_Trasportatore_DestinatarioResponse
        
        ''' <summary>
        ''' Same single idSISScheda shape as PutSchedaSISTRI_ProduttoreResponse. The two are told
        ''' apart only by WrapperName.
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
    
    ''' <summary>
    ''' Pairs the target idSISScheda with a replacement SchedaSISTRI_Base and a versionToUpdate.
    ''' None of these three fields is nullable, so any of them left Nothing is omitted from the
    ''' body.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateSchedaSISTRIRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class UpdateSchedaSISTRIRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISScheda As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public scheda As SchedaSISTRI_Base
        
        ''' <summary>
        ''' versionToUpdate is a LongNumber, the same type that GetVersioneMovimentazioneResponse
        ''' and UpdateSchedaSISTRIResponse return in versione. A value read from either response
        ''' fits here without conversion.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public versionToUpdate As LongNumber
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISScheda As String, ByVal scheda As SchedaSISTRI_Base, ByVal versionToUpdate As LongNumber)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISScheda = idSISScheda
            Me.scheda = scheda
            Me.versionToUpdate = versionToUpdate
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateSchedaSISTRIResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class UpdateSchedaSISTRIResponse
        
        ''' <summary>
        ''' Returns one LongNumber in a versione element, the same shape as
        ''' GetVersioneMovimentazioneResponse apart from the wrapper name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public versione As LongNumber
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal versione As LongNumber)
            MyBase.New
            Me.versione = versione
        End Sub
    End Class
    
    ''' <summary>
    ''' The only request here without parametriAggiuntivi; its wrapper holds identity alone at Order
    ''' 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersioneSISRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetVersioneSISRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal identity As String)
            MyBase.New
            Me.identity = identity
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersioneSISResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetVersioneSISResponse
        
        ''' <summary>
        ''' The element name comes from the field name out, so renaming this field changes the
        ''' element the response is read from.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public out As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal out As String)
            MyBase.New
            Me.out = out
        End Sub
    End Class
    
    ''' <summary>
    ''' Unlike the classes above, this is a plain XML-serializable data type, not a message
    ''' contract. AnonymousType gives it no named schema type of its own, so it is written as the
    ''' content of whatever element holds it: here, the DeleteSchedaSISTRIRequest member of
    ''' DeleteSchedaSISTRIRequest1. Values live in private fields behind properties whose setters
    ''' notify listeners.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class DeleteSchedaSISTRIRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field for identity. Assigning it directly bypasses the setter and so raises no
        ''' PropertyChanged event.
        ''' </summary>
        Private identityField As String
        
        Private parametriAggiuntiviField As ParametriAggiuntivi
        
        Private idSISSchedaField As String
        
        ''' <summary>
        ''' XmlSerializer requires that once one member carries an Order, every serialized member
        ''' carries one. A new property here therefore needs its own Order value after the existing
        ''' 0, 1 and 2.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property identity() As String
            Get
                Return Me.identityField
            End Get
            Set
                Me.identityField = value
                ' The value is stored before the event fires, so a handler that reads identity
                ' sees the new value. There is no equality check, so assigning the same value
                ' again still raises the event.
                Me.RaisePropertyChanged("identity")
            End Set
        End Property
        
        ''' <summary>
        ''' Same nullable treatment as the parametriAggiuntivi message fields: Nothing is written as
        ''' a nil element rather than omitted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property parametriAggiuntivi() As ParametriAggiuntivi
            Get
                Return Me.parametriAggiuntiviField
            End Get
            Set
                Me.parametriAggiuntiviField = value
                Me.RaisePropertyChanged("parametriAggiuntivi")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property idSISScheda() As String
            Get
                Return Me.idSISSchedaField
            End Get
            Set
                Me.idSISSchedaField = value
                Me.RaisePropertyChanged("idSISScheda")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' VB's RaiseEvent does nothing when no handler is attached, so the setters work without
        ''' any subscriber. Each caller passes its property name as a literal string, which
        ''' listeners match on, so renaming a property also requires updating that literal.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' An unwrapped message contract: the body is the single DeleteSchedaSISTRIRequest member
    ''' written directly as an element in the service namespace. The member name gives the element
    ''' name, and the data class supplies only the content inside it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class DeleteSchedaSISTRIRequest1
        
        ''' <summary>
        ''' There is no XmlElement attribute here, so the element takes the member name
        ''' DeleteSchedaSISTRIRequest. Renaming this field changes the request element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public DeleteSchedaSISTRIRequest As DeleteSchedaSISTRIRequest
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal DeleteSchedaSISTRIRequest As DeleteSchedaSISTRIRequest)
            MyBase.New
            Me.DeleteSchedaSISTRIRequest = DeleteSchedaSISTRIRequest
        End Sub
    End Class
    
    ''' <summary>
    ''' Also unwrapped, so the whole response body is one element carrying a string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class DeleteSchedaSISTRIResponse
        
        ''' <summary>
        ''' Name fixes the wire element as DeleteSchedaSISTRIResponse while the field is called
        ''' DeleteSchedaSISTRIResponse1, so the field can be renamed without touching the message
        ''' but Name cannot. IsNullable lets a nil element come back as Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DeleteSchedaSISTRIResponse", Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public DeleteSchedaSISTRIResponse1 As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal DeleteSchedaSISTRIResponse1 As String)
            MyBase.New
            Me.DeleteSchedaSISTRIResponse1 = DeleteSchedaSISTRIResponse1
        End Sub
    End Class
    
    ''' <summary>
    ''' Follows the same pattern as DeleteSchedaSISTRIRequest, with idSISRegistrazioneCrono as the
    ''' key. As an anonymous type, its element name is set by whichever member holds it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class DeleteRegistrazioneCronoRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Assigning these backing fields directly skips the property setters, so no change
        ''' notification is sent.
        ''' </summary>
        Private identityField As String
        
        Private parametriAggiuntiviField As ParametriAggiuntivi
        
        Private idSISRegistrazioneCronoField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property identity() As String
            Get
                Return Me.identityField
            End Get
            Set
                Me.identityField = value
                Me.RaisePropertyChanged("identity")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property parametriAggiuntivi() As ParametriAggiuntivi
            Get
                Return Me.parametriAggiuntiviField
            End Get
            Set
                Me.parametriAggiuntiviField = value
                Me.RaisePropertyChanged("parametriAggiuntivi")
            End Set
        End Property
        
        ''' <summary>
        ''' The key sits at Order 2, after identity and parametriAggiuntivi, the same position
        ''' idSISScheda takes in DeleteSchedaSISTRIRequest.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property idSISRegistrazioneCrono() As String
            Get
                Return Me.idSISRegistrazioneCronoField
            End Get
            Set
                Me.idSISRegistrazioneCronoField = value
                ' The literal must match the property name, because listeners such as bindings
                ' identify the changed property by this exact string.
                Me.RaisePropertyChanged("idSISRegistrazioneCrono")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
