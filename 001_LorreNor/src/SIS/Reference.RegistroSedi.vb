' Maps XML elements of one fixed namespace onto five .NET classes so that XmlSerializer can read
' and write them. Each class stores its values in private backing fields. It exposes them through
' properties whose XmlElement attributes fix the element sequence, the unqualified element form
' and whether Nothing becomes a nil element. Every assignment is reported through
' INotifyPropertyChanged by way of the class's own RaisePropertyChanged helper. Sede, Sede_summary
' and SedeLegale share a common run of leading members, and DoubleNumber wraps a Double so that a
' member of that type can be Nothing. No call order is required: any property may be set at any
' time.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace SIS

    ''' <summary>
    ''' Maps one XML type of the namespace named in XmlType onto ten properties whose Order values 0
    ''' to 9 give the sequence in which XmlSerializer writes the child elements. Once any member of
    ''' a class uses Order, XmlSerializer requires it on every serialized member, so a new property
    ''' needs its own Order value or building the serializer fails. DebuggerStepThrough makes the
    ''' debugger step over these accessors, and DesignerCategory keeps the class opening in the code
    ''' editor.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Public Class RegistroCronologico
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The backing fields change only through the properties below, which is what makes each
        ''' change raise PropertyChanged; code inside the class that assigns a field directly skips
        ''' the notification.
        ''' </summary>
        Private statoRegistroCronologicoField As Catalogo

        Private idSISSedeField As String

        Private tipoRegCronologicoField As Catalogo

        Private ultimoNumeroField As LongNumber

        Private codiceRegistroCronologicoField As String

        ''' <summary>
        ''' Date is a value type, so this field is never Nothing. An instance never given a date
        ''' still holds Date.MinValue, and XmlSerializer still writes it, because a value-type
        ''' member without a matching Specified member is never left out.
        ''' </summary>
        Private dataUltimoNumeroField As Date

        Private versioneField As LongNumber

        Private idSISField As String

        ''' <summary>
        ''' Holds a single Catalogo, unlike the sottocategorie arrays of the location classes, so at
        ''' most one sottocategoria element is written for this type.
        ''' </summary>
        Private sottocategoriaField As Catalogo

        Private nomeUnitaOperativaField As String

        ''' <summary>
        ''' Form Unqualified writes the child element without a namespace, so only the enclosing
        ''' type sits in the namespace from XmlType. Because IsNullable is not set here, a Nothing
        ''' value is left out of the XML entirely.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property statoRegistroCronologico() As Catalogo
            Get
                Return Me.statoRegistroCronologicoField
            End Get
            Set
                Me.statoRegistroCronologicoField = value
                ' The setter does no comparison, so PropertyChanged fires on every assignment,
                ' even one that stores the same value again. The string must match the property
                ' name exactly for bindings listening by name to react.
                Me.RaisePropertyChanged("statoRegistroCronologico")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property idSISSede() As String
            Get
                Return Me.idSISSedeField
            End Get
            Set
                Me.idSISSedeField = value
                Me.RaisePropertyChanged("idSISSede")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property tipoRegCronologico() As Catalogo
            Get
                Return Me.tipoRegCronologicoField
            End Get
            Set
                Me.tipoRegCronologicoField = value
                Me.RaisePropertyChanged("tipoRegCronologico")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property ultimoNumero() As LongNumber
            Get
                Return Me.ultimoNumeroField
            End Get
            Set
                Me.ultimoNumeroField = value
                Me.RaisePropertyChanged("ultimoNumero")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property codiceRegistroCronologico() As String
            Get
                Return Me.codiceRegistroCronologicoField
            End Get
            Set
                Me.codiceRegistroCronologicoField = value
                Me.RaisePropertyChanged("codiceRegistroCronologico")
            End Set
        End Property

        ''' <summary>
        ''' Order 5 places dataUltimoNumero between codiceRegistroCronologico and versione; changing
        ''' any Order value changes the element sequence that is written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property dataUltimoNumero() As Date
            Get
                Return Me.dataUltimoNumeroField
            End Get
            Set
                ' The full Date, time part included, is kept; with no DataType on the attribute,
                ' XmlSerializer writes it as an xs:dateTime value.
                Me.dataUltimoNumeroField = value
                Me.RaisePropertyChanged("dataUltimoNumero")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property versione() As LongNumber
            Get
                Return Me.versioneField
            End Get
            Set
                Me.versioneField = value
                Me.RaisePropertyChanged("versione")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property idSIS() As String
            Get
                Return Me.idSISField
            End Get
            Set
                Me.idSISField = value
                Me.RaisePropertyChanged("idSIS")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property sottocategoria() As Catalogo
            Get
                Return Me.sottocategoriaField
            End Get
            Set
                Me.sottocategoriaField = value
                Me.RaisePropertyChanged("sottocategoria")
            End Set
        End Property

        ''' <summary>
        ''' nomeUnitaOperativa is the only member of this class with IsNullable set. A Nothing value
        ''' is written as an empty element carrying xsi:nil="true" instead of being dropped, and
        ''' such an element reads back as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=9)>  _
        Public Property nomeUnitaOperativa() As String
            Get
                Return Me.nomeUnitaOperativaField
            End Get
            Set
                Me.nomeUnitaOperativaField = value
                Me.RaisePropertyChanged("nomeUnitaOperativa")
            End Set
        End Property

        ''' <summary>
        ''' Visual Basic exposes the delegate behind this event to the class as
        ''' PropertyChangedEvent, which RaisePropertyChanged reads below.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Every setter calls this right after storing its value, so a handler that reads the
        ''' property back sees the new value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate into a local first means that a handler removed on another
            ' thread between the test and the call cannot leave a Nothing delegate to be invoked.
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and nothing happens, so objects that
            ' XmlSerializer fills before any handler is attached raise no events.
            If (Not (changedHandler) Is Nothing) Then
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Wraps a single Double in a class so that a member typed DoubleNumber can be Nothing and,
    ''' where IsNullable is set, be written as a nil element. A bare Double property could do
    ''' neither. The value itself becomes one double child element.
    ''' </summary>
    <System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DoubleNumber
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Starts at 0.0, and that default is written like any other value, so a wrapper whose
        ''' value was never set serializes as 0 rather than being absent.
        ''' </summary>
        Private doubleField As Double

        ''' <summary>
        ''' The brackets only let a Visual Basic keyword serve as the property name; the XML element
        ''' is named double, since the element name comes from the property name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [double]() As Double
            Get
                Return Me.doubleField
            End Get
            Set
                Me.doubleField = value
                ' The string has no brackets because reflection and data binding see the property
                ' name as plain double.
                Me.RaisePropertyChanged("double")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Each class keeps its own copy of this helper because the five classes share no base
        ''' class, so a change to the notification logic must be repeated in every class.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (changedHandler) Is Nothing) Then
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Fullest of the three location types. Its first nine members, tipoSede through cap, match
    ''' Sede_summary and SedeLegale in name, Order and nil setting. It adds twelve members from
    ''' telefono to longitudine at Orders 9 to 20 and moves sottocategorie, versione and idSIS to
    ''' Orders 21 to 23. The three classes are unrelated types, so data moves between them only by
    ''' copying property by property.
    ''' </summary>
    <System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Sede
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Fields behind members with IsNullable set may hold Nothing and still produce an element.
        ''' The other reference fields produce no element at all when Nothing.
        ''' </summary>
        Private tipoSedeField As Catalogo

        Private nomeSedeField As String

        Private codiceIstatLocalitaField As String

        Private codiceCatastaleField As String

        Private nazioneField As String

        Private siglaNazioneField As String

        Private indirizzoField As String

        Private nrCivicoField As String

        Private capField As String

        Private telefonoField As String

        Private faxField As String

        Private numeroAddettiField As LongNumber

        Private cameraCommercioField As Catalogo

        Private associazioneCategoriaField As Catalogo

        Private codiceIstatAttPrincipaleField As String

        Private codiceAtecoAttPrincipaleField As String

        Private descrizioneAttPrincipaleField As String

        Private numeroIscrizioneReaField As String

        ''' <summary>
        ''' numeroUla, latitudine and longitudine use DoubleNumber rather than Double, so each can
        ''' be Nothing. Example: latitudine = Nothing writes a nil latitudine element, while a
        ''' DoubleNumber holding 0 writes a latitudine element containing a double child of 0.
        ''' </summary>
        Private numeroUlaField As DoubleNumber

        Private latitudineField As DoubleNumber

        Private longitudineField As DoubleNumber

        ''' <summary>
        ''' Array field: Nothing and an empty array both write no sottocategorie elements, so the
        ''' written XML does not tell the two apart.
        ''' </summary>
        Private sottocategorieField() As Catalogo

        Private versioneField As LongNumber

        Private idSISField As String

        ''' <summary>
        ''' Orders 0 to 6 carry no IsNullable, so Nothing in tipoSede through indirizzo drops the
        ''' element. From nrCivico at Order 7 up to sottocategorie at Order 21, every member is
        ''' nillable.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property tipoSede() As Catalogo
            Get
                Return Me.tipoSedeField
            End Get
            Set
                Me.tipoSedeField = value
                Me.RaisePropertyChanged("tipoSede")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property nomeSede() As String
            Get
                Return Me.nomeSedeField
            End Get
            Set
                Me.nomeSedeField = value
                Me.RaisePropertyChanged("nomeSede")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property codiceIstatLocalita() As String
            Get
                Return Me.codiceIstatLocalitaField
            End Get
            Set
                Me.codiceIstatLocalitaField = value
                Me.RaisePropertyChanged("codiceIstatLocalita")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property codiceCatastale() As String
            Get
                Return Me.codiceCatastaleField
            End Get
            Set
                Me.codiceCatastaleField = value
                Me.RaisePropertyChanged("codiceCatastale")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property nazione() As String
            Get
                Return Me.nazioneField
            End Get
            Set
                Me.nazioneField = value
                Me.RaisePropertyChanged("nazione")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property siglaNazione() As String
            Get
                Return Me.siglaNazioneField
            End Get
            Set
                Me.siglaNazioneField = value
                Me.RaisePropertyChanged("siglaNazione")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property indirizzo() As String
            Get
                Return Me.indirizzoField
            End Get
            Set
                Me.indirizzoField = value
                Me.RaisePropertyChanged("indirizzo")
            End Set
        End Property

        ''' <summary>
        ''' Example: nrCivico = Nothing produces an nrCivico element marked xsi:nil="true", while
        ''' indirizzo = Nothing just above produces no indirizzo element at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=7)>  _
        Public Property nrCivico() As String
            Get
                Return Me.nrCivicoField
            End Get
            Set
                Me.nrCivicoField = value
                Me.RaisePropertyChanged("nrCivico")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=8)>  _
        Public Property cap() As String
            Get
                Return Me.capField
            End Get
            Set
                Me.capField = value
                Me.RaisePropertyChanged("cap")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=9)>  _
        Public Property telefono() As String
            Get
                Return Me.telefonoField
            End Get
            Set
                Me.telefonoField = value
                Me.RaisePropertyChanged("telefono")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=10)>  _
        Public Property fax() As String
            Get
                Return Me.faxField
            End Get
            Set
                Me.faxField = value
                Me.RaisePropertyChanged("fax")
            End Set
        End Property

        ''' <summary>
        ''' A nillable LongNumber: Nothing here still yields a numeroAddetti element, marked nil, at
        ''' Order 11.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=11)>  _
        Public Property numeroAddetti() As LongNumber
            Get
                Return Me.numeroAddettiField
            End Get
            Set
                Me.numeroAddettiField = value
                Me.RaisePropertyChanged("numeroAddetti")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=12)>  _
        Public Property cameraCommercio() As Catalogo
            Get
                Return Me.cameraCommercioField
            End Get
            Set
                Me.cameraCommercioField = value
                Me.RaisePropertyChanged("cameraCommercio")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=13)>  _
        Public Property associazioneCategoria() As Catalogo
            Get
                Return Me.associazioneCategoriaField
            End Get
            Set
                Me.associazioneCategoriaField = value
                Me.RaisePropertyChanged("associazioneCategoria")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=14)>  _
        Public Property codiceIstatAttPrincipale() As String
            Get
                Return Me.codiceIstatAttPrincipaleField
            End Get
            Set
                Me.codiceIstatAttPrincipaleField = value
                Me.RaisePropertyChanged("codiceIstatAttPrincipale")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=15)>  _
        Public Property codiceAtecoAttPrincipale() As String
            Get
                Return Me.codiceAtecoAttPrincipaleField
            End Get
            Set
                Me.codiceAtecoAttPrincipaleField = value
                Me.RaisePropertyChanged("codiceAtecoAttPrincipale")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=16)>  _
        Public Property descrizioneAttPrincipale() As String
            Get
                Return Me.descrizioneAttPrincipaleField
            End Get
            Set
                Me.descrizioneAttPrincipaleField = value
                Me.RaisePropertyChanged("descrizioneAttPrincipale")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=17)>  _
        Public Property numeroIscrizioneRea() As String
            Get
                Return Me.numeroIscrizioneReaField
            End Get
            Set
                Me.numeroIscrizioneReaField = value
                Me.RaisePropertyChanged("numeroIscrizioneRea")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=18)>  _
        Public Property numeroUla() As DoubleNumber
            Get
                Return Me.numeroUlaField
            End Get
            Set
                Me.numeroUlaField = value
                Me.RaisePropertyChanged("numeroUla")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=19)>  _
        Public Property latitudine() As DoubleNumber
            Get
                Return Me.latitudineField
            End Get
            Set
                Me.latitudineField = value
                Me.RaisePropertyChanged("latitudine")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=20)>  _
        Public Property longitudine() As DoubleNumber
            Get
                Return Me.longitudineField
            End Get
            Set
                Me.longitudineField = value
                Me.RaisePropertyChanged("longitudine")
            End Set
        End Property

        ''' <summary>
        ''' The explicit element name on an array property flattens the list. An array of two
        ''' Catalogo items becomes two consecutive sottocategorie elements at this position with no
        ''' wrapping element, and IsNullable makes a Nothing item appear as a nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("sottocategorie", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=21)>  _
        Public Property sottocategorie() As Catalogo()
            Get
                ' Returns the stored array itself, so a caller that replaces an item in place
                ' alters this object without raising PropertyChanged; only assigning a whole new
                ' array notifies.
                Return Me.sottocategorieField
            End Get
            Set
                Me.sottocategorieField = value
                Me.RaisePropertyChanged("sottocategorie")
            End Set
        End Property

        ''' <summary>
        ''' versione and idSIS close the sequence at Orders 22 and 23. Neither is nillable, so
        ''' leaving either Nothing omits it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=22)>  _
        Public Property versione() As LongNumber
            Get
                Return Me.versioneField
            End Get
            Set
                Me.versioneField = value
                Me.RaisePropertyChanged("versione")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=23)>  _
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
        ''' All twenty-four properties route through this helper, so a handler that reacts to any
        ''' change runs once per assignment, for example twenty-four times when every member is
        ''' filled in one after another.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reading PropertyChangedEvent once into a local fixes the set of handlers for this
            ' call, even if subscriptions change while it runs.
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (changedHandler) Is Nothing) Then
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Carries the same twelve members as SedeLegale, with identical names, Orders 0 to 11 and nil
    ''' settings. Its XML type name is its own class name, so XmlSerializer treats it as a different
    ''' type from SedeLegale and neither can stand in for the other. Its members match Sede's first
    ''' nine plus sottocategorie, versione and idSIS.
    ''' </summary>
    <System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Sede_summary
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private tipoSedeField As Catalogo

        Private nomeSedeField As String

        Private codiceIstatLocalitaField As String

        Private codiceCatastaleField As String

        Private nazioneField As String

        Private siglaNazioneField As String

        Private indirizzoField As String

        Private nrCivicoField As String

        Private capField As String

        ''' <summary>
        ''' The same flattened sottocategorie list as in Sede, but at Order 9, so in the written XML
        ''' it directly follows cap.
        ''' </summary>
        Private sottocategorieField() As Catalogo

        Private versioneField As LongNumber

        Private idSISField As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property tipoSede() As Catalogo
            Get
                Return Me.tipoSedeField
            End Get
            Set
                Me.tipoSedeField = value
                Me.RaisePropertyChanged("tipoSede")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property nomeSede() As String
            Get
                Return Me.nomeSedeField
            End Get
            Set
                Me.nomeSedeField = value
                Me.RaisePropertyChanged("nomeSede")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property codiceIstatLocalita() As String
            Get
                Return Me.codiceIstatLocalitaField
            End Get
            Set
                Me.codiceIstatLocalitaField = value
                Me.RaisePropertyChanged("codiceIstatLocalita")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property codiceCatastale() As String
            Get
                Return Me.codiceCatastaleField
            End Get
            Set
                Me.codiceCatastaleField = value
                Me.RaisePropertyChanged("codiceCatastale")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property nazione() As String
            Get
                Return Me.nazioneField
            End Get
            Set
                Me.nazioneField = value
                Me.RaisePropertyChanged("nazione")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property siglaNazione() As String
            Get
                Return Me.siglaNazioneField
            End Get
            Set
                Me.siglaNazioneField = value
                Me.RaisePropertyChanged("siglaNazione")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property indirizzo() As String
            Get
                Return Me.indirizzoField
            End Get
            Set
                Me.indirizzoField = value
                Me.RaisePropertyChanged("indirizzo")
            End Set
        End Property

        ''' <summary>
        ''' nrCivico and cap are the only nillable string members here; the other strings vanish
        ''' from the XML when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=7)>  _
        Public Property nrCivico() As String
            Get
                Return Me.nrCivicoField
            End Get
            Set
                Me.nrCivicoField = value
                Me.RaisePropertyChanged("nrCivico")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=8)>  _
        Public Property cap() As String
            Get
                Return Me.capField
            End Get
            Set
                Me.capField = value
                Me.RaisePropertyChanged("cap")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("sottocategorie", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=9)>  _
        Public Property sottocategorie() As Catalogo()
            Get
                ' As in Sede, the stored array is handed out directly, so changing its items in
                ' place bypasses the setter and its notification.
                Return Me.sottocategorieField
            End Get
            Set
                Me.sottocategorieField = value
                Me.RaisePropertyChanged("sottocategorie")
            End Set
        End Property

        ''' <summary>
        ''' versione and idSIS take Orders 10 and 11 here, against 22 and 23 in Sede, so the same
        ''' values appear at different positions depending on which class is serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property versione() As LongNumber
            Get
                Return Me.versioneField
            End Get
            Set
                Me.versioneField = value
                Me.RaisePropertyChanged("versione")
            End Set
        End Property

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
        ''' A twelve-property copy of the same helper; with nothing subscribed to PropertyChanged,
        ''' every setter call ends here without effect.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (changedHandler) Is Nothing) Then
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Same member list, Order values and nil settings as Sede_summary, but declared separately. A
    ''' change to one layout is not picked up by the other, so the two must be kept in step by hand
    ''' if they are meant to match.
    ''' </summary>
    <System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SedeLegale
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private tipoSedeField As Catalogo

        Private nomeSedeField As String

        Private codiceIstatLocalitaField As String

        Private codiceCatastaleField As String

        Private nazioneField As String

        Private siglaNazioneField As String

        Private indirizzoField As String

        Private nrCivicoField As String

        Private capField As String

        ''' <summary>
        ''' sottocategorie holds Nothing until assigned; reading it and iterating without a check
        ''' fails on a fresh instance.
        ''' </summary>
        Private sottocategorieField() As Catalogo

        Private versioneField As LongNumber

        Private idSISField As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property tipoSede() As Catalogo
            Get
                Return Me.tipoSedeField
            End Get
            Set
                Me.tipoSedeField = value
                Me.RaisePropertyChanged("tipoSede")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property nomeSede() As String
            Get
                Return Me.nomeSedeField
            End Get
            Set
                Me.nomeSedeField = value
                Me.RaisePropertyChanged("nomeSede")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property codiceIstatLocalita() As String
            Get
                Return Me.codiceIstatLocalitaField
            End Get
            Set
                Me.codiceIstatLocalitaField = value
                Me.RaisePropertyChanged("codiceIstatLocalita")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property codiceCatastale() As String
            Get
                Return Me.codiceCatastaleField
            End Get
            Set
                Me.codiceCatastaleField = value
                Me.RaisePropertyChanged("codiceCatastale")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property nazione() As String
            Get
                Return Me.nazioneField
            End Get
            Set
                Me.nazioneField = value
                Me.RaisePropertyChanged("nazione")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property siglaNazione() As String
            Get
                Return Me.siglaNazioneField
            End Get
            Set
                Me.siglaNazioneField = value
                Me.RaisePropertyChanged("siglaNazione")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property indirizzo() As String
            Get
                Return Me.indirizzoField
            End Get
            Set
                Me.indirizzoField = value
                Me.RaisePropertyChanged("indirizzo")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=7)>  _
        Public Property nrCivico() As String
            Get
                Return Me.nrCivicoField
            End Get
            Set
                Me.nrCivicoField = value
                Me.RaisePropertyChanged("nrCivico")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=8)>  _
        Public Property cap() As String
            Get
                Return Me.capField
            End Get
            Set
                Me.capField = value
                Me.RaisePropertyChanged("cap")
            End Set
        End Property

        ''' <summary>
        ''' Flattened like the other sottocategorie members: each array item becomes its own
        ''' sottocategorie element at Order 9, and a Nothing item becomes a nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("sottocategorie", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=9)>  _
        Public Property sottocategorie() As Catalogo()
            Get
                ' Hands back the stored array, not a copy, so edits to its items skip
                ' PropertyChanged.
                Return Me.sottocategorieField
            End Get
            Set
                Me.sottocategorieField = value
                Me.RaisePropertyChanged("sottocategorie")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property versione() As LongNumber
            Get
                Return Me.versioneField
            End Get
            Set
                Me.versioneField = value
                Me.RaisePropertyChanged("versione")
            End Set
        End Property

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
        ''' Takes the delegate into a local before testing it, so the Nothing check and the call
        ''' work on the same set of handlers.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (changedHandler) Is Nothing) Then
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

End Namespace
