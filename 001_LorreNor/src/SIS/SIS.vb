' Defines classes that XmlSerializer reads and writes as XML elements in one shared XML namespace.
' SchedaSISTRI_Prod_Trasp_CP holds most of a record and nests Catalogo, LongNumber, Flag and
' DocumentData_Base objects, while SchedaSISTRI_Destinatario carries a smaller set of values.
' Every property works the same way: the setter stores into a private backing field and then
' raises PropertyChanged with that property's name, so bound listeners see each change. Each Order
' value fixes the element's position on the wire. Optional dates pair with a Specified flag, which
' decides whether the date element is written at all.
Imports System.ServiceModel
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace SIS
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class SchedaSISTRI_Prod_Trasp_CP
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing fields for the properties below. Code in this class should assign through the
        ''' properties, because writing a field directly stores the value without raising
        ''' PropertyChanged, and listeners keep the old value.
        ''' </summary>
        Private codiceCerIIILivelloField As Catalogo
        
        ''' <summary>
        ''' Holds the repeated caratteristichePericolo items. It stays Nothing until something
        ''' assigns it, so callers must check for Nothing before iterating.
        ''' </summary>
        Private caratteristichePericoloField() As Catalogo
        
        Private descrizioneRifiutoField As String
        
        Private statoFisicoRifiutoField As Catalogo
        
        Private quantitaField As LongNumber
        
        Private numeroColliField As LongNumber
        
        ''' <summary>
        ''' Flags are Flag objects rather than plain Booleans, so Nothing can mean the value was not
        ''' sent, which is distinct from a Flag whose value is False.
        ''' </summary>
        Private flagPesoADestinoField As Flag
        
        Private operazioneImpiantoField As Catalogo
        
        Private tipoImballaggioField As Catalogo
        
        Private flagPrescrizioniParticolariField As Flag
        
        Private descrizionePrescrizioniField As String
        
        Private flagTrasportoADRField As Flag
        
        Private classeADRField As Catalogo
        
        Private numeroONUField As Catalogo
        
        Private altroTipoImballaggioField As String
        
        Private numeroCertificatoField As String
        
        Private laboratorioField As String
        
        ''' <summary>
        ''' Holds the certificate date. Whether it is written at all depends on
        ''' dataCertificatoFieldSpecified, not on whether this value is Nothing.
        ''' </summary>
        Private dataCertificatoField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Starts as False, so a new instance leaves dataCertificato out of its output until this
        ''' is set True, even after a date has been assigned.
        ''' </summary>
        Private dataCertificatoFieldSpecified As Boolean
        
        ''' <summary>
        ''' Attachment entries. Each item is one DocumentData_Base, and the array's order is the
        ''' order in which they are written.
        ''' </summary>
        Private listaAllegatiField() As DocumentData_Base
        
        Private idSISSede_destinatarioField As String
        
        Private versioneSede_destinatarioField As LongNumber
        
        Private autorizzazioneField As String
        
        Private numeroNotificaField As String
        
        Private numeroSerieSpedizioneField As String
        
        Private targaAutomezzoField As String
        
        Private targaRimorchioField As String
        
        Private annotazioniConducenteField As String
        
        Private dataInizioPianificataField As System.Nullable(Of Date)
        
        Private dataInizioPianificataFieldSpecified As Boolean
        
        Private dataFinePianificataField As System.Nullable(Of Date)
        
        Private dataFinePianificataFieldSpecified As Boolean
        
        Private dataOraCaricoField As System.Nullable(Of Date)
        
        Private dataOraCaricoFieldSpecified As Boolean
        
        Private annotazioniCaricoField As String
        
        Private dataOraScaricoField As System.Nullable(Of Date)
        
        Private dataOraScaricoFieldSpecified As Boolean
        
        Private annotazioniScaricoField As String
        
        Private conducenteField As String
        
        ''' <summary>
        ''' Order sets this element's position among its siblings on write: 0 comes first, 1
        ''' (caratteristichePericolo) next, and so on up to 33 (conducente). XmlSerializer refuses
        ''' to build a serializer for a type that mixes ordered and unordered serialized members, so
        ''' any new element property here needs an Order too. Unqualified puts the child element in
        ''' no namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property codiceCerIIILivello() As Catalogo
            Get
                Return Me.codiceCerIIILivelloField
            End Get
            Set
                Me.codiceCerIIILivelloField = value
                ' The event is raised after the store, so a handler that reads codiceCerIIILivello
                ' sees the new value. It fires on every assignment, including one that repeats the
                ' current value, and also when XmlSerializer fills the object during a read.
                Me.RaisePropertyChanged("codiceCerIIILivello")
            End Set
        End Property
        
        ''' <summary>
        ''' Because the attribute sits on an array and names the element, each item is written as
        ''' its own caratteristichePericolo element directly inside the parent, with no wrapping
        ''' list element. IsNullable lets a Nothing item appear as an element marked xsi:nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("caratteristichePericolo", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property caratteristichePericolo() As Catalogo()
            Get
                Return Me.caratteristichePericoloField
            End Get
            Set
                Me.caratteristichePericoloField = value
                Me.RaisePropertyChanged("caratteristichePericolo")
            End Set
        End Property
        
        ''' <summary>
        ''' With IsNullable True, Nothing is written as an element carrying xsi:nil="true", while an
        ''' empty string is written as a plain empty element. On read they come back as Nothing and
        ''' as an empty string.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=2)>  _
        Public Property descrizioneRifiuto() As String
            Get
                Return Me.descrizioneRifiutoField
            End Get
            Set
                Me.descrizioneRifiutoField = value
                Me.RaisePropertyChanged("descrizioneRifiuto")
            End Set
        End Property
        
        ''' <summary>
        ''' Without IsNullable, a Nothing value here is left out of the output entirely rather than
        ''' written as nil, so a reader receives no statoFisicoRifiuto element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property statoFisicoRifiuto() As Catalogo
            Get
                Return Me.statoFisicoRifiutoField
            End Get
            Set
                Me.statoFisicoRifiutoField = value
                Me.RaisePropertyChanged("statoFisicoRifiuto")
            End Set
        End Property
        
        ''' <summary>
        ''' quantita follows the same rule as statoFisicoRifiuto: when it is Nothing, its element is
        ''' omitted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property quantita() As LongNumber
            Get
                Return Me.quantitaField
            End Get
            Set
                Me.quantitaField = value
                Me.RaisePropertyChanged("quantita")
            End Set
        End Property
        
        ''' <summary>
        ''' numeroColli differs from quantita only by IsNullable: Nothing here produces a nil
        ''' element instead of no element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=5)>  _
        Public Property numeroColli() As LongNumber
            Get
                Return Me.numeroColliField
            End Get
            Set
                Me.numeroColliField = value
                Me.RaisePropertyChanged("numeroColli")
            End Set
        End Property
        
        ''' <summary>
        ''' A Flag holding False and a Nothing Flag are distinct on the wire. The first writes a
        ''' flagPesoADestino element containing boolean false; the second writes the element marked
        ''' nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=6)>  _
        Public Property flagPesoADestino() As Flag
            Get
                Return Me.flagPesoADestinoField
            End Get
            Set
                Me.flagPesoADestinoField = value
                Me.RaisePropertyChanged("flagPesoADestino")
            End Set
        End Property
        
        ''' <summary>
        ''' Like statoFisicoRifiuto, operazioneImpianto is omitted when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property operazioneImpianto() As Catalogo
            Get
                Return Me.operazioneImpiantoField
            End Get
            Set
                Me.operazioneImpiantoField = value
                Me.RaisePropertyChanged("operazioneImpianto")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=8)>  _
        Public Property tipoImballaggio() As Catalogo
            Get
                Return Me.tipoImballaggioField
            End Get
            Set
                Me.tipoImballaggioField = value
                Me.RaisePropertyChanged("tipoImballaggio")
            End Set
        End Property
        
        ''' <summary>
        ''' flagPrescrizioniParticolari has no IsNullable, so Nothing drops the element, whereas
        ''' flagTrasportoADR further down writes nil for Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property flagPrescrizioniParticolari() As Flag
            Get
                Return Me.flagPrescrizioniParticolariField
            End Get
            Set
                Me.flagPrescrizioniParticolariField = value
                Me.RaisePropertyChanged("flagPrescrizioniParticolari")
            End Set
        End Property
        
        ''' <summary>
        ''' The descriptive text is stored independently of flagPrescrizioniParticolari. Nothing in
        ''' this class ties the two together or clears one when the other changes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=10)>  _
        Public Property descrizionePrescrizioni() As String
            Get
                Return Me.descrizionePrescrizioniField
            End Get
            Set
                Me.descrizionePrescrizioniField = value
                Me.RaisePropertyChanged("descrizionePrescrizioni")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=11)>  _
        Public Property flagTrasportoADR() As Flag
            Get
                Return Me.flagTrasportoADRField
            End Get
            Set
                Me.flagTrasportoADRField = value
                Me.RaisePropertyChanged("flagTrasportoADR")
            End Set
        End Property
        
        ''' <summary>
        ''' classeADR and numeroONU each hold a single Catalogo and are stored independently of
        ''' flagTrasportoADR. Changing that flag leaves them untouched.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=12)>  _
        Public Property classeADR() As Catalogo
            Get
                Return Me.classeADRField
            End Get
            Set
                Me.classeADRField = value
                Me.RaisePropertyChanged("classeADR")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=13)>  _
        Public Property numeroONU() As Catalogo
            Get
                Return Me.numeroONUField
            End Get
            Set
                Me.numeroONUField = value
                Me.RaisePropertyChanged("numeroONU")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=14)>  _
        Public Property altroTipoImballaggio() As String
            Get
                Return Me.altroTipoImballaggioField
            End Get
            Set
                Me.altroTipoImballaggioField = value
                Me.RaisePropertyChanged("altroTipoImballaggio")
            End Set
        End Property
        
        ''' <summary>
        ''' numeroCertificato, laboratorio and dataCertificato are three separate values. This class
        ''' accepts any one of them without the others.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=15)>  _
        Public Property numeroCertificato() As String
            Get
                Return Me.numeroCertificatoField
            End Get
            Set
                Me.numeroCertificatoField = value
                Me.RaisePropertyChanged("numeroCertificato")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=16)>  _
        Public Property laboratorio() As String
            Get
                Return Me.laboratorioField
            End Get
            Set
                Me.laboratorioField = value
                Me.RaisePropertyChanged("laboratorio")
            End Set
        End Property
        
        ''' <summary>
        ''' Nullable(Of Date) is written as an xs:dateTime value. Three outcomes depend on this
        ''' value and dataCertificatoSpecified: Specified False omits the element whatever the date;
        ''' Specified True with a date writes it; Specified True with Nothing writes a nil element
        ''' because of IsNullable.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=17)>  _
        Public Property dataCertificato() As System.Nullable(Of Date)
            Get
                Return Me.dataCertificatoField
            End Get
            Set
                Me.dataCertificatoField = value
                Me.RaisePropertyChanged("dataCertificato")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML itself. XmlSerializer finds it by the name
        ''' dataCertificato plus "Specified", checks it before writing dataCertificato, and sets it
        ''' True when it reads that element. Renaming either property breaks this link.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataCertificatoSpecified() As Boolean
            Get
                Return Me.dataCertificatoFieldSpecified
            End Get
            Set
                ' Assigning dataCertificato does not change this flag, and this setter does not
                ' touch the date. Callers must set both, and listeners receive two separate
                ' events.
                Me.dataCertificatoFieldSpecified = value
                Me.RaisePropertyChanged("dataCertificatoSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Attachments are written as repeated listaAllegati elements with no wrapper, in the
        ''' array's order. A Nothing array writes none, and a Nothing item inside it writes a nil
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("listaAllegati", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=18)>  _
        Public Property listaAllegati() As DocumentData_Base()
            Get
                Return Me.listaAllegatiField
            End Get
            Set
                Me.listaAllegatiField = value
                Me.RaisePropertyChanged("listaAllegati")
            End Set
        End Property
        
        ''' <summary>
        ''' idSISSede_destinatario has no IsNullable, so Nothing drops the element, while
        ''' versioneSede_destinatario just below writes nil for Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=19)>  _
        Public Property idSISSede_destinatario() As String
            Get
                Return Me.idSISSede_destinatarioField
            End Get
            Set
                Me.idSISSede_destinatarioField = value
                Me.RaisePropertyChanged("idSISSede_destinatario")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=20)>  _
        Public Property versioneSede_destinatario() As LongNumber
            Get
                Return Me.versioneSede_destinatarioField
            End Get
            Set
                Me.versioneSede_destinatarioField = value
                Me.RaisePropertyChanged("versioneSede_destinatario")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=21)>  _
        Public Property autorizzazione() As String
            Get
                Return Me.autorizzazioneField
            End Get
            Set
                Me.autorizzazioneField = value
                Me.RaisePropertyChanged("autorizzazione")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=22)>  _
        Public Property numeroNotifica() As String
            Get
                Return Me.numeroNotificaField
            End Get
            Set
                Me.numeroNotificaField = value
                Me.RaisePropertyChanged("numeroNotifica")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=23)>  _
        Public Property numeroSerieSpedizione() As String
            Get
                Return Me.numeroSerieSpedizioneField
            End Get
            Set
                Me.numeroSerieSpedizioneField = value
                Me.RaisePropertyChanged("numeroSerieSpedizione")
            End Set
        End Property
        
        ''' <summary>
        ''' targaAutomezzo is omitted when Nothing, while targaRimorchio next to it is written as
        ''' nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=24)>  _
        Public Property targaAutomezzo() As String
            Get
                Return Me.targaAutomezzoField
            End Get
            Set
                Me.targaAutomezzoField = value
                Me.RaisePropertyChanged("targaAutomezzo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=25)>  _
        Public Property targaRimorchio() As String
            Get
                Return Me.targaRimorchioField
            End Get
            Set
                Me.targaRimorchioField = value
                Me.RaisePropertyChanged("targaRimorchio")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=26)>  _
        Public Property annotazioniConducente() As String
            Get
                Return Me.annotazioniConducenteField
            End Get
            Set
                Me.annotazioniConducenteField = value
                Me.RaisePropertyChanged("annotazioniConducente")
            End Set
        End Property
        
        ''' <summary>
        ''' The planned start and end dates each have their own Specified flag, so either can be
        ''' sent without the other. Nothing in this class compares the two values.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=27)>  _
        Public Property dataInizioPianificata() As System.Nullable(Of Date)
            Get
                Return Me.dataInizioPianificataField
            End Get
            Set
                Me.dataInizioPianificataField = value
                Me.RaisePropertyChanged("dataInizioPianificata")
            End Set
        End Property
        
        ''' <summary>
        ''' Works like dataCertificatoSpecified: hidden from the XML, matched by name, and False by
        ''' default, so the planned start is not written until this is set True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataInizioPianificataSpecified() As Boolean
            Get
                Return Me.dataInizioPianificataFieldSpecified
            End Get
            Set
                Me.dataInizioPianificataFieldSpecified = value
                Me.RaisePropertyChanged("dataInizioPianificataSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=28)>  _
        Public Property dataFinePianificata() As System.Nullable(Of Date)
            Get
                Return Me.dataFinePianificataField
            End Get
            Set
                Me.dataFinePianificataField = value
                Me.RaisePropertyChanged("dataFinePianificata")
            End Set
        End Property
        
        ''' <summary>
        ''' The planned end date's flag, independent of the start date's flag above. Setting one
        ''' leaves the other as it was.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataFinePianificataSpecified() As Boolean
            Get
                Return Me.dataFinePianificataFieldSpecified
            End Get
            Set
                Me.dataFinePianificataFieldSpecified = value
                Me.RaisePropertyChanged("dataFinePianificataSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' The load time pairs with dataOraCaricoSpecified in the same way as the planned dates. It
        ''' has its own annotation element right after it at Order 30.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=29)>  _
        Public Property dataOraCarico() As System.Nullable(Of Date)
            Get
                Return Me.dataOraCaricoField
            End Get
            Set
                Me.dataOraCaricoField = value
                Me.RaisePropertyChanged("dataOraCarico")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataOraCaricoSpecified() As Boolean
            Get
                Return Me.dataOraCaricoFieldSpecified
            End Get
            Set
                Me.dataOraCaricoFieldSpecified = value
                Me.RaisePropertyChanged("dataOraCaricoSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=30)>  _
        Public Property annotazioniCarico() As String
            Get
                Return Me.annotazioniCaricoField
            End Get
            Set
                Me.annotazioniCaricoField = value
                Me.RaisePropertyChanged("annotazioniCarico")
            End Set
        End Property
        
        ''' <summary>
        ''' The unload time follows the load-time pattern with its own flag, and annotazioniScarico
        ''' follows it at Order 32.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=31)>  _
        Public Property dataOraScarico() As System.Nullable(Of Date)
            Get
                Return Me.dataOraScaricoField
            End Get
            Set
                Me.dataOraScaricoField = value
                Me.RaisePropertyChanged("dataOraScarico")
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set True by the caller for dataOraScarico to reach the output. A read sets it
        ''' True whenever the element is present, including when the element is nil.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataOraScaricoSpecified() As Boolean
            Get
                Return Me.dataOraScaricoFieldSpecified
            End Get
            Set
                Me.dataOraScaricoFieldSpecified = value
                Me.RaisePropertyChanged("dataOraScaricoSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=32)>  _
        Public Property annotazioniScarico() As String
            Get
                Return Me.annotazioniScaricoField
            End Get
            Set
                Me.annotazioniScaricoField = value
                Me.RaisePropertyChanged("annotazioniScarico")
            End Set
        End Property
        
        ''' <summary>
        ''' conducente has the highest Order, 33, so it is always the last element written for this
        ''' class. It has no IsNullable, so Nothing omits it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=33)>  _
        Public Property conducente() As String
            Get
                Return Me.conducenteField
            End Get
            Set
                Me.conducenteField = value
                Me.RaisePropertyChanged("conducente")
            End Set
        End Property
        
        ''' <summary>
        ''' Implements INotifyPropertyChanged, which is what data binding subscribes to. The event
        ''' argument carries only the property name, not the old or new value.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every setter passes its own property name as a literal string. Renaming a property
        ''' without updating that string leaves listeners waiting for a name that is never raised.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so setters can call it before
            ' anyone subscribes. Handlers run synchronously on the setter's thread, and an
            ' exception thrown by one propagates out of the setter after the field has already
            ' been updated.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Producer part of a record, held by SchedaSISTRI_Base.schedaSISTRI_produttore. This program
    ''' reads none of its members, so none are declared; XmlSerializer skips the unknown child
    ''' elements on read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class SchedaSISTRI_Produttore
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The event is declared so this type satisfies INotifyPropertyChanged and can be bound
        ''' like the other classes, even though it has no properties.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Carrier part of a record, held by SchedaSISTRI_Base.schedaSISTRI_trasportatore. Like the
    ''' producer part, it declares no members because this program reads none.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class SchedaSISTRI_Trasportatore
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same event declaration as in the producer part, for the same interface.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class Flag
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The only value a Flag holds. As a Boolean it starts False, so a new Flag that is written
        ''' without any assignment sends false.
        ''' </summary>
        Private booleanField As Boolean
        
        ''' <summary>
        ''' The brackets escape the VB keyword so the property can be named boolean, and
        ''' XmlSerializer writes the child element under that name. Being a value type with no
        ''' IsNullable, it is written whenever its enclosing Flag is written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [boolean]() As Boolean
            Get
                Return Me.booleanField
            End Get
            Set
                Me.booleanField = value
                ' The string is the name without brackets, because the brackets are only VB
                ' escaping and not part of the property name.
                Me.RaisePropertyChanged("boolean")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class DocumentData_Base
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Document identifier. Together with hash, tipoDocumento, versione and nomeFile it forms
        ''' one attachment entry in listaAllegati.
        ''' </summary>
        Private idSISDocumentoField As String
        
        ''' <summary>
        ''' Stored as a string and passed through as is. This class neither computes nor checks it.
        ''' </summary>
        Private hashField As String
        
        Private tipoDocumentoField As Catalogo
        
        Private versioneField As String
        
        Private nomeFileField As String
        
        ''' <summary>
        ''' None of DocumentData_Base's properties has IsNullable, so any left as Nothing is omitted
        ''' rather than sent as nil. Orders 0 to 4 fix the sequence: identifier, hash, type,
        ''' version, file name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property idSISDocumento() As String
            Get
                Return Me.idSISDocumentoField
            End Get
            Set
                Me.idSISDocumentoField = value
                Me.RaisePropertyChanged("idSISDocumento")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property hash() As String
            Get
                Return Me.hashField
            End Get
            Set
                Me.hashField = value
                Me.RaisePropertyChanged("hash")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property tipoDocumento() As Catalogo
            Get
                Return Me.tipoDocumentoField
            End Get
            Set
                Me.tipoDocumentoField = value
                Me.RaisePropertyChanged("tipoDocumento")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property versione() As String
            Get
                Return Me.versioneField
            End Get
            Set
                Me.versioneField = value
                Me.RaisePropertyChanged("versione")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property nomeFile() As String
            Get
                Return Me.nomeFileField
            End Get
            Set
                Me.nomeFileField = value
                Me.RaisePropertyChanged("nomeFile")
            End Set
        End Property
        
        ''' <summary>
        ''' Same notification pattern as the other classes. Each setter above raises it with its own
        ''' name.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class SchedaSISTRI_Destinatario
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing fields for the SchedaSISTRI_Destinatario values, each assigned only through its
        ''' property so changes are announced.
        ''' </summary>
        Private quantitaRicevutaField As LongNumber
        
        Private flagIncenerimentoField As Flag
        
        Private esitoTrasportoField As Catalogo
        
        Private flagAttesaVerificaAnaliticaField As Flag
        
        ''' <summary>
        ''' quantitaRicevuta comes first at Order 0 and writes nil when Nothing, unlike quantita in
        ''' the other class, which is dropped when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property quantitaRicevuta() As LongNumber
            Get
                Return Me.quantitaRicevutaField
            End Get
            Set
                Me.quantitaRicevutaField = value
                Me.RaisePropertyChanged("quantitaRicevuta")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property flagIncenerimento() As Flag
            Get
                Return Me.flagIncenerimentoField
            End Get
            Set
                Me.flagIncenerimentoField = value
                Me.RaisePropertyChanged("flagIncenerimento")
            End Set
        End Property
        
        ''' <summary>
        ''' esitoTrasporto holds a single Catalogo. With IsNullable set, Nothing is sent as a nil
        ''' element at position 2.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=2)>  _
        Public Property esitoTrasporto() As Catalogo
            Get
                Return Me.esitoTrasportoField
            End Get
            Set
                Me.esitoTrasportoField = value
                Me.RaisePropertyChanged("esitoTrasporto")
            End Set
        End Property
        
        ''' <summary>
        ''' flagAttesaVerificaAnalitica is the only property in this class without IsNullable, so it
        ''' alone is omitted, rather than written as nil, when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property flagAttesaVerificaAnalitica() As Flag
            Get
                Return Me.flagAttesaVerificaAnaliticaField
            End Get
            Set
                Me.flagAttesaVerificaAnaliticaField = value
                Me.RaisePropertyChanged("flagAttesaVerificaAnalitica")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raises PropertyChanged with the given name, exactly as in the other classes. With no
        ''' handler attached, the call has no effect.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
