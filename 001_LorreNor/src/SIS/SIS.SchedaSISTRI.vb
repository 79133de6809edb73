' Defines the XML-serializable data classes exchanged with the SIS service: a record body
' (SchedaSISTRI_Base), the full record that wraps it (SchedaSISTRI), a flattened summary, a
' two-field zipped descriptor and a transport leg (Tratta_Base). Each class keeps private fields
' behind public properties, and each setter stores the value and then raises PropertyChanged with
' the property's own name, so bound views or other listeners see every assignment. XmlSerializer
' writes the properties as unqualified child elements in the sequence set by their Order values,
' and IsNullable decides whether a Nothing value is sent as an xsi:nil element or left out. For
' the three timestamps, a separate Specified flag, not the date itself, decides whether the
' element is written.
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Xml.Serialization
Imports System.Net.Cookie
Imports System.IO.Compression
Imports System.Data.Odbc
Namespace SIS
#Region "Struttura classi"
''' <summary>
''' La Classe SchedaSISTRI_Base è la classe base principale del Servizio SIS
''' </summary>
''' <remarks></remarks>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")> _
Public Class SchedaSISTRI_Base
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' SchedaSISTRI_Base holds a record body: a chronological register type, notes, four role
    ''' sections, the intermediary, consortium and local-unit sites with their versions, and a
    ''' contact person. tipoRegCronologico is element 0 and the only property of this class without
    ''' IsNullable, so when it is Nothing XmlSerializer omits the element instead of writing it as
    ''' nil.
    ''' </summary>
    Private tipoRegCronologicoField As Catalogo

    ''' <summary>
    ''' Every field from here down is exposed through an IsNullable property, so a Nothing value is
    ''' still written, as an empty element carrying xsi:nil="true".
    ''' </summary>
    Private annotazioniField As String

    ''' <summary>
    ''' The four role sections occupy elements 2 to 5 and are independent references; this class
    ''' neither requires any of them nor checks that only one, or a consistent set, is filled in.
    ''' </summary>
    Private schedaSISTRI_produttoreField As SchedaSISTRI_Produttore

    ''' <summary>
    ''' This class never subscribes to events of the objects it holds, so edits made inside a nested
    ''' section after it is assigned raise no PropertyChanged on SchedaSISTRI_Base.
    ''' </summary>
    Private schedaSISTRI_trasportatoreField As SchedaSISTRI_Trasportatore

    ''' <summary>
    ''' Assigning Nothing is allowed; the destinatario element is then serialized as nil, and
    ''' reading that XML back yields Nothing again.
    ''' </summary>
    Private schedaSISTRI_destinatarioField As SchedaSISTRI_Destinatario

    ''' <summary>
    ''' Element 5, the last nested section, comes just before the intermediary list; changing its
    ''' Order value moves the element's position in the XML.
    ''' </summary>
    Private schedaSISTRI_prod_trasp_cpField As SchedaSISTRI_Prod_Trasp_CP

    ''' <summary>
    ''' Intermediary site ids; because XmlElementAttribute sits on an array, each entry becomes its
    ''' own repeated idSISSedi_intermediari element, with no wrapper element around the list.
    ''' </summary>
    Private idSISSedi_intermediariField() As String

    ''' <summary>
    ''' Versions of the intermediary sites are a second, separate array written after all the ids,
    ''' since Order 7 follows Order 6; nothing here keeps the two lengths equal, so pairing them by
    ''' index depends on the caller filling both in step.
    ''' </summary>
    Private versioniSedi_intermediariField() As LongNumber

    ''' <summary>
    ''' Consortium site id (element 8) and its version (element 9) are stored independently; setting
    ''' one leaves the other untouched.
    ''' </summary>
    Private idSISSede_consorzioField As String

    Private versioneSede_consorzioField As LongNumber

    ''' <summary>
    ''' Local-unit site id and version follow the same id-then-version pattern, as elements 10 and
    ''' 11.
    ''' </summary>
    Private idSISSede_unitaLocaleField As String

    Private versioneSede_unitaLocaleField As LongNumber

    ''' <summary>
    ''' Contact data is four plain strings, elements 12 to 15; no setter trims, validates or formats
    ''' them, so any text, including an empty string or Nothing, is stored as given.
    ''' </summary>
    Private nomePersonaDaContattareField As String

    Private cognomePersonaDaContattareField As String

    Private telefonoPersonaDaContattareField As String

    ''' <summary>
    ''' A new serialized property added to this class needs its own Order value, because
    ''' XmlSerializer rejects a type in which some members set Order and others do not; using 16
    ''' keeps it after this e-mail element.
    ''' </summary>
    Private emailPersonaDaContattareField As String

    ''' <summary>
    ''' Subscribers receive the sender and the property name from RaisePropertyChanged; with no
    ''' subscribers RaiseEvent does nothing, so the class also works outside data binding.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
    Public Property tipoRegCronologico() As Catalogo
        Get
            ' Getters only return the stored value, so reading a property never raises an event or
            ' changes state.
            Return Me.tipoRegCronologicoField
        End Get
        Set(ByVal value As Catalogo)
            ' Each setter assigns first and notifies second, so a handler that reads the property
            ' back already sees the new value.
            Me.tipoRegCronologicoField = value
            ' No comparison with the old value is made, so assigning the same value again still
            ' raises PropertyChanged; the literal must match the property name exactly, because
            ' listeners resolve the property by that text.
            Me.RaisePropertyChanged("tipoRegCronologico")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=1)> _
    Public Property annotazioni() As String
        Get
            ' Returns Nothing both when the element was absent and when it arrived as xsi:nil, so
            ' callers cannot tell those two cases apart from this property.
            Return Me.annotazioniField
        End Get
        Set(ByVal value As String)
            Me.annotazioniField = value
            ' Renaming the property without updating this string leaves listeners watching a name
            ' that is never raised, and the compiler will not catch it.
            Me.RaisePropertyChanged("annotazioni")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=2)> _
    Public Property schedaSISTRI_produttore() As SchedaSISTRI_Produttore
        Get
            ' No default instance is created on first access; the value stays Nothing until
            ' assigned or deserialized, so check it before reaching into the section.
            Return Me.schedaSISTRI_produttoreField
        End Get
        Set(ByVal value As SchedaSISTRI_Produttore)
            Me.schedaSISTRI_produttoreField = value
            ' The notification concerns the section reference itself: listeners learn that the
            ' whole produttore section was swapped, not what changed inside it.
            Me.RaisePropertyChanged("schedaSISTRI_produttore")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=3)> _
    Public Property schedaSISTRI_trasportatore() As SchedaSISTRI_Trasportatore
        Get
            Return Me.schedaSISTRI_trasportatoreField
        End Get
        Set(ByVal value As SchedaSISTRI_Trasportatore)
            ' Assigning a trasportatore section leaves the other role sections as they are;
            ' several can be set at once.
            Me.schedaSISTRI_trasportatoreField = value
            Me.RaisePropertyChanged("schedaSISTRI_trasportatore")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=4)> _
    Public Property schedaSISTRI_destinatario() As SchedaSISTRI_Destinatario
        Get
            Return Me.schedaSISTRI_destinatarioField
        End Get
        Set(ByVal value As SchedaSISTRI_Destinatario)
            Me.schedaSISTRI_destinatarioField = value
            ' The event fires even when Nothing replaces Nothing, since the setter compares
            ' nothing.
            Me.RaisePropertyChanged("schedaSISTRI_destinatario")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=5)> _
    Public Property schedaSISTRI_prod_trasp_cp() As SchedaSISTRI_Prod_Trasp_CP
        Get
            Return Me.schedaSISTRI_prod_trasp_cpField
        End Get
        Set(ByVal value As SchedaSISTRI_Prod_Trasp_CP)
            ' Last of the nested sections; its notification name carries the same lowercase
            ' spelling as the property.
            Me.schedaSISTRI_prod_trasp_cpField = value
            Me.RaisePropertyChanged("schedaSISTRI_prod_trasp_cp")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute("idSISSedi_intermediari", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=6)> _
    Public Property idSISSedi_intermediari() As String()
        Get
            ' Returns the array itself, so changing an entry in it alters this object without
            ' raising PropertyChanged; assign a new array when listeners must be told.
            Return Me.idSISSedi_intermediariField
        End Get
        Set(ByVal value As String())
            ' A Nothing array and an empty array both produce no idSISSedi_intermediari elements,
            ' while a Nothing entry inside the array is written as a nil element because of
            ' IsNullable.
            Me.idSISSedi_intermediariField = value
            Me.RaisePropertyChanged("idSISSedi_intermediari")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute("versioniSedi_intermediari", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=7)> _
    Public Property versioniSedi_intermediari() As LongNumber()
        Get
            ' Like the ids array, this is handed out by reference, so edits to its entries bypass
            ' the setter and its notification.
            Return Me.versioniSedi_intermediariField
        End Get
        Set(ByVal value As LongNumber())
            ' Replacing this array alone does not resize or touch idSISSedi_intermediari.
            Me.versioniSedi_intermediariField = value
            Me.RaisePropertyChanged("versioniSedi_intermediari")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=8)> _
    Public Property idSISSede_consorzio() As String
        Get
            Return Me.idSISSede_consorzioField
        End Get
        Set(ByVal value As String)
            Me.idSISSede_consorzioField = value
            ' Only idSISSede_consorzio is named in this event; a listener that also tracks
            ' versioneSede_consorzio gets a separate notification when that one is set.
            Me.RaisePropertyChanged("idSISSede_consorzio")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=9)> _
    Public Property versioneSede_consorzio() As LongNumber
        Get
            Return Me.versioneSede_consorzioField
        End Get
        Set(ByVal value As LongNumber)
            Me.versioneSede_consorzioField = value
            Me.RaisePropertyChanged("versioneSede_consorzio")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=10)> _
    Public Property idSISSede_unitaLocale() As String
        Get
            Return Me.idSISSede_unitaLocaleField
        End Get
        Set(ByVal value As String)
            Me.idSISSede_unitaLocaleField = value
            ' Setting a new local-unit id keeps the previously stored version, so a stale version
            ' stays in place until the caller replaces it too.
            Me.RaisePropertyChanged("idSISSede_unitaLocale")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=11)> _
    Public Property versioneSede_unitaLocale() As LongNumber
        Get
            Return Me.versioneSede_unitaLocaleField
        End Get
        Set(ByVal value As LongNumber)
            Me.versioneSede_unitaLocaleField = value
            ' The version is read and written as given; nothing derives it from the id or from any
            ' other field.
            Me.RaisePropertyChanged("versioneSede_unitaLocale")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=12)> _
    Public Property nomePersonaDaContattare() As String
        Get
            Return Me.nomePersonaDaContattareField
        End Get
        Set(ByVal value As String)
            Me.nomePersonaDaContattareField = value
            Me.RaisePropertyChanged("nomePersonaDaContattare")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=13)> _
    Public Property cognomePersonaDaContattare() As String
        Get
            Return Me.cognomePersonaDaContattareField
        End Get
        Set(ByVal value As String)
            ' The surname is its own element (13, after the first name at 12); this class never
            ' joins the two.
            Me.cognomePersonaDaContattareField = value
            Me.RaisePropertyChanged("cognomePersonaDaContattare")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=14)> _
    Public Property telefonoPersonaDaContattare() As String
        Get
            Return Me.telefonoPersonaDaContattareField
        End Get
        Set(ByVal value As String)
            Me.telefonoPersonaDaContattareField = value
            ' Any text is accepted, including Nothing, which is then sent as nil.
            Me.RaisePropertyChanged("telefonoPersonaDaContattare")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=15)> _
    Public Property emailPersonaDaContattare() As String
        Get
            Return Me.emailPersonaDaContattareField
        End Get
        Set(ByVal value As String)
            Me.emailPersonaDaContattareField = value
            ' Last setter of the class; as elsewhere, the event name mirrors the property, so a
            ' listener can react field by field.
            Me.RaisePropertyChanged("emailPersonaDaContattare")
        End Set
    End Property

    ''' <summary>
    ''' Protected so derived classes can notify for their own properties; each call builds a new
    ''' PropertyChangedEventArgs and passes Me as sender.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' VB's RaiseEvent checks for subscribers itself, so no null test on the event is needed.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class

''' <summary>
''' La Classe SchedaSISTRI è la classe estende la classe Base del Servizio SIS arricchendola di tutte le altre informazioni opzionali
''' </summary>
''' <remarks></remarks>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")> _
Public Class SchedaSISTRI

    Inherits Object

    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' SchedaSISTRI wraps a SchedaSISTRI_Base as element 0 and adds identity, state, version, legal
    ''' and signer sites, and three timestamps. The body is a separate object held by reference, so
    ''' one base instance can sit in more than one wrapper; an unset base is left out of the XML
    ''' because this property has no IsNullable.
    ''' </summary>
    Private schedaSISTRI_baseField As SchedaSISTRI_Base

    ''' <summary>
    ''' The signer's fiscal code is element 1 and may be sent as nil.
    ''' </summary>
    Private codiceFiscaleFirmatarioSchedaField As String

    ''' <summary>
    ''' Record state (element 2) has no IsNullable, so a Nothing state is omitted rather than sent
    ''' as nil.
    ''' </summary>
    Private statoSchedaSistriField As Catalogo

    ''' <summary>
    ''' Here versione is element 3 without IsNullable, while the summary class marks its versione
    ''' nullable: the same Nothing is omitted here but written as nil there.
    ''' </summary>
    Private versioneField As LongNumber

    ''' <summary>
    ''' idSIS and idSISMovimentazione (elements 4 and 5) are non-nullable strings, so a Nothing
    ''' value drops the element from the XML.
    ''' </summary>
    Private idSISField As String

    Private idSISMovimentazioneField As String

    ''' <summary>
    ''' Registration ids are written as repeated idSISRegistrazioniCrono elements, one per array
    ''' entry; an empty or Nothing array writes none.
    ''' </summary>
    Private idSISRegistrazioniCronoField() As String

    ''' <summary>
    ''' The legal site id (element 7) has no IsNullable, while its version, element 8, does; the two
    ''' are set separately.
    ''' </summary>
    Private idSISSede_legaleField As String

    Private versioneSede_legaleField As LongNumber

    ''' <summary>
    ''' Signer site id and version are elements 9 and 10, and both may be nil.
    ''' </summary>
    Private idSISSede_FirmatarioSchedaField As String

    Private versioneSede_FirmatarioSchedaField As LongNumber

    ''' <summary>
    ''' Each of the three dates is a Nullable(Of Date) paired with a Boolean Specified field;
    ''' XmlSerializer writes the date only while the matching flag is True, and sets that flag to
    ''' True when it reads the element.
    ''' </summary>
    Private dataCreazioneField As System.Nullable(Of Date)

    ''' <summary>
    ''' The date setter never changes this flag, so code that assigns dataCreazione must also set
    ''' dataCreazioneSpecified to True, or the date is left out of the serialized XML.
    ''' </summary>
    Private dataCreazioneFieldSpecified As Boolean

    Private dataFirmaField As System.Nullable(Of Date)

    ''' <summary>
    ''' If the flag is True but dataFirma is Nothing, IsNullable makes the element appear as nil
    ''' instead of being skipped.
    ''' </summary>
    Private dataFirmaFieldSpecified As Boolean

    Private dataModificaField As System.Nullable(Of Date)

    ''' <summary>
    ''' dataModifica is element 13, written after dataCreazione at 11 and dataFirma at 12.
    ''' </summary>
    Private dataModificaFieldSpecified As Boolean

    ''' <summary>
    ''' Same notification contract as in SchedaSISTRI_Base: one event per setter call, named after
    ''' the property.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
    Public Property schedaSISTRI_base() As SchedaSISTRI_Base
        Get
            ' Returns the wrapped body; callers reach the role sections through it, for example
            ' schedaSISTRI_base.schedaSISTRI_produttore.
            Return Me.schedaSISTRI_baseField
        End Get
        Set(ByVal value As SchedaSISTRI_Base)
            Me.schedaSISTRI_baseField = value
            ' Swapping the whole body raises a single notification named schedaSISTRI_base; events
            ' raised inside the body do not bubble up here.
            Me.RaisePropertyChanged("schedaSISTRI_base")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=1)> _
    Public Property codiceFiscaleFirmatarioScheda() As String
        Get
            Return Me.codiceFiscaleFirmatarioSchedaField
        End Get
        Set(ByVal value As String)
            Me.codiceFiscaleFirmatarioSchedaField = value
            Me.RaisePropertyChanged("codiceFiscaleFirmatarioScheda")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)> _
    Public Property statoSchedaSistri() As Catalogo
        Get
            Return Me.statoSchedaSistriField
        End Get
        Set(ByVal value As Catalogo)
            Me.statoSchedaSistriField = value
            ' State changes notify like any other field; no transition between state values is
            ' checked.
            Me.RaisePropertyChanged("statoSchedaSistri")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)> _
    Public Property versione() As LongNumber
        Get
            Return Me.versioneField
        End Get
        Set(ByVal value As LongNumber)
            Me.versioneField = value
            ' The version is stored as given; the setter does not increment it or compare it with
            ' the previous one.
            Me.RaisePropertyChanged("versione")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)> _
    Public Property idSIS() As String
        Get
            Return Me.idSISField
        End Get
        Set(ByVal value As String)
            Me.idSISField = value
            Me.RaisePropertyChanged("idSIS")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)> _
    Public Property idSISMovimentazione() As String
        Get
            Return Me.idSISMovimentazioneField
        End Get
        Set(ByVal value As String)
            Me.idSISMovimentazioneField = value
            Me.RaisePropertyChanged("idSISMovimentazione")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute("idSISRegistrazioniCrono", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=6)> _
    Public Property idSISRegistrazioniCrono() As String()
        Get
            Return Me.idSISRegistrazioniCronoField
        End Get
        Set(ByVal value As String())
            ' Same by-reference array handling as in SchedaSISTRI_Base: editing entries in place
            ' raises nothing.
            Me.idSISRegistrazioniCronoField = value
            Me.RaisePropertyChanged("idSISRegistrazioniCrono")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)> _
    Public Property idSISSede_legale() As String
        Get
            Return Me.idSISSede_legaleField
        End Get
        Set(ByVal value As String)
            Me.idSISSede_legaleField = value
            Me.RaisePropertyChanged("idSISSede_legale")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=8)> _
    Public Property versioneSede_legale() As LongNumber
        Get
            Return Me.versioneSede_legaleField
        End Get
        Set(ByVal value As LongNumber)
            Me.versioneSede_legaleField = value
            Me.RaisePropertyChanged("versioneSede_legale")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=9)> _
    Public Property idSISSede_FirmatarioScheda() As String
        Get
            Return Me.idSISSede_FirmatarioSchedaField
        End Get
        Set(ByVal value As String)
            Me.idSISSede_FirmatarioSchedaField = value
            Me.RaisePropertyChanged("idSISSede_FirmatarioScheda")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=10)> _
    Public Property versioneSede_FirmatarioScheda() As LongNumber
        Get
            Return Me.versioneSede_FirmatarioSchedaField
        End Get
        Set(ByVal value As LongNumber)
            Me.versioneSede_FirmatarioSchedaField = value
            Me.RaisePropertyChanged("versioneSede_FirmatarioScheda")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=11)> _
    Public Property dataCreazione() As System.Nullable(Of Date)
        Get
            ' Returns the stored value even when dataCreazioneSpecified is False, so a date can be
            ' present in memory yet absent from the XML.
            Return Me.dataCreazioneField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Does not set dataCreazioneSpecified; the caller has to keep the two properties in
            ' step.
            Me.dataCreazioneField = value
            Me.RaisePropertyChanged("dataCreazione")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property dataCreazioneSpecified() As Boolean
        Get
            ' XmlIgnore keeps this flag out of the XML; its only role in serialization is deciding
            ' whether dataCreazione is emitted.
            Return Me.dataCreazioneFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.dataCreazioneFieldSpecified = value
            ' Changing the flag raises its own notification, separate from the one for the date.
            Me.RaisePropertyChanged("dataCreazioneSpecified")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=12)> _
    Public Property dataFirma() As System.Nullable(Of Date)
        Get
            Return Me.dataFirmaField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.dataFirmaField = value
            Me.RaisePropertyChanged("dataFirma")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property dataFirmaSpecified() As Boolean
        Get
            Return Me.dataFirmaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.dataFirmaFieldSpecified = value
            ' Worked case: with dataFirma set and dataFirmaSpecified left False, no dataFirma
            ' element is written; setting the flag to True makes the next serialization include
            ' it.
            Me.RaisePropertyChanged("dataFirmaSpecified")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=13)> _
    Public Property dataModifica() As System.Nullable(Of Date)
        Get
            Return Me.dataModificaField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.dataModificaField = value
            Me.RaisePropertyChanged("dataModifica")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property dataModificaSpecified() As Boolean
        Get
            ' Reads True after deserializing XML that contained a dataModifica element, and False
            ' when that element was absent.
            Return Me.dataModificaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.dataModificaFieldSpecified = value
            Me.RaisePropertyChanged("dataModificaSpecified")
        End Set
    End Property

    ''' <summary>
    ''' Same helper as in SchedaSISTRI_Base, repeated because the two classes share no base type.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class

