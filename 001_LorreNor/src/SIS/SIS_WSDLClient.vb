' Gives the program a WCF client for the SIS_WSDL service contract, so each remote operation can
' be called either with a full request message or with plain parameters. Each operation has two
' methods. The request-object method implements the contract member and hands the message to
' MyBase.Channel. The convenience overload copies its arguments into a new request object, calls
' the first method through a SIS_WSDL cast, and returns one field of the response. Apart from the
' channel that ClientBase owns, no state is kept, so the client must be constructed with its
' endpoint before any call and closed or aborted when done. Channel exceptions are not caught here
' and reach the caller unchanged.
Option Strict On
Option Explicit On


Namespace SIS
    
    ''' <summary>
    ''' DebuggerStepThroughAttribute makes the debugger step over this class's members, so stepping
    ''' into a service call lands in the calling code, not inside these wrappers. ClientBase
    ''' supplies the Channel property, built from the endpoint the chosen constructor describes.
    ''' Because the class also implements SIS_WSDL, an instance can be passed wherever the contract
    ''' interface is expected, and it then exposes only the request-object methods.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SIS_WSDLClient
        Inherits System.ServiceModel.ClientBase(Of LorreNor.SIS.SIS_WSDL)
        Implements LorreNor.SIS.SIS_WSDL
        
        ''' <summary>
        ''' Reads the default client endpoint for the SIS_WSDL contract from the application
        ''' configuration; ClientBase raises an error if no endpoint, or more than one, is
        ''' configured for that contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks the endpoint element with this name from configuration, which is the way to choose
        ''' when several endpoints are configured for the same contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding and behaviours from the named configuration element but replaces its
        ''' address with remoteAddress, given as a URI string, so one configuration entry can serve
        ''' several servers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string form, but the address is an EndpointAddress object, which can also
        ''' carry an endpoint identity and headers alongside the URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code, with no configuration lookup; the binding must match
        ''' what the service expects, or the first call fails rather than the constructor.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Implements the contract member under a different name, so on a SIS_WSDLClient variable
        ''' the name GetElencoCataloghi reaches only the String overload below; this method is
        ''' reached through the SIS_WSDL interface. It passes the request straight to
        ''' MyBase.Channel, where WCF serialises it, sends it and deserialises the reply;
        ''' EditorBrowsable(Advanced) hides it from some completion lists.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SIS_SIS_WSDL_GetElencoCataloghi(ByVal request As LorreNor.SIS.GetElencoCataloghiRequest) As LorreNor.SIS.GetElencoCataloghiResponse Implements LorreNor.SIS.SIS_WSDL.GetElencoCataloghi
            Return MyBase.Channel.GetElencoCataloghi(request)
        End Function
        
        ''' <summary>
        ''' Builds a request that carries only identity, sends it through the SIS_WSDL cast so that
        ''' it runs the forwarder above, and returns the out field, an array of DescrittoreCatalogo.
        ''' The cast is required here: no member of this class named GetElencoCataloghi accepts the
        ''' request type, so calling GetElencoCataloghi(inValue) on Me would not compile under
        ''' Option Strict.
        ''' </summary>
        Function GetElencoCataloghi(ByVal identity As String) As LorreNor.SIS.DescrittoreCatalogo()
            Dim inValue As LorreNor.SIS.GetElencoCataloghiRequest = New LorreNor.SIS.GetElencoCataloghiRequest()
            inValue.identity = identity
            Dim retVal As LorreNor.SIS.GetElencoCataloghiResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetElencoCataloghi(inValue)
            Return retVal.out
        End Function
        
        ''' <summary>
        ''' Sends the whole GetVersioneCatalogoRequest unchanged and returns the whole response
        ''' object. Callers that build the message themselves use this method, and the overload
        ''' below also ends up here through the interface cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetVersioneCatalogo(ByVal request As LorreNor.SIS.GetVersioneCatalogoRequest) As LorreNor.SIS.GetVersioneCatalogoResponse Implements LorreNor.SIS.SIS_WSDL.GetVersioneCatalogo
            Return MyBase.Channel.GetVersioneCatalogo(request)
        End Function
        
        ''' <summary>
        ''' Sends identity and catalogo, the same two inputs GetCatalogo takes, but returns only the
        ''' versioneCatalogo string instead of the catalogue content. Both arguments are copied as
        ''' given, including Nothing.
        ''' </summary>
        Public Function GetVersioneCatalogo(ByVal identity As String, ByVal catalogo As String) As String
            Dim inValue As LorreNor.SIS.GetVersioneCatalogoRequest = New LorreNor.SIS.GetVersioneCatalogoRequest()
            inValue.identity = identity
            inValue.catalogo = catalogo
            Dim retVal As LorreNor.SIS.GetVersioneCatalogoResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetVersioneCatalogo(inValue)
            Return retVal.versioneCatalogo
        End Function
        
        ''' <summary>
        ''' Request-object form for GetCatalogo; the response comes back whole, so any field other
        ''' than xmlString is reachable only through this method.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetCatalogo(ByVal request As LorreNor.SIS.GetCatalogoRequest) As LorreNor.SIS.GetCatalogoResponse Implements LorreNor.SIS.SIS_WSDL.GetCatalogo
            Return MyBase.Channel.GetCatalogo(request)
        End Function
        
        ''' <summary>
        ''' Returns the catalogue as the raw xmlString text of the response. Nothing here parses,
        ''' validates or caches it, so the caller must parse the XML and handle an empty or Nothing
        ''' result.
        ''' </summary>
        Public Function GetCatalogo(ByVal identity As String, ByVal catalogo As String) As String
            Dim inValue As LorreNor.SIS.GetCatalogoRequest = New LorreNor.SIS.GetCatalogoRequest()
            inValue.identity = identity
            inValue.catalogo = catalogo
            Dim retVal As LorreNor.SIS.GetCatalogoResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetCatalogo(inValue)
            Return retVal.xmlString
        End Function
        
        ''' <summary>
        ''' Forwards a prepared GetElencoRegistrazioniCronoRequest to the channel unchanged. The
        ''' overload below copies its five parameters into this message type before arriving here.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetElencoRegistrazioniCrono(ByVal request As LorreNor.SIS.GetElencoRegistrazioniCronoRequest) As LorreNor.SIS.GetElencoRegistrazioniCronoResponse Implements LorreNor.SIS.SIS_WSDL.GetElencoRegistrazioniCrono
            Return MyBase.Channel.GetElencoRegistrazioniCrono(request)
        End Function
        
        ''' <summary>
        ''' Copies all five arguments into the request without checks, so Nothing in any of them is
        ''' sent as Nothing. Each call makes exactly one service request and returns one
        ''' ElencoRegistrazioniCrono. startItemPosition is only passed along, so a caller that wants
        ''' items beyond the returned ones must call again with a different position.
        ''' </summary>
        Public Function GetElencoRegistrazioniCrono(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISRegistroCrono As String, ByVal filtroRegistrazioni As LorreNor.SIS.FiltroRegistrazioni, ByVal startItemPosition As LorreNor.SIS.LongNumber) As LorreNor.SIS.ElencoRegistrazioniCrono
            Dim inValue As LorreNor.SIS.GetElencoRegistrazioniCronoRequest = New LorreNor.SIS.GetElencoRegistrazioniCronoRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISRegistroCrono = idSISRegistroCrono
            inValue.filtroRegistrazioni = filtroRegistrazioni
            inValue.startItemPosition = startItemPosition
            Dim retVal As LorreNor.SIS.GetElencoRegistrazioniCronoResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetElencoRegistrazioniCrono(inValue)
            Return retVal.elencoRegistrazioni
        End Function
        
        ''' <summary>
        ''' Request-object form of the zipped listing; it uses its own message types, separate from
        ''' the non-zipped operation, even though the fields set below have the same names.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetElencoRegistrazioniCrono_zipped(ByVal request As LorreNor.SIS.GetElencoRegistrazioniCrono_zippedRequest) As LorreNor.SIS.GetElencoRegistrazioniCrono_zippedResponse Implements LorreNor.SIS.SIS_WSDL.GetElencoRegistrazioniCrono_zipped
            Return MyBase.Channel.GetElencoRegistrazioniCrono_zipped(request)
        End Function
        
        ''' <summary>
        ''' Takes exactly the same inputs as GetElencoRegistrazioniCrono but returns the
        ''' registrazioniCrono array of RegistrazioneCrono_zipped items. Nothing is unpacked here,
        ''' so the caller receives each item in the form the service sent it.
        ''' </summary>
        Public Function GetElencoRegistrazioniCrono_zipped(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISRegistroCrono As String, ByVal filtroRegistrazioni As LorreNor.SIS.FiltroRegistrazioni, ByVal startItemPosition As LorreNor.SIS.LongNumber) As LorreNor.SIS.RegistrazioneCrono_zipped()
            Dim inValue As LorreNor.SIS.GetElencoRegistrazioniCrono_zippedRequest = New LorreNor.SIS.GetElencoRegistrazioniCrono_zippedRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISRegistroCrono = idSISRegistroCrono
            inValue.filtroRegistrazioni = filtroRegistrazioni
            inValue.startItemPosition = startItemPosition
            Dim retVal As LorreNor.SIS.GetElencoRegistrazioniCrono_zippedResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetElencoRegistrazioniCrono_zipped(inValue)
            Return retVal.registrazioniCrono
        End Function
        
        ''' <summary>
        ''' Forwards a single-registration lookup message to the channel and returns the complete
        ''' GetRegistrazioneCronoResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRegistrazioneCrono(ByVal request As LorreNor.SIS.GetRegistrazioneCronoRequest) As LorreNor.SIS.GetRegistrazioneCronoResponse Implements LorreNor.SIS.SIS_WSDL.GetRegistrazioneCrono
            Return MyBase.Channel.GetRegistrazioneCrono(request)
        End Function
        
        ''' <summary>
        ''' Looks up one registration by idSISRegistrazioneCrono. Unlike the list calls, it sends no
        ''' filter and no position, only identity, parametriAggiuntivi and the id, and it returns
        ''' the registrazioneCrono field.
        ''' </summary>
        Public Function GetRegistrazioneCrono(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String) As LorreNor.SIS.RegistrazioneCrono
            Dim inValue As LorreNor.SIS.GetRegistrazioneCronoRequest = New LorreNor.SIS.GetRegistrazioneCronoRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISRegistrazioneCrono = idSISRegistrazioneCrono
            Dim retVal As LorreNor.SIS.GetRegistrazioneCronoResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetRegistrazioneCrono(inValue)
            Return retVal.registrazioneCrono
        End Function
        
        ''' <summary>
        ''' Contract member for creating a load entry; it hands the message to the channel
        ''' unchanged, so the UUID_Transazione inside it is whatever the caller set.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PutRegistrazioneCronoCarico(ByVal request As LorreNor.SIS.PutRegistrazioneCronoCaricoRequest) As LorreNor.SIS.PutRegistrazioneCronoCaricoResponse Implements LorreNor.SIS.SIS_WSDL.PutRegistrazioneCronoCarico
            Return MyBase.Channel.PutRegistrazioneCronoCarico(request)
        End Function
        
        ''' <summary>
        ''' Sends one RegistrazioneCrono_Base for the register idSISRegistroCrono together with a
        ''' caller-chosen UUID_Transazione, and returns the idSISRegistrazioneCrono string.
        ''' checkTransazioneRegistrazione also takes a UUID_Transazione and reads back
        ''' idSISRegistrazioneCrono, so keeping the UUID sent here gives the caller a value to pass
        ''' to that method later.
        ''' </summary>
        Public Function PutRegistrazioneCronoCarico(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISRegistroCrono As String, ByVal registrazione As LorreNor.SIS.RegistrazioneCrono_Base, ByVal UUID_Transazione As String) As String
            Dim inValue As LorreNor.SIS.PutRegistrazioneCronoCaricoRequest = New LorreNor.SIS.PutRegistrazioneCronoCaricoRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISRegistroCrono = idSISRegistroCrono
            inValue.registrazione = registrazione
            inValue.UUID_Transazione = UUID_Transazione
            Dim retVal As LorreNor.SIS.PutRegistrazioneCronoCaricoResponse = CType(Me,LorreNor.SIS.SIS_WSDL).PutRegistrazioneCronoCarico(inValue)
            Return retVal.idSISRegistrazioneCrono
        End Function
        
        ''' <summary>
        ''' Request-object form for the unload entry; a request built by hand must also fill
        ''' registrazioniCronoCarico, which the overload below sets from its fourth argument.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PutRegistrazioneCronoScarico(ByVal request As LorreNor.SIS.PutRegistrazioneCronoScaricoRequest) As LorreNor.SIS.PutRegistrazioneCronoScaricoResponse Implements LorreNor.SIS.SIS_WSDL.PutRegistrazioneCronoScarico
            Return MyBase.Channel.PutRegistrazioneCronoScarico(request)
        End Function
        
        ''' <summary>
        ''' Like PutRegistrazioneCronoCarico, but it also places the registrazioniCronoCarico array
        ''' in the request exactly as given, whether that is Nothing, empty or full. It returns the
        ''' idSISRegistrazioneCrono that the service assigns, and it uses the same UUID_Transazione
        ''' pattern.
        ''' </summary>
        Public Function PutRegistrazioneCronoScarico(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISRegistroCrono As String, ByVal registrazioniCronoCarico() As LorreNor.SIS.RegistrazioneCronoCarico, ByVal registrazione As LorreNor.SIS.RegistrazioneCrono_Base, ByVal UUID_Transazione As String) As String
            Dim inValue As LorreNor.SIS.PutRegistrazioneCronoScaricoRequest = New LorreNor.SIS.PutRegistrazioneCronoScaricoRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISRegistroCrono = idSISRegistroCrono
            inValue.registrazioniCronoCarico = registrazioniCronoCarico
            inValue.registrazione = registrazione
            inValue.UUID_Transazione = UUID_Transazione
            Dim retVal As LorreNor.SIS.PutRegistrazioneCronoScaricoResponse = CType(Me,LorreNor.SIS.SIS_WSDL).PutRegistrazioneCronoScarico(inValue)
            Return retVal.idSISRegistrazioneCrono
        End Function
        
        ''' <summary>
        ''' Forwards the update message for a load entry unchanged; the versione in the response is
        ''' available here as part of the whole response object.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateRegistrazioneCronoCarico(ByVal request As LorreNor.SIS.UpdateRegistrazioneCronoCaricoRequest) As LorreNor.SIS.UpdateRegistrazioneCronoCaricoResponse Implements LorreNor.SIS.SIS_WSDL.UpdateRegistrazioneCronoCarico
            Return MyBase.Channel.UpdateRegistrazioneCronoCarico(request)
        End Function
        
        ''' <summary>
        ''' Sends the edited registration, its id and versionToUpdate, and returns the versione
        ''' field. versionToUpdate has the same LongNumber type that GetVersioneRegistrazione
        ''' returns, so that result can be passed straight in, and the returned versione can be kept
        ''' for a later call.
        ''' </summary>
        Public Function UpdateRegistrazioneCronoCarico(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String, ByVal registrazione As LorreNor.SIS.RegistrazioneCrono_Base, ByVal versionToUpdate As LorreNor.SIS.LongNumber) As LorreNor.SIS.LongNumber
            Dim inValue As LorreNor.SIS.UpdateRegistrazioneCronoCaricoRequest = New LorreNor.SIS.UpdateRegistrazioneCronoCaricoRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISRegistrazioneCrono = idSISRegistrazioneCrono
            inValue.registrazione = registrazione
            inValue.versionToUpdate = versionToUpdate
            Dim retVal As LorreNor.SIS.UpdateRegistrazioneCronoCaricoResponse = CType(Me,LorreNor.SIS.SIS_WSDL).UpdateRegistrazioneCronoCarico(inValue)
            Return retVal.versione
        End Function
        
        ''' <summary>
        ''' Request-object form for updating an unload entry; it carries both versionToUpdate and
        ''' the registrazioniCronoCarico array that the overload below fills.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateRegistrazioneCronoScarico(ByVal request As LorreNor.SIS.UpdateRegistrazioneCronoScaricoRequest) As LorreNor.SIS.UpdateRegistrazioneCronoScaricoResponse Implements LorreNor.SIS.SIS_WSDL.UpdateRegistrazioneCronoScarico
            Return MyBase.Channel.UpdateRegistrazioneCronoScarico(request)
        End Function
        
        ''' <summary>
        ''' Combines the Scarico inputs (the array of RegistrazioneCronoCarico) with the update
        ''' inputs (idSISRegistrazioneCrono and versionToUpdate), sends them in one request, and
        ''' returns the versione LongNumber from the reply.
        ''' </summary>
        Public Function UpdateRegistrazioneCronoScarico(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String, ByVal registrazioniCronoCarico() As LorreNor.SIS.RegistrazioneCronoCarico, ByVal registrazione As LorreNor.SIS.RegistrazioneCrono_Base, ByVal versionToUpdate As LorreNor.SIS.LongNumber) As LorreNor.SIS.LongNumber
            Dim inValue As LorreNor.SIS.UpdateRegistrazioneCronoScaricoRequest = New LorreNor.SIS.UpdateRegistrazioneCronoScaricoRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISRegistrazioneCrono = idSISRegistrazioneCrono
            inValue.registrazioniCronoCarico = registrazioniCronoCarico
            inValue.registrazione = registrazione
            inValue.versionToUpdate = versionToUpdate
            Dim retVal As LorreNor.SIS.UpdateRegistrazioneCronoScaricoResponse = CType(Me,LorreNor.SIS.SIS_WSDL).UpdateRegistrazioneCronoScarico(inValue)
            Return retVal.versione
        End Function
        
        ''' <summary>
        ''' Forwards the company-version lookup message and returns the complete response to the
        ''' caller.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetVersioneAnagraficaAzienda(ByVal request As LorreNor.SIS.GetVersioneAnagraficaAziendaRequest) As LorreNor.SIS.GetVersioneAnagraficaAziendaResponse Implements LorreNor.SIS.SIS_WSDL.GetVersioneAnagraficaAzienda
            Return MyBase.Channel.GetVersioneAnagraficaAzienda(request)
        End Function
        
        ''' <summary>
        ''' Keyed by codiceFiscaleAzienda rather than by an idSIS value. It returns only
        ''' versioneAnagraficaAzienda, a LongNumber, without the company record, which GetAzienda
        ''' fetches with the same three inputs.
        ''' </summary>
        Public Function GetVersioneAnagraficaAzienda(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal codiceFiscaleAzienda As String) As LorreNor.SIS.LongNumber
            Dim inValue As LorreNor.SIS.GetVersioneAnagraficaAziendaRequest = New LorreNor.SIS.GetVersioneAnagraficaAziendaRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.codiceFiscaleAzienda = codiceFiscaleAzienda
            Dim retVal As LorreNor.SIS.GetVersioneAnagraficaAziendaResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetVersioneAnagraficaAzienda(inValue)
            Return retVal.versioneAnagraficaAzienda
        End Function
        
        ''' <summary>
        ''' Request-object form of the generic version lookup; a hand-built message must set both
        ''' idSIS and tipoAnagrafica.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetVersioneAnagrafica(ByVal request As LorreNor.SIS.GetVersioneAnagraficaRequest) As LorreNor.SIS.GetVersioneAnagraficaResponse Implements LorreNor.SIS.SIS_WSDL.GetVersioneAnagrafica
            Return MyBase.Channel.GetVersioneAnagrafica(request)
        End Function
        
        ''' <summary>
        ''' Sends idSIS together with tipoAnagrafica as a free string that nothing here checks, and
        ''' returns the versioneAnagrafica LongNumber. The meaning of tipoAnagrafica is decided by
        ''' the service, not by this class.
        ''' </summary>
        Public Function GetVersioneAnagrafica(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSIS As String, ByVal tipoAnagrafica As String) As LorreNor.SIS.LongNumber
            Dim inValue As LorreNor.SIS.GetVersioneAnagraficaRequest = New LorreNor.SIS.GetVersioneAnagraficaRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSIS = idSIS
            inValue.tipoAnagrafica = tipoAnagrafica
            Dim retVal As LorreNor.SIS.GetVersioneAnagraficaResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetVersioneAnagrafica(inValue)
            Return retVal.versioneAnagrafica
        End Function
        
        ''' <summary>
        ''' Forwards the company lookup message unchanged and returns the complete response.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetAzienda(ByVal request As LorreNor.SIS.GetAziendaRequest) As LorreNor.SIS.GetAziendaResponse Implements LorreNor.SIS.SIS_WSDL.GetAzienda
            Return MyBase.Channel.GetAzienda(request)
        End Function
        
        ''' <summary>
        ''' Sends the same inputs as GetVersioneAnagraficaAzienda but returns the full Azienda
        ''' object from the azienda field instead of a version number.
        ''' </summary>
        Public Function GetAzienda(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal codiceFiscaleAzienda As String) As LorreNor.SIS.Azienda
            Dim inValue As LorreNor.SIS.GetAziendaRequest = New LorreNor.SIS.GetAziendaRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.codiceFiscaleAzienda = codiceFiscaleAzienda
            Dim retVal As LorreNor.SIS.GetAziendaResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetAzienda(inValue)
            Return retVal.azienda
        End Function
        
        ''' <summary>
        ''' Request-object form for reading a single site by id.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetSede(ByVal request As LorreNor.SIS.GetSedeRequest) As LorreNor.SIS.GetSedeResponse Implements LorreNor.SIS.SIS_WSDL.GetSede
            Return MyBase.Channel.GetSede(request)
        End Function
        
        ''' <summary>
        ''' Sends identity, parametriAggiuntivi and idSIS, and returns the sede field as a Sede. The
        ''' idSIS of a site is the value that the GetRegistroCronologico, GetSediAziendePartner,
        ''' GetVeicoli, GetTokens and RecuperaCategorieIscrizione wrappers send in their idSISSede
        ''' field.
        ''' </summary>
        Public Function GetSede(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSIS As String) As LorreNor.SIS.Sede
            Dim inValue As LorreNor.SIS.GetSedeRequest = New LorreNor.SIS.GetSedeRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSIS = idSIS
            Dim retVal As LorreNor.SIS.GetSedeResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetSede(inValue)
            Return retVal.sede
        End Function
        
        ''' <summary>
        ''' Forwards the register-list message unchanged to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRegistroCronologico(ByVal request As LorreNor.SIS.GetRegistroCronologicoRequest) As LorreNor.SIS.GetRegistroCronologicoResponse Implements LorreNor.SIS.SIS_WSDL.GetRegistroCronologico
            Return MyBase.Channel.GetRegistroCronologico(request)
        End Function
        
        ''' <summary>
        ''' Takes idSISSede and returns the registriCronologici array. The idSISRegistroCrono that
        ''' the registration list and Put wrappers need is a separate string argument that the
        ''' caller supplies.
        ''' </summary>
        Public Function GetRegistroCronologico(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISSede As String) As LorreNor.SIS.RegistroCronologico()
            Dim inValue As LorreNor.SIS.GetRegistroCronologicoRequest = New LorreNor.SIS.GetRegistroCronologicoRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISSede = idSISSede
            Dim retVal As LorreNor.SIS.GetRegistroCronologicoResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetRegistroCronologico(inValue)
            Return retVal.registriCronologici
        End Function
        
        ''' <summary>
        ''' Request-object form for the partner-sites list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetSediAziendePartner(ByVal request As LorreNor.SIS.GetSediAziendePartnerRequest) As LorreNor.SIS.GetSediAziendePartnerResponse Implements LorreNor.SIS.SIS_WSDL.GetSediAziendePartner
            Return MyBase.Channel.GetSediAziendePartner(request)
        End Function
        
        ''' <summary>
        ''' Returns the sediAziendePartner field as an array of Sede_summary, a summary type
        ''' separate from the Sede that GetSede returns. InsertSedePartner is the wrapper in this
        ''' class that adds to this set.
        ''' </summary>
        Public Function GetSediAziendePartner(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISSede As String) As LorreNor.SIS.Sede_summary()
            Dim inValue As LorreNor.SIS.GetSediAziendePartnerRequest = New LorreNor.SIS.GetSediAziendePartnerRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISSede = idSISSede
            Dim retVal As LorreNor.SIS.GetSediAziendePartnerResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetSediAziendePartner(inValue)
            Return retVal.sediAziendePartner
        End Function
        
        ''' <summary>
        ''' Forwards the vehicle-list message unchanged and returns the whole response.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetVeicoli(ByVal request As LorreNor.SIS.GetVeicoliRequest) As LorreNor.SIS.GetVeicoliResponse Implements LorreNor.SIS.SIS_WSDL.GetVeicoli
            Return MyBase.Channel.GetVeicoli(request)
        End Function
        
        ''' <summary>
        ''' Sends idSISSede and returns the veicoli array. Nothing here filters the array or checks
        ''' whether it is empty.
        ''' </summary>
        Public Function GetVeicoli(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISSede As String) As LorreNor.SIS.Veicolo()
            Dim inValue As LorreNor.SIS.GetVeicoliRequest = New LorreNor.SIS.GetVeicoliRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISSede = idSISSede
            Dim retVal As LorreNor.SIS.GetVeicoliResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetVeicoli(inValue)
            Return retVal.veicoli
        End Function
        
        ''' <summary>
        ''' Request-object form for the token list of a site.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetTokens(ByVal request As LorreNor.SIS.GetTokensRequest) As LorreNor.SIS.GetTokensResponse Implements LorreNor.SIS.SIS_WSDL.GetTokens
            Return MyBase.Channel.GetTokens(request)
        End Function
        
        ''' <summary>
        ''' Same input shape as GetVeicoli, identity, parametriAggiuntivi and idSISSede, but it
        ''' returns the tokens array of Token items.
        ''' </summary>
        Public Function GetTokens(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISSede As String) As LorreNor.SIS.Token()
            Dim inValue As LorreNor.SIS.GetTokensRequest = New LorreNor.SIS.GetTokensRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISSede = idSISSede
            Dim retVal As LorreNor.SIS.GetTokensResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetTokens(inValue)
            Return retVal.tokens
        End Function
        
        ''' <summary>
        ''' Forwards a prepared movement-list message, including any filter and start position the
        ''' caller set.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetElencoMovimentazioni(ByVal request As LorreNor.SIS.GetElencoMovimentazioniRequest) As LorreNor.SIS.GetElencoMovimentazioniResponse Implements LorreNor.SIS.SIS_WSDL.GetElencoMovimentazioni
            Return MyBase.Channel.GetElencoMovimentazioni(request)
        End Function
        
        ''' <summary>
        ''' Pages through movements the same way the registration list does. filtroMovimentazioni
        ''' and startItemPosition are passed unchanged, and each call returns one
        ''' ElencoMovimentazioni from a single request, so later items need another call with a new
        ''' position.
        ''' </summary>
        Public Function GetElencoMovimentazioni(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal filtroMovimentazioni As LorreNor.SIS.FiltroMovimentazioni, ByVal startItemPosition As LorreNor.SIS.LongNumber) As LorreNor.SIS.ElencoMovimentazioni
            Dim inValue As LorreNor.SIS.GetElencoMovimentazioniRequest = New LorreNor.SIS.GetElencoMovimentazioniRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.filtroMovimentazioni = filtroMovimentazioni
            inValue.startItemPosition = startItemPosition
            Dim retVal As LorreNor.SIS.GetElencoMovimentazioniResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetElencoMovimentazioni(inValue)
            Return retVal.elencoMovimentazioni
        End Function
        
        ''' <summary>
        ''' Request-object form for a single movement lookup by idSISMovimentazione.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetMovimentazioneRifiuto(ByVal request As LorreNor.SIS.GetMovimentazioneRifiutoRequest) As LorreNor.SIS.GetMovimentazioneRifiutoResponse Implements LorreNor.SIS.SIS_WSDL.GetMovimentazioneRifiuto
            Return MyBase.Channel.GetMovimentazioneRifiuto(request)
        End Function
        
        ''' <summary>
        ''' Returns the movimentazione field as a Movimentazione. GetMovimentazioneByIdScheda
        ''' returns the same type but takes a card id instead of a movement id.
        ''' </summary>
        Public Function GetMovimentazioneRifiuto(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISMovimentazione As String) As LorreNor.SIS.Movimentazione
            Dim inValue As LorreNor.SIS.GetMovimentazioneRifiutoRequest = New LorreNor.SIS.GetMovimentazioneRifiutoRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISMovimentazione = idSISMovimentazione
            Dim retVal As LorreNor.SIS.GetMovimentazioneRifiutoResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetMovimentazioneRifiuto(inValue)
            Return retVal.movimentazione
        End Function
        
        ''' <summary>
        ''' Forwards the movement-version lookup message unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetVersioneMovimentazione(ByVal request As LorreNor.SIS.GetVersioneMovimentazioneRequest) As LorreNor.SIS.GetVersioneMovimentazioneResponse Implements LorreNor.SIS.SIS_WSDL.GetVersioneMovimentazione
            Return MyBase.Channel.GetVersioneMovimentazione(request)
        End Function
        
        ''' <summary>
        ''' Returns only the versione LongNumber of the movement idSISMovimentazione, without the
        ''' movement itself.
        ''' </summary>
        Public Function GetVersioneMovimentazione(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISMovimentazione As String) As LorreNor.SIS.LongNumber
            Dim inValue As LorreNor.SIS.GetVersioneMovimentazioneRequest = New LorreNor.SIS.GetVersioneMovimentazioneRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISMovimentazione = idSISMovimentazione
            Dim retVal As LorreNor.SIS.GetVersioneMovimentazioneResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetVersioneMovimentazione(inValue)
            Return retVal.versione
        End Function
        
        ''' <summary>
        ''' Request-object form listing the cards of one movement.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetElencoSchedeSISTRI(ByVal request As LorreNor.SIS.GetElencoSchedeSISTRIRequest) As LorreNor.SIS.GetElencoSchedeSISTRIResponse Implements LorreNor.SIS.SIS_WSDL.GetElencoSchedeSISTRI
            Return MyBase.Channel.GetElencoSchedeSISTRI(request)
        End Function
        
        ''' <summary>
        ''' Sends idSISMovimentazione and returns schedeSISTRI as SchedaSISTRI_summary items. The
        ''' zipped variant below takes the same inputs and reads a field with the same name, but of
        ''' a different element type.
        ''' </summary>
        Public Function GetElencoSchedeSISTRI(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISMovimentazione As String) As LorreNor.SIS.SchedaSISTRI_summary()
            Dim inValue As LorreNor.SIS.GetElencoSchedeSISTRIRequest = New LorreNor.SIS.GetElencoSchedeSISTRIRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISMovimentazione = idSISMovimentazione
            Dim retVal As LorreNor.SIS.GetElencoSchedeSISTRIResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetElencoSchedeSISTRI(inValue)
            Return retVal.schedeSISTRI
        End Function
        
        ''' <summary>
        ''' Request-object form of the zipped card list; it has its own message types, separate from
        ''' the non-zipped list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetElencoSchedeSISTRI_zipped(ByVal request As LorreNor.SIS.GetElencoSchedeSISTRI_zippedRequest) As LorreNor.SIS.GetElencoSchedeSISTRI_zippedResponse Implements LorreNor.SIS.SIS_WSDL.GetElencoSchedeSISTRI_zipped
            Return MyBase.Channel.GetElencoSchedeSISTRI_zipped(request)
        End Function
        
        ''' <summary>
        ''' Returns schedeSISTRI as SchedaSISTRI_zipped items. No decompression happens here, so the
        ''' caller receives each item in the form the service sent it.
        ''' </summary>
        Public Function GetElencoSchedeSISTRI_zipped(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISMovimentazione As String) As LorreNor.SIS.SchedaSISTRI_zipped()
            Dim inValue As LorreNor.SIS.GetElencoSchedeSISTRI_zippedRequest = New LorreNor.SIS.GetElencoSchedeSISTRI_zippedRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISMovimentazione = idSISMovimentazione
            Dim retVal As LorreNor.SIS.GetElencoSchedeSISTRI_zippedResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetElencoSchedeSISTRI_zipped(inValue)
            Return retVal.schedeSISTRI
        End Function
        
        ''' <summary>
        ''' Forwards the single-card lookup message unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetSchedaSISTRI(ByVal request As LorreNor.SIS.GetSchedaSISTRIRequest) As LorreNor.SIS.GetSchedaSISTRIResponse Implements LorreNor.SIS.SIS_WSDL.GetSchedaSISTRI
            Return MyBase.Channel.GetSchedaSISTRI(request)
        End Function
        
        ''' <summary>
        ''' Looks up one card by idSISScheda and returns the schedaSISTRI field as a SchedaSISTRI
        ''' object.
        ''' </summary>
        Public Function GetSchedaSISTRI(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISScheda As String) As LorreNor.SIS.SchedaSISTRI
            Dim inValue As LorreNor.SIS.GetSchedaSISTRIRequest = New LorreNor.SIS.GetSchedaSISTRIRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISScheda = idSISScheda
            Dim retVal As LorreNor.SIS.GetSchedaSISTRIResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetSchedaSISTRI(inValue)
            Return retVal.schedaSISTRI
        End Function
        
        ''' <summary>
        ''' Request-object form for creating a card with its transport legs; a hand-built message
        ''' must include tratteTrasporto.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PutSchedaSISTRI_Produttore(ByVal request As LorreNor.SIS.PutSchedaSISTRI_ProduttoreRequest) As LorreNor.SIS.PutSchedaSISTRI_ProduttoreResponse Implements LorreNor.SIS.SIS_WSDL.PutSchedaSISTRI_Produttore
            Return MyBase.Channel.PutSchedaSISTRI_Produttore(request)
        End Function
        
        ''' <summary>
        ''' Sends the tratteTrasporto array as given, along with the card body and UUID_Transazione,
        ''' and returns the new idSISScheda. No movement id is sent, which differs from the _BIANCA
        ''' and Trasportatore_Destinatario forms, both of which take idSISMovimentazione.
        ''' </summary>
        Public Function PutSchedaSISTRI_Produttore(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal tratteTrasporto() As LorreNor.SIS.Tratta_Base, ByVal scheda As LorreNor.SIS.SchedaSISTRI_Base, ByVal UUID_Transazione As String) As String
            Dim inValue As LorreNor.SIS.PutSchedaSISTRI_ProduttoreRequest = New LorreNor.SIS.PutSchedaSISTRI_ProduttoreRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.tratteTrasporto = tratteTrasporto
            inValue.scheda = scheda
            inValue.UUID_Transazione = UUID_Transazione
            Dim retVal As LorreNor.SIS.PutSchedaSISTRI_ProduttoreResponse = CType(Me,LorreNor.SIS.SIS_WSDL).PutSchedaSISTRI_Produttore(inValue)
            Return retVal.idSISScheda
        End Function
        
        ''' <summary>
        ''' Forwards the card-creation message for an existing movement leg unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PutSchedaSISTRI_Trasportatore_Destinatario(ByVal request As LorreNor.SIS.PutSchedaSISTRI_Trasportatore_DestinatarioRequest) As LorreNor.SIS.PutSchedaSISTRI_Trasportatore_DestinatarioResponse Implements LorreNor.SIS.SIS_WSDL.PutSchedaSISTRI_Trasportatore_Destinatario
            Return MyBase.Channel.PutSchedaSISTRI_Trasportatore_Destinatario(request)
        End Function
        
        ''' <summary>
        ''' Attaches a card to an existing movement: it sends idSISMovimentazione and the
        ''' progressivoTratta LongNumber instead of a tratteTrasporto array, and returns
        ''' idSISScheda. checkTransazioneScheda takes a UUID_Transazione and reads back the same
        ''' idSISScheda field.
        ''' </summary>
        Public Function PutSchedaSISTRI_Trasportatore_Destinatario(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISMovimentazione As String, ByVal progressivoTratta As LorreNor.SIS.LongNumber, ByVal scheda As LorreNor.SIS.SchedaSISTRI_Base, ByVal UUID_Transazione As String) As String
            Dim inValue As LorreNor.SIS.PutSchedaSISTRI_Trasportatore_DestinatarioRequest = New LorreNor.SIS.PutSchedaSISTRI_Trasportatore_DestinatarioRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISMovimentazione = idSISMovimentazione
            inValue.progressivoTratta = progressivoTratta
            inValue.scheda = scheda
            inValue.UUID_Transazione = UUID_Transazione
            Dim retVal As LorreNor.SIS.PutSchedaSISTRI_Trasportatore_DestinatarioResponse = CType(Me,LorreNor.SIS.SIS_WSDL).PutSchedaSISTRI_Trasportatore_Destinatario(inValue)
            Return retVal.idSISScheda
        End Function
        
        ''' <summary>
        ''' Request-object form for updating an unsigned card by version.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateSchedaSISTRI(ByVal request As LorreNor.SIS.UpdateSchedaSISTRIRequest) As LorreNor.SIS.UpdateSchedaSISTRIResponse Implements LorreNor.SIS.SIS_WSDL.UpdateSchedaSISTRI
            Return MyBase.Channel.UpdateSchedaSISTRI(request)
        End Function
        
        ''' <summary>
        ''' Sends the new card body, its id and versionToUpdate, and returns the resulting versione.
        ''' GetVersioneScheda returns a LongNumber of the same type, which can serve as
        ''' versionToUpdate.
        ''' </summary>
        Public Function UpdateSchedaSISTRI(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISScheda As String, ByVal scheda As LorreNor.SIS.SchedaSISTRI_Base, ByVal versionToUpdate As LorreNor.SIS.LongNumber) As LorreNor.SIS.LongNumber
            Dim inValue As LorreNor.SIS.UpdateSchedaSISTRIRequest = New LorreNor.SIS.UpdateSchedaSISTRIRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISScheda = idSISScheda
            inValue.scheda = scheda
            inValue.versionToUpdate = versionToUpdate
            Dim retVal As LorreNor.SIS.UpdateSchedaSISTRIResponse = CType(Me,LorreNor.SIS.SIS_WSDL).UpdateSchedaSISTRI(inValue)
            Return retVal.versione
        End Function
        
        ''' <summary>
        ''' Implements the contract member under a prefixed name, as the catalogue-list method does,
        ''' so on a SIS_WSDLClient variable the name GetVersioneSIS resolves only to the String
        ''' overload below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SIS_SIS_WSDL_GetVersioneSIS(ByVal request As LorreNor.SIS.GetVersioneSISRequest) As LorreNor.SIS.GetVersioneSISResponse Implements LorreNor.SIS.SIS_WSDL.GetVersioneSIS
            Return MyBase.Channel.GetVersioneSIS(request)
        End Function
        
        ''' <summary>
        ''' Sends only identity and returns the out string of the response. The interface cast is
        ''' needed because Me has no GetVersioneSIS that accepts the request type.
        ''' </summary>
        Function GetVersioneSIS(ByVal identity As String) As String
            Dim inValue As LorreNor.SIS.GetVersioneSISRequest = New LorreNor.SIS.GetVersioneSISRequest()
            inValue.identity = identity
            Dim retVal As LorreNor.SIS.GetVersioneSISResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetVersioneSIS(inValue)
            Return retVal.out
        End Function
        
        ''' <summary>
        ''' Contract member for card deletion under a prefixed name; its message type ends in 1 and
        ''' wraps the caller's DeleteSchedaSISTRIRequest.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SIS_SIS_WSDL_DeleteSchedaSISTRI(ByVal request As LorreNor.SIS.DeleteSchedaSISTRIRequest1) As LorreNor.SIS.DeleteSchedaSISTRIResponse Implements LorreNor.SIS.SIS_WSDL.DeleteSchedaSISTRI
            Return MyBase.Channel.DeleteSchedaSISTRI(request)
        End Function
        
        ''' <summary>
        ''' Takes a DeleteSchedaSISTRIRequest object that the caller has already filled, instead of
        ''' separate parameters, so identity and ids must be set on that object. It nests the object
        ''' in the outer DeleteSchedaSISTRIRequest1 message and returns the
        ''' DeleteSchedaSISTRIResponse1 string.
        ''' </summary>
        Function DeleteSchedaSISTRI(ByVal DeleteSchedaSISTRIRequest As LorreNor.SIS.DeleteSchedaSISTRIRequest) As String
            Dim inValue As LorreNor.SIS.DeleteSchedaSISTRIRequest1 = New LorreNor.SIS.DeleteSchedaSISTRIRequest1()
            inValue.DeleteSchedaSISTRIRequest = DeleteSchedaSISTRIRequest
            Dim retVal As LorreNor.SIS.DeleteSchedaSISTRIResponse = CType(Me,LorreNor.SIS.SIS_WSDL).DeleteSchedaSISTRI(inValue)
            Return retVal.DeleteSchedaSISTRIResponse1
        End Function
        
        ''' <summary>
        ''' Prefixed contract member for deleting a registration; it has the same nesting pattern as
        ''' card deletion.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SIS_SIS_WSDL_DeleteRegistrazioneCrono(ByVal request As LorreNor.SIS.DeleteRegistrazioneCronoRequest1) As LorreNor.SIS.DeleteRegistrazioneCronoResponse Implements LorreNor.SIS.SIS_WSDL.DeleteRegistrazioneCrono
            Return MyBase.Channel.DeleteRegistrazioneCrono(request)
        End Function
        
        ''' <summary>
        ''' Wraps the caller's DeleteRegistrazioneCronoRequest in DeleteRegistrazioneCronoRequest1
        ''' without reading or checking its contents, and returns the
        ''' DeleteRegistrazioneCronoResponse1 string as received.
        ''' </summary>
        Function DeleteRegistrazioneCrono(ByVal DeleteRegistrazioneCronoRequest As LorreNor.SIS.DeleteRegistrazioneCronoRequest) As String
            Dim inValue As LorreNor.SIS.DeleteRegistrazioneCronoRequest1 = New LorreNor.SIS.DeleteRegistrazioneCronoRequest1()
            inValue.DeleteRegistrazioneCronoRequest = DeleteRegistrazioneCronoRequest
            Dim retVal As LorreNor.SIS.DeleteRegistrazioneCronoResponse = CType(Me,LorreNor.SIS.SIS_WSDL).DeleteRegistrazioneCrono(inValue)
            Return retVal.DeleteRegistrazioneCronoResponse1
        End Function
        
        ''' <summary>
        ''' Request-object form; its response holds both the documents and the echoed card id, which
        ''' the overload below splits into a ByRef value and a return value.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetDocsScheda(ByVal request As LorreNor.SIS.GetDocsSchedaRequest) As LorreNor.SIS.GetDocsSchedaResponse Implements LorreNor.SIS.SIS_WSDL.GetDocsScheda
            Return MyBase.Channel.GetDocsScheda(request)
        End Function
        
        ''' <summary>
        ''' Produces two results: the documentData array goes out through the ByRef parameter, and
        ''' the function returns echo_idSISScheda. VB does not force callers to initialise
        ''' documentData, and any array they pass is replaced by the response array, even when that
        ''' is Nothing.
        ''' </summary>
        Public Function GetDocsScheda(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISScheda As String, <System.Runtime.InteropServices.OutAttribute()> ByRef documentData() As LorreNor.SIS.DocumentData) As String
            Dim inValue As LorreNor.SIS.GetDocsSchedaRequest = New LorreNor.SIS.GetDocsSchedaRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISScheda = idSISScheda
            Dim retVal As LorreNor.SIS.GetDocsSchedaResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetDocsScheda(inValue)
            documentData = retVal.documentData
            Return retVal.echo_idSISScheda
        End Function
        
        ''' <summary>
        ''' Forwards the registration-documents message unchanged and returns the complete response.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetDocsRegistrazione(ByVal request As LorreNor.SIS.GetDocsRegistrazioneRequest) As LorreNor.SIS.GetDocsRegistrazioneResponse Implements LorreNor.SIS.SIS_WSDL.GetDocsRegistrazione
            Return MyBase.Channel.GetDocsRegistrazione(request)
        End Function
        
        ''' <summary>
        ''' Same split as GetDocsScheda, but keyed by idSISRegistrazioneCrono: documentData is
        ''' returned through the ByRef parameter and the function result is
        ''' echo_idSISRegistrazioneCrono.
        ''' </summary>
        Public Function GetDocsRegistrazione(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String, <System.Runtime.InteropServices.OutAttribute()> ByRef documentData() As LorreNor.SIS.DocumentData) As String
            Dim inValue As LorreNor.SIS.GetDocsRegistrazioneRequest = New LorreNor.SIS.GetDocsRegistrazioneRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISRegistrazioneCrono = idSISRegistrazioneCrono
            Dim retVal As LorreNor.SIS.GetDocsRegistrazioneResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetDocsRegistrazione(inValue)
            documentData = retVal.documentData
            Return retVal.echo_idSISRegistrazioneCrono
        End Function
        
        ''' <summary>
        ''' Prefixed contract member that sends the association message, whose outer type ends in 1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SIS_SIS_WSDL_AssociaRegistrazioneScheda(ByVal request As LorreNor.SIS.AssociaRegistrazioneSchedaRequest1) As LorreNor.SIS.AssociaRegistrazioneSchedaResponse Implements LorreNor.SIS.SIS_WSDL.AssociaRegistrazioneScheda
            Return MyBase.Channel.AssociaRegistrazioneScheda(request)
        End Function
        
        ''' <summary>
        ''' Takes a filled AssociaRegistrazioneSchedaRequest, wraps it in the outer message, and
        ''' returns the AssociaRegistrazioneSchedaResponse1 string.
        ''' RimuoviAssociazioneRegistrazioneScheda uses the same wrapping.
        ''' </summary>
        Function AssociaRegistrazioneScheda(ByVal AssociaRegistrazioneSchedaRequest As LorreNor.SIS.AssociaRegistrazioneSchedaRequest) As String
            Dim inValue As LorreNor.SIS.AssociaRegistrazioneSchedaRequest1 = New LorreNor.SIS.AssociaRegistrazioneSchedaRequest1()
            inValue.AssociaRegistrazioneSchedaRequest = AssociaRegistrazioneSchedaRequest
            Dim retVal As LorreNor.SIS.AssociaRegistrazioneSchedaResponse = CType(Me,LorreNor.SIS.SIS_WSDL).AssociaRegistrazioneScheda(inValue)
            Return retVal.AssociaRegistrazioneSchedaResponse1
        End Function
        
        ''' <summary>
        ''' Forwards the card-version lookup message unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetVersioneScheda(ByVal request As LorreNor.SIS.GetVersioneSchedaRequest) As LorreNor.SIS.GetVersioneSchedaResponse Implements LorreNor.SIS.SIS_WSDL.GetVersioneScheda
            Return MyBase.Channel.GetVersioneScheda(request)
        End Function
        
        ''' <summary>
        ''' Returns only the versione LongNumber for idSISScheda, the type UpdateSchedaSISTRI
        ''' accepts as versionToUpdate.
        ''' </summary>
        Public Function GetVersioneScheda(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISScheda As String) As LorreNor.SIS.LongNumber
            Dim inValue As LorreNor.SIS.GetVersioneSchedaRequest = New LorreNor.SIS.GetVersioneSchedaRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISScheda = idSISScheda
            Dim retVal As LorreNor.SIS.GetVersioneSchedaResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetVersioneScheda(inValue)
            Return retVal.versione
        End Function
        
        ''' <summary>
        ''' Request-object form for looking up a registration's version.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetVersioneRegistrazione(ByVal request As LorreNor.SIS.GetVersioneRegistrazioneRequest) As LorreNor.SIS.GetVersioneRegistrazioneResponse Implements LorreNor.SIS.SIS_WSDL.GetVersioneRegistrazione
            Return MyBase.Channel.GetVersioneRegistrazione(request)
        End Function
        
        ''' <summary>
        ''' Returns the versione LongNumber for idSISRegistrazioneCrono. Its type matches the
        ''' versionToUpdate parameter of both UpdateRegistrazioneCrono wrappers.
        ''' </summary>
        Public Function GetVersioneRegistrazione(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String) As LorreNor.SIS.LongNumber
            Dim inValue As LorreNor.SIS.GetVersioneRegistrazioneRequest = New LorreNor.SIS.GetVersioneRegistrazioneRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISRegistrazioneCrono = idSISRegistrazioneCrono
            Dim retVal As LorreNor.SIS.GetVersioneRegistrazioneResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetVersioneRegistrazione(inValue)
            Return retVal.versione
        End Function
        
        ''' <summary>
        ''' Prefixed contract member for removing an association; the outer message type ends in 1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SIS_SIS_WSDL_RimuoviAssociazioneRegistrazioneScheda(ByVal request As LorreNor.SIS.RimuoviAssociazioneRegistrazioneSchedaRequest1) As LorreNor.SIS.RimuoviAssociazioneRegistrazioneSchedaResponse Implements LorreNor.SIS.SIS_WSDL.RimuoviAssociazioneRegistrazioneScheda
            Return MyBase.Channel.RimuoviAssociazioneRegistrazioneScheda(request)
        End Function
        
        ''' <summary>
        ''' Mirror of AssociaRegistrazioneScheda: it nests the caller's filled
        ''' RimuoviAssociazioneRegistrazioneSchedaRequest in the outer message and returns the
        ''' RimuoviAssociazioneRegistrazioneSchedaResponse1 string.
        ''' </summary>
        Function RimuoviAssociazioneRegistrazioneScheda(ByVal RimuoviAssociazioneRegistrazioneSchedaRequest As LorreNor.SIS.RimuoviAssociazioneRegistrazioneSchedaRequest) As String
            Dim inValue As LorreNor.SIS.RimuoviAssociazioneRegistrazioneSchedaRequest1 = New LorreNor.SIS.RimuoviAssociazioneRegistrazioneSchedaRequest1()
            inValue.RimuoviAssociazioneRegistrazioneSchedaRequest = RimuoviAssociazioneRegistrazioneSchedaRequest
            Dim retVal As LorreNor.SIS.RimuoviAssociazioneRegistrazioneSchedaResponse = CType(Me,LorreNor.SIS.SIS_WSDL).RimuoviAssociazioneRegistrazioneScheda(inValue)
            Return retVal.RimuoviAssociazioneRegistrazioneSchedaResponse1
        End Function
        
        ''' <summary>
        ''' Forwards the movement-by-card lookup message unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetMovimentazioneByIdScheda(ByVal request As LorreNor.SIS.GetMovimentazioneByIdSchedaRequest) As LorreNor.SIS.GetMovimentazioneByIdSchedaResponse Implements LorreNor.SIS.SIS_WSDL.GetMovimentazioneByIdScheda
            Return MyBase.Channel.GetMovimentazioneByIdScheda(request)
        End Function
        
        ''' <summary>
        ''' Finds a movement from a card id rather than a movement id, and returns the
        ''' movimentazione field as the same Movimentazione type that GetMovimentazioneRifiuto
        ''' produces.
        ''' </summary>
        Public Function GetMovimentazioneByIdScheda(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISScheda As String) As LorreNor.SIS.Movimentazione
            Dim inValue As LorreNor.SIS.GetMovimentazioneByIdSchedaRequest = New LorreNor.SIS.GetMovimentazioneByIdSchedaRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISScheda = idSISScheda
            Dim retVal As LorreNor.SIS.GetMovimentazioneByIdSchedaResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetMovimentazioneByIdScheda(inValue)
            Return retVal.movimentazione
        End Function
        
        ''' <summary>
        ''' Request-object form; the response holds both documentDataPerFirma and echo_idSISScheda,
        ''' which the overload below separates.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetSchedaPerFirma(ByVal request As LorreNor.SIS.GetSchedaPerFirmaRequest) As LorreNor.SIS.GetSchedaPerFirmaResponse Implements LorreNor.SIS.SIS_WSDL.GetSchedaPerFirma
            Return MyBase.Channel.GetSchedaPerFirma(request)
        End Function
        
        ''' <summary>
        ''' Sends idSISScheda and returns echo_idSISScheda, while the DocumentDataPerFirma object
        ''' comes back through the ByRef parameter, overwriting whatever the caller passed in.
        ''' FirmaScheda is the wrapper that later takes the hashes and certificate for the same
        ''' idSISScheda.
        ''' </summary>
        Public Function GetSchedaPerFirma(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISScheda As String, <System.Runtime.InteropServices.OutAttribute()> ByRef documentDataPerFirma As LorreNor.SIS.DocumentDataPerFirma) As String
            Dim inValue As LorreNor.SIS.GetSchedaPerFirmaRequest = New LorreNor.SIS.GetSchedaPerFirmaRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISScheda = idSISScheda
            Dim retVal As LorreNor.SIS.GetSchedaPerFirmaResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetSchedaPerFirma(inValue)
            documentDataPerFirma = retVal.documentDataPerFirma
            Return retVal.echo_idSISScheda
        End Function
        
        ''' <summary>
        ''' Forwards the registration-for-signature message unchanged and returns the complete
        ''' response.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRegistrazionePerFirma(ByVal request As LorreNor.SIS.GetRegistrazionePerFirmaRequest) As LorreNor.SIS.GetRegistrazionePerFirmaResponse Implements LorreNor.SIS.SIS_WSDL.GetRegistrazionePerFirma
            Return MyBase.Channel.GetRegistrazionePerFirma(request)
        End Function
        
        ''' <summary>
        ''' Registration counterpart of GetSchedaPerFirma: documentDataPerFirma comes back through
        ''' the ByRef parameter, and the function result is echo_idSISRegistrazione. That field name
        ''' differs from the echo_idSISRegistrazioneCrono used by GetDocsRegistrazione.
        ''' </summary>
        Public Function GetRegistrazionePerFirma(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String, <System.Runtime.InteropServices.OutAttribute()> ByRef documentDataPerFirma As LorreNor.SIS.DocumentDataPerFirma) As String
            Dim inValue As LorreNor.SIS.GetRegistrazionePerFirmaRequest = New LorreNor.SIS.GetRegistrazionePerFirmaRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISRegistrazioneCrono = idSISRegistrazioneCrono
            Dim retVal As LorreNor.SIS.GetRegistrazionePerFirmaResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetRegistrazionePerFirma(inValue)
            documentDataPerFirma = retVal.documentDataPerFirma
            Return retVal.echo_idSISRegistrazione
        End Function
        
        ''' <summary>
        ''' Request-object form for submitting a card signature; all hash and certificate fields
        ''' must be set on the message by hand.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function FirmaScheda(ByVal request As LorreNor.SIS.FirmaSchedaRequest) As LorreNor.SIS.FirmaSchedaResponse Implements LorreNor.SIS.SIS_WSDL.FirmaScheda
            Return MyBase.Channel.FirmaScheda(request)
        End Function
        
        ''' <summary>
        ''' Sends the two hash strings, the hashesAllegati array, the certificate string and the
        ''' istanteTemporaleGenerazioneDoc LongNumber exactly as given, and returns the resulting
        ''' versione. This class does no hashing, signing or certificate handling, so the caller
        ''' must compute and format every value before the call.
        ''' </summary>
        Public Function FirmaScheda(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISScheda As String, ByVal hashScheda As String, ByVal hashScheda_FIRMATAdaIdentity As String, ByVal hashesAllegati() As LorreNor.SIS.HashesPerFirma, ByVal certificatoX509_identity As String, ByVal istanteTemporaleGenerazioneDoc As LorreNor.SIS.LongNumber) As LorreNor.SIS.LongNumber
            Dim inValue As LorreNor.SIS.FirmaSchedaRequest = New LorreNor.SIS.FirmaSchedaRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISScheda = idSISScheda
            inValue.hashScheda = hashScheda
            inValue.hashScheda_FIRMATAdaIdentity = hashScheda_FIRMATAdaIdentity
            inValue.hashesAllegati = hashesAllegati
            inValue.certificatoX509_identity = certificatoX509_identity
            inValue.istanteTemporaleGenerazioneDoc = istanteTemporaleGenerazioneDoc
            Dim retVal As LorreNor.SIS.FirmaSchedaResponse = CType(Me,LorreNor.SIS.SIS_WSDL).FirmaScheda(inValue)
            Return retVal.versione
        End Function
        
        ''' <summary>
        ''' Forwards the registration-signature message unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function FirmaRegistrazione(ByVal request As LorreNor.SIS.FirmaRegistrazioneRequest) As LorreNor.SIS.FirmaRegistrazioneResponse Implements LorreNor.SIS.SIS_WSDL.FirmaRegistrazione
            Return MyBase.Channel.FirmaRegistrazione(request)
        End Function
        
        ''' <summary>
        ''' Same pattern as FirmaScheda without an attachments array: it sends hashRegistrazione,
        ''' the signed hash, the certificate and the timestamp as given, and returns versione.
        ''' </summary>
        Public Function FirmaRegistrazione(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String, ByVal hashRegistrazione As String, ByVal hashRegistrazione_FIRMATAdaIdentity As String, ByVal certificatoX509_identity As String, ByVal istanteTemporaleGenerazioneDoc As LorreNor.SIS.LongNumber) As LorreNor.SIS.LongNumber
            Dim inValue As LorreNor.SIS.FirmaRegistrazioneRequest = New LorreNor.SIS.FirmaRegistrazioneRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISRegistrazioneCrono = idSISRegistrazioneCrono
            inValue.hashRegistrazione = hashRegistrazione
            inValue.hashRegistrazione_FIRMATAdaIdentity = hashRegistrazione_FIRMATAdaIdentity
            inValue.certificatoX509_identity = certificatoX509_identity
            inValue.istanteTemporaleGenerazioneDoc = istanteTemporaleGenerazioneDoc
            Dim retVal As LorreNor.SIS.FirmaRegistrazioneResponse = CType(Me,LorreNor.SIS.SIS_WSDL).FirmaRegistrazione(inValue)
            Return retVal.versione
        End Function
        
        ''' <summary>
        ''' Request-object form for uploading a card attachment; every optional field left unset in
        ''' a hand-built message is sent with its default value.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UploadAllegatoScheda(ByVal request As LorreNor.SIS.UploadAllegatoSchedaRequest) As LorreNor.SIS.UploadAllegatoSchedaResponse Implements LorreNor.SIS.SIS_WSDL.UploadAllegatoScheda
            Return MyBase.Channel.UploadAllegatoScheda(request)
        End Function
        
        ''' <summary>
        ''' allegato travels as a String, so binary content has to be encoded as text by the caller
        ''' before the call. dataCertificato is Nullable(Of Date), so Nothing is a valid value. The
        ''' remaining strings are copied unchecked, and the call returns idSISDocumento, the id that
        ''' a DeleteAllegatoSchedaRequest built by the caller would refer to.
        ''' </summary>
        Public Function UploadAllegatoScheda(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISScheda As String, ByVal allegato As String, ByVal tipoAllegato As String, ByVal nomeFile As String, ByVal numeroCertificato As String, ByVal dataCertificato As System.Nullable(Of Date), ByVal laboratorio As String) As String
            Dim inValue As LorreNor.SIS.UploadAllegatoSchedaRequest = New LorreNor.SIS.UploadAllegatoSchedaRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISScheda = idSISScheda
            inValue.allegato = allegato
            inValue.tipoAllegato = tipoAllegato
            inValue.nomeFile = nomeFile
            inValue.numeroCertificato = numeroCertificato
            inValue.dataCertificato = dataCertificato
            inValue.laboratorio = laboratorio
            Dim retVal As LorreNor.SIS.UploadAllegatoSchedaResponse = CType(Me,LorreNor.SIS.SIS_WSDL).UploadAllegatoScheda(inValue)
            Return retVal.idSISDocumento
        End Function
        
        ''' <summary>
        ''' Forwards the card-cancellation preparation message unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetSchedaPerAnnullamento(ByVal request As LorreNor.SIS.GetSchedaPerAnnullamentoRequest) As LorreNor.SIS.GetSchedaPerAnnullamentoResponse Implements LorreNor.SIS.SIS_WSDL.GetSchedaPerAnnullamento
            Return MyBase.Channel.GetSchedaPerAnnullamento(request)
        End Function
        
        ''' <summary>
        ''' Like GetSchedaPerFirma, but it also sends a causale string. The DocumentDataPerFirma
        ''' comes back through the ByRef parameter, and the function returns echo_idSISScheda;
        ''' AnnullaScheda takes the same causale parameter.
        ''' </summary>
        Public Function GetSchedaPerAnnullamento(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISScheda As String, ByVal causale As String, <System.Runtime.InteropServices.OutAttribute()> ByRef documentDataPerFirma As LorreNor.SIS.DocumentDataPerFirma) As String
            Dim inValue As LorreNor.SIS.GetSchedaPerAnnullamentoRequest = New LorreNor.SIS.GetSchedaPerAnnullamentoRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISScheda = idSISScheda
            inValue.causale = causale
            Dim retVal As LorreNor.SIS.GetSchedaPerAnnullamentoResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetSchedaPerAnnullamento(inValue)
            documentDataPerFirma = retVal.documentDataPerFirma
            Return retVal.echo_idSISScheda
        End Function
        
        ''' <summary>
        ''' Request-object form for preparing an update of a signed card; the message carries the
        ''' new card body as well as its id.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetSchedaFirmataPerUpdate(ByVal request As LorreNor.SIS.GetSchedaFirmataPerUpdateRequest) As LorreNor.SIS.GetSchedaFirmataPerUpdateResponse Implements LorreNor.SIS.SIS_WSDL.GetSchedaFirmataPerUpdate
            Return MyBase.Channel.GetSchedaFirmataPerUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends the card id and the new SchedaSISTRI_Base, returns echo_idSISScheda, and passes
        ''' the DocumentDataPerFirma back through the ByRef parameter. UpdateSchedaFirmata takes the
        ''' same kind of body together with the signature fields.
        ''' </summary>
        Public Function GetSchedaFirmataPerUpdate(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISScheda As String, ByVal scheda As LorreNor.SIS.SchedaSISTRI_Base, <System.Runtime.InteropServices.OutAttribute()> ByRef documentDataPerFirma As LorreNor.SIS.DocumentDataPerFirma) As String
            Dim inValue As LorreNor.SIS.GetSchedaFirmataPerUpdateRequest = New LorreNor.SIS.GetSchedaFirmataPerUpdateRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISScheda = idSISScheda
            inValue.scheda = scheda
            Dim retVal As LorreNor.SIS.GetSchedaFirmataPerUpdateResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetSchedaFirmataPerUpdate(inValue)
            documentDataPerFirma = retVal.documentDataPerFirma
            Return retVal.echo_idSISScheda
        End Function
        
        ''' <summary>
        ''' Forwards the registration-cancellation preparation message unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRegistrazionePerAnnullamento(ByVal request As LorreNor.SIS.GetRegistrazionePerAnnullamentoRequest) As LorreNor.SIS.GetRegistrazionePerAnnullamentoResponse Implements LorreNor.SIS.SIS_WSDL.GetRegistrazionePerAnnullamento
            Return MyBase.Channel.GetRegistrazionePerAnnullamento(request)
        End Function
        
        ''' <summary>
        ''' Registration counterpart of GetSchedaPerAnnullamento: it sends causale, returns
        ''' echo_idSISRegistrazione, and fills documentDataPerFirma through the ByRef parameter.
        ''' </summary>
        Public Function GetRegistrazionePerAnnullamento(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String, ByVal causale As String, <System.Runtime.InteropServices.OutAttribute()> ByRef documentDataPerFirma As LorreNor.SIS.DocumentDataPerFirma) As String
            Dim inValue As LorreNor.SIS.GetRegistrazionePerAnnullamentoRequest = New LorreNor.SIS.GetRegistrazionePerAnnullamentoRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISRegistrazioneCrono = idSISRegistrazioneCrono
            inValue.causale = causale
            Dim retVal As LorreNor.SIS.GetRegistrazionePerAnnullamentoResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetRegistrazionePerAnnullamento(inValue)
            documentDataPerFirma = retVal.documentDataPerFirma
            Return retVal.echo_idSISRegistrazione
        End Function
        
        ''' <summary>
        ''' Request-object form for cancelling a card, carrying the full signature fields plus
        ''' causale.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AnnullaScheda(ByVal request As LorreNor.SIS.AnnullaSchedaRequest) As LorreNor.SIS.AnnullaSchedaResponse Implements LorreNor.SIS.SIS_WSDL.AnnullaScheda
            Return MyBase.Channel.AnnullaScheda(request)
        End Function
        
        ''' <summary>
        ''' Takes every FirmaScheda input plus causale and returns versione. As with FirmaScheda,
        ''' the hashes, certificate and timestamp are sent exactly as the caller supplies them.
        ''' </summary>
        Public Function AnnullaScheda(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISScheda As String, ByVal hashScheda As String, ByVal hashScheda_FIRMATAdaIdentity As String, ByVal hashesAllegati() As LorreNor.SIS.HashesPerFirma, ByVal certificatoX509_identity As String, ByVal istanteTemporaleGenerazioneDoc As LorreNor.SIS.LongNumber, ByVal causale As String) As LorreNor.SIS.LongNumber
            Dim inValue As LorreNor.SIS.AnnullaSchedaRequest = New LorreNor.SIS.AnnullaSchedaRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISScheda = idSISScheda
            inValue.hashScheda = hashScheda
            inValue.hashScheda_FIRMATAdaIdentity = hashScheda_FIRMATAdaIdentity
            inValue.hashesAllegati = hashesAllegati
            inValue.certificatoX509_identity = certificatoX509_identity
            inValue.istanteTemporaleGenerazioneDoc = istanteTemporaleGenerazioneDoc
            inValue.causale = causale
            Dim retVal As LorreNor.SIS.AnnullaSchedaResponse = CType(Me,LorreNor.SIS.SIS_WSDL).AnnullaScheda(inValue)
            Return retVal.versione
        End Function
        
        ''' <summary>
        ''' Forwards the signed-card update message unchanged and returns the complete response.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateSchedaFirmata(ByVal request As LorreNor.SIS.UpdateSchedaFirmataRequest) As LorreNor.SIS.UpdateSchedaFirmataResponse Implements LorreNor.SIS.SIS_WSDL.UpdateSchedaFirmata
            Return MyBase.Channel.UpdateSchedaFirmata(request)
        End Function
        
        ''' <summary>
        ''' Takes the FirmaScheda signature inputs plus the new SchedaSISTRI_Base body and returns
        ''' versione. Unlike UpdateSchedaSISTRI, it sends no versionToUpdate.
        ''' </summary>
        Public Function UpdateSchedaFirmata(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISScheda As String, ByVal hashScheda As String, ByVal hashScheda_FIRMATAdaIdentity As String, ByVal hashesAllegati() As LorreNor.SIS.HashesPerFirma, ByVal certificatoX509_identity As String, ByVal istanteTemporaleGenerazioneDoc As LorreNor.SIS.LongNumber, ByVal scheda As LorreNor.SIS.SchedaSISTRI_Base) As LorreNor.SIS.LongNumber
            Dim inValue As LorreNor.SIS.UpdateSchedaFirmataRequest = New LorreNor.SIS.UpdateSchedaFirmataRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISScheda = idSISScheda
            inValue.hashScheda = hashScheda
            inValue.hashScheda_FIRMATAdaIdentity = hashScheda_FIRMATAdaIdentity
            inValue.hashesAllegati = hashesAllegati
            inValue.certificatoX509_identity = certificatoX509_identity
            inValue.istanteTemporaleGenerazioneDoc = istanteTemporaleGenerazioneDoc
            inValue.scheda = scheda
            Dim retVal As LorreNor.SIS.UpdateSchedaFirmataResponse = CType(Me,LorreNor.SIS.SIS_WSDL).UpdateSchedaFirmata(inValue)
            Return retVal.versione
        End Function
        
        ''' <summary>
        ''' Request-object form for cancelling a registration with its signature fields.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AnnullaRegistrazione(ByVal request As LorreNor.SIS.AnnullaRegistrazioneRequest) As LorreNor.SIS.AnnullaRegistrazioneResponse Implements LorreNor.SIS.SIS_WSDL.AnnullaRegistrazione
            Return MyBase.Channel.AnnullaRegistrazione(request)
        End Function
        
        ''' <summary>
        ''' Registration counterpart of AnnullaScheda: it sends the two hashes, the certificate, the
        ''' timestamp and causale, with no attachments array, and returns versione.
        ''' </summary>
        Public Function AnnullaRegistrazione(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISRegistrazioneCrono As String, ByVal hashRegistrazione As String, ByVal hashRegistrazione_FIRMATAdaIdentity As String, ByVal certificatoX509_identity As String, ByVal istanteTemporaleGenerazioneDoc As LorreNor.SIS.LongNumber, ByVal causale As String) As LorreNor.SIS.LongNumber
            Dim inValue As LorreNor.SIS.AnnullaRegistrazioneRequest = New LorreNor.SIS.AnnullaRegistrazioneRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISRegistrazioneCrono = idSISRegistrazioneCrono
            inValue.hashRegistrazione = hashRegistrazione
            inValue.hashRegistrazione_FIRMATAdaIdentity = hashRegistrazione_FIRMATAdaIdentity
            inValue.certificatoX509_identity = certificatoX509_identity
            inValue.istanteTemporaleGenerazioneDoc = istanteTemporaleGenerazioneDoc
            inValue.causale = causale
            Dim retVal As LorreNor.SIS.AnnullaRegistrazioneResponse = CType(Me,LorreNor.SIS.SIS_WSDL).AnnullaRegistrazione(inValue)
            Return retVal.versione
        End Function
        
        ''' <summary>
        ''' Prefixed contract member for deleting an attachment; it wraps the message in the outer
        ''' type ending in 1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SIS_SIS_WSDL_DeleteAllegatoScheda(ByVal request As LorreNor.SIS.DeleteAllegatoSchedaRequest1) As LorreNor.SIS.DeleteAllegatoSchedaResponse Implements LorreNor.SIS.SIS_WSDL.DeleteAllegatoScheda
            Return MyBase.Channel.DeleteAllegatoScheda(request)
        End Function
        
        ''' <summary>
        ''' Nests the caller's filled DeleteAllegatoSchedaRequest in the outer message and returns
        ''' the DeleteAllegatoSchedaResponse1 string, following the other Delete wrappers.
        ''' </summary>
        Function DeleteAllegatoScheda(ByVal DeleteAllegatoSchedaRequest As LorreNor.SIS.DeleteAllegatoSchedaRequest) As String
            Dim inValue As LorreNor.SIS.DeleteAllegatoSchedaRequest1 = New LorreNor.SIS.DeleteAllegatoSchedaRequest1()
            inValue.DeleteAllegatoSchedaRequest = DeleteAllegatoSchedaRequest
            Dim retVal As LorreNor.SIS.DeleteAllegatoSchedaResponse = CType(Me,LorreNor.SIS.SIS_WSDL).DeleteAllegatoScheda(inValue)
            Return retVal.DeleteAllegatoSchedaResponse1
        End Function
        
        ''' <summary>
        ''' Forwards the movement PDF message unchanged; the response holds both the encoded
        ''' document and the echoed id.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetPdfMovimentazione(ByVal request As LorreNor.SIS.GetPdfMovimentazioneRequest) As LorreNor.SIS.GetPdfMovimentazioneResponse Implements LorreNor.SIS.SIS_WSDL.GetPdfMovimentazione
            Return MyBase.Channel.GetPdfMovimentazione(request)
        End Function
        
        ''' <summary>
        ''' The document comes back through the encodedDocument ByRef string, still encoded, so
        ''' decoding it and writing a file are left to the caller. The function result is only
        ''' echo_idSISMovimentazione.
        ''' </summary>
        Public Function GetPdfMovimentazione(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISMovimentazione As String, <System.Runtime.InteropServices.OutAttribute()> ByRef encodedDocument As String) As String
            Dim inValue As LorreNor.SIS.GetPdfMovimentazioneRequest = New LorreNor.SIS.GetPdfMovimentazioneRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISMovimentazione = idSISMovimentazione
            Dim retVal As LorreNor.SIS.GetPdfMovimentazioneResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetPdfMovimentazione(inValue)
            encodedDocument = retVal.encodedDocument
            Return retVal.echo_idSISMovimentazione
        End Function
        
        ''' <summary>
        ''' Request-object form for looking up a card by transaction UUID.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function checkTransazioneScheda(ByVal request As LorreNor.SIS.checkTransazioneSchedaRequest) As LorreNor.SIS.checkTransazioneSchedaResponse Implements LorreNor.SIS.SIS_WSDL.checkTransazioneScheda
            Return MyBase.Channel.checkTransazioneScheda(request)
        End Function
        
        ''' <summary>
        ''' Sends only identity, parametriAggiuntivi and UUID_Transazione, and returns idSISScheda,
        ''' the same response field that the PutSchedaSISTRI wrappers return after sending a
        ''' UUID_Transazione of their own.
        ''' </summary>
        Public Function checkTransazioneScheda(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal UUID_Transazione As String) As String
            Dim inValue As LorreNor.SIS.checkTransazioneSchedaRequest = New LorreNor.SIS.checkTransazioneSchedaRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.UUID_Transazione = UUID_Transazione
            Dim retVal As LorreNor.SIS.checkTransazioneSchedaResponse = CType(Me,LorreNor.SIS.SIS_WSDL).checkTransazioneScheda(inValue)
            Return retVal.idSISScheda
        End Function
        
        ''' <summary>
        ''' Forwards the registration transaction lookup message unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function checkTransazioneRegistrazione(ByVal request As LorreNor.SIS.checkTransazioneRegistrazioneRequest) As LorreNor.SIS.checkTransazioneRegistrazioneResponse Implements LorreNor.SIS.SIS_WSDL.checkTransazioneRegistrazione
            Return MyBase.Channel.checkTransazioneRegistrazione(request)
        End Function
        
        ''' <summary>
        ''' Registration counterpart of checkTransazioneScheda: it takes the UUID_Transazione string
        ''' and returns idSISRegistrazioneCrono, the field the PutRegistrazioneCrono wrappers also
        ''' return.
        ''' </summary>
        Public Function checkTransazioneRegistrazione(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal UUID_Transazione As String) As String
            Dim inValue As LorreNor.SIS.checkTransazioneRegistrazioneRequest = New LorreNor.SIS.checkTransazioneRegistrazioneRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.UUID_Transazione = UUID_Transazione
            Dim retVal As LorreNor.SIS.checkTransazioneRegistrazioneResponse = CType(Me,LorreNor.SIS.SIS_WSDL).checkTransazioneRegistrazione(inValue)
            Return retVal.idSISRegistrazioneCrono
        End Function
        
        ''' <summary>
        ''' Request-object form for inserting a partner site; all site details must be set on the
        ''' message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function InsertSedePartner(ByVal request As LorreNor.SIS.InsertSedePartnerRequest) As LorreNor.SIS.InsertSedePartnerResponse Implements LorreNor.SIS.SIS_WSDL.InsertSedePartner
            Return MyBase.Channel.InsertSedePartner(request)
        End Function
        
        ''' <summary>
        ''' Copies the company tax code, name, address and cadastral code strings, plus
        ''' localitaEsteraSede as a Catalogo object, into the request, and returns idSISSedePartner.
        ''' None of these values is checked here.
        ''' </summary>
        Public Function InsertSedePartner(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal codiceFiscaleAzienda As String, ByVal ragioneSocialeAzienda As String, ByVal indirizzoSede As String, ByVal codiceCatastaleSede As String, ByVal localitaEsteraSede As LorreNor.SIS.Catalogo) As String
            Dim inValue As LorreNor.SIS.InsertSedePartnerRequest = New LorreNor.SIS.InsertSedePartnerRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.codiceFiscaleAzienda = codiceFiscaleAzienda
            inValue.ragioneSocialeAzienda = ragioneSocialeAzienda
            inValue.indirizzoSede = indirizzoSede
            inValue.codiceCatastaleSede = codiceCatastaleSede
            inValue.localitaEsteraSede = localitaEsteraSede
            Dim retVal As LorreNor.SIS.InsertSedePartnerResponse = CType(Me,LorreNor.SIS.SIS_WSDL).InsertSedePartner(inValue)
            Return retVal.idSISSedePartner
        End Function
        
        ''' <summary>
        ''' Forwards the request for blank-movement codes unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RichiediCodiciPerMovimentazioniBianche(ByVal request As LorreNor.SIS.RichiediCodiciPerMovimentazioniBiancheRequest) As LorreNor.SIS.RichiediCodiciPerMovimentazioniBiancheResponse Implements LorreNor.SIS.SIS_WSDL.RichiediCodiciPerMovimentazioniBianche
            Return MyBase.Channel.RichiediCodiciPerMovimentazioniBianche(request)
        End Function
        
        ''' <summary>
        ''' Sends howMany as a LongNumber and returns the movimentazioni array. Nothing here checks
        ''' that the array length matches howMany, or that the array is not Nothing.
        ''' </summary>
        Public Function RichiediCodiciPerMovimentazioniBianche(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal howMany As LorreNor.SIS.LongNumber) As LorreNor.SIS.Movimentazione()
            Dim inValue As LorreNor.SIS.RichiediCodiciPerMovimentazioniBiancheRequest = New LorreNor.SIS.RichiediCodiciPerMovimentazioniBiancheRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.howMany = howMany
            Dim retVal As LorreNor.SIS.RichiediCodiciPerMovimentazioniBiancheResponse = CType(Me,LorreNor.SIS.SIS_WSDL).RichiediCodiciPerMovimentazioniBianche(inValue)
            Return retVal.movimentazioni
        End Function
        
        ''' <summary>
        ''' Request-object form for recovering a movement id from its external identifiers.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RecuperaIdSISMovimentazione(ByVal request As LorreNor.SIS.RecuperaIdSISMovimentazioneRequest) As LorreNor.SIS.RecuperaIdSISMovimentazioneResponse Implements LorreNor.SIS.SIS_WSDL.RecuperaIdSISMovimentazione
            Return MyBase.Channel.RecuperaIdSISMovimentazione(request)
        End Function
        
        ''' <summary>
        ''' Sends movimentazione_idSISTRI and movimentazione_NumeroSerie, and returns the
        ''' idSISMovimentazione string that the movement and card wrappers take as input.
        ''' </summary>
        Public Function RecuperaIdSISMovimentazione(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal movimentazione_idSISTRI As String, ByVal movimentazione_NumeroSerie As String) As String
            Dim inValue As LorreNor.SIS.RecuperaIdSISMovimentazioneRequest = New LorreNor.SIS.RecuperaIdSISMovimentazioneRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.movimentazione_idSISTRI = movimentazione_idSISTRI
            inValue.movimentazione_NumeroSerie = movimentazione_NumeroSerie
            Dim retVal As LorreNor.SIS.RecuperaIdSISMovimentazioneResponse = CType(Me,LorreNor.SIS.SIS_WSDL).RecuperaIdSISMovimentazione(inValue)
            Return retVal.idSISMovimentazione
        End Function
        
        ''' <summary>
        ''' Forwards the _BIANCA card-creation message unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PutSchedaSISTRI_Produttore_BIANCA(ByVal request As LorreNor.SIS.PutSchedaSISTRI_Produttore_BIANCARequest) As LorreNor.SIS.PutSchedaSISTRI_Produttore_BIANCAResponse Implements LorreNor.SIS.SIS_WSDL.PutSchedaSISTRI_Produttore_BIANCA
            Return MyBase.Channel.PutSchedaSISTRI_Produttore_BIANCA(request)
        End Function
        
        ''' <summary>
        ''' Combines both card-creation styles: like PutSchedaSISTRI_Produttore it sends
        ''' tratteTrasporto and the card body, and like the Trasportatore form it sends an
        ''' idSISMovimentazione, such as one from RichiediCodiciPerMovimentazioniBianche. It returns
        ''' idSISScheda and uses the same UUID_Transazione pattern.
        ''' </summary>
        Public Function PutSchedaSISTRI_Produttore_BIANCA(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISMovimentazione As String, ByVal tratteTrasporto() As LorreNor.SIS.Tratta_Base, ByVal scheda As LorreNor.SIS.SchedaSISTRI_Base, ByVal UUID_Transazione As String) As String
            Dim inValue As LorreNor.SIS.PutSchedaSISTRI_Produttore_BIANCARequest = New LorreNor.SIS.PutSchedaSISTRI_Produttore_BIANCARequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISMovimentazione = idSISMovimentazione
            inValue.tratteTrasporto = tratteTrasporto
            inValue.scheda = scheda
            inValue.UUID_Transazione = UUID_Transazione
            Dim retVal As LorreNor.SIS.PutSchedaSISTRI_Produttore_BIANCAResponse = CType(Me,LorreNor.SIS.SIS_WSDL).PutSchedaSISTRI_Produttore_BIANCA(inValue)
            Return retVal.idSISScheda
        End Function
        
        ''' <summary>
        ''' Request-object form; its response holds both the categories array and the echoed site
        ''' id.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RecuperaCategorieIscrizione(ByVal request As LorreNor.SIS.RecuperaCategorieIscrizioneRequest) As LorreNor.SIS.RecuperaCategorieIscrizioneResponse Implements LorreNor.SIS.SIS_WSDL.RecuperaCategorieIscrizione
            Return MyBase.Channel.RecuperaCategorieIscrizione(request)
        End Function
        
        ''' <summary>
        ''' Sends idSISSede and returns echo_idSISSede, while the CategoriaIscrizione array comes
        ''' back through the ByRef parameter and replaces whatever the caller passed in.
        ''' </summary>
        Public Function RecuperaCategorieIscrizione(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISSede As String, <System.Runtime.InteropServices.OutAttribute()> ByRef categorieIscrizione() As LorreNor.SIS.CategoriaIscrizione) As String
            Dim inValue As LorreNor.SIS.RecuperaCategorieIscrizioneRequest = New LorreNor.SIS.RecuperaCategorieIscrizioneRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISSede = idSISSede
            Dim retVal As LorreNor.SIS.RecuperaCategorieIscrizioneResponse = CType(Me,LorreNor.SIS.SIS_WSDL).RecuperaCategorieIscrizione(inValue)
            categorieIscrizione = retVal.categorieIscrizione
            Return retVal.echo_idSISSede
        End Function
        
        ''' <summary>
        ''' Forwards the rail-route upload message unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UploadPercorsoFerroviario(ByVal request As LorreNor.SIS.UploadPercorsoFerroviarioRequest) As LorreNor.SIS.UploadPercorsoFerroviarioResponse Implements LorreNor.SIS.SIS_WSDL.UploadPercorsoFerroviario
            Return MyBase.Channel.UploadPercorsoFerroviario(request)
        End Function
        
        ''' <summary>
        ''' One of only two typed wrappers whose request has no parametriAggiuntivi: it sends
        ''' identity, idSISScheda and percorso, and returns idSISPercorso. The call returns only
        ''' that id, so CheckStatoProcessamentoPercorso, which takes it as input, is how the caller
        ''' reads the status afterwards.
        ''' </summary>
        Public Function UploadPercorsoFerroviario(ByVal identity As String, ByVal idSISScheda As String, ByVal percorso As String) As String
            Dim inValue As LorreNor.SIS.UploadPercorsoFerroviarioRequest = New LorreNor.SIS.UploadPercorsoFerroviarioRequest()
            inValue.identity = identity
            inValue.idSISScheda = idSISScheda
            inValue.percorso = percorso
            Dim retVal As LorreNor.SIS.UploadPercorsoFerroviarioResponse = CType(Me,LorreNor.SIS.SIS_WSDL).UploadPercorsoFerroviario(inValue)
            Return retVal.idSISPercorso
        End Function
        
        ''' <summary>
        ''' Request-object form for reading the processing state of an uploaded route.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CheckStatoProcessamentoPercorso(ByVal request As LorreNor.SIS.CheckStatoProcessamentoPercorsoRequest) As LorreNor.SIS.CheckStatoProcessamentoPercorsoResponse Implements LorreNor.SIS.SIS_WSDL.CheckStatoProcessamentoPercorso
            Return MyBase.Channel.CheckStatoProcessamentoPercorso(request)
        End Function
        
        ''' <summary>
        ''' Sends identity and idSISPercorso, with no parametriAggiuntivi, and returns
        ''' statoProcessamento. Each call makes a single request, so a caller waiting for a final
        ''' state must call again itself.
        ''' </summary>
        Public Function CheckStatoProcessamentoPercorso(ByVal identity As String, ByVal idSISPercorso As String) As LorreNor.SIS.StatoProcessamento
            Dim inValue As LorreNor.SIS.CheckStatoProcessamentoPercorsoRequest = New LorreNor.SIS.CheckStatoProcessamentoPercorsoRequest()
            inValue.identity = identity
            inValue.idSISPercorso = idSISPercorso
            Dim retVal As LorreNor.SIS.CheckStatoProcessamentoPercorsoResponse = CType(Me,LorreNor.SIS.SIS_WSDL).CheckStatoProcessamentoPercorso(inValue)
            Return retVal.statoProcessamento
        End Function
        
        ''' <summary>
        ''' Forwards the site-history message unchanged and returns the complete response.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetStoricoSede(ByVal request As LorreNor.SIS.GetStoricoSedeRequest) As LorreNor.SIS.GetStoricoSedeResponse Implements LorreNor.SIS.SIS_WSDL.GetStoricoSede
            Return MyBase.Channel.GetStoricoSede(request)
        End Function
        
        ''' <summary>
        ''' Sends idSISSede together with versioneSede, a LongNumber, and returns the storicoSede
        ''' field as a StoricoSede. The same LongNumber type is used by the other version lookups in
        ''' this class.
        ''' </summary>
        Public Function GetStoricoSede(ByVal identity As String, ByVal parametriAggiuntivi As LorreNor.SIS.ParametriAggiuntivi, ByVal idSISSede As String, ByVal versioneSede As LorreNor.SIS.LongNumber) As LorreNor.SIS.StoricoSede
            Dim inValue As LorreNor.SIS.GetStoricoSedeRequest = New LorreNor.SIS.GetStoricoSedeRequest()
            inValue.identity = identity
            inValue.parametriAggiuntivi = parametriAggiuntivi
            inValue.idSISSede = idSISSede
            inValue.versioneSede = versioneSede
            Dim retVal As LorreNor.SIS.GetStoricoSedeResponse = CType(Me,LorreNor.SIS.SIS_WSDL).GetStoricoSede(inValue)
            Return retVal.storicoSede
        End Function
        
    End Class
    
End Namespace
