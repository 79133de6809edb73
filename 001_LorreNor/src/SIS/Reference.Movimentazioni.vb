' Defines plain data classes that the XmlSerializer turns to and from XML elements in one shared
' type namespace: a movement record, a list that wraps an array of such records with counters and
' info strings, a filter with two optional date-times and a string, and a token that nests a
' vehicle and an array of users. Each property wraps a private field, and every setter stores the
' value and then raises PropertyChanged with the property's name as a literal string, so bound
' listeners see each assignment. Element order in the XML comes from the Order values, not from
' declaration order. Optional date-times are written only when their companion Specified flag is
' set.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Security.Permissions
Imports System.Xml.Serialization

Namespace SIS
    
    ''' <summary>
    ''' Serialized as seven child elements in Order 0 to 6. The XmlType namespace names the complex
    ''' type, while Form Unqualified on each element leaves the child element names themselves
    ''' outside any namespace. XmlSerializer needs a public parameterless constructor, which VB
    ''' supplies here implicitly, so adding a constructor with parameters means keeping a
    ''' parameterless one as well.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class Movimentazione
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for idSISTRI. Write it through the property, because assigning the field
        ''' directly skips the change event.
        ''' </summary>
        Private idSISTRIField As String
        
        Private movimentazioneNumeroSerieField As String
        
        ''' <summary>
        ''' Date is a value type, so an instance that was never set holds Date.MinValue (1 January
        ''' 0001, midnight). That value is still written, because this element has no Specified flag
        ''' or nullable type to suppress it.
        ''' </summary>
        Private dataMovimentazioneField As Date
        
        Private versioneField As LongNumber
        
        Private idSISField As String
        
        ''' <summary>
        ''' Holds an array with no initializer, so a new instance starts with Nothing here, and code
        ''' that reads it must check for that before taking Length.
        ''' </summary>
        Private idSISSchedeAssociateField() As String
        
        ''' <summary>
        ''' Holds the transport legs in the order they are written to and read from the XML.
        ''' </summary>
        Private tratteTrasportoField() As Tratta_Base
        
        ''' <summary>
        ''' Order 0 puts this element first. With IsNullable left at False, a Nothing string makes
        ''' the serializer omit the element rather than write a nil one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property idSISTRI() As String
            Get
                Return Me.idSISTRIField
            End Get
            Set
                Me.idSISTRIField = value
                ' The event fires on every assignment, even when the new value equals the old one,
                ' because the setter does no comparison.
                Me.RaisePropertyChanged("idSISTRI")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 places this element directly after idSISTRI. XmlSerializer requires Order on
        ''' every serialized member once any member uses it, so a new property here needs its own
        ''' Order value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property movimentazioneNumeroSerie() As String
            Get
                Return Me.movimentazioneNumeroSerieField
            End Get
            Set
                Me.movimentazioneNumeroSerieField = value
                ' The literal must match the property name exactly. A rename that misses this
                ' string leaves listeners watching a name that no longer exists.
                Me.RaisePropertyChanged("movimentazioneNumeroSerie")
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer writes the time-zone part according to the value's Kind: a Utc value ends
        ''' in Z, a Local value carries an offset, and an Unspecified value carries neither.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property dataMovimentazione() As Date
            Get
                Return Me.dataMovimentazioneField
            End Get
            Set
                Me.dataMovimentazioneField = value
                Me.RaisePropertyChanged("dataMovimentazione")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 3 keeps this element between the movement date and idSIS, whatever order the
        ''' properties are declared in.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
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
        ''' Non-nillable like the earlier strings, so a Nothing value leaves no idSIS element at
        ''' position 4.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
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
        ''' With XmlElement on an array there is no wrapper element, so three IDs produce three
        ''' sibling idSISSchedeAssociate elements. IsNullable applies to the entries: a Nothing
        ''' entry is written as an element marked xsi:nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("idSISSchedeAssociate", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=5)>  _
        Public Property idSISSchedeAssociate() As String()
            Get
                Return Me.idSISSchedeAssociateField
            End Get
            Set
                Me.idSISSchedeAssociateField = value
                ' Replacing the whole array raises the event, but changing an entry inside the
                ' existing array does not, because only this setter raises it.
                Me.RaisePropertyChanged("idSISSchedeAssociate")
            End Set
        End Property
        
        ''' <summary>
        ''' Entries are typed as Tratta_Base and each is written under the tratteTrasporto name. An
        ''' entry of a derived type can be written only if the serializer knows that type, for
        ''' example through an XmlInclude attribute on the base class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("tratteTrasporto", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=6)>  _
        Public Property tratteTrasporto() As Tratta_Base()
            Get
                Return Me.tratteTrasportoField
            End Get
            Set
                Me.tratteTrasportoField = value
                ' Order 6 makes this the last child element of a movement, after the associated
                ' IDs.
                Me.RaisePropertyChanged("tratteTrasporto")
            End Set
        End Property
        
        '''<summary>
        '''A property to register an object as a listener to property
        '''change events
        '''</summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<summary>
        '''Called when a property is changed
        '''</summary>
        '''<param name="propertyName">Name of the property that changed</param>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so the setters need no null
            ' check. Passing Me as sender lets one handler serve many records.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps a result set: the movement array first, then four LongNumber values and an info string
    ''' array, in Order 0 to 5. Nothing here ties itemsRitornati to the length of movimentazioni or
    ''' checks the start and end positions against each other, so whatever values are assigned or
    ''' read from XML are kept as they are.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class ElencoMovimentazioni
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Starts as Nothing on a new instance. Each Movimentazione inside raises its own events,
        ''' which do not reach listeners of this list.
        ''' </summary>
        Private movimentazioniField() As Movimentazione
        
        Private startItemPositionField As LongNumber
        
        Private endItemPositionField As LongNumber
        
        Private itemsRitornatiField As LongNumber
        
        Private itemsIndividuatiField As LongNumber
        
        Private infoField() As String
        
        <System.Xml.Serialization.XmlElementAttribute("movimentazioni", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property movimentazioni() As Movimentazione()
            Get
                Return Me.movimentazioniField
            End Get
            Set
                Me.movimentazioniField = value
                Me.RaisePropertyChanged("movimentazioni")
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike itemsRitornati and itemsIndividuati, the two position elements carry IsNullable.
        ''' When one of them holds Nothing, an element with xsi:nil is written instead of being left
        ''' out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property startItemPosition() As LongNumber
            Get
                Return Me.startItemPositionField
            End Get
            Set
                Me.startItemPositionField = value
                ' Fires for the position value only. Listeners that derive anything from several
                ' counters must watch each name separately.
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
        ''' No IsNullable here, so a Nothing value drops the element from the output instead of
        ''' sending nil.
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
        ''' Each string becomes its own info element after the counters. A Nothing entry is written
        ''' as a nil element, so the number of entries stays the same on the other side.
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
        
        '''<summary>
        '''A property to register an object as a listener to property
        '''change events
        '''</summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<summary>
        '''Called when a property is changed
        '''</summary>
        '''<param name="propertyName">Name of the property that changed</param>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Raised once per assignment. Setting all six properties of a result set produces six
            ' separate notifications, in the order the setters are called.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Carries two optional date-time bounds and a string, in Order 0 to 2. Each bound is split
    ''' across two public members: the nullable value, and a Boolean flag that the serializer reads
    ''' to decide whether the element appears at all.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class FiltroMovimentazioni
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nothing until set. Setting it through the property does not set the matching Specified
        ''' flag; the caller must set both.
        ''' </summary>
        Private dataEoraMovimentazioneInizioField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' XmlSerializer binds the flag by the public property name
        ''' dataEoraMovimentazioneInizioSpecified, not by this field's name. The field can be
        ''' renamed freely, but the property cannot.
        ''' </summary>
        Private dataEoraMovimentazioneInizioFieldSpecified As Boolean
        
        Private dataEoraMovimentazioneFineField As System.Nullable(Of Date)
        
        Private dataEoraMovimentazioneFineFieldSpecified As Boolean
        
        Private movimentazioniDaMostrareField As String
        
        ''' <summary>
        ''' Presence and content are decided separately. With the flag False, the element is left
        ''' out whatever the value. With the flag True and the value Nothing, a nil element is
        ''' written. With both set, the date-time text is written. For example, a value set to a
        ''' date with the flag left False sends no lower bound.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property dataEoraMovimentazioneInizio() As System.Nullable(Of Date)
            Get
                Return Me.dataEoraMovimentazioneInizioField
            End Get
            Set
                Me.dataEoraMovimentazioneInizioField = value
                Me.RaisePropertyChanged("dataEoraMovimentazioneInizio")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. On reading, the serializer sets it to
        ''' True when the element is found, so a received filter shows whether the bound was
        ''' present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataEoraMovimentazioneInizioSpecified() As Boolean
            Get
                Return Me.dataEoraMovimentazioneInizioFieldSpecified
            End Get
            Set
                Me.dataEoraMovimentazioneInizioFieldSpecified = value
                ' The flag raises its own event, separate from the one for the date value, so a
                ' listener sees two notifications when a caller sets both.
                Me.RaisePropertyChanged("dataEoraMovimentazioneInizioSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Uses the same value-and-flag pairing as the start bound. Nothing in this class checks
        ''' that the end comes after the start, or that the two flags agree.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property dataEoraMovimentazioneFine() As System.Nullable(Of Date)
            Get
                Return Me.dataEoraMovimentazioneFineField
            End Get
            Set
                Me.dataEoraMovimentazioneFineField = value
                Me.RaisePropertyChanged("dataEoraMovimentazioneFine")
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set True before serializing, or an end value that was assigned is silently
        ''' dropped from the output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataEoraMovimentazioneFineSpecified() As Boolean
            Get
                Return Me.dataEoraMovimentazioneFineFieldSpecified
            End Get
            Set
                Me.dataEoraMovimentazioneFineFieldSpecified = value
                Me.RaisePropertyChanged("dataEoraMovimentazioneFineSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Has no companion flag. IsNullable sends a Nothing value as a nil element, while an empty
        ''' string goes out as an empty element, and the two differ in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=2)>  _
        Public Property movimentazioniDaMostrare() As String
            Get
                Return Me.movimentazioniDaMostrareField
            End Get
            Set
                Me.movimentazioniDaMostrareField = value
                Me.RaisePropertyChanged("movimentazioniDaMostrare")
            End Set
        End Property
        
        '''<summary>
        '''A property to register an object as a listener to property
        '''change events
        '''</summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<summary>
        '''Called when a property is changed
        '''</summary>
        '''<param name="propertyName">Name of the property that changed</param>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The name strings passed here include the Specified flags, so a listener can react to
            ' presence changes as well as to value changes.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Serializes status and serialNumber, then a LongNumber, two version strings, a nested Veicolo
    ''' and a Utente array, in Order 0 to 6. The nested object and array follow their own classes'
    ''' rules, so a Token's XML contains full vehicle and user elements inside it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class Token
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private statusField As String
        
        Private serialNumberField As String
        
        Private deviceSizeField As LongNumber
        
        Private swTokenVersionField As String
        
        Private swAppsVersionField As String
        
        ''' <summary>
        ''' Holds a single nested object. Replacing it raises an event on the Token, but edits to
        ''' the vehicle's own properties raise events only on that Veicolo instance.
        ''' </summary>
        Private veicoloField As Veicolo
        
        Private utentiField() As Utente
        
        ''' <summary>
        ''' status and serialNumber are not nillable, so leaving either one Nothing drops its
        ''' element instead of sending nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("status")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property serialNumber() As String
            Get
                Return Me.serialNumberField
            End Get
            Set
                Me.serialNumberField = value
                Me.RaisePropertyChanged("serialNumber")
            End Set
        End Property
        
        ''' <summary>
        ''' Nillable, like the two version strings after it, so a Token with no value here still
        ''' carries the deviceSize element marked nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=2)>  _
        Public Property deviceSize() As LongNumber
            Get
                Return Me.deviceSizeField
            End Get
            Set
                Me.deviceSizeField = value
                Me.RaisePropertyChanged("deviceSize")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=3)>  _
        Public Property swTokenVersion() As String
            Get
                Return Me.swTokenVersionField
            End Get
            Set
                Me.swTokenVersionField = value
                Me.RaisePropertyChanged("swTokenVersion")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=4)>  _
        Public Property swAppsVersion() As String
            Get
                Return Me.swAppsVersionField
            End Get
            Set
                Me.swAppsVersionField = value
                Me.RaisePropertyChanged("swAppsVersion")
            End Set
        End Property
        
        ''' <summary>
        ''' Because of IsNullable, a Token with no vehicle still carries a veicolo element at
        ''' position 5, marked nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=5)>  _
        Public Property veicolo() As Veicolo
            Get
                Return Me.veicoloField
            End Get
            Set
                Me.veicoloField = value
                Me.RaisePropertyChanged("veicolo")
            End Set
        End Property
        
        ''' <summary>
        ''' Each user becomes its own utenti element with no wrapper, and the array order is kept in
        ''' the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("utenti", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=6)>  _
        Public Property utenti() As Utente()
            Get
                Return Me.utentiField
            End Get
            Set
                Me.utentiField = value
                Me.RaisePropertyChanged("utenti")
            End Set
        End Property
        
        '''<summary>
        '''A property to register an object as a listener to property
        '''change events
        '''</summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<summary>
        '''Called when a property is changed
        '''</summary>
        '''<param name="propertyName">Name of the property that changed</param>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The event is per Token. Changes made inside one of its users are reported only by
            ' that Utente.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds one user's data in thirteen elements, Order 0 to 12. The first six and the last two
    ''' have no IsNullable, while the date at Order 6 and the four strings at Order 7 to 10 do, so a
    ''' Nothing value is dropped in the first group and sent as nil in the second.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class Utente
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private statoUtenteIDMField As Catalogo
        
        ''' <summary>
        ''' Same default as any unset Date: Date.MinValue is written, because nothing marks this
        ''' element optional.
        ''' </summary>
        Private dataStatoField As Date
        
        Private ruoloAziendaleField As Catalogo
        
        Private nomeField As String
        
        Private cognomeField As String
        
        Private codiceFiscaleField As String
        
        ''' <summary>
        ''' Pairs with the Specified field below, in the same way as the filter bounds: the value
        ''' and its presence are set separately.
        ''' </summary>
        Private dataCessazioneServizioField As System.Nullable(Of Date)
        
        Private dataCessazioneServizioFieldSpecified As Boolean
        
        Private emailField As String
        
        Private telefonoField As String
        
        Private faxField As String
        
        Private cellulareField As String
        
        Private idSISSedeField As String
        
        Private identityAssociataField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property statoUtenteIDM() As Catalogo
            Get
                Return Me.statoUtenteIDMField
            End Get
            Set
                Me.statoUtenteIDMField = value
                Me.RaisePropertyChanged("statoUtenteIDM")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property dataStato() As Date
            Get
                Return Me.dataStatoField
            End Get
            Set
                Me.dataStatoField = value
                Me.RaisePropertyChanged("dataStato")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property ruoloAziendale() As Catalogo
            Get
                Return Me.ruoloAziendaleField
            End Get
            Set
                Me.ruoloAziendaleField = value
                Me.RaisePropertyChanged("ruoloAziendale")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
                Me.RaisePropertyChanged("nome")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property cognome() As String
            Get
                Return Me.cognomeField
            End Get
            Set
                Me.cognomeField = value
                Me.RaisePropertyChanged("cognome")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property codiceFiscale() As String
            Get
                Return Me.codiceFiscaleField
            End Get
            Set
                Me.codiceFiscaleField = value
                Me.RaisePropertyChanged("codiceFiscale")
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when dataCessazioneServizioSpecified is True. If that flag is True and this
        ''' value is Nothing, an element with xsi:nil goes out instead.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=6)>  _
        Public Property dataCessazioneServizio() As System.Nullable(Of Date)
            Get
                Return Me.dataCessazioneServizioField
            End Get
            Set
                Me.dataCessazioneServizioField = value
                Me.RaisePropertyChanged("dataCessazioneServizio")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataCessazioneServizioSpecified() As Boolean
            Get
                Return Me.dataCessazioneServizioFieldSpecified
            End Get
            Set
                Me.dataCessazioneServizioFieldSpecified = value
                Me.RaisePropertyChanged("dataCessazioneServizioSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' email, telefono, fax and cellulare are the nillable strings, so each one appears even
        ''' when it is Nothing, as an element with xsi:nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=7)>  _
        Public Property email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
                Me.RaisePropertyChanged("email")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=8)>  _
        Public Property telefono() As String
            Get
                Return Me.telefonoField
            End Get
            Set
                Me.telefonoField = value
                Me.RaisePropertyChanged("telefono")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=9)>  _
        Public Property fax() As String
            Get
                Return Me.faxField
            End Get
            Set
                Me.faxField = value
                Me.RaisePropertyChanged("fax")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=10)>  _
        Public Property cellulare() As String
            Get
                Return Me.cellulareField
            End Get
            Set
                Me.cellulareField = value
                Me.RaisePropertyChanged("cellulare")
            End Set
        End Property
        
        ''' <summary>
        ''' Not nillable, unlike the contact strings before it, so a Nothing value here leaves no
        ''' idSISSede element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property idSISSede() As String
            Get
                Return Me.idSISSedeField
            End Get
            Set
                Me.idSISSedeField = value
                Me.RaisePropertyChanged("idSISSede")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 12 makes this the last element of a user. A new member placed after it needs Order
        ''' 13 or higher.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property identityAssociata() As String
            Get
                Return Me.identityAssociataField
            End Get
            Set
                Me.identityAssociataField = value
                Me.RaisePropertyChanged("identityAssociata")
            End Set
        End Property
        
        '''<summary>
        '''A property to register an object as a listener to property
        '''change events
        '''</summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<summary>
        '''Called when a property is changed
        '''</summary>
        '''<param name="propertyName">Name of the property that changed</param>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Like the other setters, this fires after the field has already been changed, so a
            ' handler reading the property sees the new value.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Describes one vehicle in eight elements, Order 0 to 7. Three are single Catalogo values, and
    ''' the last is an array of Catalogo items. DebuggerStepThrough makes the debugger step over
    ''' these accessors instead of stopping inside them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class Veicolo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private tipoVeicoloField As Catalogo
        
        Private sottotipoVeicoloField As Catalogo
        
        Private statoVeicoloField As Catalogo
        
        Private targaField As String
        
        ''' <summary>
        ''' Declared as LongNumber rather than Integer, and nillable at Order 4.
        ''' </summary>
        Private annoImmatricolazioneField As LongNumber
        
        Private marcaField As String
        
        Private modelloField As String
        
        Private codiciCerIIILivelloField() As Catalogo
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property tipoVeicolo() As Catalogo
            Get
                Return Me.tipoVeicoloField
            End Get
            Set
                Me.tipoVeicoloField = value
                Me.RaisePropertyChanged("tipoVeicolo")
            End Set
        End Property
        
        ''' <summary>
        ''' Nillable at Order 1, while tipoVeicolo and statoVeicolo around it are not. A Nothing
        ''' subtype is therefore sent as a nil element, and a Nothing type or state is left out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property sottotipoVeicolo() As Catalogo
            Get
                Return Me.sottotipoVeicoloField
            End Get
            Set
                Me.sottotipoVeicoloField = value
                Me.RaisePropertyChanged("sottotipoVeicolo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property statoVeicolo() As Catalogo
            Get
                Return Me.statoVeicoloField
            End Get
            Set
                Me.statoVeicoloField = value
                Me.RaisePropertyChanged("statoVeicolo")
            End Set
        End Property
        
        ''' <summary>
        ''' Not nillable, so a vehicle with targa left Nothing produces XML with no targa element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property targa() As String
            Get
                Return Me.targaField
            End Get
            Set
                Me.targaField = value
                Me.RaisePropertyChanged("targa")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=4)>  _
        Public Property annoImmatricolazione() As LongNumber
            Get
                Return Me.annoImmatricolazioneField
            End Get
            Set
                Me.annoImmatricolazioneField = value
                Me.RaisePropertyChanged("annoImmatricolazione")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=5)>  _
        Public Property marca() As String
            Get
                Return Me.marcaField
            End Get
            Set
                Me.marcaField = value
                Me.RaisePropertyChanged("marca")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=6)>  _
        Public Property modello() As String
            Get
                Return Me.modelloField
            End Get
            Set
                Me.modelloField = value
                Me.RaisePropertyChanged("modello")
            End Set
        End Property
        
        ''' <summary>
        ''' Each Catalogo in the array becomes its own codiciCerIIILivello element at the end of the
        ''' vehicle. A Nothing entry is written as a nil element, so positions within the array are
        ''' kept.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("codiciCerIIILivello", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=7)>  _
        Public Property codiciCerIIILivello() As Catalogo()
            Get
                Return Me.codiciCerIIILivelloField
            End Get
            Set
                Me.codiciCerIIILivelloField = value
                Me.RaisePropertyChanged("codiciCerIIILivello")
            End Set
        End Property
        
        '''<summary>
        '''A property to register an object as a listener to property
        '''change events
        '''</summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<summary>
        '''Called when a property is changed
        '''</summary>
        '''<param name="propertyName">Name of the property that changed</param>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Runs synchronously on the caller's thread, so handlers finish before the setter
            ' returns.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
