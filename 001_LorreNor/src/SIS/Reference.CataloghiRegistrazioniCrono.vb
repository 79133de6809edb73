' Declares the message shapes that WCF exchanges with one SOAP service, plus the
' ParametriAggiuntivi data type they carry. Each Request or Response class is a wrapped message
' contract: its public fields become child elements of a wrapper element named after the class,
' serialized through XmlSerializer attributes as unqualified elements. The MessageBodyMember Order
' values set the element sequence. Every request sends identity first at Order 0. The registration
' requests add an optional ParametriAggiuntivi block at Order 1 and then their own identifiers and
' payloads. Each response holds a single body member at Order 0.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace SIS
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/"),  _
     System.SerializableAttribute()>  _
    Partial Public Class ParametriAggiuntivi
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for datiDelegante. Code should go through the property rather than this
        ''' field, because only the property setter raises PropertyChanged.
        ''' </summary>
        Private datiDeleganteField As DatiDelegante
        
        ''' <summary>
        ''' Holds the array reference exactly as it was assigned. Changing an element of the
        ''' caller's array later changes what gets serialized, and no PropertyChanged event is
        ''' raised for it.
        ''' </summary>
        Private proprietaAggiuntiveField() As String
        
        ''' <summary>
        ''' Both properties carry an Order, because XmlSerializer rejects a type in which some
        ''' serialized members are ordered and others are not. Any member added here needs its own
        ''' distinct Order. IsNullable makes a Nothing value go out as an element marked xsi:nil,
        ''' instead of the element being left out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property datiDelegante() As DatiDelegante
            Get
                Return Me.datiDeleganteField
            End Get
            Set
                ' The field is assigned before the event fires, so a handler that reads
                ' datiDelegante inside PropertyChanged already sees the new value. There is no
                ' equality check, so assigning the same object again still raises the event.
                Me.datiDeleganteField = value
                ' This string must match the property name exactly. A listener that filters on
                ' "datiDelegante" would miss a change reported under any other spelling.
                Me.RaisePropertyChanged("datiDelegante")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement on an array writes no enclosing wrapper element; each string becomes its own
        ''' proprietaAggiuntive element. Example: the array {"x", Nothing} produces two
        ''' proprietaAggiuntive elements, and the second is marked nil because IsNullable applies to
        ''' each item. A Nothing array produces no elements at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("proprietaAggiuntive", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property proprietaAggiuntive() As String()
            Get
                Return Me.proprietaAggiuntiveField
            End Get
            Set
                ' The whole array reference is replaced, and one notification is raised for the
                ' property as a whole, not one per item.
                Me.proprietaAggiuntiveField = value
                Me.RaisePropertyChanged("proprietaAggiuntive")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared as the implementation of INotifyPropertyChanged.PropertyChanged, so binding
        ''' code can subscribe through the interface without knowing this class.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so derived classes or other parts of this partial class can report changes
        ''' through the same event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' In VB, RaiseEvent does nothing when no handler is attached, so no null test is
            ' needed. The sender is always this instance.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetElencoCataloghiRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetElencoCataloghiRequest
        
        ''' <summary>
        ''' The only body member of this request. Because the contract is wrapped, identity is
        ''' written inside a GetElencoCataloghiRequest element. Without IsNullable, a Nothing
        ''' identity is left out of the message rather than sent as nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public identity As String
        
        ''' <summary>
        ''' The parameterless constructor lets the serializer create an empty instance before it
        ''' fills the fields from incoming XML. Keep it when adding other constructors.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Same result as calling the parameterless constructor and then setting identity. Me
        ''' distinguishes the field from the parameter of the same name.
        ''' </summary>
        Public Sub New(ByVal identity As String)
            MyBase.New
            Me.identity = identity
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetElencoCataloghiResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetElencoCataloghiResponse
        
        ''' <summary>
        ''' The brackets let out be used as an identifier, and the explicit element name "out" fixes
        ''' the wire name independently of the VB identifier. Because this is an array with
        ''' XmlElement, each DescrittoreCatalogo arrives as its own out element directly inside the
        ''' wrapper. IsNullable allows individual entries to be nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("out", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public [out]() As DescrittoreCatalogo
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The caller's array reference is stored as is, not copied, so later changes to that array
        ''' show up in this response.
        ''' </summary>
        Public Sub New(ByVal out() As DescrittoreCatalogo)
            MyBase.New
            Me.out = out
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersioneCatalogoRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetVersioneCatalogoRequest
        
        ''' <summary>
        ''' This contract has the same members, types and Order values as GetCatalogoRequest; only
        ''' the wrapper element name differs. The order in which the attributes are listed has no
        ''' effect, because MessageBodyMember Order decides the body sequence.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' Written after identity because its Order is 1. It is not nullable, so a Nothing catalogo
        ''' is omitted instead of being sent as an empty or nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1)>  _
        Public catalogo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The arguments follow the body Order (identity, then catalogo), so swapping two String
        ''' arguments at a call site compiles silently but sends the values under the wrong
        ''' elements.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal catalogo As String)
            MyBase.New
            Me.identity = identity
            Me.catalogo = catalogo
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersioneCatalogoResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetVersioneCatalogoResponse
        
        ''' <summary>
        ''' The version comes back as a plain string; no parsing or comparison happens here. A nil
        ''' element from the service deserializes to Nothing, so callers should test for it before
        ''' using the value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public versioneCatalogo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Lets a response object be built with its single value already set.
        ''' </summary>
        Public Sub New(ByVal versioneCatalogo As String)
            MyBase.New
            Me.versioneCatalogo = versioneCatalogo
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetCatalogoRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetCatalogoRequest
        
        ''' <summary>
        ''' Matches identity in GetVersioneCatalogoRequest. The two request classes differ only in
        ''' their wrapper element names, so a change to one usually belongs in the other as well.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' Identifies which catalog is requested; Nothing leaves the element out of the message
        ''' entirely.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1)>  _
        Public catalogo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The two String arguments share a type, so their order matters and is not checked by the
        ''' compiler.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal catalogo As String)
            MyBase.New
            Me.identity = identity
            Me.catalogo = catalogo
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetCatalogoResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetCatalogoResponse
        
        ''' <summary>
        ''' The whole reply body is carried as a single string and is not parsed here. Any structure
        ''' inside it has to be read by the caller, and a nil element leaves this field as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public xmlString As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal xmlString As String)
            MyBase.New
            Me.xmlString = xmlString
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetElencoRegistrazioniCronoRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetElencoRegistrazioniCronoRequest
        
        ''' <summary>
        ''' This listing request has five body members at Order 0 to 4. When set to Nothing, the
        ''' nullable ones (parametriAggiuntivi, filtroRegistrazioni and startItemPosition) are sent
        ''' as nil elements. Identity and idSISRegistroCrono are simply omitted instead.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' Reuses the ParametriAggiuntivi type, so its own element order (datiDelegante, then
        ''' proprietaAggiuntive) is nested here unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' Not nullable: a Nothing value drops the element, whereas the optional members after it
        ''' still appear as nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISRegistroCrono As String
        
        ''' <summary>
        ''' Marked nullable, so sending no filter still produces a filtroRegistrazioni element with
        ''' xsi:nil set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=3)>  _
        Public filtroRegistrazioni As FiltroRegistrazioni
        
        ''' <summary>
        ''' Typed as LongNumber rather than a numeric primitive, so callers build a LongNumber
        ''' object. Nothing sends a nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=4)>  _
        Public startItemPosition As LongNumber
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameter order mirrors the body Order. Passing Nothing for filtroRegistrazioni or
        ''' startItemPosition is allowed and produces nil elements.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISRegistroCrono As String, ByVal filtroRegistrazioni As FiltroRegistrazioni, ByVal startItemPosition As LongNumber)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISRegistroCrono = idSISRegistroCrono
            Me.filtroRegistrazioni = filtroRegistrazioni
            Me.startItemPosition = startItemPosition
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetElencoRegistrazioniCronoResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetElencoRegistrazioniCronoResponse
        
        ''' <summary>
        ''' One ElencoRegistrazioniCrono element holding the page of entries; the _zipped reply
        ''' instead repeats registrazioniCrono elements directly inside the wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public elencoRegistrazioni As ElencoRegistrazioniCrono
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the single listing object. Unlike the zipped response, there is no array in this
        ''' contract.
        ''' </summary>
        Public Sub New(ByVal elencoRegistrazioni As ElencoRegistrazioniCrono)
            MyBase.New
            Me.elencoRegistrazioni = elencoRegistrazioni
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetElencoRegistrazioniCrono_zippedRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetElencoRegistrazioniCrono_zippedRequest
        
        ''' <summary>
        ''' The members, types and Order values here are identical to
        ''' GetElencoRegistrazioniCronoRequest; only the wrapper names differ. The attribute pairs
        ''' are listed in a different sequence, which does not change the XML. Edits to one contract
        ''' should be mirrored in the other.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' Nullable like its counterpart in the non-zipped request, so Nothing is sent as nil
        ''' rather than omitted.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISRegistroCrono As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public filtroRegistrazioni As FiltroRegistrazioni
        
        ''' <summary>
        ''' As in the non-zipped request, the starting position travels as a LongNumber at the last
        ''' Order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public startItemPosition As LongNumber
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Builds the zipped request from the same five values, in the same order, as the
        ''' non-zipped constructor, so a call can switch between them by changing only the class
        ''' name.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISRegistroCrono As String, ByVal filtroRegistrazioni As FiltroRegistrazioni, ByVal startItemPosition As LongNumber)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISRegistroCrono = idSISRegistroCrono
            Me.filtroRegistrazioni = filtroRegistrazioni
            Me.startItemPosition = startItemPosition
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetElencoRegistrazioniCrono_zippedResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetElencoRegistrazioniCrono_zippedResponse
        
        ''' <summary>
        ''' Each RegistrazioneCrono_zipped is its own registrazioniCrono element directly inside the
        ''' wrapper, with no list element around them. IsNullable applies to individual items.
        ''' Callers should handle both a Nothing array and an empty one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("registrazioniCrono", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public registrazioniCrono() As RegistrazioneCrono_zipped
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps the caller's array reference without copying it.
        ''' </summary>
        Public Sub New(ByVal registrazioniCrono() As RegistrazioneCrono_zipped)
            MyBase.New
            Me.registrazioniCrono = registrazioniCrono
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetRegistrazioneCronoRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetRegistrazioneCronoRequest
        
        ''' <summary>
        ''' This request names a single entry through idSISRegistrazioneCrono, whereas the listing
        ''' requests name a register through idSISRegistroCrono.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public identity As String
        
        ''' <summary>
        ''' Optional block, sent as nil when Nothing, like in the other registration requests.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' Order 2 places the entry identifier after identity and parametriAggiuntivi. It is not
        ''' nullable, so Nothing drops the element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISRegistrazioneCrono As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameter order follows the body Order.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISRegistrazioneCrono = idSISRegistrazioneCrono
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetRegistrazioneCronoResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class GetRegistrazioneCronoResponse
        
        ''' <summary>
        ''' Not marked IsNullable. If the reply lacks the element or leaves it empty, this field is
        ''' Nothing, so callers must test it before reading members.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public registrazioneCrono As RegistrazioneCrono
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal registrazioneCrono As RegistrazioneCrono)
            MyBase.New
            Me.registrazioneCrono = registrazioneCrono
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PutRegistrazioneCronoCaricoRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class PutRegistrazioneCronoCaricoRequest
        
        ''' <summary>
        ''' Identity leads at Order 0, as in every request here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' Names the register that receives the entry; Nothing omits the element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=2)>  _
        Public idSISRegistroCrono As String
        
        ''' <summary>
        ''' Declared with the base type RegistrazioneCrono_Base. The same field type also appears in
        ''' the Scarico and Update requests.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=3)>  _
        Public registrazione As RegistrazioneCrono_Base
        
        ''' <summary>
        ''' Optional, sent as nil when Nothing. It is the last body element, at Order 4.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public UUID_Transazione As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The five arguments map one-to-one to the body members in Order 0 to 4.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISRegistroCrono As String, ByVal registrazione As RegistrazioneCrono_Base, ByVal UUID_Transazione As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISRegistroCrono = idSISRegistroCrono
            Me.registrazione = registrazione
            Me.UUID_Transazione = UUID_Transazione
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PutRegistrazioneCronoCaricoResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class PutRegistrazioneCronoCaricoResponse
        
        ''' <summary>
        ''' The identifier the service assigned to the new entry. Without IsNullable, a reply that
        ''' lacks the element leaves it as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public idSISRegistrazioneCrono As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets only the single returned identifier.
        ''' </summary>
        Public Sub New(ByVal idSISRegistrazioneCrono As String)
            MyBase.New
            Me.idSISRegistrazioneCrono = idSISRegistrazioneCrono
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PutRegistrazioneCronoScaricoRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class PutRegistrazioneCronoScaricoRequest
        
        ''' <summary>
        ''' This request carries six body members, at Order 0 to 5. Compared with the Carico
        ''' request, it inserts an array of RegistrazioneCronoCarico between the register identifier
        ''' and the registration itself.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public identity As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' Register identifier at Order 2, as in PutRegistrazioneCronoCaricoRequest.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public idSISRegistroCrono As String
        
        ''' <summary>
        ''' Each array item is written as its own registrazioniCronoCarico element, ahead of
        ''' registrazione. Example: with two items, the body is identity, parametriAggiuntivi,
        ''' idSISRegistroCrono, then two registrazioniCronoCarico elements, then registrazione and
        ''' UUID_Transazione. Items are not nullable, and a Nothing array writes no elements at all.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute("registrazioniCronoCarico", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public registrazioniCronoCarico() As RegistrazioneCronoCarico
        
        ''' <summary>
        ''' Order 4 places this after all the registrazioniCronoCarico elements, not between them.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public registrazione As RegistrazioneCrono_Base
        
        ''' <summary>
        ''' Optional, and sent as nil when Nothing, like in the Carico request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public UUID_Transazione As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The array argument is stored by reference, so later edits to it by the caller change the
        ''' outgoing message.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISRegistroCrono As String, ByVal registrazioniCronoCarico() As RegistrazioneCronoCarico, ByVal registrazione As RegistrazioneCrono_Base, ByVal UUID_Transazione As String)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISRegistroCrono = idSISRegistroCrono
            Me.registrazioniCronoCarico = registrazioniCronoCarico
            Me.registrazione = registrazione
            Me.UUID_Transazione = UUID_Transazione
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PutRegistrazioneCronoScaricoResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class PutRegistrazioneCronoScaricoResponse
        
        ''' <summary>
        ''' Has the same shape as the Carico response: one non-nullable identifier string.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public idSISRegistrazioneCrono As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the single returned identifier.
        ''' </summary>
        Public Sub New(ByVal idSISRegistrazioneCrono As String)
            MyBase.New
            Me.idSISRegistrazioneCrono = idSISRegistrazioneCrono
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateRegistrazioneCronoCaricoRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class UpdateRegistrazioneCronoCaricoRequest
        
        ''' <summary>
        ''' This update request has five body members at Order 0 to 4. Unlike the Put requests, it
        ''' names an entry through idSISRegistrazioneCrono rather than a register through
        ''' idSISRegistroCrono.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public identity As String
        
        ''' <summary>
        ''' Optional block, sent as nil when Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        ''' <summary>
        ''' Order 2 places the entry identifier after the optional block. Nothing omits the element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=2)>  _
        Public idSISRegistrazioneCrono As String
        
        ''' <summary>
        ''' Carries the new registration content as RegistrazioneCrono_Base, the same type used by
        ''' the Put requests.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public registrazione As RegistrazioneCrono_Base
        
        ''' <summary>
        ''' Not nullable, unlike startItemPosition in the listing requests, so a Nothing LongNumber
        ''' is omitted rather than sent as nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=4)>  _
        Public versionToUpdate As LongNumber
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameter order follows the body Order. Both the identifier and the registration can be
        ''' passed as Nothing, which leaves their elements out.
        ''' </summary>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String, ByVal registrazione As RegistrazioneCrono_Base, ByVal versionToUpdate As LongNumber)
            MyBase.New
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            Me.idSISRegistrazioneCrono = idSISRegistrazioneCrono
            Me.registrazione = registrazione
            Me.versionToUpdate = versionToUpdate
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateRegistrazioneCronoCaricoResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Partial Public Class UpdateRegistrazioneCronoCaricoResponse
        
        ''' <summary>
        ''' The reply holds only a LongNumber. It is not nullable, so a reply without the element
        ''' leaves the field as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/", Order:=0)>  _
        Public versione As LongNumber
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the single returned value.
        ''' </summary>
        Public Sub New(ByVal versione As LongNumber)
            MyBase.New
            Me.versione = versione
        End Sub
    End Class
End Namespace
