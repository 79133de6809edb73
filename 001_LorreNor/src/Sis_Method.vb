' Talks to a SOAP service client (SIS_WSDLClient) that authenticates with an X.509 client
' certificate. SISTRI_Connect imports the certificate file into a CurrentUser store. It then
' points the shared module client at a certificate by subject name and asks the service for its
' version. SISTRI_UpdateAziende creates, uses and closes its own client to fetch a company name
' for a code. Both report success as a Boolean and return either the result text or the error text
' through the ByRef M.
Imports LorreNor.SIS
Imports System.Security.Cryptography.X509Certificates
Module Sis_Method
    Public obj1 As New SIS_WSDLClient
    ''' <summary>
    ''' Set once, when the module is first used, so later changes to g_SIS_UserIdCRT are not seen by
    ''' either call.
    ''' </summary>
    Public identity As String = g_SIS_UserIdCRT

    ''' <summary>
    ''' Returns True with the service version plus CRLF in M, or False with the error number and
    ''' description in M.
    ''' </summary>
    Function SISTRI_Connect(ByRef M As String) As Boolean
        Dim store As New X509Store("teststore", StoreLocation.CurrentUser)
        Dim clientCert As X509Certificate2 = New X509Certificate2
        Dim cert As X509Certificate2
        Dim coll As X509Certificate2Collection = New X509Certificate2Collection

        M = ""
        Try
            cert = New X509Certificate2(g_SIS_NomeFileCRT, "")
            store.Open(OpenFlags.ReadWrite)
            coll.Add(cert)
            store.Add(cert)
            store.AddRange(coll)
            ' The client searches the CurrentUser personal (My) store for a certificate whose
            ' subject matches g_SIS_NomeCRT.
            obj1.ClientCredentials.ClientCertificate.SetCertificate(StoreLocation.CurrentUser, StoreName.My, X509FindType.FindBySubjectName, g_SIS_NomeCRT)

            Dim versione = obj1.GetVersioneSIS(identity)
            M = versione.ToString & vbCrLf
            SISTRI_Connect = True
        Catch ex As Exception
            M = "   Errore " & CStr(Err.Number) & ": " & Err.Description & vbCrLf
            SISTRI_Connect = False
        Finally
            ' Runs on both success and failure, so the store handle is always released.
            store.Close()
        End Try

    End Function

    ''' <summary>
    ''' On success M holds the ragioneSociale of the company returned for CF and the client is
    ''' closed.
    ''' </summary>
    Function SISTRI_UpdateAziende(ByVal CF As String, ByRef M As String) As Boolean
        Dim nome As Object
        Dim Obj2 As SIS_WSDLClient = Nothing
        M = ""
        Try
            Dim ParAzienda As New ParametriAggiuntivi
            Obj2 = New SIS_WSDLClient
            Obj2.ClientCredentials.ClientCertificate.SetCertificate(StoreLocation.CurrentUser, StoreName.My, X509FindType.FindBySubjectName, g_SIS_NomeCRT)
            nome = Obj2.GetAzienda(identity, ParAzienda, CF).ragioneSociale
            M = nome.ToString
            SISTRI_UpdateAziende = True
            Obj2.Close()
            Obj2 = Nothing
        Catch ex As Exception
            M = "   Errore " & CStr(Err.Number) & ": " & Err.Description & vbCrLf
            ' Abort is used instead of Close because the channel may be faulted, and Abort
            ' releases it without raising another exception.
            If Obj2 IsNot Nothing Then Obj2.Abort()
            SISTRI_UpdateAziende = False
        End Try

    End Function

End Module
