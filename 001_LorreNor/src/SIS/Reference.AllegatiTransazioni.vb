' These classes are the message shapes a WCF client uses to talk to one SOAP service: each Request
' class holds the body elements of one outgoing operation and each Response class holds what comes
' back. Most pairs are wrapped contracts. Their fields are written as unqualified child elements
' inside a single wrapper element named by WrapperName, in the sequence set by Order. The
' DeleteAllegatoScheda operation works differently: its unwrapped contracts carry one body part,
' and the request part is a separate property-based class that raises change notifications. Nearly
' every request puts identity at Order 0 and parametriAggiuntivi at Order 1. No class holds shared
' state or logic; a caller fills an instance through its constructor or its public fields, and the
' service proxy serializes it.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Diagnostics
Imports System.ServiceModel
Imports LorreNor.SIS


Namespace SIS
    
    ''' <summary>
    ''' The wire format comes from the attributes, not the field names. The wrapper element is
    ''' UpdateSchedaFirmataRequest in the service namespace, and its nine children appear strictly
    ''' by Order from 0 to 8, so changing an Order value or a wrapper name produces XML the service
    ''' will not match. DebuggerStepThrough makes the debugger step over these constructors, and
    ''' EditorBrowsable Advanced lets editors hide the class from ordinary completion lists.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateSchedaFirmataRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class UpdateSchedaFirmataRequest
        
        ''' <summary>
        ''' Unqualified form means the child element carries no namespace, while the enclosing
        ''' wrapper element is qualified with the service namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' IsNullable true changes what happens when this field is Nothing: the XML serializer
        ''' still emits the element and marks it as nil, rather than leaving it out.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISScheda As String
        
        ''' <summary>
        ''' hashScheda and the field after it are two independent strings. Nothing here checks that
        ''' one corresponds to the other, so the caller must compute both and keep them consistent
        ''' before sending.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public hashScheda As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public hashScheda_FIRMATAdaIdentity As String
        
        ''' <summary>
        ''' Because the array uses XmlElement rather than XmlArray, each item becomes its own
        ''' sibling element named hashesAllegati, with no enclosing list element. For example, three
        ''' HashesPerFirma items give three consecutive hashesAllegati elements between Order 4 and
        ''' Order 6, in array order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute("hashesAllegati", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public hashesAllegati() As HashesPerFirma
        
        ''' <summary>
        ''' The certificate travels as plain element text. Any encoding of the certificate bytes
        ''' into this string is the caller's job.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public certificatoX509_identity As String
        
        ''' <summary>
        ''' LongNumber is a type declared elsewhere in the SIS namespace, and it serializes
        ''' according to its own attributes. The same type also carries the versione values returned
        ''' by the response classes below.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=7),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public istanteTemporaleGenerazioneDoc As LongNumber
        
        ''' <summary>
        ''' The declared type is the base class SchedaSISTRI_Base. If an instance of a derived class
        ''' is assigned, the XML serializer can only write it if that derived type is registered
        ''' with the serializer as a known type.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=8),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public scheda As SchedaSISTRI_Base
        
        ''' <summary>
        ''' The framework needs this empty constructor to create instances while reading messages.
        ''' Every field starts as Nothing, so a request built this way must be filled in field by
        ''' field before it is sent.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The parameters are stored one-for-one with no validation. The array is kept by
        ''' reference, so if the caller changes hashesAllegati after construction and before the
        ''' call, those changes appear in the message that is sent.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISScheda As String, ByVal hashScheda As String, ByVal hashScheda_FIRMATAdaIdentity As String, ByVal hashesAllegati() As HashesPerFirma, ByVal certificatoX509_identity As String, ByVal istanteTemporaleGenerazioneDoc As LongNumber, ByVal scheda As SchedaSISTRI_Base)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISScheda = idSISScheda
            Me.hashScheda = hashScheda
            Me.hashScheda_FIRMATAdaIdentity = hashScheda_FIRMATAdaIdentity
            Me.hashesAllegati = hashesAllegati
            Me.certificatoX509_identity = certificatoX509_identity
            Me.istanteTemporaleGenerazioneDoc = istanteTemporaleGenerazioneDoc
            Me.scheda = scheda
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the wrapped reply to UpdateSchedaFirmataRequest, and its only body element is
    ''' versione at Order 0.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateSchedaFirmataResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class UpdateSchedaFirmataResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public versione As LongNumber
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Used when building a reply directly, for example in tests. Reading a reply from the wire
        ''' goes through the empty constructor plus field assignment instead.
        ''' </summary>
        Public Sub New(ByVal versione As LongNumber)
            MyBase.New
            Me.versione = versione
        End Sub
    End Class
    
    ''' <summary>
    ''' This follows the same field layout as UpdateSchedaFirmataRequest, with three differences. It
    ''' targets a registration id instead of a card id, it has no attachment hashes or card payload,
    ''' and it adds causale as the last element at Order 7.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AnnullaRegistrazioneRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class AnnullaRegistrazioneRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISRegistrazioneCrono As String
        
        ''' <summary>
        ''' The registration hash and its signed counterpart at Order 4 must be supplied together.
        ''' As with the card request, the code does not link them.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public hashRegistrazione As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public hashRegistrazione_FIRMATAdaIdentity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public certificatoX509_identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public istanteTemporaleGenerazioneDoc As LongNumber
        
        ''' <summary>
        ''' causale must stay last: a serializer reading in Order sequence would misplace it if it
        ''' were moved earlier.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=7),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public causale As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameter order matches element Order, from 0 through 7, which makes a call site easy to
        ''' compare against the wire layout.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String, ByVal hashRegistrazione As String, ByVal hashRegistrazione_FIRMATAdaIdentity As String, ByVal certificatoX509_identity As String, ByVal istanteTemporaleGenerazioneDoc As LongNumber, ByVal causale As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISRegistrazioneCrono = idSISRegistrazioneCrono
            Me.hashRegistrazione = hashRegistrazione
            Me.hashRegistrazione_FIRMATAdaIdentity = hashRegistrazione_FIRMATAdaIdentity
            Me.certificatoX509_identity = certificatoX509_identity
            Me.istanteTemporaleGenerazioneDoc = istanteTemporaleGenerazioneDoc
            Me.causale = causale
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the wrapped reply to AnnullaRegistrazioneRequest. Like the other update-style
    ''' replies, it returns only a versione number.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AnnullaRegistrazioneResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class AnnullaRegistrazioneResponse
        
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
    ''' Unlike the message contracts, this is an XML type with properties over private fields. It is
    ''' marked Serializable and raises PropertyChanged on each property set. AnonymousType true
    ''' means it has no named schema type of its own: its element name comes from the member that
    ''' holds it, here the DeleteAllegatoSchedaRequest field of DeleteAllegatoSchedaRequest1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class DeleteAllegatoSchedaRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' These backing fields hold the values. Writing them directly bypasses the PropertyChanged
        ''' notification that the property setters raise.
        ''' </summary>
        Private identityField As String
        
        Private parametriAggiuntiviField As ParametriAggiuntivi
        
        Private idSISSchedaField As String
        
        Private idSISDocumentoField As String
        
        ''' <summary>
        ''' Order is set on every serialized property. The XML serializer rejects a type in which
        ''' some serialized members specify Order and others do not, so any new property here needs
        ''' an Order value too.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property identity() As String
            Get
                Return Me.identityField
            End Get
            Set
                ' The setter assigns and then notifies without comparing old and new values, so
                ' assigning the same value again still raises PropertyChanged.
                Me.identityField = value
                Me.RaisePropertyChanged("identity")
            End Set
        End Property
        
        ''' <summary>
        ''' The value is nullable here just as in the message contracts: a Nothing value is written
        ''' as a nil element rather than omitted.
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
        
        ''' <summary>
        ''' idSISDocumento follows idSISScheda at Order 3. Together the two ids tell the service
        ''' which attachment of which card to delete.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property idSISDocumento() As String
            Get
                Return Me.idSISDocumentoField
            End Get
            Set
                Me.idSISDocumentoField = value
                Me.RaisePropertyChanged("idSISDocumento")
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers attached to this event receive the property name as a string, such as
        ''' "identity". Renaming a property without updating its RaisePropertyChanged argument would
        ''' leave listeners watching a name that no longer fires.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent in Visual Basic does nothing when no handler is attached, so no null check is
        ''' needed. Being Protected, it is reachable from derived classes as well as from the
        ''' setters.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' IsWrapped false means no wrapper element is added. The single body part, the
    ''' DeleteAllegatoSchedaRequest object, is written directly into the SOAP body in the service
    ''' namespace. The class name ends in 1 so it does not collide with the inner type it carries.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class DeleteAllegatoSchedaRequest1
        
        ''' <summary>
        ''' The element name on the wire comes from this member name, so renaming the field changes
        ''' the XML the service receives.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public DeleteAllegatoSchedaRequest As DeleteAllegatoSchedaRequest
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal DeleteAllegatoSchedaRequest As DeleteAllegatoSchedaRequest)
            MyBase.New
            Me.DeleteAllegatoSchedaRequest = DeleteAllegatoSchedaRequest
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the unwrapped reply to DeleteAllegatoSchedaRequest1, and its body is a single string
    ''' element.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class DeleteAllegatoSchedaResponse
        
        ''' <summary>
        ''' Name pins the wire element to DeleteAllegatoSchedaResponse, so the field can carry a
        ''' different name without changing the XML. With IsNullable true, a nil element in the
        ''' reply is read as Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DeleteAllegatoSchedaResponse", Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public DeleteAllegatoSchedaResponse1 As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the reply string as given; Nothing is accepted and serializes as a nil element.
        ''' </summary>
        Public Sub New(ByVal DeleteAllegatoSchedaResponse1 As String)
            MyBase.New
            Me.DeleteAllegatoSchedaResponse1 = DeleteAllegatoSchedaResponse1
        End Sub
    End Class
    
    ''' <summary>
    ''' This wrapped request identifies one movement by idSISMovimentazione at Order 2, after the
    ''' usual identity and parametriAggiuntivi.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetPdfMovimentazioneRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetPdfMovimentazioneRequest
        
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
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetPdfMovimentazioneResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetPdfMovimentazioneResponse
        
        ''' <summary>
        ''' echo_idSISMovimentazione comes back next to the document. A caller can compare it with
        ''' the id it sent to match a reply to its request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public echo_idSISMovimentazione As String
        
        ''' <summary>
        ''' The document arrives as element text in a String. Turning it into bytes or a file is
        ''' left to the caller.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public encodedDocument As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns both reply fields as given, without checks.
        ''' </summary>
        Public Sub New(ByVal echo_idSISMovimentazione As String, ByVal encodedDocument As String)
            MyBase.New
            Me.echo_idSISMovimentazione = echo_idSISMovimentazione
            Me.encodedDocument = encodedDocument
        End Sub
    End Class
    
    ''' <summary>
    ''' The wrapper names in this pair start with a lowercase letter. XML names are case-sensitive,
    ''' so WrapperName must keep this exact spelling to match the service.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="checkTransazioneSchedaRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class checkTransazioneSchedaRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' The transaction is identified only by UUID_Transazione, as a string. Nothing here checks
        ''' its format.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public UUID_Transazione As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal UUID_Transazione As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.UUID_Transazione = UUID_Transazione
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="checkTransazioneSchedaResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class checkTransazioneSchedaResponse
        
        ''' <summary>
        ''' IsNullable true lets the reply carry a nil idSISScheda, which arrives as Nothing.
        ''' Callers must handle that case before using the id.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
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
    ''' This has the same shape as checkTransazioneSchedaRequest, with the same three elements in
    ''' the same order. Only the wrapper name, and therefore the target operation, differs.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="checkTransazioneRegistrazioneRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class checkTransazioneRegistrazioneRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public UUID_Transazione As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal UUID_Transazione As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.UUID_Transazione = UUID_Transazione
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="checkTransazioneRegistrazioneResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class checkTransazioneRegistrazioneResponse
        
        ''' <summary>
        ''' This reply is nullable in the same way as the card check: a nil element gives Nothing,
        ''' so a caller must test for Nothing before using idSISRegistrazioneCrono.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public idSISRegistrazioneCrono As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal idSISRegistrazioneCrono As String)
            MyBase.New
            Me.idSISRegistrazioneCrono = idSISRegistrazioneCrono
        End Sub
    End Class
    
    ''' <summary>
    ''' This wrapped request has seven elements. Company details and the site address sit between
    ''' Order 2 and Order 4, followed by two nullable location fields.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="InsertSedePartnerRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class InsertSedePartnerRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public codiceFiscaleAzienda As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public ragioneSocialeAzienda As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public indirizzoSede As String
        
        ''' <summary>
        ''' codiceCatastaleSede and localitaEsteraSede at Order 6 are both nullable. Either may be
        ''' Nothing and is then sent as a nil element, and nothing here requires exactly one of
        ''' them.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public codiceCatastaleSede As String
        
        ''' <summary>
        ''' Catalogo is declared elsewhere in the SIS namespace and is serialized by its own
        ''' attributes inside this element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public localitaEsteraSede As Catalogo
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The parameter order follows element Order, from 0 through 6. Nothing is checked, so
        ''' empty or Nothing values for the non-nullable strings are passed through as they are.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal codiceFiscaleAzienda As String, ByVal ragioneSocialeAzienda As String, ByVal indirizzoSede As String, ByVal codiceCatastaleSede As String, ByVal localitaEsteraSede As Catalogo)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.codiceFiscaleAzienda = codiceFiscaleAzienda
            Me.ragioneSocialeAzienda = ragioneSocialeAzienda
            Me.indirizzoSede = indirizzoSede
            Me.codiceCatastaleSede = codiceCatastaleSede
            Me.localitaEsteraSede = localitaEsteraSede
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="InsertSedePartnerResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class InsertSedePartnerResponse
        
        ''' <summary>
        ''' Unlike the check replies, this element is not marked nullable, so a nil idSISSedePartner
        ''' is not expected here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISSedePartner As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal idSISSedePartner As String)
            MyBase.New
            Me.idSISSedePartner = idSISSedePartner
        End Sub
    End Class
    
    ''' <summary>
    ''' howMany at Order 2 is a LongNumber, not a plain integer. Its numeric range and encoding
    ''' depend on how LongNumber is declared.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RichiediCodiciPerMovimentazioniBiancheRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class RichiediCodiciPerMovimentazioniBiancheRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public howMany As LongNumber
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal howMany As LongNumber)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.howMany = howMany
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RichiediCodiciPerMovimentazioniBiancheResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class RichiediCodiciPerMovimentazioniBiancheResponse
        
        ''' <summary>
        ''' The reply lists its items as repeated sibling elements named movimentazioni, with no
        ''' enclosing element. Each one is read in order into one element of the array.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("movimentazioni", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public movimentazioni() As Movimentazione
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the array reference as given, so later changes to the caller's array are visible
        ''' through this reply object.
        ''' </summary>
        Public Sub New(ByVal movimentazioni() As Movimentazione)
            MyBase.New
            Me.movimentazioni = movimentazioni
        End Sub
    End Class
End Namespace
