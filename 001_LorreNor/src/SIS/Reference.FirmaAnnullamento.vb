' Holds WCF message contracts, one class per SOAP request or reply, each wrapped in an element
' named after the class and placed in the service's WSDL namespace. Each class is a bag of public
' fields with a parameterless constructor and a member-wise constructor, and neither one validates
' anything, so what goes on the wire is exactly what the fields hold at send time. Every request
' starts with identity at Order 0 and parametriAggiuntivi at Order 1, followed by that operation's
' own fields. The Get* replies return an echoed id plus a DocumentDataPerFirma, the Firma* and
' AnnullaScheda replies return only a LongNumber versione, and UploadAllegatoSchedaResponse
' returns idSISDocumento. Element names, order and nullability all come from attributes, so
' renaming a field or changing an Order changes the XML the other side sees.
Namespace SIS
    
    ''' <summary>
    ''' IsWrapped:=true puts both body members inside a single GetRegistrazionePerFirmaResponse
    ''' element, and the reply is matched on that wrapper's name and namespace. DebuggerStepThrough
    ''' makes the debugger step over these constructors instead of into them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetRegistrazionePerFirmaResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetRegistrazionePerFirmaResponse
        
        ''' <summary>
        ''' Order 0 makes this the first child of the wrapper. Form Unqualified means the child
        ''' element is written without a namespace of its own, even though the wrapper is qualified.
        ''' When read back, it holds whatever id string the reply echoed.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public echo_idSISRegistrazione As String
        
        ''' <summary>
        ''' This is the second child, at Order 1. It defaults to IsNullable=False, so the serializer
        ''' omits a null field from the XML rather than writing an empty or nil element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public documentDataPerFirma As DocumentDataPerFirma
        
        ''' <summary>
        ''' The serializer needs this parameterless constructor to build an instance before it fills
        ''' the fields from the incoming XML. Both fields stay Nothing until that happens.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' This constructor only copies the two arguments into the same-named fields, in wire
        ''' order. A Nothing argument is accepted and simply leaves that element out of the message.
        ''' </summary>
        Public Sub New(ByVal echo_idSISRegistrazione As String, ByVal documentDataPerFirma As DocumentDataPerFirma)
            MyBase.New
            Me.echo_idSISRegistrazione = echo_idSISRegistrazione
            Me.documentDataPerFirma = documentDataPerFirma
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the request wrapper for FirmaScheda and has eight body members numbered 0 to 7.
    ''' AnnullaSchedaRequest has the same eight members at the same Orders and adds causale at Order
    ''' 8, so a change to one of these shapes usually needs the same change in the other.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="FirmaSchedaRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class FirmaSchedaRequest
        
        ''' <summary>
        ''' This leading identity string is common to every request class here. Because IsNullable
        ''' is left False, a Nothing value drops the element from the body instead of sending it as
        ''' nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' IsNullable:=true changes how Nothing is written: the element is still emitted, flagged
        ''' with xsi:nil="true", so the receiver sees an explicit empty value rather than a missing
        ''' element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' This is the id of the scheda being targeted, sent as an opaque string. Nothing here
        ''' checks its format or checks it against any earlier response.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISScheda As String
        
        ''' <summary>
        ''' The hash is carried as text in whatever encoding the caller produced. The message
        ''' neither computes nor checks it, so the sender is responsible for keeping it consistent
        ''' with hashScheda_FIRMATAdaIdentity.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public hashScheda As String
        
        ''' <summary>
        ''' The XML element name is taken literally from this field name, including the underscore
        ''' and mixed case. Renaming the field for style would therefore change the wire element and
        ''' break the contract.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public hashScheda_FIRMATAdaIdentity As String
        
        ''' <summary>
        ''' Because XmlElement is applied to an array, each item is written as its own sibling
        ''' element named hashesAllegati, with no enclosing array element. For example, an array of
        ''' two HashesPerFirma produces two consecutive hashesAllegati children between
        ''' hashScheda_FIRMATAdaIdentity and certificatoX509_identity.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute("hashesAllegati", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public hashesAllegati() As HashesPerFirma
        
        ''' <summary>
        ''' This string sits at Order 6, after the attachment hash elements, and its content is
        ''' passed through without any parsing by this class.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public certificatoX509_identity As String
        
        ''' <summary>
        ''' This is the last element of the request, at Order 7, and it uses the LongNumber type
        ''' rather than a plain Long. Like the other non-nullable members, it is omitted when
        ''' Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=7),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public istanteTemporaleGenerazioneDoc As LongNumber
        
        ''' <summary>
        ''' The serializer uses this parameterless constructor when deserializing. Callers building
        ''' a request by hand can also start here and assign only the fields they need, leaving the
        ''' rest to be omitted.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The arguments follow wire Orders 0 through 7. The array is stored by reference, so
        ''' changes made to the caller's array before the message is sent will appear in the
        ''' hashesAllegati elements.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISScheda As String, ByVal hashScheda As String, ByVal hashScheda_FIRMATAdaIdentity As String, ByVal hashesAllegati() As HashesPerFirma, ByVal certificatoX509_identity As String, ByVal istanteTemporaleGenerazioneDoc As LongNumber)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISScheda = idSISScheda
            Me.hashScheda = hashScheda
            Me.hashScheda_FIRMATAdaIdentity = hashScheda_FIRMATAdaIdentity
            Me.hashesAllegati = hashesAllegati
            Me.certificatoX509_identity = certificatoX509_identity
            Me.istanteTemporaleGenerazioneDoc = istanteTemporaleGenerazioneDoc
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the reply wrapper for FirmaScheda, with a single body member. Its shape is identical
    ''' to FirmaRegistrazioneResponse and AnnullaSchedaResponse, but each is tied to its own wrapper
    ''' name, so one cannot stand in for another.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="FirmaSchedaResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class FirmaSchedaResponse
        
        ''' <summary>
        ''' This is the only value in the reply, read from the first child of the
        ''' FirmaSchedaResponse element. If the element is absent, the field stays Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public versione As LongNumber
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The member-wise constructor just stores the given LongNumber, which may be Nothing.
        ''' </summary>
        Public Sub New(ByVal versione As LongNumber)
            MyBase.New
            Me.versione = versione
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the request wrapper for FirmaRegistrazione, with seven members at Orders 0 to 6.
    ''' Unlike FirmaSchedaRequest it has no hashesAllegati array and uses idSISRegistrazioneCrono in
    ''' place of idSISScheda, so the later members sit one Order lower.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="FirmaRegistrazioneRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class FirmaRegistrazioneRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' This registration id occupies Order 2, the same slot idSISScheda takes in the scheda
        ''' requests. It is sent as an opaque string.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISRegistrazioneCrono As String
        
        ''' <summary>
        ''' The hash travels as text. Nothing in this class relates it to
        ''' hashRegistrazione_FIRMATAdaIdentity; keeping the two consistent is up to whoever fills
        ''' the message.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public hashRegistrazione As String
        
        ''' <summary>
        ''' As with the scheda variant, the element name is the literal field name, underscore
        ''' included.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public hashRegistrazione_FIRMATAdaIdentity As String
        
        ''' <summary>
        ''' This string sits at Order 5 here, one position earlier than in FirmaSchedaRequest,
        ''' because there is no attachment array in between.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public certificatoX509_identity As String
        
        ''' <summary>
        ''' This is the final member, at Order 6, and it is left out of the XML when Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public istanteTemporaleGenerazioneDoc As LongNumber
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The seven arguments map one-to-one, in wire order, onto the fields. No argument is
        ''' checked for Nothing or for format.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String, ByVal hashRegistrazione As String, ByVal hashRegistrazione_FIRMATAdaIdentity As String, ByVal certificatoX509_identity As String, ByVal istanteTemporaleGenerazioneDoc As LongNumber)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISRegistrazioneCrono = idSISRegistrazioneCrono
            Me.hashRegistrazione = hashRegistrazione
            Me.hashRegistrazione_FIRMATAdaIdentity = hashRegistrazione_FIRMATAdaIdentity
            Me.certificatoX509_identity = certificatoX509_identity
            Me.istanteTemporaleGenerazioneDoc = istanteTemporaleGenerazioneDoc
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the FirmaRegistrazione reply and carries only versione. Its wrapper name is what
    ''' keeps it apart from the structurally equal FirmaSchedaResponse.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="FirmaRegistrazioneResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class FirmaRegistrazioneResponse
        
        ''' <summary>
        ''' This is the single returned value, at Order 0, and it is Nothing if the reply carries no
        ''' such element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public versione As LongNumber
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The member-wise constructor just assigns versione and performs no other work.
        ''' </summary>
        Public Sub New(ByVal versione As LongNumber)
            MyBase.New
            Me.versione = versione
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the request wrapper for UploadAllegatoScheda, with nine members at Orders 0 to 8.
    ''' Its last three members are marked IsNullable, so they are always present in the XML, either
    ''' with a value or as xsi:nil.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadAllegatoSchedaRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class UploadAllegatoSchedaRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISScheda As String
        
        ''' <summary>
        ''' The attachment content is a single string, placed as the fourth child. This class
        ''' neither encodes nor checks it, so the caller supplies it in whatever form the service
        ''' expects.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public allegato As String
        
        ''' <summary>
        ''' This is a free-form string at Order 4. No enumeration or check limits its values here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public tipoAllegato As String
        
        ''' <summary>
        ''' This is a plain string. Because IsNullable is left False, it is omitted from the XML
        ''' when Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public nomeFile As String
        
        ''' <summary>
        ''' IsNullable:=true means a Nothing value is sent as an explicit nil element rather than
        ''' being dropped, unlike nomeFile just above it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public numeroCertificato As String
        
        ''' <summary>
        ''' This uses Nullable(Of Date) together with IsNullable:=true, which gives two outcomes. If
        ''' HasValue is False, the element is written with xsi:nil. If it holds a Date, the value is
        ''' written as an XML dateTime.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=7),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public dataCertificato As System.Nullable(Of Date)
        
        ''' <summary>
        ''' This is the last member, at Order 8, and it is sent as nil when Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=8),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public laboratorio As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The nine arguments follow wire Orders 0 to 8. dataCertificato can be passed as Nothing
        ''' to produce the nil element.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISScheda As String, ByVal allegato As String, ByVal tipoAllegato As String, ByVal nomeFile As String, ByVal numeroCertificato As String, ByVal dataCertificato As System.Nullable(Of Date), ByVal laboratorio As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISScheda = idSISScheda
            Me.allegato = allegato
            Me.tipoAllegato = tipoAllegato
            Me.nomeFile = nomeFile
            Me.numeroCertificato = numeroCertificato
            Me.dataCertificato = dataCertificato
            Me.laboratorio = laboratorio
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the UploadAllegatoScheda reply. It returns one string, not the LongNumber versione
    ''' that the Firma and Annulla replies use.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadAllegatoSchedaResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class UploadAllegatoSchedaResponse
        
        ''' <summary>
        ''' This is the sole reply value, at Order 0, and it is Nothing if the element is missing
        ''' from the reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISDocumento As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal idSISDocumento As String)
            MyBase.New
            Me.idSISDocumento = idSISDocumento
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the request wrapper for GetSchedaPerAnnullamento, with four members. It sends an id
    ''' and a causale, and its reply is GetSchedaPerAnnullamentoResponse.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetSchedaPerAnnullamentoRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetSchedaPerAnnullamentoRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISScheda As String
        
        ''' <summary>
        ''' This is a free-text string at Order 3. It is sent as given and omitted when Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public causale As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The four arguments are assigned in wire order, with no checks on any of them.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISScheda As String, ByVal causale As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISScheda = idSISScheda
            Me.causale = causale
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the reply to GetSchedaPerAnnullamentoRequest. It has the same two-member shape as
    ''' the other Get* replies, an echoed id followed by a DocumentDataPerFirma.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetSchedaPerAnnullamentoResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetSchedaPerAnnullamentoResponse
        
        ''' <summary>
        ''' This holds the id returned by the reply, at Order 0. Comparing it with the idSISScheda
        ''' that was sent is the caller's job, since nothing here does it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public echo_idSISScheda As String
        
        ''' <summary>
        ''' This is the DocumentDataPerFirma that the reply carries, at Order 1, and it stays
        ''' Nothing if the element is absent.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public documentDataPerFirma As DocumentDataPerFirma
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal echo_idSISScheda As String, ByVal documentDataPerFirma As DocumentDataPerFirma)
            MyBase.New
            Me.echo_idSISScheda = echo_idSISScheda
            Me.documentDataPerFirma = documentDataPerFirma
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the request wrapper for GetSchedaFirmataPerUpdate. It is the only request here that
    ''' carries a whole SchedaSISTRI_Base object instead of hash strings.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetSchedaFirmataPerUpdateRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetSchedaFirmataPerUpdateRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISScheda As String
        
        ''' <summary>
        ''' This complex member is serialized as the fourth child. Because it is declared as
        ''' SchedaSISTRI_Base, the serializer writes it according to that declared type's XML
        ''' mapping.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public scheda As SchedaSISTRI_Base
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The member-wise constructor stores the scheda reference as given, so the object is not
        ''' copied.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISScheda As String, ByVal scheda As SchedaSISTRI_Base)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISScheda = idSISScheda
            Me.scheda = scheda
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the reply to GetSchedaFirmataPerUpdateRequest, with an echoed id at Order 0 and a
    ''' DocumentDataPerFirma at Order 1.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetSchedaFirmataPerUpdateResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetSchedaFirmataPerUpdateResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public echo_idSISScheda As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public documentDataPerFirma As DocumentDataPerFirma
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor assigns both fields directly, and either one may be Nothing.
        ''' </summary>
        Public Sub New(ByVal echo_idSISScheda As String, ByVal documentDataPerFirma As DocumentDataPerFirma)
            MyBase.New
            Me.echo_idSISScheda = echo_idSISScheda
            Me.documentDataPerFirma = documentDataPerFirma
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the request wrapper for GetRegistrazionePerAnnullamento. It mirrors
    ''' GetSchedaPerAnnullamentoRequest, with idSISRegistrazioneCrono in place of idSISScheda at
    ''' Order 2.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetRegistrazionePerAnnullamentoRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetRegistrazionePerAnnullamentoRequest
        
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
        ''' This free-text string sits at Order 3 and is omitted when Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public causale As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String, ByVal causale As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISRegistrazioneCrono = idSISRegistrazioneCrono
            Me.causale = causale
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the reply to GetRegistrazionePerAnnullamentoRequest. Its first member is named
    ''' echo_idSISRegistrazione, which is a different element name from the idSISRegistrazioneCrono
    ''' field sent in the request.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetRegistrazionePerAnnullamentoResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetRegistrazionePerAnnullamentoResponse
        
        ''' <summary>
        ''' This echoed id is read from the first child of the reply wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public echo_idSISRegistrazione As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public documentDataPerFirma As DocumentDataPerFirma
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal echo_idSISRegistrazione As String, ByVal documentDataPerFirma As DocumentDataPerFirma)
            MyBase.New
            Me.echo_idSISRegistrazione = echo_idSISRegistrazione
            Me.documentDataPerFirma = documentDataPerFirma
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the request wrapper for AnnullaScheda. Its first eight members match
    ''' FirmaSchedaRequest exactly, at Orders 0 to 7, and causale is added as a ninth element at
    ''' Order 8.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AnnullaSchedaRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class AnnullaSchedaRequest
        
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
        Public hashScheda As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public hashScheda_FIRMATAdaIdentity As String
        
        ''' <summary>
        ''' The attribute gives the element name explicitly, so each array item becomes its own
        ''' hashesAllegati sibling element; for example, three items produce three consecutive
        ''' elements at this position.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute("hashesAllegati", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public hashesAllegati() As HashesPerFirma
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public certificatoX509_identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=7),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public istanteTemporaleGenerazioneDoc As LongNumber
        
        ''' <summary>
        ''' Putting causale at Order 8 places it after istanteTemporaleGenerazioneDoc. Inserting a
        ''' new member before it would require renumbering this Order as well.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=8),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public causale As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The arguments follow Orders 0 to 8, and the hashesAllegati array is stored by reference
        ''' rather than copied.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISScheda As String, ByVal hashScheda As String, ByVal hashScheda_FIRMATAdaIdentity As String, ByVal hashesAllegati() As HashesPerFirma, ByVal certificatoX509_identity As String, ByVal istanteTemporaleGenerazioneDoc As LongNumber, ByVal causale As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISScheda = idSISScheda
            Me.hashScheda = hashScheda
            Me.hashScheda_FIRMATAdaIdentity = hashScheda_FIRMATAdaIdentity
            Me.hashesAllegati = hashesAllegati
            Me.certificatoX509_identity = certificatoX509_identity
            Me.istanteTemporaleGenerazioneDoc = istanteTemporaleGenerazioneDoc
            Me.causale = causale
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the AnnullaScheda reply and carries only versione, the same shape as the two Firma
    ''' replies.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AnnullaSchedaResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class AnnullaSchedaResponse
        
        ''' <summary>
        ''' This is the single value in the reply, and it stays Nothing if the element is absent.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public versione As LongNumber
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The member-wise constructor just assigns versione and does nothing else.
        ''' </summary>
        Public Sub New(ByVal versione As LongNumber)
            MyBase.New
            Me.versione = versione
        End Sub
    End Class
End Namespace
