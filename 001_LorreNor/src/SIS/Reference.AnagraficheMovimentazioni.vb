' Defines paired request and response message contracts for a set of SOAP operations: each request
' class carries the caller's identity, an optional parametriAggiuntivi block and the keys of one
' operation, and each response class carries that operation's single result. The MessageContract
' and MessageBodyMember attributes set the wire shape. The fields become child elements of one
' wrapper element and are written in ascending Order. The classes hold no logic and share no
' state, and constructors only copy arguments into public fields, so nothing here checks for
' Nothing or empty strings before a message is built. A caller fills a request, it is written into
' the message body, and the reply is read into the response class of the same operation.
Option Strict On
Option Explicit On


Namespace SIS
    
    ''' <summary>
    ''' Every class below carries these same four attributes. DebuggerStepThrough makes the debugger
    ''' step over these constructors, and EditorBrowsable Advanced lets editors hide the type from
    ''' default completion lists. With IsWrapped true, the six body members are written inside one
    ''' element named by WrapperName in WrapperNamespace. That makes the wire name come from
    ''' WrapperName, not from the class name, so renaming the class leaves the message unchanged
    ''' while editing WrapperName changes what the service receives.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateRegistrazioneCronoScaricoRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class UpdateRegistrazioneCronoScaricoRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public identity As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public idSISRegistrazioneCrono As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3), _
         System.Xml.Serialization.XmlElementAttribute("registrazioniCronoCarico", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public registrazioniCronoCarico() As RegistrazioneCronoCarico
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=4), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public registrazione As RegistrazioneCrono_Base
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=5), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public versionToUpdate As LongNumber
        
        '''<remarks/>
        Public Sub New()
            ' Empty constructor for building a request one field at a time. Each field keeps its
            ' default value until assigned, which for the strings and the array is Nothing.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String, ByVal registrazioniCronoCarico() As RegistrazioneCronoCarico, ByVal registrazione As RegistrazioneCrono_Base, ByVal versionToUpdate As LongNumber)
            ' Takes one argument per body member in the same sequence as their Order values 0 to
            ' 5, so a positional call lines up with the wire order.
            MyBase.New
            ' Each parameter has the same name as its field, so Me is what points the left side at
            ' the field. Without it the line would assign the parameter to itself and leave the
            ' field at its default.
            Me.identity = identity
            ' parametriAggiuntivi is marked IsNullable, so under XML serialization passing Nothing
            ' still sends an element, flagged nil, instead of leaving it out.
            Me.parametriAggiuntivi = parametriAggiuntivi
            ' idSISRegistrazioneCrono has no IsNullable, so a Nothing value is left out of the
            ' body rather than written as a nil element.
            Me.idSISRegistrazioneCrono = idSISRegistrazioneCrono
            ' Stores the array reference, not a copy, so changing its items after construction
            ' changes what is sent. The XmlElement name makes each item its own
            ' registrazioniCronoCarico element directly inside the wrapper, with no enclosing list
            ' element. For example, two items give two sibling elements between
            ' idSISRegistrazioneCrono at Order 2 and registrazione at Order 4.
            Me.registrazioniCronoCarico = registrazioniCronoCarico
            ' registrazione goes out at Order 4, after the last registrazioniCronoCarico item and
            ' before versionToUpdate. It has no IsNullable, so Nothing means the element is
            ' absent.
            Me.registrazione = registrazione
            ' versionToUpdate is the last member, Order 5. The paired response returns a value of
            ' the same LongNumber type in its versione field.
            Me.versionToUpdate = versionToUpdate
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateRegistrazioneCronoScaricoResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class UpdateRegistrazioneCronoScaricoResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public versione As LongNumber
        
        '''<remarks/>
        Public Sub New()
            ' Leaves versione at its default. The wrapped reply has versione as its only body
            ' member, at Order 0.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal versione As LongNumber)
            ' Sets the one body member. With a single member, Order 0 has no sibling to be placed
            ' against, so the wrapper holds exactly one child when versione is set.
            MyBase.New
            ' Me is needed here too, because the parameter shadows the field of the same name.
            Me.versione = versione
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersioneAnagraficaAziendaRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetVersioneAnagraficaAziendaRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public identity As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public codiceFiscaleAzienda As String
        
        '''<remarks/>
        Public Sub New()
            ' The body has three members, identity, parametriAggiuntivi and codiceFiscaleAzienda
            ' at Orders 0 to 2. GetAziendaRequest below has the same shape, and only the wrapper
            ' element name tells the two operations apart.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal codiceFiscaleAzienda As String)
            ' Argument order matches the Order values, which keeps positional calls and wire order
            ' in step.
            MyBase.New
            ' identity lacks IsNullable in every request here, so Nothing means no identity
            ' element at all rather than a nil one.
            Me.identity = identity
            ' Nothing passes through as-is. Under XML serialization IsNullable then writes a nil
            ' parametriAggiuntivi element at Order 1.
            Me.parametriAggiuntivi = parametriAggiuntivi
            ' codiceFiscaleAzienda is sent exactly as given. No trimming, case change or format
            ' check is applied before it is stored.
            Me.codiceFiscaleAzienda = codiceFiscaleAzienda
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersioneAnagraficaAziendaResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetVersioneAnagraficaAziendaResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public versioneAnagraficaAzienda As LongNumber
        
        '''<remarks/>
        Public Sub New()
            ' Leaves versioneAnagraficaAzienda at its default until it is assigned.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal versioneAnagraficaAzienda As LongNumber)
            ' Builds the reply for the version request in one step. Its single body member sits at
            ' Order 0.
            MyBase.New
            ' Stores the LongNumber value passed in. Because the field is public, it can also be
            ' replaced after construction.
            Me.versioneAnagraficaAzienda = versioneAnagraficaAzienda
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersioneAnagraficaRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetVersioneAnagraficaRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public identity As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public idSIS As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public tipoAnagrafica As String
        
        '''<remarks/>
        Public Sub New()
            ' The body has four members. The common identity and parametriAggiuntivi come first,
            ' then idSIS at Order 2 and tipoAnagrafica at Order 3.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSIS As String, ByVal tipoAnagrafica As String)
            ' Parameters follow the Order sequence 0 to 3.
            MyBase.New
            ' identity is set first only because it is listed first. The order of these
            ' assignments does not affect the wire order, which comes from the Order values alone.
            Me.identity = identity
            Me.parametriAggiuntivi = parametriAggiuntivi
            ' idSIS is a plain string key with no IsNullable, so Nothing drops the element.
            Me.idSIS = idSIS
            ' tipoAnagrafica is stored as given. Nothing here limits it to a fixed set of values,
            ' so any string, including an empty one, is sent.
            Me.tipoAnagrafica = tipoAnagrafica
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersioneAnagraficaResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetVersioneAnagraficaResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public versioneAnagrafica As LongNumber
        
        '''<remarks/>
        Public Sub New()
            ' Leaves versioneAnagrafica at its default. The wrapped reply holds only this one
            ' member.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal versioneAnagrafica As LongNumber)
            ' Fills the response with its single value at construction.
            MyBase.New
            ' Me separates the field from the same-named parameter.
            Me.versioneAnagrafica = versioneAnagrafica
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAziendaRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetAziendaRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public identity As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public codiceFiscaleAzienda As String
        
        '''<remarks/>
        Public Sub New()
            ' This request has the same three members and Orders as
            ' GetVersioneAnagraficaAziendaRequest, but it is wrapped as GetAziendaRequest.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal codiceFiscaleAzienda As String)
            ' Arguments follow Order 0 to 2.
            MyBase.New
            ' The caller's identity goes first in the body, as in every request class here.
            Me.identity = identity
            ' The optional block at Order 1 has IsNullable, so Nothing yields a nil element, not a
            ' missing one.
            Me.parametriAggiuntivi = parametriAggiuntivi
            ' codiceFiscaleAzienda is the only operation key, at Order 2. No IsNullable is set, so
            ' Nothing omits it.
            Me.codiceFiscaleAzienda = codiceFiscaleAzienda
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAziendaResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetAziendaResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public azienda As Azienda
        
        '''<remarks/>
        Public Sub New()
            ' azienda is a single object, not an array, so this reply carries at most one Azienda.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal azienda As Azienda)
            ' Sets the single body member.
            MyBase.New
            ' Stores the Azienda reference passed in, without copying it.
            Me.azienda = azienda
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetSedeRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetSedeRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public identity As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public idSIS As String
        
        '''<remarks/>
        Public Sub New()
            ' The body is keyed by idSIS at Order 2, like GetVersioneAnagraficaRequest but without
            ' tipoAnagrafica.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSIS As String)
            ' Arguments follow Order 0 to 2.
            MyBase.New
            ' identity at Order 0 leads the body.
            Me.identity = identity
            ' A Nothing parametriAggiuntivi is sent as a nil element because of IsNullable.
            Me.parametriAggiuntivi = parametriAggiuntivi
            ' idSIS has no IsNullable, so a Nothing key is simply absent from the body.
            Me.idSIS = idSIS
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetSedeResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetSedeResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public sede As Sede
        
        '''<remarks/>
        Public Sub New()
            ' Leaves sede at its default until the reply or caller sets it.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal sede As Sede)
            ' Sets the single body member, a Sede object rather than a list.
            MyBase.New
            ' Stores the passed reference to the Sede object.
            Me.sede = sede
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetRegistroCronologicoRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetRegistroCronologicoRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public identity As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public idSISSede As String
        
        '''<remarks/>
        Public Sub New()
            ' Keyed by idSISSede at Order 2. GetSediAziendePartnerRequest, GetVeicoliRequest and
            ' GetTokensRequest have the same three members and Orders and differ only in wrapper
            ' name.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISSede As String)
            ' Arguments follow Order 0 to 2.
            MyBase.New
            ' The identity string is stored without any check.
            Me.identity = identity
            ' IsNullable on this member makes a Nothing value appear as a nil element at Order 1.
            Me.parametriAggiuntivi = parametriAggiuntivi
            ' idSISSede is the sole operation key. With no IsNullable, Nothing means the element
            ' is left out.
            Me.idSISSede = idSISSede
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetRegistroCronologicoResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetRegistroCronologicoResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute("registriCronologici", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public registriCronologici() As RegistroCronologico
        
        '''<remarks/>
        Public Sub New()
            ' With this constructor registriCronologici stays Nothing, so code reading the field
            ' from such an instance must test for Nothing before using Length or iterating.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal registriCronologici() As RegistroCronologico)
            ' Takes the whole array at once.
            MyBase.New
            ' Each array item is written as its own registriCronologici element directly under the
            ' wrapper, with no enclosing list element. For example, three items give three sibling
            ' elements. Only the reference is stored, not a copy.
            Me.registriCronologici = registriCronologici
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetSediAziendePartnerRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetSediAziendePartnerRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public identity As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public idSISSede As String
        
        '''<remarks/>
        Public Sub New()
            ' Same three-member shape as GetRegistroCronologicoRequest, wrapped as
            ' GetSediAziendePartnerRequest.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISSede As String)
            ' Arguments follow Order 0 to 2.
            MyBase.New
            ' identity leads the body at Order 0.
            Me.identity = identity
            ' parametriAggiuntivi may be Nothing, and it then goes out as a nil element.
            Me.parametriAggiuntivi = parametriAggiuntivi
            ' idSISSede at Order 2 is the key for this operation.
            Me.idSISSede = idSISSede
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetSediAziendePartnerResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetSediAziendePartnerResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute("sediAziendePartner", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public sediAziendePartner() As Sede_summary
        
        '''<remarks/>
        Public Sub New()
            ' sediAziendePartner stays Nothing here until it is assigned.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal sediAziendePartner() As Sede_summary)
            ' The reply holds an array of Sede_summary items, not full Sede objects as in
            ' GetSedeResponse.
            MyBase.New
            ' Items appear as repeated sediAziendePartner elements with no enclosing element. The
            ' array reference is kept, not copied.
            Me.sediAziendePartner = sediAziendePartner
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVeicoliRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetVeicoliRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public identity As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public idSISSede As String
        
        '''<remarks/>
        Public Sub New()
            ' Same three-member shape keyed by idSISSede, wrapped as GetVeicoliRequest.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISSede As String)
            ' Arguments follow Order 0 to 2.
            MyBase.New
            ' identity is stored as given. When it is Nothing, no identity element is sent.
            Me.identity = identity
            ' A Nothing block is sent as a nil element, as IsNullable allows.
            Me.parametriAggiuntivi = parametriAggiuntivi
            ' idSISSede is the operation key at Order 2.
            Me.idSISSede = idSISSede
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetVeicoliResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetVeicoliResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute("veicoli", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public veicoli() As Veicolo
        
        '''<remarks/>
        Public Sub New()
            ' veicoli stays Nothing until it is set.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal veicoli() As Veicolo)
            ' Takes the full Veicolo array.
            MyBase.New
            ' Each Veicolo becomes its own veicoli element under the wrapper. Because only the
            ' reference is stored, later edits to the array change this instance.
            Me.veicoli = veicoli
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetTokensRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetTokensRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public identity As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public idSISSede As String
        
        '''<remarks/>
        Public Sub New()
            ' Same three-member shape keyed by idSISSede, wrapped as GetTokensRequest.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISSede As String)
            ' Arguments follow Order 0 to 2.
            MyBase.New
            ' The identity at Order 0 comes first, as in the other requests.
            Me.identity = identity
            ' IsNullable means Nothing becomes a nil element instead of being omitted.
            Me.parametriAggiuntivi = parametriAggiuntivi
            ' idSISSede is stored unchanged.
            Me.idSISSede = idSISSede
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetTokensResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetTokensResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute("tokens", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public tokens() As Token
        
        '''<remarks/>
        Public Sub New()
            ' tokens stays Nothing here, so readers of an instance built this way must allow for a
            ' missing array.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal tokens() As Token)
            ' Takes the full Token array.
            MyBase.New
            ' Each Token becomes a separate tokens element with no enclosing list element. The
            ' field shares the caller's array.
            Me.tokens = tokens
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetElencoMovimentazioniRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetElencoMovimentazioniRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public identity As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public filtroMovimentazioni As FiltroMovimentazioni
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=3), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public startItemPosition As LongNumber
        
        '''<remarks/>
        Public Sub New()
            ' Of the four members, only identity lacks IsNullable. For example, identity set and
            ' the other three left Nothing gives one identity element followed by three nil
            ' elements at Orders 1, 2 and 3.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal filtroMovimentazioni As FiltroMovimentazioni, ByVal startItemPosition As LongNumber)
            ' Arguments follow Order 0 to 3, with the filter before the start position.
            MyBase.New
            ' identity is the one member here that is dropped, not written as nil, when Nothing.
            Me.identity = identity
            ' Nothing is sent as a nil element at Order 1.
            Me.parametriAggiuntivi = parametriAggiuntivi
            ' filtroMovimentazioni is nillable, so leaving it Nothing still puts a nil element at
            ' Order 2 rather than removing it.
            Me.filtroMovimentazioni = filtroMovimentazioni
            ' startItemPosition is nillable and comes last at Order 3. It is stored exactly as
            ' passed, with no range check.
            Me.startItemPosition = startItemPosition
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetElencoMovimentazioniResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetElencoMovimentazioniResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public elencoMovimentazioni As ElencoMovimentazioni
        
        '''<remarks/>
        Public Sub New()
            ' elencoMovimentazioni is one ElencoMovimentazioni object rather than an array of
            ' items.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal elencoMovimentazioni As ElencoMovimentazioni)
            ' Sets the single body member at Order 0.
            MyBase.New
            ' Stores the passed reference to the ElencoMovimentazioni object.
            Me.elencoMovimentazioni = elencoMovimentazioni
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetMovimentazioneRifiutoRequest", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetMovimentazioneRifiutoRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public identity As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=1), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> _
        Public parametriAggiuntivi As ParametriAggiuntivi
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=2), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public idSISMovimentazione As String
        
        '''<remarks/>
        Public Sub New()
            ' Keyed by idSISMovimentazione at Order 2, after the common identity and
            ' parametriAggiuntivi.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal identity As String, ByVal parametriAggiuntivi As ParametriAggiuntivi, ByVal idSISMovimentazione As String)
            ' Arguments follow Order 0 to 2.
            MyBase.New
            ' identity is stored unchecked. When it is Nothing, the element is omitted.
            Me.identity = identity
            ' A Nothing block goes out as a nil element because of IsNullable.
            Me.parametriAggiuntivi = parametriAggiuntivi
            ' idSISMovimentazione has no IsNullable, so Nothing leaves the key out of the body.
            Me.idSISMovimentazione = idSISMovimentazione
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetMovimentazioneRifiutoResponse", WrapperNamespace:="http://www.sistri.it/SIS_WSDL/", IsWrapped:=true)>  _
    Public Class GetMovimentazioneRifiutoResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", Order:=0), _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public movimentazione As Movimentazione
        
        '''<remarks/>
        Public Sub New()
            ' movimentazione stays at its default until the reply or a caller sets it.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal movimentazione As Movimentazione)
            ' Sets the single body member, one Movimentazione object.
            MyBase.New
            ' Me points at the field. The Movimentazione reference is stored as passed.
            Me.movimentazione = movimentazione
        End Sub
    End Class
End Namespace
