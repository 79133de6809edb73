' Defines the data types that XmlSerializer maps to and from the SOAP messages for chronological
' registrations: a full record, a short summary, a form holding only version and idSIS, a paged
' list of summaries, a search filter and delegating-party data. Each type keeps private fields
' behind public properties, and each setter stores the value and then raises PropertyChanged
' through the type's own RaisePropertyChanged. XmlElementAttribute Order fixes the element
' sequence, and Unqualified puts child elements in no namespace. Each optional date has a
' companion Boolean "Specified" property that decides whether the date is written at all.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SIS
    
    ''' <summary>
    ''' A full registration record. Its fourteen XML elements, Order 0 to 13, run from the nested
    ''' registrazioneCrono_base through catalog codes, quantities and associations to versione and
    ''' idSIS. The XmlType namespace places the type in the service's namespace, while its child
    ''' elements stay unqualified. Setting a property on a received instance changes only this local
    ''' object until the instance is sent again.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class RegistrazioneCrono
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private registrazioneCrono_baseField As RegistrazioneCrono_Base
        
        Private tipoRegistrazioneCronoField As Catalogo
        
        Private statoRegistrazioniCronoField As Catalogo
        
        Private codiceFiscaleFirmatarioRegistrazioneField As String
        
        Private idSISRegistroCronoField As String
        
        ''' <summary>
        ''' The date value and the flag below are stored separately, and neither setter touches the
        ''' other field.
        ''' </summary>
        Private dataRegistrazioneField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Read by XmlSerializer through dataRegistrazioneSpecified. It stays False until the
        ''' caller sets it, or until a deserialized message actually contains the dataRegistrazione
        ''' element.
        ''' </summary>
        Private dataRegistrazioneFieldSpecified As Boolean
        
        Private quantitaResiduaField As LongNumber
        
        ''' <summary>
        ''' Both arrays are kept by reference, exactly as assigned or as deserialized.
        ''' </summary>
        Private idSISSchedeAssociateField() As String
        
        Private registrazioniCronoAssociateField() As RegistrazioneAssociata
        
        Private codiceRegistrazioneField As String
        
        Private pesoVerificatoADestinoField As LongNumber
        
        Private flagConferitoDaPrivatoField As Flag
        
        Private versioneField As LongNumber
        
        Private idSISField As String
        
        ''' <summary>
        ''' Every serialized property in this type carries an Order, and XmlSerializer refuses a
        ''' type where only some members have one. A new element property therefore needs its own
        ''' Order value, placed where the schema expects the element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property registrazioneCrono_base() As RegistrazioneCrono_Base
            Get
                Return Me.registrazioneCrono_baseField
            End Get
            Set
                ' The field is written before the event fires, so a handler that reads
                ' registrazioneCrono_base already sees the new object. The event fires on every
                ' assignment, even when the same reference is assigned again.
                Me.registrazioneCrono_baseField = value
                Me.RaisePropertyChanged("registrazioneCrono_base")
            End Set
        End Property
        
        ''' <summary>
        ''' Not marked IsNullable. When the property is Nothing, XmlSerializer leaves the element
        ''' out entirely instead of writing an empty or nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property tipoRegistrazioneCrono() As Catalogo
            Get
                Return Me.tipoRegistrazioneCronoField
            End Get
            Set
                Me.tipoRegistrazioneCronoField = value
                Me.RaisePropertyChanged("tipoRegistrazioneCrono")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property statoRegistrazioniCrono() As Catalogo
            Get
                Return Me.statoRegistrazioniCronoField
            End Get
            Set
                Me.statoRegistrazioniCronoField = value
                Me.RaisePropertyChanged("statoRegistrazioniCrono")
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable:=true makes a Nothing value go out as an element carrying xsi:nil="true"
        ''' rather than being dropped. On read, a nil element sets the property to Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=3)>  _
        Public Property codiceFiscaleFirmatarioRegistrazione() As String
            Get
                Return Me.codiceFiscaleFirmatarioRegistrazioneField
            End Get
            Set
                Me.codiceFiscaleFirmatarioRegistrazioneField = value
                Me.RaisePropertyChanged("codiceFiscaleFirmatarioRegistrazione")
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike codiceFiscaleFirmatarioRegistrazione just above, this element has no IsNullable.
        ''' A Nothing value here means the element is absent from the message.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property idSISRegistroCrono() As String
            Get
                Return Me.idSISRegistroCronoField
            End Get
            Set
                Me.idSISRegistroCronoField = value
                Me.RaisePropertyChanged("idSISRegistroCrono")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer writes this element only when dataRegistrazioneSpecified is True. For
        ''' example, a value of some date with the flag left False sends no element at all. A value
        ''' of Nothing with the flag True sends the element with xsi:nil="true", because IsNullable
        ''' is set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=5)>  _
        Public Property dataRegistrazione() As System.Nullable(Of Date)
            Get
                Return Me.dataRegistrazioneField
            End Get
            Set
                Me.dataRegistrazioneField = value
                Me.RaisePropertyChanged("dataRegistrazione")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, and XmlSerializer still consults it by
        ''' its name pattern (member name plus "Specified"). Renaming either this property or
        ''' dataRegistrazione breaks that pairing, and the date would then always be written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataRegistrazioneSpecified() As Boolean
            Get
                Return Me.dataRegistrazioneFieldSpecified
            End Get
            Set
                Me.dataRegistrazioneFieldSpecified = value
                Me.RaisePropertyChanged("dataRegistrazioneSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' LongNumber is used as a reference element here. With IsNullable, a Nothing value is sent
        ''' as a nil element rather than omitted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=6)>  _
        Public Property quantitaResidua() As LongNumber
            Get
                Return Me.quantitaResiduaField
            End Get
            Set
                Me.quantitaResiduaField = value
                Me.RaisePropertyChanged("quantitaResidua")
            End Set
        End Property
        
        ''' <summary>
        ''' Naming the element in XmlElementAttribute on an array serializes each item as its own
        ''' sibling element, with no wrapping element. For example, an array of three ids produces
        ''' three consecutive idSISSchedeAssociate elements, and a Nothing array produces none.
        ''' IsNullable applies to the items, so a Nothing entry becomes a nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("idSISSchedeAssociate", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=7)>  _
        Public Property idSISSchedeAssociate() As String()
            Get
                ' Returns the stored array itself. Changing one of its entries in place raises no
                ' PropertyChanged; only assigning a new array through the setter does.
                Return Me.idSISSchedeAssociateField
            End Get
            Set
                Me.idSISSchedeAssociateField = value
                Me.RaisePropertyChanged("idSISSchedeAssociate")
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized the same way as idSISSchedeAssociate: one registrazioniCronoAssociate element
        ''' per RegistrazioneAssociata, with no wrapper. Each item is written with its own two child
        ''' elements in Order 0 and 1.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("registrazioniCronoAssociate", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=8)>  _
        Public Property registrazioniCronoAssociate() As RegistrazioneAssociata()
            Get
                Return Me.registrazioniCronoAssociateField
            End Get
            Set
                Me.registrazioniCronoAssociateField = value
                Me.RaisePropertyChanged("registrazioniCronoAssociate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=9)>  _
        Public Property codiceRegistrazione() As String
            Get
                Return Me.codiceRegistrazioneField
            End Get
            Set
                Me.codiceRegistrazioneField = value
                Me.RaisePropertyChanged("codiceRegistrazione")
            End Set
        End Property
        
        ''' <summary>
        ''' Optional and nillable, like quantitaResidua. A Nothing value is written as a nil element
        ''' at position 10.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=10)>  _
        Public Property pesoVerificatoADestino() As LongNumber
            Get
                Return Me.pesoVerificatoADestinoField
            End Get
            Set
                Me.pesoVerificatoADestinoField = value
                Me.RaisePropertyChanged("pesoVerificatoADestino")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=11)>  _
        Public Property flagConferitoDaPrivato() As Flag
            Get
                Return Me.flagConferitoDaPrivatoField
            End Get
            Set
                Me.flagConferitoDaPrivatoField = value
                Me.RaisePropertyChanged("flagConferitoDaPrivato")
            End Set
        End Property
        
        ''' <summary>
        ''' versione and idSIS close the element sequence. They have no IsNullable, so a Nothing
        ''' value for either is simply left out. RegistrazioneCrono_zipped carries the same two
        ''' element names at Order 0 and 1.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property versione() As LongNumber
            Get
                Return Me.versioneField
            End Get
            Set
                Me.versioneField = value
                Me.RaisePropertyChanged("versione")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>  _
        Public Property idSIS() As String
            Get
                Return Me.idSISField
            End Get
            Set
                Me.idSISField = value
                Me.RaisePropertyChanged("idSIS")
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers attached here receive the property name passed to RaisePropertyChanged by each
        ''' setter.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raises PropertyChanged with the literal name given by each setter. The strings must
        ''' match the property names exactly, because listeners match changes by that name. With no
        ''' handler attached, RaiseEvent does nothing.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One association entry that pairs the idSIS of another registration with a quantity. It
    ''' appears as the item type of registrazioniCronoAssociate in both RegistrazioneCrono and
    ''' RegistrazioneCrono_summary, so changing its element order affects both.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class RegistrazioneAssociata
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private idSISRegistrazioneCronoField As String
        
        Private quantitaMovimentataField As LongNumber
        
        ''' <summary>
        ''' Has no IsNullable, so a Nothing id is omitted from the entry rather than sent as nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property idSISRegistrazioneCrono() As String
            Get
                Return Me.idSISRegistrazioneCronoField
            End Get
            Set
                Me.idSISRegistrazioneCronoField = value
                Me.RaisePropertyChanged("idSISRegistrazioneCrono")
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized after idSISRegistrazioneCrono because of Order 1, giving each entry exactly
        ''' the sequence id then quantity.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property quantitaMovimentata() As LongNumber
            Get
                Return Me.quantitaMovimentataField
            End Get
            Set
                Me.quantitaMovimentataField = value
                Me.RaisePropertyChanged("quantitaMovimentata")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds only versione and idSIS, the same two element names that end a full
    ''' RegistrazioneCrono. Here they are the whole content, at Order 0 and 1, with no registration
    ''' data around them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class RegistrazioneCrono_zipped
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private versioneField As LongNumber
        
        Private idSISField As String
        
        ''' <summary>
        ''' Not nillable: a Nothing versione leaves the message with only the idSIS element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property versione() As LongNumber
            Get
                Return Me.versioneField
            End Get
            Set
                Me.versioneField = value
                Me.RaisePropertyChanged("versione")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property idSIS() As String
            Get
                Return Me.idSISField
            End Get
            Set
                Me.idSISField = value
                Me.RaisePropertyChanged("idSIS")
            End Set
        End Property
        
        ''' <summary>
        ''' Works like the event of the other types in this namespace. It is raised by both setters,
        ''' with "versione" or "idSIS".
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' A shorter registration record used as the item type of ElencoRegistrazioniCrono. Compared
    ''' with RegistrazioneCrono, it drops registrazioneCrono_base, pesoVerificatoADestino and
    ''' flagConferitoDaPrivato, and it adds codiceCerIIILivello at Order 0. Every shared element
    ''' after that sits at the same Order as in the full record, up to codiceRegistrazione at 9,
    ''' after which versione and idSIS take positions 10 and 11.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class RegistrazioneCrono_summary
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private codiceCerIIILivelloField As Catalogo
        
        Private tipoRegistrazioneCronoField As Catalogo
        
        Private statoRegistrazioniCronoField As Catalogo
        
        Private codiceFiscaleFirmatarioRegistrazioneField As String
        
        Private idSISRegistroCronoField As String
        
        ''' <summary>
        ''' Paired with the flag on the next field in the same way as in RegistrazioneCrono.
        ''' XmlSerializer sets the flag to True when it reads the dataRegistrazione element.
        ''' </summary>
        Private dataRegistrazioneField As System.Nullable(Of Date)
        
        Private dataRegistrazioneFieldSpecified As Boolean
        
        Private quantitaResiduaField As LongNumber
        
        Private idSISSchedeAssociateField() As String
        
        Private registrazioniCronoAssociateField() As RegistrazioneAssociata
        
        Private codiceRegistrazioneField As String
        
        Private versioneField As LongNumber
        
        Private idSISField As String
        
        ''' <summary>
        ''' The first element of a summary, and not nillable. A Nothing catalog value therefore
        ''' means the element is missing rather than nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property codiceCerIIILivello() As Catalogo
            Get
                Return Me.codiceCerIIILivelloField
            End Get
            Set
                Me.codiceCerIIILivelloField = value
                Me.RaisePropertyChanged("codiceCerIIILivello")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property tipoRegistrazioneCrono() As Catalogo
            Get
                Return Me.tipoRegistrazioneCronoField
            End Get
            Set
                Me.tipoRegistrazioneCronoField = value
                Me.RaisePropertyChanged("tipoRegistrazioneCrono")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property statoRegistrazioniCrono() As Catalogo
            Get
                Return Me.statoRegistrazioniCronoField
            End Get
            Set
                Me.statoRegistrazioniCronoField = value
                Me.RaisePropertyChanged("statoRegistrazioniCrono")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=3)>  _
        Public Property codiceFiscaleFirmatarioRegistrazione() As String
            Get
                Return Me.codiceFiscaleFirmatarioRegistrazioneField
            End Get
            Set
                Me.codiceFiscaleFirmatarioRegistrazioneField = value
                Me.RaisePropertyChanged("codiceFiscaleFirmatarioRegistrazione")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property idSISRegistroCrono() As String
            Get
                Return Me.idSISRegistroCronoField
            End Get
            Set
                Me.idSISRegistroCronoField = value
                Me.RaisePropertyChanged("idSISRegistroCrono")
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when dataRegistrazioneSpecified is True, and written as nil when that flag
        ''' is True but the value is Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=5)>  _
        Public Property dataRegistrazione() As System.Nullable(Of Date)
            Get
                Return Me.dataRegistrazioneField
            End Get
            Set
                Me.dataRegistrazioneField = value
                Me.RaisePropertyChanged("dataRegistrazione")
            End Set
        End Property
        
        ''' <summary>
        ''' Ignored as an XML element; XmlSerializer uses it only to decide whether
        ''' dataRegistrazione is emitted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataRegistrazioneSpecified() As Boolean
            Get
                Return Me.dataRegistrazioneFieldSpecified
            End Get
            Set
                Me.dataRegistrazioneFieldSpecified = value
                Me.RaisePropertyChanged("dataRegistrazioneSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=6)>  _
        Public Property quantitaResidua() As LongNumber
            Get
                Return Me.quantitaResiduaField
            End Get
            Set
                Me.quantitaResiduaField = value
                Me.RaisePropertyChanged("quantitaResidua")
            End Set
        End Property
        
        ''' <summary>
        ''' Each id becomes one idSISSchedeAssociate sibling element. The getter hands back the
        ''' stored array, so in-place edits raise no event.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("idSISSchedeAssociate", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=7)>  _
        Public Property idSISSchedeAssociate() As String()
            Get
                Return Me.idSISSchedeAssociateField
            End Get
            Set
                Me.idSISSchedeAssociateField = value
                Me.RaisePropertyChanged("idSISSchedeAssociate")
            End Set
        End Property
        
        ''' <summary>
        ''' Reuses RegistrazioneAssociata, so entries here serialize identically to those in a full
        ''' RegistrazioneCrono.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("registrazioniCronoAssociate", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=8)>  _
        Public Property registrazioniCronoAssociate() As RegistrazioneAssociata()
            Get
                Return Me.registrazioniCronoAssociateField
            End Get
            Set
                Me.registrazioniCronoAssociateField = value
                Me.RaisePropertyChanged("registrazioniCronoAssociate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=9)>  _
        Public Property codiceRegistrazione() As String
            Get
                Return Me.codiceRegistrazioneField
            End Get
            Set
                Me.codiceRegistrazioneField = value
                Me.RaisePropertyChanged("codiceRegistrazione")
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike the versione of RegistrazioneCrono and RegistrazioneCrono_zipped, this one is
        ''' IsNullable. A Nothing value is therefore sent as a nil element instead of being omitted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=10)>  _
        Public Property versione() As LongNumber
            Get
                Return Me.versioneField
            End Get
            Set
                Me.versioneField = value
                Me.RaisePropertyChanged("versione")
            End Set
        End Property
        
        ''' <summary>
        ''' Always the last element of a summary, and omitted when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property idSIS() As String
            Get
                Return Me.idSISField
            End Get
            Set
                Me.idSISField = value
                Me.RaisePropertyChanged("idSIS")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Fires PropertyChanged for whichever of the twelve serialized properties or the Specified
        ''' flag was set.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' The registration data sent by the Put and Update calls and held by RegistrazioneCrono.
    ''' This program reads none of its members, so none are declared here: on read, XmlSerializer
    ''' skips the child elements it does not know; on write, the element goes out empty.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class RegistrazioneCrono_Base
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Declared even though the type holds no properties, so RaisePropertyChanged below is
        ''' never called from inside this type.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' A loading entry that an unloading registration draws on, sent as repeated
    ''' registrazioniCronoCarico elements. No member is used by this program, so none is declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class RegistrazioneCronoCarico
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' As in RegistrazioneCrono_Base, the type declares the event and its raiser but no
        ''' property that would raise it.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One page of summary results. It holds the summaries as repeated elements, the start and end
    ''' positions, two counts and a list of info strings. The counts and positions are stored
    ''' exactly as received; nothing here compares itemsRitornati with the length of
    ''' registrazioniCronoSummary.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class ElencoRegistrazioniCrono
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private registrazioniCronoSummaryField() As RegistrazioneCrono_summary
        
        Private startItemPositionField As LongNumber
        
        Private endItemPositionField As LongNumber
        
        Private itemsRitornatiField As LongNumber
        
        Private itemsIndividuatiField As LongNumber
        
        Private infoField() As String
        
        ''' <summary>
        ''' Each summary is written as its own registrazioniCronoSummary element, with no wrapper. A
        ''' reply containing two summaries yields an array of length 2, and a reply with no such
        ''' element contains no summary.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("registrazioniCronoSummary", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property registrazioniCronoSummary() As RegistrazioneCrono_summary()
            Get
                Return Me.registrazioniCronoSummaryField
            End Get
            Set
                Me.registrazioniCronoSummaryField = value
                Me.RaisePropertyChanged("registrazioniCronoSummary")
            End Set
        End Property
        
        ''' <summary>
        ''' Nillable, like endItemPosition below. A Nothing value is sent as a nil element, whereas
        ''' the two counts that follow are simply omitted when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property startItemPosition() As LongNumber
            Get
                Return Me.startItemPositionField
            End Get
            Set
                Me.startItemPositionField = value
                Me.RaisePropertyChanged("startItemPosition")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=2)>  _
        Public Property endItemPosition() As LongNumber
            Get
                Return Me.endItemPositionField
            End Get
            Set
                Me.endItemPositionField = value
                Me.RaisePropertyChanged("endItemPosition")
            End Set
        End Property
        
        ''' <summary>
        ''' Not nillable, so a Nothing count means the element is absent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property itemsRitornati() As LongNumber
            Get
                Return Me.itemsRitornatiField
            End Get
            Set
                Me.itemsRitornatiField = value
                Me.RaisePropertyChanged("itemsRitornati")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property itemsIndividuati() As LongNumber
            Get
                Return Me.itemsIndividuatiField
            End Get
            Set
                Me.itemsIndividuatiField = value
                Me.RaisePropertyChanged("itemsIndividuati")
            End Set
        End Property
        
        ''' <summary>
        ''' Free-text strings sent as repeated info elements. A Nothing entry in the array becomes a
        ''' nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("info", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=5)>  _
        Public Property info() As String()
            Get
                Return Me.infoField
            End Get
            Set
                Me.infoField = value
                Me.RaisePropertyChanged("info")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Search criteria for registrations: three catalog codes and a start/end date-time range. All
    ''' five element properties are IsNullable, so a Nothing catalog goes out as a nil element
    ''' rather than being dropped. The two dates are also gated by their own Specified flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class FiltroRegistrazioni
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private tipoRegistrazioneCronoField As Catalogo
        
        Private statoRegistrazioniCronoField As Catalogo
        
        Private codiceCerIIILivelloField As Catalogo
        
        ''' <summary>
        ''' The start and end of the range each have their own value and flag pair, and the four
        ''' fields are set independently.
        ''' </summary>
        Private dataEoraRegistrazioneInizioField As System.Nullable(Of Date)
        
        Private dataEoraRegistrazioneInizioFieldSpecified As Boolean
        
        Private dataEoraRegistrazioneFineField As System.Nullable(Of Date)
        
        Private dataEoraRegistrazioneFineFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property tipoRegistrazioneCrono() As Catalogo
            Get
                Return Me.tipoRegistrazioneCronoField
            End Get
            Set
                Me.tipoRegistrazioneCronoField = value
                Me.RaisePropertyChanged("tipoRegistrazioneCrono")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property statoRegistrazioniCrono() As Catalogo
            Get
                Return Me.statoRegistrazioniCronoField
            End Get
            Set
                Me.statoRegistrazioniCronoField = value
                Me.RaisePropertyChanged("statoRegistrazioniCrono")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=2)>  _
        Public Property codiceCerIIILivello() As Catalogo
            Get
                Return Me.codiceCerIIILivelloField
            End Get
            Set
                Me.codiceCerIIILivelloField = value
                Me.RaisePropertyChanged("codiceCerIIILivello")
            End Set
        End Property
        
        ''' <summary>
        ''' Sent only when dataEoraRegistrazioneInizioSpecified is True. For example, setting a
        ''' start date with that flag True and leaving dataEoraRegistrazioneFineSpecified False
        ''' produces a filter carrying only the start element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=3)>  _
        Public Property dataEoraRegistrazioneInizio() As System.Nullable(Of Date)
            Get
                Return Me.dataEoraRegistrazioneInizioField
            End Get
            Set
                Me.dataEoraRegistrazioneInizioField = value
                Me.RaisePropertyChanged("dataEoraRegistrazioneInizio")
            End Set
        End Property
        
        ''' <summary>
        ''' Without setting this to True, an assigned start date never reaches the message, because
        ''' XmlSerializer checks this flag before writing dataEoraRegistrazioneInizio.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataEoraRegistrazioneInizioSpecified() As Boolean
            Get
                Return Me.dataEoraRegistrazioneInizioFieldSpecified
            End Get
            Set
                Me.dataEoraRegistrazioneInizioFieldSpecified = value
                Me.RaisePropertyChanged("dataEoraRegistrazioneInizioSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Follows the same rule as the start date, through dataEoraRegistrazioneFineSpecified. A
        ''' True flag with a Nothing value writes a nil element at Order 4.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=4)>  _
        Public Property dataEoraRegistrazioneFine() As System.Nullable(Of Date)
            Get
                Return Me.dataEoraRegistrazioneFineField
            End Get
            Set
                Me.dataEoraRegistrazioneFineField = value
                Me.RaisePropertyChanged("dataEoraRegistrazioneFine")
            End Set
        End Property
        
        ''' <summary>
        ''' Not serialized itself. Assigning it raises PropertyChanged with its own name, separately
        ''' from the event raised for the date.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataEoraRegistrazioneFineSpecified() As Boolean
            Get
                Return Me.dataEoraRegistrazioneFineFieldSpecified
            End Get
            Set
                Me.dataEoraRegistrazioneFineFieldSpecified = value
                Me.RaisePropertyChanged("dataEoraRegistrazioneFineSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Data about a delegating party: an idSIS of a delegated subcategory followed by any number of
    ''' additional info strings, in that element order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class DatiDelegante
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private idSIS_sottocategoriaDelegataField As String
        
        Private infoAggiuntiveField() As String
        
        ''' <summary>
        ''' Not nillable: when Nothing, the message carries only the infoAggiuntive elements, if
        ''' any.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property idSIS_sottocategoriaDelegata() As String
            Get
                Return Me.idSIS_sottocategoriaDelegataField
            End Get
            Set
                Me.idSIS_sottocategoriaDelegataField = value
                Me.RaisePropertyChanged("idSIS_sottocategoriaDelegata")
            End Set
        End Property
        
        ''' <summary>
        ''' Each string becomes one infoAggiuntive element directly after
        ''' idSIS_sottocategoriaDelegata. A Nothing array writes none, and a Nothing entry writes a
        ''' nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoAggiuntive", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property infoAggiuntive() As String()
            Get
                Return Me.infoAggiuntiveField
            End Get
            Set
                Me.infoAggiuntiveField = value
                Me.RaisePropertyChanged("infoAggiuntive")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raised by both setters in this type, carrying the exact property name each one passes.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
