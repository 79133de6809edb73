' Defines the SOAP message shapes that WCF serializes for a set of service operations, with one
' request class and one response class per operation. Most requests carry the same three body
' parts in fixed Order: an identity string, a nullable ParametriAggiuntivi, and one identifier,
' either idSISScheda or idSISRegistrazioneCrono. Wrapped contracts put their parts inside an
' element named by WrapperName in the service namespace. Unwrapped contracts send one part whose
' own element is the whole body; the AssociaRegistrazioneSchedaRequest and
' RimuoviAssociazioneRegistrazioneSchedaRequest payloads travel this way inside their Request1
' holders. Those two payload classes keep their values in private fields and raise PropertyChanged
' on each assignment.
Option Strict Off
Option Explicit On

Imports System

Namespace SIS
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DeleteRegistrazioneCronoRequest1
        
        ''' <summary>
        ''' Because IsWrapped is false, no wrapper element is added, so this single member is the
        ''' entire SOAP body. It is serialized as the DeleteRegistrazioneCronoRequest element in the
        ''' service namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public DeleteRegistrazioneCronoRequest As DeleteRegistrazioneCronoRequest
        
        ''' <summary>
        ''' The serialization runtime needs a parameterless constructor to create an empty instance
        ''' before it fills members while reading a message. Until that happens, the field stays
        ''' Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps a reference to the caller's request object rather than a copy. Changes made to
        ''' that object before the message is sent still show up in the serialized body.
        ''' </summary>
        Public Sub New(ByVal DeleteRegistrazioneCronoRequest As DeleteRegistrazioneCronoRequest)
            MyBase.New
            ' Me is needed because the parameter has the same name as the field and hides it.
            Me.DeleteRegistrazioneCronoRequest = DeleteRegistrazioneCronoRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DeleteRegistrazioneCronoResponse
        
        ''' <summary>
        ''' Name maps this field to the body element DeleteRegistrazioneCronoResponse, so the wire
        ''' name differs from the field name ending in 1. IsNullable true makes XmlSerializer write
        ''' Nothing as an element marked xsi:nil rather than leave it out.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DeleteRegistrazioneCronoResponse", [Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public DeleteRegistrazioneCronoResponse1 As String
        
        ''' <summary>
        ''' Lets the runtime create the response before assigning the string read from the reply
        ''' body.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the single body string directly, which is handy for building a reply by hand, for
        ''' example in a test.
        ''' </summary>
        Public Sub New(ByVal DeleteRegistrazioneCronoResponse1 As String)
            MyBase.New
            Me.DeleteRegistrazioneCronoResponse1 = DeleteRegistrazioneCronoResponse1
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetDocsSchedaRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetDocsSchedaRequest
        
        ''' <summary>
        ''' First child inside the GetDocsSchedaRequest wrapper. Unqualified form writes this
        ''' element without the service namespace, even though the wrapper element itself is
        ''' namespace-qualified.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' Order 1 places this element between identity and idSISScheda. IsNullable true keeps the
        ''' element present, marked xsi:nil, when no additional parameters are given, so the
        ''' receiver sees an explicit empty slot rather than a missing element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' Order 2 makes this the last child of the wrapper. Changing any Order value changes the
        ''' element sequence the service receives.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISScheda As String
        
        ''' <summary>
        ''' Used by the runtime when reading a message; all three parts start as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The arguments follow the Order values 0, 1 and 2. The sequence on the wire still comes
        ''' from the attributes, not from this signature.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISScheda As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISScheda = idSISScheda
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetDocsSchedaResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetDocsSchedaResponse
        
        ''' <summary>
        ''' Order 0 puts this string ahead of every documentData element in the
        ''' GetDocsSchedaResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public echo_idSISScheda As String
        
        ''' <summary>
        ''' XmlElementAttribute on an array writes each item as its own documentData sibling element
        ''' with no enclosing list element. A reply with three items yields three consecutive
        ''' documentData elements after echo_idSISScheda, and reading collects them back into a
        ''' three-element array in the same order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute("documentData", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public documentData() As DocumentData
        
        ''' <summary>
        ''' Used when reading a reply; documentData stays Nothing until the runtime assigns the
        ''' collected items.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the caller's array instance itself. Editing that array afterwards also changes
        ''' what this message holds.
        ''' </summary>
        Public Sub New(ByVal echo_idSISScheda As String, ByVal documentData() As DocumentData)
            MyBase.New
            Me.echo_idSISScheda = echo_idSISScheda
            Me.documentData = documentData
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetDocsRegistrazioneRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetDocsRegistrazioneRequest
        
        ''' <summary>
        ''' Same three-part layout as GetDocsSchedaRequest. The GetDocsRegistrazioneRequest wrapper
        ''' encloses these unqualified children.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' This element is emitted with xsi:nil when the value is Nothing, because IsNullable is
        ''' true.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' The identifier takes slot 2 here, in the same position idSISScheda takes in the scheda
        ''' requests.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISRegistrazioneCrono As String
        
        ''' <summary>
        ''' Parameterless form for the serialization runtime.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fills the wrapper's three parts in their Order sequence.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISRegistrazioneCrono = idSISRegistrazioneCrono
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetDocsRegistrazioneResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetDocsRegistrazioneResponse
        
        ''' <summary>
        ''' Order 0, so this string precedes the documentData elements in the
        ''' GetDocsRegistrazioneResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public echo_idSISRegistrazioneCrono As String
        
        ''' <summary>
        ''' Items are flattened into repeated documentData elements without a container element, and
        ''' they are read back in the order they appear.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute("documentData", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public documentData() As DocumentData
        
        ''' <summary>
        ''' Parameterless form for the serialization runtime.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The array is kept by reference, not copied.
        ''' </summary>
        Public Sub New(ByVal echo_idSISRegistrazioneCrono As String, ByVal documentData() As DocumentData)
            MyBase.New
            Me.echo_idSISRegistrazioneCrono = echo_idSISRegistrazioneCrono
            Me.documentData = documentData
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class AssociaRegistrazioneSchedaRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' These backing fields are written only through the property setters below, which keeps
        ''' PropertyChanged in step with the stored values. Assigning a field directly skips the
        ''' notification.
        ''' </summary>
        Private identityField As String
        
        ''' <summary>
        ''' Holds the optional additional parameters serialized at Order 1.
        ''' </summary>
        Private parametriAggiuntiviField As ParametriAggiuntivi
        
        ''' <summary>
        ''' Holds the registration identifier serialized at Order 2.
        ''' </summary>
        Private idSISRegistrazioneCronoField As String
        
        ''' <summary>
        ''' Holds the scheda identifier serialized at Order 3, last among the four children.
        ''' </summary>
        Private idSISSchedaField As String
        
        ''' <summary>
        ''' XmlSerializer uses the Order values 0 to 3 on these properties to fix element order.
        ''' Once one member carries Order, every serialized member must carry one, so a new property
        ''' without Order makes serialization fail.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property identity() As String
            Get
                ' Returns the stored value without any conversion or default substitution.
                Return Me.identityField
            End Get
            Set
                ' The value is stored before notifying, so a handler that reads the property sees
                ' the new value. No comparison with the old value is made, so assigning an equal
                ' value still raises the event.
                Me.identityField = value
                ' This string must match the property name exactly; a mismatch would leave
                ' listeners bound to identity without updates.
                Me.RaisePropertyChanged("identity")
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable true writes a Nothing value as an xsi:nil element in slot 1 instead of
        ''' leaving the element out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property parametriAggiuntivi() As ParametriAggiuntivi
            Get
                Return Me.parametriAggiuntiviField
            End Get
            Set
                ' Stores the reference given, including Nothing, with no validation.
                Me.parametriAggiuntiviField = value
                ' The notification name has to match the property it belongs to.
                Me.RaisePropertyChanged("parametriAggiuntivi")
            End Set
        End Property
        
        ''' <summary>
        ''' This element sits in slot 2 of the anonymous element's sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property idSISRegistrazioneCrono() As String
            Get
                Return Me.idSISRegistrazioneCronoField
            End Get
            Set
                ' Stores the value, then notifies under the matching name.
                Me.idSISRegistrazioneCronoField = value
                Me.RaisePropertyChanged("idSISRegistrazioneCrono")
            End Set
        End Property
        
        ''' <summary>
        ''' Slot 3, the final child element of this payload.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property idSISScheda() As String
            Get
                Return Me.idSISSchedaField
            End Get
            Set
                ' Same pattern: store first, then raise the notification.
                Me.idSISSchedaField = value
                Me.RaisePropertyChanged("idSISScheda")
            End Set
        End Property
        
        ''' <summary>
        ''' Raised by every property setter. XmlSerializer ignores events, so subscribers never
        ''' affect the wire format.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so another partial declaration or a subclass can raise notifications for
        ''' members it adds. RaiseEvent does nothing when no handler is attached, so no null check
        ''' is needed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The sender is this instance, and each call creates a new arguments object carrying
            ' the property name.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class AssociaRegistrazioneSchedaRequest1
        
        ''' <summary>
        ''' This is the sole unwrapped body part: the AssociaRegistrazioneSchedaRequest element,
        ''' with its four children in Order 0 to 3, forms the whole SOAP body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public AssociaRegistrazioneSchedaRequest As AssociaRegistrazioneSchedaRequest
        
        ''' <summary>
        ''' Parameterless form for the serialization runtime.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Holds the caller's payload object by reference, so property changes made to it before
        ''' sending are included.
        ''' </summary>
        Public Sub New(ByVal AssociaRegistrazioneSchedaRequest As AssociaRegistrazioneSchedaRequest)
            MyBase.New
            Me.AssociaRegistrazioneSchedaRequest = AssociaRegistrazioneSchedaRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class AssociaRegistrazioneSchedaResponse
        
        ''' <summary>
        ''' Name maps this field to the AssociaRegistrazioneSchedaResponse element. A Nothing value
        ''' is written with xsi:nil because IsNullable is true.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="AssociaRegistrazioneSchedaResponse", [Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public AssociaRegistrazioneSchedaResponse1 As String
        
        ''' <summary>
        ''' Parameterless form for the serialization runtime.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a plain string as the whole response body.
        ''' </summary>
        Public Sub New(ByVal AssociaRegistrazioneSchedaResponse1 As String)
            MyBase.New
            Me.AssociaRegistrazioneSchedaResponse1 = AssociaRegistrazioneSchedaResponse1
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersioneSchedaRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetVersioneSchedaRequest
        
        ''' <summary>
        ''' First child of the GetVersioneSchedaRequest wrapper, written without a namespace because
        ''' its form is Unqualified.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' Order 1; this element is present as xsi:nil when the value is Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' Order 2; the scheda identifier closes the wrapper's sequence.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISScheda As String
        
        ''' <summary>
        ''' Parameterless form for the serialization runtime.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets all three parts in the same sequence as their Order values.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISScheda As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISScheda = idSISScheda
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersioneSchedaResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetVersioneSchedaResponse
        
        ''' <summary>
        ''' The whole reply payload is this single versione element of type LongNumber inside the
        ''' GetVersioneSchedaResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public versione As LongNumber
        
        ''' <summary>
        ''' Parameterless form for the serialization runtime.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the given LongNumber as the only body part.
        ''' </summary>
        Public Sub New(ByVal versione As LongNumber)
            MyBase.New
            Me.versione = versione
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersioneRegistrazioneRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetVersioneRegistrazioneRequest
        
        ''' <summary>
        ''' Same layout as GetVersioneSchedaRequest, except that a registration identifier replaces
        ''' the scheda identifier in slot 2.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' IsNullable true keeps an explicit xsi:nil element when no additional parameters are
        ''' given.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' Slot 2, the last child of the GetVersioneRegistrazioneRequest wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISRegistrazioneCrono As String
        
        ''' <summary>
        ''' Parameterless form for the serialization runtime.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets identity, additional parameters and registration identifier in their Order
        ''' sequence.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISRegistrazioneCrono = idSISRegistrazioneCrono
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersioneRegistrazioneResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetVersioneRegistrazioneResponse
        
        ''' <summary>
        ''' The reply carries one versione element of type LongNumber inside the
        ''' GetVersioneRegistrazioneResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public versione As LongNumber
        
        ''' <summary>
        ''' Parameterless form for the serialization runtime.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the version value as the only body part.
        ''' </summary>
        Public Sub New(ByVal versione As LongNumber)
            MyBase.New
            Me.versione = versione
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class RimuoviAssociazioneRegistrazioneSchedaRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' As in AssociaRegistrazioneSchedaRequest, these fields should change only through their
        ''' setters so that each change is announced.
        ''' </summary>
        Private identityField As String
        
        ''' <summary>
        ''' Backing value for the nullable element at Order 1.
        ''' </summary>
        Private parametriAggiuntiviField As ParametriAggiuntivi
        
        ''' <summary>
        ''' Backing value for the registration identifier at Order 2.
        ''' </summary>
        Private idSISRegistrazioneCronoField As String
        
        ''' <summary>
        ''' Backing value for the scheda identifier at Order 3.
        ''' </summary>
        Private idSISSchedaField As String
        
        ''' <summary>
        ''' Order is set on all four properties, which XmlSerializer requires once any member uses
        ''' it; the values fix the child element sequence from 0 to 3.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property identity() As String
            Get
                ' Returns the stored identity unchanged.
                Return Me.identityField
            End Get
            Set
                ' The value is stored before the notification so handlers read the new value. An
                ' equal value still raises the event.
                Me.identityField = value
                ' The name passed must stay identical to the property name.
                Me.RaisePropertyChanged("identity")
            End Set
        End Property
        
        ''' <summary>
        ''' A Nothing value is serialized as xsi:nil in slot 1.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property parametriAggiuntivi() As ParametriAggiuntivi
            Get
                Return Me.parametriAggiuntiviField
            End Get
            Set
                ' Accepts Nothing without any check.
                Me.parametriAggiuntiviField = value
                ' Raises the notification under the matching property name.
                Me.RaisePropertyChanged("parametriAggiuntivi")
            End Set
        End Property
        
        ''' <summary>
        ''' This element sits in slot 2 of the anonymous element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property idSISRegistrazioneCrono() As String
            Get
                Return Me.idSISRegistrazioneCronoField
            End Get
            Set
                ' Store, then notify.
                Me.idSISRegistrazioneCronoField = value
                Me.RaisePropertyChanged("idSISRegistrazioneCrono")
            End Set
        End Property
        
        ''' <summary>
        ''' Slot 3, the final child element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property idSISScheda() As String
            Get
                Return Me.idSISSchedaField
            End Get
            Set
                ' Store, then notify under idSISScheda.
                Me.idSISSchedaField = value
                Me.RaisePropertyChanged("idSISScheda")
            End Set
        End Property
        
        ''' <summary>
        ''' Raised from each setter; events are not part of the serialized XML.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so added members can reuse it. With no handler attached, RaiseEvent has no
        ''' effect.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Each call builds fresh event arguments carrying the property name.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class RimuoviAssociazioneRegistrazioneSchedaRequest1
        
        ''' <summary>
        ''' The single unwrapped body part: the RimuoviAssociazioneRegistrazioneSchedaRequest
        ''' element and its four ordered children make up the whole SOAP body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public RimuoviAssociazioneRegistrazioneSchedaRequest As RimuoviAssociazioneRegistrazioneSchedaRequest
        
        ''' <summary>
        ''' Parameterless form for the serialization runtime.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps the payload by reference, not as a copy.
        ''' </summary>
        Public Sub New(ByVal RimuoviAssociazioneRegistrazioneSchedaRequest As RimuoviAssociazioneRegistrazioneSchedaRequest)
            MyBase.New
            Me.RimuoviAssociazioneRegistrazioneSchedaRequest = RimuoviAssociazioneRegistrazioneSchedaRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class RimuoviAssociazioneRegistrazioneSchedaResponse
        
        ''' <summary>
        ''' Name maps this field to the RimuoviAssociazioneRegistrazioneSchedaResponse element.
        ''' Nothing is written as xsi:nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="RimuoviAssociazioneRegistrazioneSchedaResponse", [Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public RimuoviAssociazioneRegistrazioneSchedaResponse1 As String
        
        ''' <summary>
        ''' Parameterless form for the serialization runtime.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a plain string as the whole response body.
        ''' </summary>
        Public Sub New(ByVal RimuoviAssociazioneRegistrazioneSchedaResponse1 As String)
            MyBase.New
            Me.RimuoviAssociazioneRegistrazioneSchedaResponse1 = RimuoviAssociazioneRegistrazioneSchedaResponse1
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetMovimentazioneByIdSchedaRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetMovimentazioneByIdSchedaRequest
        
        ''' <summary>
        ''' First unqualified child of the GetMovimentazioneByIdSchedaRequest wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' Order 1; present as xsi:nil when the value is Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' Order 2; the scheda identifier whose Movimentazione the reply carries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISScheda As String
        
        ''' <summary>
        ''' Parameterless form for the serialization runtime.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fills the three wrapper parts in Order sequence.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISScheda As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISScheda = idSISScheda
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetMovimentazioneByIdSchedaResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetMovimentazioneByIdSchedaResponse
        
        ''' <summary>
        ''' The reply holds one movimentazione element inside the
        ''' GetMovimentazioneByIdSchedaResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public movimentazione As Movimentazione
        
        ''' <summary>
        ''' Parameterless form for the serialization runtime.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the Movimentazione reference as the only body part.
        ''' </summary>
        Public Sub New(ByVal movimentazione As Movimentazione)
            MyBase.New
            Me.movimentazione = movimentazione
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetSchedaPerFirmaRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetSchedaPerFirmaRequest
        
        ''' <summary>
        ''' First unqualified child of the GetSchedaPerFirmaRequest wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' Order 1; written as an xsi:nil element when the value is Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' Order 2, the last child element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISScheda As String
        
        ''' <summary>
        ''' Parameterless form for the serialization runtime.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets identity, additional parameters and scheda identifier in Order sequence.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISScheda As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISScheda = idSISScheda
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetSchedaPerFirmaResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetSchedaPerFirmaResponse
        
        ''' <summary>
        ''' Order 0, so this string comes before documentDataPerFirma in the wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public echo_idSISScheda As String
        
        ''' <summary>
        ''' A single DocumentDataPerFirma element, not an array, and without IsNullable. A Nothing
        ''' value is therefore left out of the message instead of being marked xsi:nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public documentDataPerFirma As DocumentDataPerFirma
        
        ''' <summary>
        ''' Parameterless form for the serialization runtime.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Both parts are stored by reference in their Order sequence.
        ''' </summary>
        Public Sub New(ByVal echo_idSISScheda As String, ByVal documentDataPerFirma As DocumentDataPerFirma)
            MyBase.New
            Me.echo_idSISScheda = echo_idSISScheda
            Me.documentDataPerFirma = documentDataPerFirma
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetRegistrazionePerFirmaRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetRegistrazionePerFirmaRequest
        
        ''' <summary>
        ''' First unqualified child of the GetRegistrazionePerFirmaRequest wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' Order 1; xsi:nil is written when no additional parameters are given.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' Order 2; the registration identifier ends the sequence.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISRegistrazioneCrono As String
        
        ''' <summary>
        ''' Parameterless form for the serialization runtime.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the three wrapper parts in the same order as their Order values.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISRegistrazioneCrono = idSISRegistrazioneCrono
        End Sub
    End Class
End Namespace
