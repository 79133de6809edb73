' Describes the XML shapes that XmlSerializer reads and writes for the SIS service namespace:
' private fields sit behind properties whose XmlElement attributes fix each child element's order,
' its unqualified form and whether Nothing becomes a nil element. Every setter stores its value
' and then calls that class's own RaisePropertyChanged with the property name, so bound listeners
' hear of each assignment. The classes nest: LongNumber wraps one Long for numeric members,
' Catalogo pairs an id with a description, and several classes hold instances or arrays of the
' others. Setters neither validate nor convert, so values stay exactly as assigned or as read.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace SIS
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class LongNumber
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' A Long is a value type, so this starts at 0; a LongNumber created without setting long
        ''' serializes as a long element holding 0, and reading XML that lacks the long child also
        ''' leaves 0.
        ''' </summary>
        Private longField As Long
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [long]() As Long
            Get
                ' Unqualified form means the long child is written without a namespace prefix,
                ' even though the LongNumber type itself is bound to the service namespace.
                Return Me.longField
            End Get
            Set
                ' The field is written before the notification below, so any handler that reads
                ' the property already sees the new value.
                Me.longField = value
                ' Raised on every assignment, even when the new value equals the old one, so a
                ' listener cannot treat the event as proof that the value actually changed.
                Me.RaisePropertyChanged("long")
            End Set
        End Property
        
        ''' <summary>
        ''' In VB this event is backed by a hidden delegate field named PropertyChangedEvent, which
        ''' RaisePropertyChanged reads; that field stays Nothing until the first handler subscribes.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each setter passes its own property name as a string literal; renaming a property
        ''' without also changing that literal makes listeners receive a name that matches no
        ''' property.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local first means a handler removed on another thread
            ' between the check and the call cannot turn the invocation into a null dereference.
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and the call is skipped, so setters also
            ' work on objects nobody observes.
            If (Not (handler) Is Nothing) Then
                ' The arguments carry only the property name, not the old or new value; a handler
                ' must read the property itself to learn what was stored.
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class StoricoAzienda
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Every property in this class has an Order, and XmlSerializer requires that once any
        ''' member of a type has one, all of them do; a property added here needs its own Order or
        ''' building the serializer fails.
        ''' </summary>
        Private ragioneSocialeField As String
        
        ''' <summary>
        ''' Not IsNullable: Nothing makes XmlSerializer leave the codiceFiscale element out, while
        ''' an empty string writes an empty element, so on reading the two come back as Nothing and
        ''' as an empty string respectively.
        ''' </summary>
        Private codiceFiscaleField As String
        
        ''' <summary>
        ''' Its property is IsNullable, so Nothing is written as an element marked xsi:nil instead
        ''' of being omitted; the four fields after this one behave the same way.
        ''' </summary>
        Private numeroIscrizioneAlboField As String
        
        Private codiceIstatAttPrincipaleField As String
        
        Private nome_rappr_legaleField As String
        
        Private cognome_rappr_legaleField As String
        
        Private codiceFiscale_rappr_legaleField As String
        
        ''' <summary>
        ''' Kept as a LongNumber object, so versione appears as an element with a nested long child;
        ''' a Nothing reference drops versione entirely, while a fresh LongNumber writes long 0.
        ''' </summary>
        Private versioneField As LongNumber
        
        ''' <summary>
        ''' On reading, this is filled only if an idSIS element is present; otherwise it stays
        ''' Nothing.
        ''' </summary>
        Private idSISField As String
        
        ''' <summary>
        ''' Serialization walks into this nested object; XmlSerializer throws on a circular
        ''' reference, so the object graph must not lead back to an instance already being written.
        ''' </summary>
        Private storicoSedeLegaleField As StoricoSedeLegale
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property ragioneSociale() As String
            Get
                Return Me.ragioneSocialeField
            End Get
            Set
                Me.ragioneSocialeField = value
                Me.RaisePropertyChanged("ragioneSociale")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property codiceFiscale() As String
            Get
                Return Me.codiceFiscaleField
            End Get
            Set
                Me.codiceFiscaleField = value
                Me.RaisePropertyChanged("codiceFiscale")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=2)>  _
        Public Property numeroIscrizioneAlbo() As String
            Get
                Return Me.numeroIscrizioneAlboField
            End Get
            Set
                Me.numeroIscrizioneAlboField = value
                Me.RaisePropertyChanged("numeroIscrizioneAlbo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=3)>  _
        Public Property codiceIstatAttPrincipale() As String
            Get
                Return Me.codiceIstatAttPrincipaleField
            End Get
            Set
                Me.codiceIstatAttPrincipaleField = value
                Me.RaisePropertyChanged("codiceIstatAttPrincipale")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=4)>  _
        Public Property nome_rappr_legale() As String
            Get
                Return Me.nome_rappr_legaleField
            End Get
            Set
                Me.nome_rappr_legaleField = value
                Me.RaisePropertyChanged("nome_rappr_legale")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=5)>  _
        Public Property cognome_rappr_legale() As String
            Get
                Return Me.cognome_rappr_legaleField
            End Get
            Set
                Me.cognome_rappr_legaleField = value
                Me.RaisePropertyChanged("cognome_rappr_legale")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=6)>  _
        Public Property codiceFiscale_rappr_legale() As String
            Get
                Return Me.codiceFiscale_rappr_legaleField
            End Get
            Set
                Me.codiceFiscale_rappr_legaleField = value
                Me.RaisePropertyChanged("codiceFiscale_rappr_legale")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property versione() As LongNumber
            Get
                ' Returns the stored LongNumber reference itself, so changing its long property
                ' later raises PropertyChanged on that LongNumber only, not on this
                ' StoricoAzienda.
                Return Me.versioneField
            End Get
            Set
                ' Stored by reference, not copied: two objects given the same LongNumber share one
                ' number, and a change through either is seen by both.
                Me.versioneField = value
                Me.RaisePropertyChanged("versione")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property idSIS() As String
            Get
                Return Me.idSISField
            End Get
            Set
                Me.idSISField = value
                Me.RaisePropertyChanged("idSIS")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property storicoSedeLegale() As StoricoSedeLegale
            Get
                Return Me.storicoSedeLegaleField
            End Get
            Set
                Me.storicoSedeLegaleField = value
                ' Only replacing the nested reference notifies here; edits made inside the
                ' StoricoSedeLegale object do not reach this object's listeners.
                Me.RaisePropertyChanged("storicoSedeLegale")
            End Set
        End Property
        
        ''' <summary>
        ''' This notification code is repeated in each class of the file, so a change to the pattern
        ''' has to be made in every copy.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so only this class and types derived from it can raise the event; other code
        ''' changes values only through the setters.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                ' Handlers run synchronously on the setter's thread; if one throws, the exception
                ' leaves the setter after the field has already been changed.
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' The company record returned by GetAzienda. Only ragioneSociale, the one member this program
    ''' reads, is declared; XmlSerializer skips the other child elements of the reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class Azienda
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stays Nothing when the reply carries no ragioneSociale element, so code reading it must
        ''' allow for Nothing.
        ''' </summary>
        Private ragioneSocialeField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property ragioneSociale() As String
            Get
                Return Me.ragioneSocialeField
            End Get
            Set
                Me.ragioneSocialeField = value
                Me.RaisePropertyChanged("ragioneSociale")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                ' The handler receives this Azienda instance as sender, which lets one handler
                ' serve several instances.
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class StoricoSede
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The fields from here through indirizzoField back properties without IsNullable, so a
        ''' Nothing value leaves the matching element out of the XML.
        ''' </summary>
        Private codiceIstatLocalitaField As String
        
        Private codiceCatastaleField As String
        
        ''' <summary>
        ''' nazione and siglaNazione are separate strings with no code here keeping them in step;
        ''' setting one leaves the other unchanged.
        ''' </summary>
        Private nazioneField As String
        
        Private siglaNazioneField As String
        
        Private indirizzoField As String
        
        ''' <summary>
        ''' From here through numeroAddettiField the properties are IsNullable, so Nothing is
        ''' written as an xsi:nil element rather than omitted.
        ''' </summary>
        Private nrCivicoField As String
        
        Private capField As String
        
        ''' <summary>
        ''' Nothing writes numeroAddetti as a nil element, while a LongNumber whose long is 0 writes
        ''' numeroAddetti with a long child of 0, so the two states differ in the XML.
        ''' </summary>
        Private numeroAddettiField As LongNumber
        
        ''' <summary>
        ''' Unlike numeroAddetti, versione is not IsNullable: Nothing drops the element altogether.
        ''' </summary>
        Private versioneField As LongNumber
        
        Private idSISField As String
        
        ''' <summary>
        ''' Holds a StoricoAzienda, which itself holds a StoricoSedeLegale, so a single StoricoSede
        ''' serializes at least three levels deep; Order 10 places it last.
        ''' </summary>
        Private storicoAziendaField As StoricoAzienda
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property codiceIstatLocalita() As String
            Get
                Return Me.codiceIstatLocalitaField
            End Get
            Set
                Me.codiceIstatLocalitaField = value
                Me.RaisePropertyChanged("codiceIstatLocalita")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property codiceCatastale() As String
            Get
                Return Me.codiceCatastaleField
            End Get
            Set
                Me.codiceCatastaleField = value
                Me.RaisePropertyChanged("codiceCatastale")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property nazione() As String
            Get
                Return Me.nazioneField
            End Get
            Set
                Me.nazioneField = value
                Me.RaisePropertyChanged("nazione")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property siglaNazione() As String
            Get
                Return Me.siglaNazioneField
            End Get
            Set
                Me.siglaNazioneField = value
                Me.RaisePropertyChanged("siglaNazione")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property indirizzo() As String
            Get
                Return Me.indirizzoField
            End Get
            Set
                Me.indirizzoField = value
                Me.RaisePropertyChanged("indirizzo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=5)>  _
        Public Property nrCivico() As String
            Get
                Return Me.nrCivicoField
            End Get
            Set
                Me.nrCivicoField = value
                Me.RaisePropertyChanged("nrCivico")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=6)>  _
        Public Property cap() As String
            Get
                Return Me.capField
            End Get
            Set
                Me.capField = value
                Me.RaisePropertyChanged("cap")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=7)>  _
        Public Property numeroAddetti() As LongNumber
            Get
                Return Me.numeroAddettiField
            End Get
            Set
                Me.numeroAddettiField = value
                ' Assigning Nothing here makes the next serialization write a nil numeroAddetti
                ' element, not a value of 0.
                Me.RaisePropertyChanged("numeroAddetti")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property versione() As LongNumber
            Get
                Return Me.versioneField
            End Get
            Set
                Me.versioneField = value
                Me.RaisePropertyChanged("versione")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property idSIS() As String
            Get
                Return Me.idSISField
            End Get
            Set
                Me.idSISField = value
                Me.RaisePropertyChanged("idSIS")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property storicoAzienda() As StoricoAzienda
            Get
                ' Returns the nested object by reference; callers that edit it change this
                ' StoricoSede's graph without raising its PropertyChanged.
                Return Me.storicoAziendaField
            End Get
            Set
                Me.storicoAziendaField = value
                Me.RaisePropertyChanged("storicoAzienda")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class StatoProcessamento
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Kept as the text read from the XML; nothing here parses it, so callers comparing codes
        ''' compare strings.
        ''' </summary>
        Private statusCodeField As String
        
        ''' <summary>
        ''' IsNullable, so on reading a nil statusMessage gives Nothing, an empty element gives an
        ''' empty string, and a missing element also leaves Nothing.
        ''' </summary>
        Private statusMessageField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property statusCode() As String
            Get
                Return Me.statusCodeField
            End Get
            Set
                Me.statusCodeField = value
                ' Assigning statusCode does not touch statusMessage; each property notifies only
                ' for itself.
                Me.RaisePropertyChanged("statusCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property statusMessage() As String
            Get
                Return Me.statusMessageField
            End Get
            Set
                Me.statusMessageField = value
                Me.RaisePropertyChanged("statusMessage")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class UnitaOperativa
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Order 0 and IsNullable, so a UnitaOperativa with no name still writes a nil
        ''' nomeUnitaOperativa element first.
        ''' </summary>
        Private nomeUnitaOperativaField As String
        
        ''' <summary>
        ''' Not IsNullable: a Nothing idSIS is left out of the XML rather than written as nil.
        ''' </summary>
        Private idSISField As String
        
        ''' <summary>
        ''' Nested LongNumber, so the element holds a long child; Nothing omits versione.
        ''' </summary>
        Private versioneField As LongNumber
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property nomeUnitaOperativa() As String
            Get
                Return Me.nomeUnitaOperativaField
            End Get
            Set
                Me.nomeUnitaOperativaField = value
                Me.RaisePropertyChanged("nomeUnitaOperativa")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property versione() As LongNumber
            Get
                Return Me.versioneField
            End Get
            Set
                Me.versioneField = value
                ' Notifies only when a different LongNumber object, or Nothing, is assigned;
                ' editing long inside the current one does not fire here.
                Me.RaisePropertyChanged("versione")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class CategoriaIscrizione
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' A Catalogo object, so sottocategoria is written with idCatalogo and then description
        ''' inside it.
        ''' </summary>
        Private sottocategoriaField As Catalogo
        
        ''' <summary>
        ''' Stored beside sottocategoria with nothing here keeping the two in agreement; setting one
        ''' leaves the other as it was.
        ''' </summary>
        Private idSIS_sottocategoriaField As String
        
        ''' <summary>
        ''' IsNullable: Nothing writes a nil unitaOperativa element, while an instance writes
        ''' nomeUnitaOperativa, idSIS and versione inside it in that order.
        ''' </summary>
        Private unitaOperativaField As UnitaOperativa
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sottocategoria() As Catalogo
            Get
                Return Me.sottocategoriaField
            End Get
            Set
                Me.sottocategoriaField = value
                Me.RaisePropertyChanged("sottocategoria")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property idSIS_sottocategoria() As String
            Get
                Return Me.idSIS_sottocategoriaField
            End Get
            Set
                Me.idSIS_sottocategoriaField = value
                Me.RaisePropertyChanged("idSIS_sottocategoria")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=2)>  _
        Public Property unitaOperativa() As UnitaOperativa
            Get
                Return Me.unitaOperativaField
            End Get
            Set
                Me.unitaOperativaField = value
                ' The event reports the name unitaOperativa only; changes made inside the nested
                ' UnitaOperativa raise events on that object instead.
                Me.RaisePropertyChanged("unitaOperativa")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class Catalogo
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Catalogo is used by both CategoriaIscrizione.sottocategoria and
        ''' DocumentData.tipoDocumento, so changing its members changes both element shapes.
        ''' </summary>
        Private idCatalogoField As String
        
        ''' <summary>
        ''' IsNullable, so a Catalogo with only an id still writes a description element, marked
        ''' nil.
        ''' </summary>
        Private descriptionField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property idCatalogo() As String
            Get
                Return Me.idCatalogoField
            End Get
            Set
                Me.idCatalogoField = value
                ' A handler on a shared Catalogo is notified once per assignment, however many
                ' objects refer to it.
                Me.RaisePropertyChanged("idCatalogo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
                Me.RaisePropertyChanged("description")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class HashesPerFirma
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each instance is written as one hashesAllegati element inside DocumentDataPerFirma.
        ''' </summary>
        Private idSISDocumentoField As String
        
        ''' <summary>
        ''' Not IsNullable, so Nothing omits hashDocumento, while hashDocumento_FIRMATAdaIdentity
        ''' below is written as nil when Nothing.
        ''' </summary>
        Private hashDocumentoField As String
        
        ''' <summary>
        ''' Order 2 places this after hashDocumento; the values are stored as given, with no
        ''' comparison against hashDocumento here.
        ''' </summary>
        Private hashDocumento_FIRMATAdaIdentityField As String
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property hashDocumento() As String
            Get
                Return Me.hashDocumentoField
            End Get
            Set
                Me.hashDocumentoField = value
                Me.RaisePropertyChanged("hashDocumento")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=2)>  _
        Public Property hashDocumento_FIRMATAdaIdentity() As String
            Get
                Return Me.hashDocumento_FIRMATAdaIdentityField
            End Get
            Set
                Me.hashDocumento_FIRMATAdaIdentityField = value
                Me.RaisePropertyChanged("hashDocumento_FIRMATAdaIdentity")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class DocumentDataPerFirma
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Order 0; encodedDoc is written before hash, and both are omitted when Nothing.
        ''' </summary>
        Private encodedDocField As String
        
        Private hashField As String
        
        ''' <summary>
        ''' Written flat: each array entry becomes its own hashesAllegati element after hash, with
        ''' no wrapper; two entries give two hashesAllegati elements, each holding idSISDocumento,
        ''' hashDocumento and hashDocumento_FIRMATAdaIdentity, and IsNullable turns a Nothing entry
        ''' into a nil element.
        ''' </summary>
        Private hashesAllegatiField() As HashesPerFirma
        
        ''' <summary>
        ''' A LongNumber, so the element carries a nested long; Nothing leaves
        ''' istanteTemporaleGenerazioneDoc out.
        ''' </summary>
        Private istanteTemporaleGenerazioneDocField As LongNumber
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property encodedDoc() As String
            Get
                Return Me.encodedDocField
            End Get
            Set
                Me.encodedDocField = value
                Me.RaisePropertyChanged("encodedDoc")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("hashesAllegati", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=2)>  _
        Public Property hashesAllegati() As HashesPerFirma()
            Get
                ' Returns the array itself, so replacing an entry through the returned array
                ' changes this object without any PropertyChanged; only assigning a whole new
                ' array fires the event.
                Return Me.hashesAllegatiField
            End Get
            Set
                Me.hashesAllegatiField = value
                ' The array is stored by reference, so later changes to the caller's array also
                ' show up here.
                Me.RaisePropertyChanged("hashesAllegati")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property istanteTemporaleGenerazioneDoc() As LongNumber
            Get
                Return Me.istanteTemporaleGenerazioneDocField
            End Get
            Set
                Me.istanteTemporaleGenerazioneDocField = value
                Me.RaisePropertyChanged("istanteTemporaleGenerazioneDoc")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistri.it/SIS_WSDL/")>  _
    Partial Public Class DocumentData
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Order 0; none of this class's properties are IsNullable, so every Nothing member is
        ''' simply left out of the XML.
        ''' </summary>
        Private idSISDocumentoField As String
        
        Private hashField As String
        
        ''' <summary>
        ''' A nested Catalogo, written with idCatalogo then description inside tipoDocumento.
        ''' </summary>
        Private tipoDocumentoField As Catalogo
        
        ''' <summary>
        ''' Unlike the LongNumber versione members of the other classes, this one is a string, so
        ''' its element holds text directly rather than a nested long child.
        ''' </summary>
        Private versioneField As String
        
        ''' <summary>
        ''' nomeFile is kept exactly as received; nothing here checks it against a file system.
        ''' </summary>
        Private nomeFileField As String
        
        ''' <summary>
        ''' Order 5 places encodedDocument last, after nomeFile.
        ''' </summary>
        Private encodedDocumentField As String
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property encodedDocument() As String
            Get
                Return Me.encodedDocumentField
            End Get
            Set
                Me.encodedDocumentField = value
                ' Assigning a new string replaces the whole value and fires once; strings cannot
                ' be edited in place, so no change to encodedDocument goes unreported.
                Me.RaisePropertyChanged("encodedDocument")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                ' As in the other classes, the arguments name only the property; a listener
                ' watching several members has to switch on that name.
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
