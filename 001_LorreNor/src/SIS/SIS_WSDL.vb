Imports System.ServiceModel

Namespace SIS
    
    ''' <summary>
    ''' The attributes, not the method names, decide what goes on the wire. The contract namespace
    ''' and each Action string must match the service exactly, or the server cannot route the call.
    ''' ConfigurationName is the name an endpoint entry in the application configuration must give
    ''' as its contract. If the two differ, creating a client for that endpoint fails before any
    ''' call is made. The GeneratedCode attribute marks this interface as produced by the
    ''' service-model tooling, so edits made by hand are replaced when the service reference is
    ''' updated.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://www.sistri.it/SIS_WSDL/", ConfigurationName:="SIS.SIS_WSDL")>  _
    Public Interface SIS_WSDL
        
        ''' <summary>
        ''' Every operation below follows the same pattern. XmlSerializerFormat makes WCF read and
        ''' write the request and response types with XmlSerializer instead of the data-contract
        ''' serializer, so those types follow XmlSerializer rules. The reply action is a wildcard,
        ''' so the client does not check the Action header of the reply. A SOAP fault whose detail
        ''' is a SISException reaches the caller as FaultException(Of SISException). Any other SOAP
        ''' fault arrives as a plain FaultException, and transport failures or timeouts arrive as
        ''' CommunicationException or TimeoutException. Each call is synchronous request-reply, so
        ''' it blocks the calling thread until the reply or a failure comes back. Calling it on the
        ''' Windows Forms UI thread therefore freezes the form for the whole round trip.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetElencoCataloghi", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetElencoCataloghi", Name:="GetElencoCataloghi_fault")>  _
        Function GetElencoCataloghi(ByVal request As GetElencoCataloghiRequest) As GetElencoCataloghiResponse
        
        ''' <summary>
        ''' The Action is set explicitly, so renaming this method would change only the operation
        ''' name that WCF derives from it. The header the server routes on would stay the same. The
        ''' fault Name and fault Action are fixed literals too, so they would not follow a rename
        ''' either.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetVersioneCatalogo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetVersioneCatalogo", Name:="GetVersioneCatalogo_fault")>  _
        Function GetVersioneCatalogo(ByVal request As GetVersioneCatalogoRequest) As GetVersioneCatalogoResponse
        
        ''' <summary>
        ''' This call and GetVersioneCatalogo are two independent round trips. The contract declares
        ''' no session or transaction, so a value read by one call is not guaranteed to still hold
        ''' when the other runs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetCatalogo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetCatalogo", Name:="GetCatalogo_fault")>  _
        Function GetCatalogo(ByVal request As GetCatalogoRequest) As GetCatalogoResponse
        
        ''' <summary>
        ''' The Name property is not set, so WCF takes the operation name from the method name. Two
        ''' methods with the same name in this interface would clash when the contract description
        ''' is built, so an overload would need its own Name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetElencoRegistrazioniCrono", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetElencoRegistrazioniCrono", Name:="GetElencoRegistrazioniCrono_fault")>  _
        Function GetElencoRegistrazioniCrono(ByVal request As GetElencoRegistrazioniCronoRequest) As GetElencoRegistrazioniCronoResponse
        
        ''' <summary>
        ''' The _zipped operation is a separate operation with its own Action and its own request
        ''' and response types, not an option on GetElencoRegistrazioniCrono. Its types cannot be
        ''' passed to or returned from the unzipped operation, and the reverse is also true.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetElencoRegistrazioniCrono_zipped", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetElencoRegistrazioniCrono_zipped", Name:="GetElencoRegistrazioniCrono_zipped_fault")>  _
        Function GetElencoRegistrazioniCrono_zipped(ByVal request As GetElencoRegistrazioniCrono_zippedRequest) As GetElencoRegistrazioniCrono_zippedResponse
        
        ''' <summary>
        ''' The fault Action repeats this operation's own Action, and the fault Name is the
        ''' operation name with _fault appended. Both are fixed literals, and they must be kept in
        ''' step with the service's description of this fault if either side changes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetRegistrazioneCrono", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetRegistrazioneCrono", Name:="GetRegistrazioneCrono_fault")>  _
        Function GetRegistrazioneCrono(ByVal request As GetRegistrazioneCronoRequest) As GetRegistrazioneCronoResponse
        
        ''' <summary>
        ''' This call writes data on the server, and nothing in this contract marks a write as
        ''' repeatable. After a TimeoutException or CommunicationException the client cannot tell
        ''' whether the server stored the entry, so repeating the call without checking can record
        ''' it twice. The same holds for the other Put, Update, Firma, Annulla, Delete and Upload
        ''' operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/PutRegistrazioneCronoCarico", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/PutRegistrazioneCronoCarico", Name:="PutRegistrazioneCronoCarico_fault")>  _
        Function PutRegistrazioneCronoCarico(ByVal request As PutRegistrazioneCronoCaricoRequest) As PutRegistrazioneCronoCaricoResponse
        
        ''' <summary>
        ''' This operation has its own Action, request type and response type, separate from
        ''' PutRegistrazioneCronoCarico even though the two names differ only in their last word. A
        ''' request object built for one cannot be passed to the other.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/PutRegistrazioneCronoScarico", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/PutRegistrazioneCronoScarico", Name:="PutRegistrazioneCronoScarico_fault")>  _
        Function PutRegistrazioneCronoScarico(ByVal request As PutRegistrazioneCronoScaricoRequest) As PutRegistrazioneCronoScaricoResponse
        
        ''' <summary>
        ''' Update and Put operations for the same kind of entry are distinct operations with
        ''' distinct request types. Code that moves from creating an entry to changing it must build
        ''' a different request object and cannot reuse the Put one.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/UpdateRegistrazioneCronoCarico", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/UpdateRegistrazioneCronoCarico", Name:="UpdateRegistrazioneCronoCarico_fault")>  _
        Function UpdateRegistrazioneCronoCarico(ByVal request As UpdateRegistrazioneCronoCaricoRequest) As UpdateRegistrazioneCronoCaricoResponse
        
        ''' <summary>
        ''' This pairs with UpdateRegistrazioneCronoCarico the same way the two Put operations pair.
        ''' Each has its own Action, request type, response type and fault name, and the response of
        ''' one is not the response type of the other.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/UpdateRegistrazioneCronoScarico", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/UpdateRegistrazioneCronoScarico", Name:="UpdateRegistrazioneCronoScarico_fault")>  _
        Function UpdateRegistrazioneCronoScarico(ByVal request As UpdateRegistrazioneCronoScaricoRequest) As UpdateRegistrazioneCronoScaricoResponse
        
        ''' <summary>
        ''' IsOneWay is left at its default of false, so the client waits for a reply message and
        ''' returns the deserialized response object. A reply that never arrives surfaces as
        ''' TimeoutException, never as a silent success.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetVersioneAnagraficaAzienda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetVersioneAnagraficaAzienda", Name:="GetVersioneAnagraficaAzienda_fault")>  _
        Function GetVersioneAnagraficaAzienda(ByVal request As GetVersioneAnagraficaAziendaRequest) As GetVersioneAnagraficaAziendaResponse
        
        ''' <summary>
        ''' Its name overlaps GetVersioneAnagraficaAzienda, but the two Action strings differ, and
        ''' routing compares the whole string. The two cannot be confused on the wire, even though
        ''' they are easy to confuse in code.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetVersioneAnagrafica", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetVersioneAnagrafica", Name:="GetVersioneAnagrafica_fault")>  _
        Function GetVersioneAnagrafica(ByVal request As GetVersioneAnagraficaRequest) As GetVersioneAnagraficaResponse
        
        ''' <summary>
        ''' The interface declares only this synchronous form, with no Begin/End pair and no
        ''' Task-returning method. A caller that must not block has to move the call onto another
        ''' thread itself.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetAzienda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetAzienda", Name:="GetAzienda_fault")>  _
        Function GetAzienda(ByVal request As GetAziendaRequest) As GetAziendaResponse
        
        ''' <summary>
        ''' ProtectionLevel is not set on this operation or any other, so message signing and
        ''' encryption follow whatever the binding in the endpoint configuration provides. The
        ''' contract itself demands neither.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetSede", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetSede", Name:="GetSede_fault")>  _
        Function GetSede(ByVal request As GetSedeRequest) As GetSedeResponse
        
        ''' <summary>
        ''' Request and response are distinct types for each operation. This response cannot be
        ''' passed where the GetElencoRegistrazioniCrono response is expected, even if the data they
        ''' carry overlaps.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetRegistroCronologico", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetRegistroCronologico", Name:="GetRegistroCronologico_fault")>  _
        Function GetRegistroCronologico(ByVal request As GetRegistroCronologicoRequest) As GetRegistroCronologicoResponse
        
        ''' <summary>
        ''' This call and InsertSedePartner further down are separate request-reply operations with
        ''' no shared session declared in the contract. A caller that inserts and then lists makes
        ''' two round trips and must handle a failure between them.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetSediAziendePartner", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetSediAziendePartner", Name:="GetSediAziendePartner_fault")>  _
        Function GetSediAziendePartner(ByVal request As GetSediAziendePartnerRequest) As GetSediAziendePartnerResponse
        
        ''' <summary>
        ''' XmlSerializer reads the response. An element the reply contains that the response type
        ''' does not declare is skipped without an error, and an element the reply lacks leaves the
        ''' matching member at its default value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetVeicoli", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetVeicoli", Name:="GetVeicoli_fault")>  _
        Function GetVeicoli(ByVal request As GetVeicoliRequest) As GetVeicoliResponse
        
        ''' <summary>
        ''' Each call builds one request message from the request object and returns one new
        ''' response object. Nothing here caches or reuses replies, so calling it twice makes two
        ''' full round trips.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetTokens", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetTokens", Name:="GetTokens_fault")>  _
        Function GetTokens(ByVal request As GetTokensRequest) As GetTokensResponse
        
        ''' <summary>
        ''' Unlike the two list operations in this interface that have a _zipped twin, this list
        ''' call has a single form in the contract. Its reply comes back only through this one
        ''' request and response pair.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetElencoMovimentazioni", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetElencoMovimentazioni", Name:="GetElencoMovimentazioni_fault")>  _
        Function GetElencoMovimentazioni(ByVal request As GetElencoMovimentazioniRequest) As GetElencoMovimentazioniResponse
        
        ''' <summary>
        ''' FaultException(Of SISException) derives from FaultException. A Catch for the plain
        ''' FaultException placed before the generic one would swallow the SISException detail, so
        ''' the generic Catch must come first.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetMovimentazioneRifiuto", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetMovimentazioneRifiuto", Name:="GetMovimentazioneRifiuto_fault")>  _
        Function GetMovimentazioneRifiuto(ByVal request As GetMovimentazioneRifiutoRequest) As GetMovimentazioneRifiutoResponse
        
        ''' <summary>
        ''' This operation, GetMovimentazioneByIdScheda and GetMovimentazioneRifiuto each have their
        ''' own Action. Choosing among them is a choice of method at compile time, not a flag set
        ''' inside one request.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetVersioneMovimentazione", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetVersioneMovimentazione", Name:="GetVersioneMovimentazione_fault")>  _
        Function GetVersioneMovimentazione(ByVal request As GetVersioneMovimentazioneRequest) As GetVersioneMovimentazioneResponse
        
        ''' <summary>
        ''' Three strings here must agree with the server: the Action, the fault Name and the fault
        ''' Action. All three are literals in this attribute list, and the contract Namespace is
        ''' their shared prefix.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetElencoSchedeSISTRI", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetElencoSchedeSISTRI", Name:="GetElencoSchedeSISTRI_fault")>  _
        Function GetElencoSchedeSISTRI(ByVal request As GetElencoSchedeSISTRIRequest) As GetElencoSchedeSISTRIResponse
        
        ''' <summary>
        ''' This follows the same split as the register list. The _zipped variant has its own Action
        ''' and types, distinct from GetElencoSchedeSISTRI.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetElencoSchedeSISTRI_zipped", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetElencoSchedeSISTRI_zipped", Name:="GetElencoSchedeSISTRI_zipped_fault")>  _
        Function GetElencoSchedeSISTRI_zipped(ByVal request As GetElencoSchedeSISTRI_zippedRequest) As GetElencoSchedeSISTRI_zippedResponse
        
        ''' <summary>
        ''' The contract declares no ordering between this read and the Put or Update operations.
        ''' Reading back right after a write is a separate call, and its result reflects the
        ''' server's state when that call arrives.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetSchedaSISTRI", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetSchedaSISTRI", Name:="GetSchedaSISTRI_fault")>  _
        Function GetSchedaSISTRI(ByVal request As GetSchedaSISTRIRequest) As GetSchedaSISTRIResponse
        
        ''' <summary>
        ''' XmlSerializer writes the request and leaves out reference members that are Nothing
        ''' unless the type marks them as nullable. A value the caller never set arrives at the
        ''' server as absent, without any error on the client side.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/PutSchedaSISTRI_Produttore", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/PutSchedaSISTRI_Produttore", Name:="PutSchedaSISTRI_Produttore_fault")>  _
        Function PutSchedaSISTRI_Produttore(ByVal request As PutSchedaSISTRI_ProduttoreRequest) As PutSchedaSISTRI_ProduttoreResponse
        
        ''' <summary>
        ''' This operation and PutSchedaSISTRI_Produttore each have their own Action and request
        ''' type. A request built for one cannot be sent through the other.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/PutSchedaSISTRI_Trasportatore_Destinatario", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/PutSchedaSISTRI_Trasportatore_Destinatario", Name:="PutSchedaSISTRI_Trasportatore_Destinatario_fault")>  _
        Function PutSchedaSISTRI_Trasportatore_Destinatario(ByVal request As PutSchedaSISTRI_Trasportatore_DestinatarioRequest) As PutSchedaSISTRI_Trasportatore_DestinatarioResponse
        
        ''' <summary>
        ''' UpdateSchedaFirmata further down is a different operation with its own Action and types.
        ''' The contract gives no way to send one request through the other, so the method called
        ''' decides which update is sent.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/UpdateSchedaSISTRI", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/UpdateSchedaSISTRI", Name:="UpdateSchedaSISTRI_fault")>  _
        Function UpdateSchedaSISTRI(ByVal request As UpdateSchedaSISTRIRequest) As UpdateSchedaSISTRIResponse
        
        ''' <summary>
        ''' This operation has its own Action like the rest. A mismatch between client and server on
        ''' any Action string surfaces only at call time, as a fault or communication error, not
        ''' when the client is built.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetVersioneSIS", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetVersioneSIS", Name:="GetVersioneSIS_fault")>  _
        Function GetVersioneSIS(ByVal request As GetVersioneSISRequest) As GetVersioneSISResponse
        
        ''' <summary>
        ''' The parameter type name ends in 1 while the response type name does not. The same holds
        ''' for DeleteRegistrazioneCrono, AssociaRegistrazioneScheda,
        ''' RimuoviAssociazioneRegistrazioneScheda and DeleteAllegatoScheda, so code that builds
        ''' these requests must use the names with the 1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/DeleteSchedaSISTRI", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/DeleteSchedaSISTRI", Name:="DeleteSchedaSISTRI_fault")>  _
        Function DeleteSchedaSISTRI(ByVal request As DeleteSchedaSISTRIRequest1) As DeleteSchedaSISTRIResponse
        
        ''' <summary>
        ''' The request type carries the 1 suffix, while the response type and the Action string do
        ''' not. The suffix in the type name plays no part in routing.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/DeleteRegistrazioneCrono", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/DeleteRegistrazioneCrono", Name:="DeleteRegistrazioneCrono_fault")>  _
        Function DeleteRegistrazioneCrono(ByVal request As DeleteRegistrazioneCronoRequest1) As DeleteRegistrazioneCronoResponse
        
        ''' <summary>
        ''' As with every operation, a failure comes back as an exception, never as a response. Code
        ''' after the call runs only when a reply has been read and deserialized into the response
        ''' type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetDocsScheda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetDocsScheda", Name:="GetDocsScheda_fault")>  _
        Function GetDocsScheda(ByVal request As GetDocsSchedaRequest) As GetDocsSchedaResponse
        
        ''' <summary>
        ''' Its Action, fault Name and types mirror GetDocsScheda, with Registrazione in place of
        ''' Scheda. Mirrored strings kept in step by hand are easy to mistype, and a typo shows up
        ''' only as a failed call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetDocsRegistrazione", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetDocsRegistrazione", Name:="GetDocsRegistrazione_fault")>  _
        Function GetDocsRegistrazione(ByVal request As GetDocsRegistrazioneRequest) As GetDocsRegistrazioneResponse
        
        ''' <summary>
        ''' This takes AssociaRegistrazioneSchedaRequest1. RimuoviAssociazioneRegistrazioneScheda is
        ''' a separate operation, and the contract does not make the two calls atomic, so a failure
        ''' between them leaves whatever the first call did in place.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/AssociaRegistrazioneScheda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/AssociaRegistrazioneScheda", Name:="AssociaRegistrazioneScheda_fault")>  _
        Function AssociaRegistrazioneScheda(ByVal request As AssociaRegistrazioneSchedaRequest1) As AssociaRegistrazioneSchedaResponse
        
        ''' <summary>
        ''' Like the other GetVersione operations, this is a separate round trip from the full read.
        ''' If a caller uses it to decide whether to fetch, the data can still change between the
        ''' two calls, because no transaction or session spans them.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetVersioneScheda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetVersioneScheda", Name:="GetVersioneScheda_fault")>  _
        Function GetVersioneScheda(ByVal request As GetVersioneSchedaRequest) As GetVersioneSchedaResponse
        
        ''' <summary>
        ''' TransactionFlow is not declared on any operation, so no client transaction is carried to
        ''' the server. As far as this contract shows, each call succeeds or fails on its own.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetVersioneRegistrazione", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetVersioneRegistrazione", Name:="GetVersioneRegistrazione_fault")>  _
        Function GetVersioneRegistrazione(ByVal request As GetVersioneRegistrazioneRequest) As GetVersioneRegistrazioneResponse
        
        ''' <summary>
        ''' This takes a Request1 type like AssociaRegistrazioneScheda. The two Actions differ in
        ''' full, so one request cannot reach the other's handler, but calling the wrong method
        ''' still sends the wrong operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/RimuoviAssociazioneRegistrazioneScheda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/RimuoviAssociazioneRegistrazioneScheda", Name:="RimuoviAssociazioneRegistrazioneScheda_fault")>  _
        Function RimuoviAssociazioneRegistrazioneScheda(ByVal request As RimuoviAssociazioneRegistrazioneSchedaRequest1) As RimuoviAssociazioneRegistrazioneSchedaResponse
        
        ''' <summary>
        ''' XmlSerializer builds its serializers for these request and response types when the
        ''' client is set up. The first call through a new client can therefore be slower than later
        ''' ones.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetMovimentazioneByIdScheda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetMovimentazioneByIdScheda", Name:="GetMovimentazioneByIdScheda_fault")>  _
        Function GetMovimentazioneByIdScheda(ByVal request As GetMovimentazioneByIdSchedaRequest) As GetMovimentazioneByIdSchedaResponse
        
        ''' <summary>
        ''' This read and FirmaScheda are separate calls with no session declared between them.
        ''' Whatever the caller takes from this response and puts into the FirmaScheda request is
        ''' the only link the contract shows.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetSchedaPerFirma", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetSchedaPerFirma", Name:="GetSchedaPerFirma_fault")>  _
        Function GetSchedaPerFirma(ByVal request As GetSchedaPerFirmaRequest) As GetSchedaPerFirmaResponse
        
        ''' <summary>
        ''' This is the Registrazione counterpart of GetSchedaPerFirma and pairs by name with
        ''' FirmaRegistrazione. Its response type belongs to this operation alone and is not the
        ''' GetSchedaPerFirma response.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetRegistrazionePerFirma", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetRegistrazionePerFirma", Name:="GetRegistrazionePerFirma_fault")>  _
        Function GetRegistrazionePerFirma(ByVal request As GetRegistrazionePerFirmaRequest) As GetRegistrazionePerFirmaResponse
        
        ''' <summary>
        ''' Signing is an ordinary request-reply call like the rest. A timeout here means the reply
        ''' was not seen, not that the signature was not applied on the server.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/FirmaScheda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/FirmaScheda", Name:="FirmaScheda_fault")>  _
        Function FirmaScheda(ByVal request As FirmaSchedaRequest) As FirmaSchedaResponse
        
        ''' <summary>
        ''' FirmaRegistrazioneRequest has no 1 suffix. The suffix rule noted at DeleteSchedaSISTRI
        ''' covers only the operations listed there and does not extend to these Firma calls.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/FirmaRegistrazione", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/FirmaRegistrazione", Name:="FirmaRegistrazione_fault")>  _
        Function FirmaRegistrazione(ByVal request As FirmaRegistrazioneRequest) As FirmaRegistrazioneResponse
        
        ''' <summary>
        ''' The whole request goes as one message, so a large attachment counts against the server's
        ''' receive limits. A request over a limit fails as an exception, and the contract offers no
        ''' way to send the upload in pieces.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/UploadAllegatoScheda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/UploadAllegatoScheda", Name:="UploadAllegatoScheda_fault")>  _
        Function UploadAllegatoScheda(ByVal request As UploadAllegatoSchedaRequest) As UploadAllegatoSchedaResponse
        
        ''' <summary>
        ''' This pairs by name with AnnullaScheda. As with the Firma pair, the two are independent
        ''' calls, and the contract declares no session that joins them.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetSchedaPerAnnullamento", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetSchedaPerAnnullamento", Name:="GetSchedaPerAnnullamento_fault")>  _
        Function GetSchedaPerAnnullamento(ByVal request As GetSchedaPerAnnullamentoRequest) As GetSchedaPerAnnullamentoResponse
        
        ''' <summary>
        ''' This is a different operation from GetSchedaPerAnnullamento and GetSchedaPerFirma, and
        ''' each has its own request and response types. A response from one cannot stand in for
        ''' another.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetSchedaFirmataPerUpdate", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetSchedaFirmataPerUpdate", Name:="GetSchedaFirmataPerUpdate_fault")>  _
        Function GetSchedaFirmataPerUpdate(ByVal request As GetSchedaFirmataPerUpdateRequest) As GetSchedaFirmataPerUpdateResponse
        
        ''' <summary>
        ''' Its Action differs from GetSchedaPerAnnullamento in a word in the middle, not only in a
        ''' suffix. A copied Action string must be checked in full, and its response type is
        ''' separate as well.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetRegistrazionePerAnnullamento", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetRegistrazionePerAnnullamento", Name:="GetRegistrazionePerAnnullamento_fault")>  _
        Function GetRegistrazionePerAnnullamento(ByVal request As GetRegistrazionePerAnnullamentoRequest) As GetRegistrazionePerAnnullamentoResponse
        
        ''' <summary>
        ''' Every operation declares SISException as its fault detail. A Catch around this call
        ''' cannot tell from the exception type alone which operation failed, so the caller must
        ''' track which method it invoked.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/AnnullaScheda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/AnnullaScheda", Name:="AnnullaScheda_fault")>  _
        Function AnnullaScheda(ByVal request As AnnullaSchedaRequest) As AnnullaSchedaResponse
        
        ''' <summary>
        ''' UpdateSchedaFirmataRequest belongs to this operation alone. The response of
        ''' GetSchedaFirmataPerUpdate is a different type and cannot be passed here directly.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/UpdateSchedaFirmata", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/UpdateSchedaFirmata", Name:="UpdateSchedaFirmata_fault")>  _
        Function UpdateSchedaFirmata(ByVal request As UpdateSchedaFirmataRequest) As UpdateSchedaFirmataResponse
        
        ''' <summary>
        ''' This mirrors AnnullaScheda for Registrazione. When a caller runs several write
        ''' operations in a row, nothing in the contract rolls back the earlier ones if a later one
        ''' fails.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/AnnullaRegistrazione", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/AnnullaRegistrazione", Name:="AnnullaRegistrazione_fault")>  _
        Function AnnullaRegistrazione(ByVal request As AnnullaRegistrazioneRequest) As AnnullaRegistrazioneResponse
        
        ''' <summary>
        ''' This takes DeleteAllegatoSchedaRequest1, like the other Delete operations.
        ''' UploadAllegatoScheda uses a request type without the 1, so the naming differs between
        ''' these two Allegato operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/DeleteAllegatoScheda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/DeleteAllegatoScheda", Name:="DeleteAllegatoScheda_fault")>  _
        Function DeleteAllegatoScheda(ByVal request As DeleteAllegatoSchedaRequest1) As DeleteAllegatoSchedaResponse
        
        ''' <summary>
        ''' Like every read here, this call holds the calling thread for the whole transfer. A large
        ''' reply lengthens the block and also counts against the binding's message size limits.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetPdfMovimentazione", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetPdfMovimentazione", Name:="GetPdfMovimentazione_fault")>  _
        Function GetPdfMovimentazione(ByVal request As GetPdfMovimentazioneRequest) As GetPdfMovimentazioneResponse
        
        ''' <summary>
        ''' This Action and the method name both start with a lowercase c, as does
        ''' checkTransazioneRegistrazione. Action matching is an exact, case-sensitive string
        ''' compare, so the casing must stay as written.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/checkTransazioneScheda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/checkTransazioneScheda", Name:="checkTransazioneScheda_fault")>  _
        Function checkTransazioneScheda(ByVal request As checkTransazioneSchedaRequest) As checkTransazioneSchedaResponse
        
        ''' <summary>
        ''' The request and response type names also begin with a lowercase c. VB callers can write
        ''' the method name in any case, but the Action string is compared exactly, so only the
        ''' literal matters on the wire.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/checkTransazioneRegistrazione", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/checkTransazioneRegistrazione", Name:="checkTransazioneRegistrazione_fault")>  _
        Function checkTransazioneRegistrazione(ByVal request As checkTransazioneRegistrazioneRequest) As checkTransazioneRegistrazioneResponse
        
        ''' <summary>
        ''' Its name starts with Insert rather than Put, but it is the same kind of request-reply
        ''' call. Nothing in the contract marks it as repeatable, so a retry after a lost reply can
        ''' repeat the insertion.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/InsertSedePartner", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/InsertSedePartner", Name:="InsertSedePartner_fault")>  _
        Function InsertSedePartner(ByVal request As InsertSedePartnerRequest) As InsertSedePartnerResponse
        
        ''' <summary>
        ''' Nothing in the contract limits how often this is called. Each call is its own round trip
        ''' that returns whatever the response type carries, and the client keeps no record of
        ''' earlier calls.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/RichiediCodiciPerMovimentazioniBianche", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/RichiediCodiciPerMovimentazioniBianche", Name:="RichiediCodiciPerMovimentazioniBianche_fault")>  _
        Function RichiediCodiciPerMovimentazioniBianche(ByVal request As RichiediCodiciPerMovimentazioniBiancheRequest) As RichiediCodiciPerMovimentazioniBiancheResponse
        
        ''' <summary>
        ''' The response is built by XmlSerializer, and a reference member left at Nothing may mean
        ''' its element was absent from the reply. Callers reading the response need a null check
        ''' rather than assuming every member is filled.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/RecuperaIdSISMovimentazione", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/RecuperaIdSISMovimentazione", Name:="RecuperaIdSISMovimentazione_fault")>  _
        Function RecuperaIdSISMovimentazione(ByVal request As RecuperaIdSISMovimentazioneRequest) As RecuperaIdSISMovimentazioneResponse
        
        ''' <summary>
        ''' This is a separate operation from PutSchedaSISTRI_Produttore, with its own Action and
        ''' request type. The two are not interchangeable even though their names differ only by a
        ''' suffix.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/PutSchedaSISTRI_Produttore_BIANCA", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/PutSchedaSISTRI_Produttore_BIANCA", Name:="PutSchedaSISTRI_Produttore_BIANCA_fault")>  _
        Function PutSchedaSISTRI_Produttore_BIANCA(ByVal request As PutSchedaSISTRI_Produttore_BIANCARequest) As PutSchedaSISTRI_Produttore_BIANCAResponse
        
        ''' <summary>
        ''' The attributes here are the same as on the write operations. Any difference in whether a
        ''' retry is harmless comes from what the server does, not from anything declared in this
        ''' interface.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/RecuperaCategorieIscrizione", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/RecuperaCategorieIscrizione", Name:="RecuperaCategorieIscrizione_fault")>  _
        Function RecuperaCategorieIscrizione(ByVal request As RecuperaCategorieIscrizioneRequest) As RecuperaCategorieIscrizioneResponse
        
        ''' <summary>
        ''' The upload is one synchronous call that ends with its reply. The contract offers no
        ''' progress or partial-result channel, so any state after the reply can be learned only
        ''' through a further call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/UploadPercorsoFerroviario", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/UploadPercorsoFerroviario", Name:="UploadPercorsoFerroviario_fault")>  _
        Function UploadPercorsoFerroviario(ByVal request As UploadPercorsoFerroviarioRequest) As UploadPercorsoFerroviarioResponse
        
        ''' <summary>
        ''' This is a separate request-reply call from UploadPercorsoFerroviario. The contract does
        ''' not tie the two together, so any link between an upload and this check lies in the
        ''' request data.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/CheckStatoProcessamentoPercorso", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/CheckStatoProcessamentoPercorso", Name:="CheckStatoProcessamentoPercorso_fault")>  _
        Function CheckStatoProcessamentoPercorso(ByVal request As CheckStatoProcessamentoPercorsoRequest) As CheckStatoProcessamentoPercorsoResponse
        
        ''' <summary>
        ''' A new operation needs a method with the same three attributes and matching strings. A
        ''' client built from this interface can call an operation only after its method is declared
        ''' here.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sistri.it/SIS_WSDL/GetStoricoSede", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.FaultContractAttribute(GetType(SISException), Action:="http://www.sistri.it/SIS_WSDL/GetStoricoSede", Name:="GetStoricoSede_fault")>  _
        Function GetStoricoSede(ByVal request As GetStoricoSedeRequest) As GetStoricoSedeResponse
        
    End Interface
    
End Namespace