''' <summary>
''' La Class SchedaSISTRI_zipped rappresenta il risultato della decodifica della Scheda SISTRI zippata da inviare come allegato ai messaggi SOAP
''' e viene inserita nel folder POST/allegati_Richiesta-&lt;&lt;idComunicazione&gt;&gt;
''' </summary>
''' <remarks></remarks>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Serializable()> _
Public Class SchedaSISTRI_zipped
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' SchedaSISTRI_zipped holds only two values, versione (element 0) and idSIS (element 1);
    ''' neither is marked IsNullable, so a Nothing value drops its element.
    ''' </summary>
    Private versioneField As LongNumber

    Private idSISField As String

    ''' <summary>
    ''' Listeners are told about versione and idSIS changes through this event, as in the other
    ''' classes.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
    Public Property versione() As LongNumber
        Get
            Return Me.versioneField
        End Get
        Set(ByVal value As LongNumber)
            Me.versioneField = value
            Me.RaisePropertyChanged("versione")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)> _
    Public Property idSIS() As String
        Get
            Return Me.idSISField
        End Get
        Set(ByVal value As String)
            Me.idSISField = value
            ' Setting idSIS does not touch versione; both must be assigned for the two elements to
            ' be written.
            Me.RaisePropertyChanged("idSIS")
        End Set
    End Property

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' La Classe SchedaSISTRI_summary è una semplificazione della classe principale SchedaSISTRI adoperata in alcune 
''' servizi che non richiedono la trasimissione degli aspetti produttivi.
''' </summary>
''' <remarks></remarks>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Serializable()> _
Public Class SchedaSISTRI_summary
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' SchedaSISTRI_summary repeats SchedaSISTRI's fields minus the nested base, in a shifted
    ''' order: idSIS is element 4 in SchedaSISTRI but element 3 here, and tipoRegCronologico moves
    ''' to the end as element 13. The two classes share no base type, so copying between them goes
    ''' property by property.
    ''' </summary>
    Private codiceFiscaleFirmatarioSchedaField As String

    Private statoSchedaSistriField As Catalogo

    ''' <summary>
    ''' Unlike SchedaSISTRI.versione, this version's property is IsNullable, so a Nothing version is
    ''' sent as nil instead of being left out.
    ''' </summary>
    Private versioneField As LongNumber

    Private idSISField As String

    Private idSISMovimentazioneField As String

    ''' <summary>
    ''' Repeated idSISRegistrazioniCrono elements, element 5 here against 6 in SchedaSISTRI.
    ''' </summary>
    Private idSISRegistrazioniCronoField() As String

    Private idSISSede_legaleField As String

    Private versioneSede_legaleField As LongNumber

    Private idSISSede_FirmatarioSchedaField As String

    Private versioneSede_FirmatarioSchedaField As LongNumber

    ''' <summary>
    ''' The dates use the same Specified pattern as in SchedaSISTRI: the flag, not the value,
    ''' controls whether each date is written.
    ''' </summary>
    Private dataCreazioneField As System.Nullable(Of Date)

    Private dataCreazioneFieldSpecified As Boolean

    Private dataFirmaField As System.Nullable(Of Date)

    Private dataFirmaFieldSpecified As Boolean

    Private dataModificaField As System.Nullable(Of Date)

    Private dataModificaFieldSpecified As Boolean

    ''' <summary>
    ''' The chronological register type, which SchedaSISTRI keeps inside its base, sits directly on
    ''' the summary as its last element, with no IsNullable.
    ''' </summary>
    Private tipoRegCronologicoField As Catalogo

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=0)> _
    Public Property codiceFiscaleFirmatarioScheda() As String
        Get
            Return Me.codiceFiscaleFirmatarioSchedaField
        End Get
        Set(ByVal value As String)
            Me.codiceFiscaleFirmatarioSchedaField = value
            Me.RaisePropertyChanged("codiceFiscaleFirmatarioScheda")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)> _
    Public Property statoSchedaSistri() As Catalogo
        Get
            Return Me.statoSchedaSistriField
        End Get
        Set(ByVal value As Catalogo)
            Me.statoSchedaSistriField = value
            Me.RaisePropertyChanged("statoSchedaSistri")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=2)> _
    Public Property versione() As LongNumber
        Get
            Return Me.versioneField
        End Get
        Set(ByVal value As LongNumber)
            Me.versioneField = value
            ' Because this property is nullable, the version can be cleared to Nothing and still
            ' appear in the XML as nil.
            Me.RaisePropertyChanged("versione")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)> _
    Public Property idSIS() As String
        Get
            Return Me.idSISField
        End Get
        Set(ByVal value As String)
            Me.idSISField = value
            Me.RaisePropertyChanged("idSIS")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)> _
    Public Property idSISMovimentazione() As String
        Get
            Return Me.idSISMovimentazioneField
        End Get
        Set(ByVal value As String)
            Me.idSISMovimentazioneField = value
            Me.RaisePropertyChanged("idSISMovimentazione")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute("idSISRegistrazioniCrono", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=5)> _
    Public Property idSISRegistrazioniCrono() As String()
        Get
            Return Me.idSISRegistrazioniCronoField
        End Get
        Set(ByVal value As String())
            Me.idSISRegistrazioniCronoField = value
            Me.RaisePropertyChanged("idSISRegistrazioniCrono")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)> _
    Public Property idSISSede_legale() As String
        Get
            Return Me.idSISSede_legaleField
        End Get
        Set(ByVal value As String)
            Me.idSISSede_legaleField = value
            Me.RaisePropertyChanged("idSISSede_legale")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=7)> _
    Public Property versioneSede_legale() As LongNumber
        Get
            Return Me.versioneSede_legaleField
        End Get
        Set(ByVal value As LongNumber)
            Me.versioneSede_legaleField = value
            Me.RaisePropertyChanged("versioneSede_legale")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=8)> _
    Public Property idSISSede_FirmatarioScheda() As String
        Get
            Return Me.idSISSede_FirmatarioSchedaField
        End Get
        Set(ByVal value As String)
            Me.idSISSede_FirmatarioSchedaField = value
            Me.RaisePropertyChanged("idSISSede_FirmatarioScheda")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=9)> _
    Public Property versioneSede_FirmatarioScheda() As LongNumber
        Get
            Return Me.versioneSede_FirmatarioSchedaField
        End Get
        Set(ByVal value As LongNumber)
            Me.versioneSede_FirmatarioSchedaField = value
            Me.RaisePropertyChanged("versioneSede_FirmatarioScheda")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=10)> _
    Public Property dataCreazione() As System.Nullable(Of Date)
        Get
            Return Me.dataCreazioneField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Does not set dataCreazioneSpecified; both must be assigned for the date to be
            ' serialized.
            Me.dataCreazioneField = value
            Me.RaisePropertyChanged("dataCreazione")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property dataCreazioneSpecified() As Boolean
        Get
            Return Me.dataCreazioneFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' On deserialization this flag is set to True whenever a dataCreazione element, even a
            ' nil one, is present.
            Me.dataCreazioneFieldSpecified = value
            Me.RaisePropertyChanged("dataCreazioneSpecified")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=11)> _
    Public Property dataFirma() As System.Nullable(Of Date)
        Get
            Return Me.dataFirmaField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.dataFirmaField = value
            Me.RaisePropertyChanged("dataFirma")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property dataFirmaSpecified() As Boolean
        Get
            Return Me.dataFirmaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.dataFirmaFieldSpecified = value
            Me.RaisePropertyChanged("dataFirmaSpecified")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=12)> _
    Public Property dataModifica() As System.Nullable(Of Date)
        Get
            Return Me.dataModificaField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.dataModificaField = value
            Me.RaisePropertyChanged("dataModifica")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property dataModificaSpecified() As Boolean
        Get
            Return Me.dataModificaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.dataModificaFieldSpecified = value
            Me.RaisePropertyChanged("dataModificaSpecified")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)> _
    Public Property tipoRegCronologico() As Catalogo
        Get
            Return Me.tipoRegCronologicoField
        End Get
        Set(ByVal value As Catalogo)
            Me.tipoRegCronologicoField = value
            ' The last setter of the summary; notifications keep the property name, not the
            ' element position.
            Me.RaisePropertyChanged("tipoRegCronologico")
        End Set
    End Property

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' No null test is needed before RaiseEvent, as in the other classes.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class

