Imports System.Xml.Serialization
Imports System.Runtime.Serialization
Imports System.CodeDom.Compiler
Imports System.ComponentModel

Namespace SIS


    ''' <summary>
    ''' Carries a fault body as raw XML nodes; by implementing IXmlSerializable it lets the
    ''' serializer hand over the element's content without mapping it to typed fields. Its root
    ''' element is named GetElencoCataloghi_fault, while its schema type name is SISException.
    ''' </summary>
    <GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),
    SerializableAttribute(),
    DebuggerStepThroughAttribute(),
    XmlSchemaProviderAttribute("ExportSchema"),
    XmlRootAttribute(ElementName:="GetElencoCataloghi_fault", IsNullable:=False, Namespace:="http://www.sistri.it/SIS_WSDL/")>
    Public Class SISException
        Implements System.Xml.Serialization.IXmlSerializable, System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds whatever ReadXml last read, or whatever was assigned through Nodes; it stays
        ''' Nothing until one of those happens.
        ''' </summary>
        Private nodesField() As System.Xml.XmlNode

        ''' <summary>
        ''' Shared because the same qualified name is both registered in the schema set and returned
        ''' by ExportSchema, so the two always agree.
        ''' </summary>
        Private Shared typeName As System.Xml.XmlQualifiedName = New System.Xml.XmlQualifiedName("SISException", "http://www.sistri.it/SIS_WSDL/")

        Public Property Nodes() As System.Xml.XmlNode()
            Get
                Return Me.nodesField
            End Get
            Set
                ' Compares by reference, so assigning the same array instance raises no event,
                ' while a different array with identical nodes still raises one.
                If (Object.ReferenceEquals(nodesField, value) <> True) Then
                    Me.nodesField = value
                    Me.RaisePropertyChanged("Nodes")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' Writes the field directly instead of using the Nodes setter, so deserializing raises
            ' no PropertyChanged.
            Me.nodesField = CType(System.Runtime.Serialization.XmlSerializableServices.ReadNodes(reader), System.Xml.XmlNode())
        End Sub

        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            ' Writes back the stored nodes, so an object that was read and then written reproduces
            ' the element's content.
            System.Runtime.Serialization.XmlSerializableServices.WriteNodes(writer, Me.nodesField)
        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            ' Returns Nothing because the schema comes from ExportSchema, which the
            ' XmlSchemaProvider attribute names instead.
            Return Nothing
        End Function

        Public Shared Function ExportSchema(ByVal schemas As System.Xml.Schema.XmlSchemaSet) As System.Xml.XmlQualifiedName
            ' Adds a default schema for typeName to the given set, then returns the same name so
            ' the type maps to it.
            System.Runtime.Serialization.XmlSerializableServices.AddDefaultSchema(schemas, typeName)
            Return typeName
        End Function

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the handler into a local before the null check, so a subscriber removed
            ' between the check and the call cannot make the call run on Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class


#Region "CATALOGHI"

    ''' <summary>
    ''' Describes one catalogue entry as three unqualified string elements, written in the fixed
    ''' order catalogo, versione, descrizione. Only versione and descrizione are marked nullable, so
    ''' when they are Nothing they are written as nil elements rather than left out.
    ''' </summary>
    <SerializableAttribute(),
    GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),
    DebuggerStepThroughAttribute(),
    DesignerCategoryAttribute("code"),
    XmlTypeAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/")>
    Public Class DescrittoreCatalogo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private catalogoField As String

        Private versioneField As String

        Private descrizioneField As String

        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property catalogo() As String
            Get
                Return Me.catalogoField
            End Get
            Set
                ' Unlike SISException.Nodes, this setter raises PropertyChanged on every
                ' assignment, even when the value is unchanged.
                Me.catalogoField = Value
                Me.RaisePropertyChanged("catalogo")
            End Set
        End Property

        ''' <summary>
        ''' IsNullable means a Nothing value is written as an element marked nil, so the element is
        ''' still present in the output.
        ''' </summary>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=1)>
        Public Property versione() As String
            Get
                Return Me.versioneField
            End Get
            Set
                Me.versioneField = Value
                Me.RaisePropertyChanged("versione")
            End Set
        End Property

        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=2)>
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
                Me.RaisePropertyChanged("descrizione")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If propertyChanged IsNot Nothing Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub

    End Class

#End Region

#Region "SedeLegale"
    ''' <summary>
    ''' Serializes its two elements in the order versione, then idSIS. Each setter raises
    ''' PropertyChanged on every assignment.
    ''' </summary>
    <GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),
    SerializableAttribute(),
    DebuggerStepThroughAttribute(),
    DesignerCategoryAttribute("code"),
    XmlTypeAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/")>
    Public Class StoricoSedeLegale
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private versioneField As LongNumber

        Private idSISField As String

        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property versione() As LongNumber
            Get
                Return Me.versioneField
            End Get
            Set(ByVal value As LongNumber)
                ' Raises the event without comparing the old and new values, so assigning the same
                ' value notifies again.
                Me.versioneField = value
                Me.RaisePropertyChanged("versione")
            End Set
        End Property

        ''' <summary>
        ''' Has no IsNullable setting, unlike the nullable strings in DescrittoreCatalogo, so a
        ''' Nothing value produces no element.
        ''' </summary>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property idSIS() As String
            Get
                Return Me.idSISField
            End Get
            Set
                Me.idSISField = Value
                Me.RaisePropertyChanged("idSIS")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Uses the same local-copy pattern as the other classes, so a handler detached
        ''' concurrently is not invoked through a null reference.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
#End Region

End Namespace