''' <summary>
''' La classe Tratta_Base rappresenta la classe base per la gestione della tratta del rifiuto da ritirare e consegnare.
''' I dati riportati includono per il trasportatore: l’IdSIS della Sede in cui opera ed il relativo progressivo (per coprire
''' il caso di aziende che gestiscono sedi diverse) ed eventualmente se è o meno un operatore logistico.
''' </summary>
''' <remarks></remarks>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Serializable()> _
Public Class Tratta_Base
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Tratta_Base describes one transport leg through four elements; progressivo (element 0), the
    ''' carrier site id (1) and flagOperatoreLogistico (3) have no IsNullable and are omitted when
    ''' Nothing, while the site version (2) is written as nil.
    ''' </summary>
    Private progressivoField As LongNumber

    Private idSISSede_trasportatoreField As String

    Private versioneSede_trasportatoreField As LongNumber

    ''' <summary>
    ''' Stored as a Flag value; this class sets no default, so it stays at the field's initial value
    ''' until assigned or deserialized.
    ''' </summary>
    Private flagOperatoreLogisticoField As Flag

    ''' <summary>
    ''' Same per-setter notification contract as the record classes.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
    Public Property progressivo() As LongNumber
        Get
            Return Me.progressivoField
        End Get
        Set(ByVal value As LongNumber)
            Me.progressivoField = value
            ' The setter stores progressivo as given; it does not derive it from, or check it
            ' against, other legs.
            Me.RaisePropertyChanged("progressivo")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)> _
    Public Property idSISSede_trasportatore() As String
        Get
            Return Me.idSISSede_trasportatoreField
        End Get
        Set(ByVal value As String)
            Me.idSISSede_trasportatoreField = value
            ' Changing the carrier site id leaves versioneSede_trasportatore unchanged, so the
            ' caller updates the version separately.
            Me.RaisePropertyChanged("idSISSede_trasportatore")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=2)> _
    Public Property versioneSede_trasportatore() As LongNumber
        Get
            Return Me.versioneSede_trasportatoreField
        End Get
        Set(ByVal value As LongNumber)
            Me.versioneSede_trasportatoreField = value
            ' Nothing written here is validated against the carrier site id.
            Me.RaisePropertyChanged("versioneSede_trasportatore")
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)> _
    Public Property flagOperatoreLogistico() As Flag
        Get
            Return Me.flagOperatoreLogisticoField
        End Get
        Set(ByVal value As Flag)
            Me.flagOperatoreLogisticoField = value
            ' The flag's notification is independent of the carrier site fields.
            Me.RaisePropertyChanged("flagOperatoreLogistico")
        End Set
    End Property

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' Raises with Me as sender, so a handler shared by several legs can tell which leg
        ' changed.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class
#End Region
End Namespace
