' Writes one record describing a waste transport form into a print table, then builds a report
' from it for printing or preview. Stampa_Click, Anteprima_Click and StampaFacSimile all call
' PreparaReport. PreparaReport has PreparaTabellaDB define the "Formulario" table, fills a single
' row inside a DAO transaction from RigheMov and the parties in
' VariabiliCostanti.UnitàLocaleMovimento, commits it, and only then binds CRP to that database and
' builds the report. On load, the form fills ModuloStampa with seven paper models; the selected
' index picks both the visible Modulo panel and the numbered report file. RigheMov must be
' assigned before any print or preview.
Option Strict Off
Option Explicit On
Imports dv.Log
Imports System.Linq
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class StampaFormulario
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Source of every value printed on the form: the form date, recovery and disposal codes,
	''' plates, driver, route, quantities, physical state and the authorisations picked in
	''' cboAutTras and cboAutDest. PreparaReport dereferences it without a Nothing check, so it must
	''' be set before Stampa, Anteprima or StampaFacSimile run.
	''' </summary>
	Public RigheMov As RigheMovimento
    ''' <summary>
    ''' Read only when PreparaReport picks the report file. False uses the numbered model chosen in
    ''' ModuloStampa; True uses the fixed FacSimileFormulario.rpt. Only StampaFacSimile sets it to
    ''' True, and it puts it back to False right after its preview.
    ''' </summary>
    Private PrintFacSimile As Boolean = False

    ''' <summary>
    ''' Builds an in-memory DAO TableDef named "Formulario" with one field per value printed on the
    ''' form, then hands it to FunzioniDBStampe.CreaTabella. This happens on every preview or print,
    ''' before any record is written. The field names are the same keys PreparaReport writes through
    ''' RS.Fields("[Name]"), so renaming, resizing or removing a field here must be matched there.
    ''' </summary>
    Public Sub PreparaTabellaDB()
        ' ****************************************************************
        '  Data ultima modifica: 01/12/09
        '  Modifiche:            aggiunta colonna CodiceEuropeo lunga 50
        '--------------------------------------------------------------------------------------------------
        '  Data ultima modifica: 23/11/2005
        '  Modifiche:            1. aggiunta colonna Targa, lung. 32
        '                        2. aggiunta colonna TargaRimorchio, lung. 32
        '                        3. aggiunta colonna NomeAutista, lung. 64
        '--------------------------------------------------------------------------------------------------
        '  Data ultima modifica: 07/03/2005
        '  Modifiche:            1. aggiunta chiamata alla gestione del file mdw
        '                        2. aggiunta dichiarazione tabella locale
        '--------------------------------------------------------------------------------------------------
        '  Data ultima modifica: 23/04/2003
        '  Modifiche:            aggiunta colonna Annotazioni,
        '                        che rappresenta le note sul formulario
        ' ****************************************************************
        Dim DefTable As New DAO.TableDef
        With DefTable
            ' La tabella contiene in pratica un record per ogni
            ' movimento di carico-scarico che verrà fatto.
            .Name = "Formulario"
            ' Data
            Dim A As DAO.Field
            ' Each field follows the same steps: create it, set Name and Type, and for text fields
            ' set Size and AllowZeroLength = True, then append it. Data, DataInizio and
            ' Annotazioni are the only fields appended without AllowZeroLength; every text field
            ' accepts an empty string.
            A = New DAO.Field
            A.Name = "Data"
            A.Type = DAO.DataTypeEnum.dbDate
            .Fields.Append(A)
            ' NomeProduttore
            Dim B As DAO.Field
            B = New DAO.Field
            B.Name = "NomeProduttore"
            B.Type = DAO.DataTypeEnum.dbText
            ' Size is the maximum text length of the column. PreparaReport writes
            ' Azi.RagioneSociale here without cutting it to 60 characters.
            B.Size = 60
            B.AllowZeroLength = True
            .Fields.Append(B)
            ' CodiceFiscaleP
            Dim C As DAO.Field
            C = New DAO.Field
            C.Name = "CodiceFiscaleP"
            C.Type = DAO.DataTypeEnum.dbText
            C.Size = 30
            C.AllowZeroLength = True
            .Fields.Append(C)
            ' PartitaIvaP
            Dim D As DAO.Field
            D = New DAO.Field
            D.Name = "PartitaIvaP"
            D.Type = DAO.DataTypeEnum.dbText
            D.Size = 30
            D.AllowZeroLength = True
            .Fields.Append(D)
            ' LuogoP
            Dim E As DAO.Field
            E = New DAO.Field
            E.Name = "LuogoP"
            E.Type = DAO.DataTypeEnum.dbText
            ' The 255-character place columns (LuogoP, SedeLegaleT, LuogoD) take the single
            ' address string that PreparaReport joins from Indirizzo, NumeroCivico, Cap, Comune
            ' and Provincia.
            E.Size = 255
            E.AllowZeroLength = True
            .Fields.Append(E)
            ' TelefonoP
            Dim F As DAO.Field
            F = New DAO.Field
            F.Name = "TelefonoP"
            F.Type = DAO.DataTypeEnum.dbText
            F.Size = 50
            F.AllowZeroLength = True
            .Fields.Append(F)
            ' FaxP
            Dim G As DAO.Field
            G = New DAO.Field
            G.Name = "FaxP"
            G.Type = DAO.DataTypeEnum.dbText
            G.Size = 50
            G.AllowZeroLength = True
            .Fields.Append(G)
            ' EmailP
            Dim H As DAO.Field
            H = New DAO.Field
            H.Name = "EmailP"
            H.Type = DAO.DataTypeEnum.dbText
            H.Size = 100
            H.AllowZeroLength = True
            .Fields.Append(H)
            ' AutorizzazioneP
            Dim I As DAO.Field
            I = New DAO.Field
            I.Name = "AutorizzazioneP"
            I.Type = DAO.DataTypeEnum.dbText
            I.Size = 32
            I.AllowZeroLength = True
            .Fields.Append(I)
            ' DataAutorizP
            Dim J As DAO.Field
            J = New DAO.Field
            J.Name = "DataAutorizP"
            ' Despite its name this is a text column. PreparaReport stores the authorisation's
            ' InizioValidità already formatted as "dd/mm/yyyy", which is a 10-character string,
            ' well inside the 30 allowed.
            J.Type = DAO.DataTypeEnum.dbText
            J.Size = 30
            J.AllowZeroLength = True
            .Fields.Append(J)
            ' NAlboSmaltitoriP
            Dim K As DAO.Field
            K = New DAO.Field
            K.Name = "NAlboSmaltitoriP"
            K.Type = DAO.DataTypeEnum.dbText
            K.Size = 32
            K.AllowZeroLength = True
            .Fields.Append(K)
            ' NomeTrasportatore
            Dim L As DAO.Field
            L = New DAO.Field
            L.Name = "NomeTrasportatore"
            L.Type = DAO.DataTypeEnum.dbText
            L.Size = 60
            L.AllowZeroLength = True
            .Fields.Append(L)
            ' CodiceFiscaleT
            Dim M As DAO.Field
            M = New DAO.Field
            M.Name = "CodiceFiscaleT"
            M.Type = DAO.DataTypeEnum.dbText
            M.Size = 30
            M.AllowZeroLength = True
            .Fields.Append(M)
            ' PartitaIvaT
            Dim N As DAO.Field
            N = New DAO.Field
            N.Name = "PartitaIvaT"
            N.Type = DAO.DataTypeEnum.dbText
            N.Size = 30
            N.AllowZeroLength = True
            .Fields.Append(N)
            ' SedeLegaleT
            Dim O As DAO.Field
            O = New DAO.Field
            O.Name = "SedeLegaleT"
            O.Type = DAO.DataTypeEnum.dbText
            O.Size = 255
            O.AllowZeroLength = True
            .Fields.Append(O)
            ' TelefonoT
            Dim P As DAO.Field
            P = New DAO.Field
            P.Name = "TelefonoT"
            P.Type = DAO.DataTypeEnum.dbText
            P.Size = 50
            P.AllowZeroLength = True
            .Fields.Append(P)
            ' FaxT
            Dim Q As DAO.Field
            Q = New DAO.Field
            Q.Name = "FaxT"
            Q.Type = DAO.DataTypeEnum.dbText
            Q.Size = 50
            Q.AllowZeroLength = True
            .Fields.Append(Q)
            ' EmailT
            Dim R As DAO.Field
            R = New DAO.Field
            ' The transporter block mirrors the producer block field for field with a T suffix,
            ' plus AlboAutoTrasportatori. The destination block below uses a D suffix.
            R.Name = "EmailT"
            R.Type = DAO.DataTypeEnum.dbText
            R.Size = 100
            R.AllowZeroLength = True
            .Fields.Append(R)
            ' AutorizzazioneT
            Dim S As DAO.Field
            S = New DAO.Field
            S.Name = "AutorizzazioneT"
            S.Type = DAO.DataTypeEnum.dbText
            S.Size = 32
            S.AllowZeroLength = True
            .Fields.Append(S)
            ' DataAutorizT
            Dim T As DAO.Field
            T = New DAO.Field
            T.Name = "DataAutorizT"
            T.Type = DAO.DataTypeEnum.dbText
            T.Size = 30
            T.AllowZeroLength = True
            .Fields.Append(T)
            ' AlboAutoTrasportatori
            Dim U As DAO.Field
            U = New DAO.Field
            U.Name = "AlboAutoTrasportatori"
            U.Type = DAO.DataTypeEnum.dbText
            U.Size = 32
            U.AllowZeroLength = True
            .Fields.Append(U)
            ' NomeDestinatario
            Dim V As DAO.Field
            V = New DAO.Field
            V.Name = "NomeDestinatario"
            V.Type = DAO.DataTypeEnum.dbText
            V.Size = 60
            V.AllowZeroLength = True
            .Fields.Append(V)
            ' CodiceFiscaleD
            Dim W As DAO.Field
            W = New DAO.Field
            W.Name = "CodiceFiscaleD"
            W.Type = DAO.DataTypeEnum.dbText
            W.Size = 30
            W.AllowZeroLength = True
            .Fields.Append(W)
            ' PartitaIvaD
            Dim X As DAO.Field
            X = New DAO.Field
            X.Name = "PartitaIvaD"
            X.Type = DAO.DataTypeEnum.dbText
            X.Size = 30
            X.AllowZeroLength = True
            .Fields.Append(X)
            ' LuogoD
            Dim Y As DAO.Field
            Y = New DAO.Field
            Y.Name = "LuogoD"
            Y.Type = DAO.DataTypeEnum.dbText
            Y.Size = 255
            Y.AllowZeroLength = True
            .Fields.Append(Y)
            ' TelefonoD
            Dim Z As DAO.Field
            Z = New DAO.Field
            Z.Name = "TelefonoD"
            Z.Type = DAO.DataTypeEnum.dbText
            Z.Size = 50
            Z.AllowZeroLength = True
            .Fields.Append(Z)
            ' FaxD
            Dim A1 As DAO.Field
            A1 = New DAO.Field
            A1.Name = "FaxD"
            A1.Type = DAO.DataTypeEnum.dbText
            A1.Size = 50
            A1.AllowZeroLength = True
            .Fields.Append(A1)
            ' EmailD
            Dim B1 As DAO.Field
            B1 = New DAO.Field
            B1.Name = "EmailD"
            B1.Type = DAO.DataTypeEnum.dbText
            B1.Size = 100
            B1.AllowZeroLength = True
            .Fields.Append(B1)
            ' AutorizzazioneD
            Dim C1 As DAO.Field
            C1 = New DAO.Field
            C1.Name = "AutorizzazioneD"
            C1.Type = DAO.DataTypeEnum.dbText
            C1.Size = 32
            C1.AllowZeroLength = True
            .Fields.Append(C1)
            ' DataAutorizD
            Dim D1 As DAO.Field
            D1 = New DAO.Field
            D1.Name = "DataAutorizD"
            D1.Type = DAO.DataTypeEnum.dbText
            D1.Size = 30
            D1.AllowZeroLength = True
            .Fields.Append(D1)
            ' NAlboSmaltitoriD
            Dim E1 As DAO.Field
            E1 = New DAO.Field
            E1.Name = "NAlboSmaltitoriD"
            E1.Type = DAO.DataTypeEnum.dbText
            E1.Size = 32
            E1.AllowZeroLength = True
            .Fields.Append(E1)
            ' Volume
            Dim F1 As DAO.Field
            F1 = New DAO.Field
            F1.Name = "Volume"
            F1.Type = DAO.DataTypeEnum.dbText
            F1.Size = 32
            F1.AllowZeroLength = True
            .Fields.Append(F1)
            ' Peso
            Dim G1 As DAO.Field
            G1 = New DAO.Field
            G1.Name = "Peso"
            G1.Type = DAO.DataTypeEnum.dbText
            G1.Size = 32
            G1.AllowZeroLength = True
            .Fields.Append(G1)
            ' NomeRifiuto
            Dim H1 As DAO.Field
            H1 = New DAO.Field
            H1.Name = "NomeRifiuto"
            H1.Type = DAO.DataTypeEnum.dbText
            ' Sized 200 to match the Left(Rif.Descrizione, 200) cut in PreparaReport.
            ' EuroDescrizioneRif is sized 185 to match its own Left(..., 185) cut, so neither
            ' value can overflow its column.
            H1.Size = 200
            H1.AllowZeroLength = True
            .Fields.Append(H1)
            ' DataInizio
            Dim I1 As DAO.Field
            I1 = New DAO.Field
            I1.Name = "DataInizio"
            I1.Type = DAO.DataTypeEnum.dbDate
            .Fields.Append(I1)
            ' OraInizio
            Dim J1 As DAO.Field
            J1 = New DAO.Field
            J1.Name = "OraInizio"
            J1.Type = DAO.DataTypeEnum.dbText
            J1.Size = 16
            J1.AllowZeroLength = True
            .Fields.Append(J1)
            ' NumContenitori
            Dim K1 As DAO.Field
            K1 = New DAO.Field
            K1.Name = "NumContenitori"
            K1.Type = DAO.DataTypeEnum.dbText
            K1.Size = 10
            K1.AllowZeroLength = True
            .Fields.Append(K1)
            ' Targa
            Dim QQQ As DAO.Field
            QQQ = New DAO.Field
            QQQ.Name = "Targa"
            QQQ.Type = DAO.DataTypeEnum.dbText
            QQQ.Size = 32
            QQQ.AllowZeroLength = True
            .Fields.Append(QQQ)
            ' TargaRimorchio
            Dim WWW As DAO.Field
            WWW = New DAO.Field
            WWW.Name = "TargaRimorchio"
            WWW.Type = DAO.DataTypeEnum.dbText
            WWW.Size = 32
            WWW.AllowZeroLength = True
            .Fields.Append(WWW)
            ' NomeAutista
            Dim EEE As DAO.Field
            EEE = New DAO.Field
            EEE.Name = "NomeAutista"
            EEE.Type = DAO.DataTypeEnum.dbText
            EEE.Size = 64
            EEE.AllowZeroLength = True
            .Fields.Append(EEE)
            ' Percorso
            Dim L1 As DAO.Field
            L1 = New DAO.Field
            L1.Name = "Percorso"
            L1.Type = DAO.DataTypeEnum.dbText
            L1.Size = 255
            L1.AllowZeroLength = True
            .Fields.Append(L1)
            ' Annotazioni
            Dim M1 As DAO.Field
            M1 = New DAO.Field
            M1.Name = "Annotazioni"
            ' A memo field carries no Size. That lets Annotazioni hold up to two intermediary
            ' lines plus the user's notes, joined by CR+LF, beyond the 255-character limit of a
            ' text field.
            M1.Type = DAO.DataTypeEnum.dbMemo
            .Fields.Append(M1)
            ' FlagRecupero
            Dim N1 As DAO.Field
            N1 = New DAO.Field
            N1.Name = "FlagRecupero"
            N1.Type = DAO.DataTypeEnum.dbText
            ' One-character flag columns hold "X" for a ticked box and " " for an empty one.
            ' PreparaReport writes them in sets: FlagRecupero/FlagSmaltimento, the four SF
            ' columns, FlagKG/FlagLitri, AdrRidSi/AdrRidNo, and VerificaPeso.
            N1.Size = 1
            N1.AllowZeroLength = True
            .Fields.Append(N1)
            ' FlagSmaltimento
            Dim O1 As DAO.Field
            O1 = New DAO.Field
            O1.Name = "FlagSmaltimento"
            O1.Type = DAO.DataTypeEnum.dbText
            O1.Size = 1
            O1.AllowZeroLength = True
            .Fields.Append(O1)
            ' Tipologia
            Dim P1 As DAO.Field
            P1 = New DAO.Field
            P1.Name = "Tipologia"
            P1.Type = DAO.DataTypeEnum.dbText
            P1.Size = 50
            P1.AllowZeroLength = True
            .Fields.Append(P1)
            ' StatFis
            Dim Q1 As DAO.Field
            Q1 = New DAO.Field
            Q1.Name = "StatFis"
            Q1.Type = DAO.DataTypeEnum.dbText
            Q1.Size = 30
            Q1.AllowZeroLength = True
            .Fields.Append(Q1)
            ' SFSolidoPulverulento
            Dim R1 As DAO.Field
            ' The four SF flags mirror the physical state text stored in StatFis. PreparaReport
            ' blanks all four and then marks at most one of them, chosen by matching
            ' RigheMov.StatoFisico.Text.
            R1 = New DAO.Field
            R1.Name = "SFSolidoPulverulento"
            R1.Type = DAO.DataTypeEnum.dbText
            R1.Size = 1
            R1.AllowZeroLength = True
            .Fields.Append(R1)
            ' SFSolidoNonPulverulento
            Dim S1 As DAO.Field
            S1 = New DAO.Field
            S1.Name = "SFSolidoNonPulverulento"
            S1.Type = DAO.DataTypeEnum.dbText
            S1.Size = 1
            S1.AllowZeroLength = True
            .Fields.Append(S1)
            ' SFFangoso
            Dim T1 As DAO.Field
            T1 = New DAO.Field
            T1.Name = "SFFangoso"
            T1.Type = DAO.DataTypeEnum.dbText
            T1.Size = 1
            T1.AllowZeroLength = True
            .Fields.Append(T1)
            ' SFLiquido
            Dim U1 As DAO.Field
            U1 = New DAO.Field
            U1.Name = "SFLiquido"
            U1.Type = DAO.DataTypeEnum.dbText
            U1.Size = 1
            U1.AllowZeroLength = True
            .Fields.Append(U1)
            ' CodiceEuropeo
            Dim V1 As DAO.Field
            V1 = New DAO.Field
            ' Receives Rif.CodiceAsterisco as it is, with no cut, so 50 characters is all the room
            ' that code has.
            V1.Name = "CodiceEuropeo"
            V1.Type = DAO.DataTypeEnum.dbText
            V1.Size = 50
            V1.AllowZeroLength = True
            .Fields.Append(V1)
            ' EuroDescrizioneRif
            Dim W1 As DAO.Field
            W1 = New DAO.Field
            W1.Name = "EuroDescrizioneRif"
            W1.Type = DAO.DataTypeEnum.dbText
            W1.Size = 185
            W1.AllowZeroLength = True
            .Fields.Append(W1)
            ' CaratteristichePericolo
            Dim X1 As DAO.Field
            X1 = New DAO.Field
            X1.Name = "CaratteristichePericolo"
            X1.Type = DAO.DataTypeEnum.dbText
            X1.Size = 70
            X1.AllowZeroLength = True
            .Fields.Append(X1)
            ' FlagKG
            Dim Y1 As DAO.Field
            Y1 = New DAO.Field
            Y1.Name = "FlagKG"
            Y1.Type = DAO.DataTypeEnum.dbText
            Y1.Size = 1
            Y1.AllowZeroLength = True
            .Fields.Append(Y1)
            ' FlagLitri
            Dim Z1 As DAO.Field
            Z1 = New DAO.Field
            Z1.Name = "FlagLitri"
            Z1.Type = DAO.DataTypeEnum.dbText
            Z1.Size = 1
            Z1.AllowZeroLength = True
            .Fields.Append(Z1)
            ' VerificaPeso
            Dim A2 As DAO.Field
            A2 = New DAO.Field
            A2.Name = "VerificaPeso"
            A2.Type = DAO.DataTypeEnum.dbText
            A2.Size = 1
            A2.AllowZeroLength = True
            .Fields.Append(A2)
            ' Quantità
            Dim B2 As DAO.Field
            B2 = New DAO.Field
            B2.Name = "Quantità"
            B2.Type = DAO.DataTypeEnum.dbText
            B2.Size = 1
            B2.AllowZeroLength = True
            .Fields.Append(B2)
            ' UnitaMisura
            Dim C2 As DAO.Field
            C2 = New DAO.Field
            ' Five characters wide. It stores RigheMov.UnitàMisura(0).Text, whose values "KG",
            ' "LT" and "MC" also decide FlagKG and FlagLitri.
            C2.Name = "UnitaMisura"
            C2.Type = DAO.DataTypeEnum.dbText
            C2.Size = 5
            C2.AllowZeroLength = True
            .Fields.Append(C2)
            ' NumeroRegistro
            Dim C7 As DAO.Field
            C7 = New DAO.Field
            C7.Name = "NumeroRegistro"
            C7.Type = DAO.DataTypeEnum.dbText
            C7.Size = 10
            C7.AllowZeroLength = True
            .Fields.Append(C7)
            ' Stabilimento
            Dim D2 As DAO.Field
            D2 = New DAO.Field
            D2.Name = "Stabilimento"
            D2.Type = DAO.DataTypeEnum.dbText
            D2.Size = 255
            D2.AllowZeroLength = True
            .Fields.Append(D2)
            ' CaratteristicheChimicoFisiche
            Dim E2 As DAO.Field
            E2 = New DAO.Field
            E2.Name = "CaratteristicheChimicoFisiche"
            E2.Type = DAO.DataTypeEnum.dbText
            E2.Size = 255
            E2.AllowZeroLength = True
            .Fields.Append(E2)
            'AdrRidSi
            Dim F2 As DAO.Field
            F2 = New DAO.Field
            ' AdrRidSi and AdrRidNo are always written as a complementary pair from the
            ' NormativaADRRID check box: one holds "X", the other " ".
            F2.Name = "AdrRidSi"
            F2.Type = DAO.DataTypeEnum.dbText
            F2.Size = 1
            F2.AllowZeroLength = True
            .Fields.Append(F2)
            'AdrRidNo
            Dim G2 As DAO.Field
            G2 = New DAO.Field
            G2.Name = "AdrRidNo"
            G2.Type = DAO.DataTypeEnum.dbText
            G2.Size = 1
            G2.AllowZeroLength = True
            .Fields.Append(G2)

            ' The table is created only after the whole field list is assembled, so any new column
            ' must be appended above this call.
            FunzioniDBStampe.CreaTabella(DefTable)
        End With
    End Sub

    ''' <summary>
    ''' Stampante comes from the callers: True from Stampa_Click to print, False from
    ''' Anteprima_Click and StampaFacSimile to preview. The work runs in two phases. First, under
    ''' ErroreScrittura and inside a DAO transaction, one row is filled and committed. Second, after
    ''' On Error GoTo 0, CRP is reset, bound to the print database and built.
    ''' </summary>
    Private Sub PreparaReport(ByRef Stampante As Boolean)
        ' ****************************************************************
        ' Prepara il Database ed il report da stampare (o anteprimare)
        '
        ' Parametri:  Stampante = .T. se si vuole stampare
        '
        ' - Chiama la sub per la creazione della tabella temporanea
        ' - Verifica se c'è una connessione aperta con il database F.I.R.
        ' - In tal caso prepara la query
        '
        ' ****************************************************************
        ' ********************** N.B. **********************
        ' Poiché gli Unlocked Bound-Fields sono stati bindati dal progettazione
        ' delle maschere formulario, avendoli anche mascherati dallo schermo,
        ' ora abbiamo bisogno di spostarli sulla tabella Movimento_Rifiuto:
        ' provvediamo quindi prima a scriverli (sia in tabella M_R che in P_C)
        ' di conseguenza in StampaFormulario non potranno essere più letti. Invece
        ' si potranno leggere dalla tabella C_F_P.
        ' ********************** N.B. **********************

        Dim R As UnitàLocale
        ' Set once from VariabiliCostanti.RifiutoMovimento. It supplies the waste columns and the
        ' waste class used by the producer's authorisation lookup.
        Dim Rif As Rifiuto
        ' Holds the authorisation of whichever party is being filled. It starts as Nothing. The
        ' producer section may set it through GetAutorizzazioneForRifiuto; the transporter and
        ' destination sections reassign it from their combo boxes.
        Dim Autorizzazione As Autorizzazione

        ' aggiunto dopo sostituzione foglio A4 F.I.R.
        Dim EPPlantDesc As Boolean
        ' Starts as an empty Collection. The transporter section replaces it with
        ' R.AutorizzazioniTrasporto, and only its Count is tested there; the destination section
        ' may replace it again by activity type.
        Dim ColAutorizzazioni As New Collection
        ' ****************************************************************

        EPPlantDesc = FileConfigurazione.LeggiBool("Configurazione", "DisattivaStampaDatiIntermediario")

        ' The wait cursor is restored only at the end of PreparaReport, or when writing the record fails.
        Cursor.Current = Cursors.WaitCursor
        ' Prepara la tabella del Database
        PreparaTabellaDB()

        ' Assicura che ci sia un database aperto
        FunzioniDatabase.EnsureDatabase()

        ' Inizia una transazione sul database
        ' In questo modo le scritture successive saranno veloci
        DAODBEngine_definst.BeginTrans()
        ' An error while the record is written rolls it back and builds no report.
        On Error GoTo ErroreScrittura

        ' Prepara il Database ****************************************************************
        Dim RS As DAO.Recordset
        ' Opens the table PreparaTabellaDB has just defined. Any column not assigned below keeps
        ' its default in the new row.
        RS = FunzioniDBStampe.ApriTabella("Formulario")
        ' Aggiunge un nuovo record al Recordset
        RS.AddNew()

        ' Data Movimento
        RS.Fields("[Data]").Value = VB6.Format(RigheMov.DataFormulario.Value, "dd/mm/yyyy")


        ' ****************************************************************
        ' ****************************************************************
        ' Produttore o Detentore dei rifiuti
        R = New UnitàLocale
        ' UnitàLocaleMovimento holds the parties by position: 0 producer, 1 transporter, 2
        ' destination, 3 and 4 the optional intermediaries. Each section builds a fresh
        ' UnitàLocale from its slot, so sections do not share unit data.
        R.Riferimento = VariabiliCostanti.UnitàLocaleMovimento(0)
        Rif = New Rifiuto
        Rif.Riferimento = VariabiliCostanti.RifiutoMovimento
        ' The waste columns are written whether or not the producer unit exists. With no matching
        ' Rifiuto, NomeRifiuto, CodiceEuropeo and EuroDescrizioneRif stay empty, but Rif is still
        ' passed to the producer's authorisation lookup.
        If Rif.Esiste Then
            ' Left keeps at most the first 200 characters. A 230-character description loses its
            ' last 30; a shorter one passes unchanged.
            RS.Fields("[NomeRifiuto]").Value = Microsoft.VisualBasic.Left(Rif.Descrizione, 200)
            RS.Fields("[CodiceEuropeo]").Value = Rif.CodiceAsterisco
            ' 185
            RS.Fields("[EuroDescrizioneRif]").Value = Microsoft.VisualBasic.Left(Rif.EuroDescrizioneRif, 185)
        End If
        If R.Esiste Then
            ' ****************************************************************
            Dim Azi As New Azienda
            ' Azi.aa gets R.Azienda. The company name, fiscal code and VAT number are written only
            ' if that Azienda exists, while address and contacts always come from the local unit R
            ' itself.
            Azi.aa = R.Azienda
            If Azi.Esiste Then
                RS.Fields("[NomeProduttore]").Value = Azi.RagioneSociale
                RS.Fields("[CodiceFiscaleP]").Value = Azi.CodiceFiscale
                RS.Fields("[PartitaIvaP]").Value = Azi.PartitaIVA
            End If
            ' ****************************************************************
            RS.Fields("[LuogoP]").Value = Trim(R.Indirizzo) & _
                                          ", " & Trim(R.NumeroCivico) & _
                                          " " & Trim(R.Cap) & " " & _
                                          Trim(R.Comune) & " (" & _
                                          Trim(R.Provincia) & ")"
            ' The place string above joins the trimmed parts with fixed separators. Indirizzo "X",
            ' NumeroCivico "5", Cap "12345", Comune "Y" and Provincia "ZZ" give "X, 5 12345 Y
            ' (ZZ)". The comma and parentheses are written even when parts are blank.
            RS.Fields("[TelefonoP]").Value = Trim(R.Telefono)
            RS.Fields("[FaxP]").Value = Trim(R.Fax)
            RS.Fields("[EmailP]").Value = Trim(R.Email)
            ' ****************************************************************

            Dim DatiAutorizzazioni As Collection
            ' The producer's activity type selects which authorisation list to search. For any
            ' other type, no list is chosen and Autorizzazione stays Nothing, so AutorizzazioneP
            ' and DataAutorizP are left empty.
            Select Case R.TipoAttività
                Case UnitàLocale.TipologiaAttività.AttivitàSmaltimento
                    DatiAutorizzazioni = R.AutorizzazioniSmaltimento
                    ' Prefers an authorisation for the waste's class that is valid on the form
                    ' date, and otherwise falls back to the first in the list.
                    Autorizzazione = GetAutorizzazioneForRifiuto(DatiAutorizzazioni, Rif)

                Case UnitàLocale.TipologiaAttività.AttivitàStoccaggio
                    DatiAutorizzazioni = R.AutorizzazioniStoccaggio
                    Autorizzazione = GetAutorizzazioneForRifiuto(DatiAutorizzazioni, Rif)

                Case UnitàLocale.TipologiaAttività.AttivitàTrattamento
                    DatiAutorizzazioni = R.AutorizzazioniTrattamento
                    Autorizzazione = GetAutorizzazioneForRifiuto(DatiAutorizzazioni, Rif)
            End Select

            ' Both tests matter. GetAutorizzazioneForRifiuto returns a newly constructed
            ' Autorizzazione rather than Nothing when the list is empty, so the number test
            ' decides whether the producer's authorisation columns are filled.
            If Not Autorizzazione Is Nothing Then
                If Not Autorizzazione.NumeroAutorizzazione Is Nothing Then
                    RS.Fields("[AutorizzazioneP]").Value = Autorizzazione.NumeroAutorizzazione
                    ' Stored as "dd/mm/yyyy" text because DataAutorizP is a text column, not a
                    ' date.
                    RS.Fields("[DataAutorizP]").Value = VB6.Format(Autorizzazione.InizioValidità, "dd/mm/yyyy")
                End If
            End If

        End If

        ' ****************************************************************
        ' Trasportatore
        R = New UnitàLocale
        ' Slot 1 is the transporter. Unlike the producer, its authorisation is not looked up: it
        ' is whatever the user selected in RigheMov.cboAutTras.
        R.Riferimento = VariabiliCostanti.UnitàLocaleMovimento(1)
        If R.Esiste Then
            ' ****************************************************************
            Dim Azi As New Azienda
            Azi.aa = R.Azienda
            If Azi.Esiste Then
                RS.Fields("[NomeTrasportatore]").Value = Azi.RagioneSociale
                RS.Fields("[CodiceFiscaleT]").Value = Azi.CodiceFiscale
                RS.Fields("[PartitaIvaT]").Value = Azi.PartitaIVA
            End If
            ' ****************************************************************
            RS.Fields("[SedeLegaleT]").Value = Trim(R.Indirizzo) & _
                                               ", " & Trim(R.NumeroCivico) & _
                                               " " & Trim(R.Cap) & " " & _
                                               Trim(R.Comune) & " (" & _
                                               Trim(R.Provincia) & ")"
            RS.Fields("[TelefonoT]").Value = Trim(R.Telefono)
            RS.Fields("[FaxT]").Value = Trim(R.Fax)
            RS.Fields("[EmailT]").Value = Trim(R.Email)
            ' Written whenever the transporter unit exists. The intermediary lines below use the
            ' same AlboTrasporto property as their "Aut. N." value.
            RS.Fields("[AlboAutoTrasportatori]").Value = R.AlboTrasporto
            ' ****************************************************************
            ColAutorizzazioni = R.AutorizzazioniTrasporto
            ' The combo selection is used only when the transporter has at least one transport
            ' authorisation. With none, AutorizzazioneT and DataAutorizT stay empty even if the
            ' combo has a selection.
            If ColAutorizzazioni.Count > 0 Then
                ' With Option Strict Off, SelectedItem is converted to Autorizzazione at run time.
                ' An item of another type raises an error, which sends control to ErroreScrittura
                ' and rolls back the row.
                Autorizzazione = RigheMov.cboAutTras.SelectedItem
                If Not Autorizzazione Is Nothing Then
                    If Not Autorizzazione.NumeroAutorizzazione Is Nothing Then
                        RS.Fields("[AutorizzazioneT]").Value = Autorizzazione.NumeroAutorizzazione
                        RS.Fields("[DataAutorizT]").Value = VB6.Format(Autorizzazione.InizioValidità, "dd/mm/yyyy")
                    End If
                End If
            End If
            ' ****************************************************************
        End If
        ' ****************************************************************
        ' Destinatario
        R = New UnitàLocale
        ' Slot 2 is the destination, filled in the same order as the producer: company data, then
        ' place and contacts, then authorisation.
        R.Riferimento = VariabiliCostanti.UnitàLocaleMovimento(2)
        ColAutorizzazioni.Clear()
        If R.Esiste Then
            ' ****************************************************************
            Dim Azi As New Azienda
            Azi.aa = R.Azienda
            If Azi.Esiste Then
                RS.Fields("[NomeDestinatario]").Value = Azi.RagioneSociale
                RS.Fields("[CodiceFiscaleD]").Value = Azi.CodiceFiscale
                RS.Fields("[PartitaIvaD]").Value = Azi.PartitaIVA
            End If
            ' ****************************************************************
            RS.Fields("[LuogoD]").Value = Trim(R.Indirizzo) & ", " & _
                                          Trim(R.NumeroCivico) & _
                                          " " & Trim(R.Cap) & " " & _
                                          Trim(R.Comune) & " (" & _
                                          Trim(R.Provincia) & ")"
            RS.Fields("[TelefonoD]").Value = Trim(R.Telefono)
            RS.Fields("[FaxD]").Value = Trim(R.Fax)
            RS.Fields("[EmailD]").Value = Trim(R.Email)
            ' ****************************************************************
            If R.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrattamento Then
                ColAutorizzazioni = R.AutorizzazioniTrattamento
            End If
            If R.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàSmaltimento Then
                ColAutorizzazioni = R.AutorizzazioniSmaltimento
            End If
            If R.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàStoccaggio Then
                ColAutorizzazioni = R.AutorizzazioniStoccaggio
            End If
            ' The destination authorisation is the user's selection in cboAutDest, with no count
            ' check on the unit's list. It is written only when an item is selected and its number
            ' is not Nothing.
            Autorizzazione = RigheMov.cboAutDest.SelectedItem
            If Not Autorizzazione Is Nothing Then
                If Not Autorizzazione.NumeroAutorizzazione Is Nothing Then
                    RS.Fields("[AutorizzazioneD]").Value = Autorizzazione.NumeroAutorizzazione
                    RS.Fields("[DataAutorizD]").Value = VB6.Format(Autorizzazione.InizioValidità, "dd/mm/yyyy")
                End If
            End If
        End If

        ' ****************************************************************
        ' Tipologia Recupero/Smaltimento
        If RigheMov.CodiceRecupero.Text <> "" Then
            ' Tipologia keeps the first three characters of the code. The disposal block below
            ' runs second, so when both codes are filled the disposal code wins Tipologia and both
            ' flags. When neither is filled, Tipologia and both flags stay unset.
            RS.Fields("[Tipologia]").Value = Microsoft.VisualBasic.Left(RigheMov.CodiceRecupero.Text, 3)
            RS.Fields("FlagRecupero").Value = "X"
            RS.Fields("FlagSmaltimento").Value = " "
        End If

        If RigheMov.CodiceSmaltimento.Text <> "" Then
            RS.Fields("[Tipologia]").Value = Microsoft.VisualBasic.Left(RigheMov.CodiceSmaltimento.Text, 3)
            RS.Fields("FlagRecupero").Value = " "
            RS.Fields("FlagSmaltimento").Value = "X"
        End If
        ' Only the exact text "0" is skipped. An empty box is not "0", so it writes an empty
        ' string to NumContenitori.
        If RigheMov.NumeroColli.Text <> "0" Then
            ' ****************************************************************
            RS.Fields("[NumContenitori]").Value = RigheMov.NumeroColli.Text

            ' ****************************************************************
        End If
        ' ****************************************************************
        ' ****************************************************************
        ' Targa dell'Automezzo
        ' ****************************************************************
        RS.Fields("[Targa]").Value = FunzioniDatabase.ScriviStringa(RigheMov.TargaAutomezzo.Text)

        ' ****************************************************************
        ' ****************************************************************
        ' Targa del Rimorchio
        ' ****************************************************************
        RS.Fields("[TargaRimorchio]").Value = FunzioniDatabase.ScriviStringa(RigheMov.TargaRimorchio.Text)

        ' ****************************************************************
        ' ****************************************************************
        ' Nome dell'Autista
        ' ****************************************************************
        RS.Fields("[NomeAutista]").Value = FunzioniDatabase.ScriviStringa(RigheMov.Autista.Text)

        ' ****************************************************************
        ' ****************************************************************
        ' Percorso
        ' ****************************************************************
        RS.Fields("[Percorso]").Value = FunzioniDatabase.ScriviStringa(RigheMov.Percorso.Text)

        ' ****************************************************************
        ' incollaggio intermediari
        Dim nA As String = String.Empty
        ' EPPlantDesc is true when the configuration key DisattivaStampaDatiIntermediario is set.
        ' It skips both intermediaries, so Annotazioni then gets the user's notes alone.
        If Not EPPlantDesc Then
            ' A slot value of 0 means no intermediary. A present one is written as its
            ' description, its fiscal code and VAT text, and its AlboTrasporto after "Aut. N.".
            If VariabiliCostanti.UnitàLocaleMovimento(3) <> 0 Then
                With New UnitàLocale(VariabiliCostanti.UnitàLocaleMovimento(3))
                    nA = "1° intermediario: " & .GetDescription(False) & " " & .GetCFandPIVA & " Aut. N. " & .AlboTrasporto
                End With
            End If

            If VariabiliCostanti.UnitàLocaleMovimento(4) <> 0 Then
                With New UnitàLocale(VariabiliCostanti.UnitàLocaleMovimento(4))
                    ' The second line is appended after a CR+LF even when nA is still empty. With
                    ' only the second intermediary present, the text therefore starts with a line
                    ' break before "2° intermediario: ...".
                    nA = String.Format("{0}{1}2° intermediario: {2} {3} Aut. N. {4}", nA, Microsoft.VisualBasic.vbCrLf, .GetDescription(False), .GetCFandPIVA, .AlboTrasporto)
                End With
            End If
        End If

        ' The notes alone are written when there is no intermediary text or intermediaries are
        ' disabled. Otherwise the intermediary lines come first and the notes follow after a
        ' CR+LF; for example, one intermediary and notes "N" give the intermediary line, a line
        ' break, then "N".
        If String.IsNullOrEmpty(nA) Or EPPlantDesc Then
            RS.Fields("[Annotazioni]").Value = FunzioniDatabase.ScriviStringa(RigheMov.NoteFormulario.Text)
        Else
            nA = String.Format("{0}{1}{2}", nA, Microsoft.VisualBasic.vbCrLf, RigheMov.NoteFormulario.Text)
            RS.Fields("[Annotazioni]").Value = FunzioniDatabase.ScriviStringa(nA)
        End If
        ' ****************************************************************

        ' ****************************************************************
        ' Stato Fisico:<_x>Solidounpolverulento <_x>solidodu<_x>semiliquido <_x>liquido <_x>fluido
        RS.Fields("[StatFis]").Value = FunzioniDatabase.ScriviStringa(RigheMov.StatoFisico.Text)

        ' ****************************************************************


        ' in questa maniera rimuovo il preflag degli stati fisici
        RS.Fields("[SFSolidoPulverulento]").Value = " "
        ' All four state boxes are set to " " first, so each ends as " " or "X" and at most one
        ' can be marked by the Select below.
        RS.Fields("[SFSolidoNonPulverulento]").Value = " "
        RS.Fields("[SFFangoso]").Value = " "
        RS.Fields("[SFLiquido]").Value = " "

        ' Matches the exact text, with two accepted wordings per box: "Fangoso" and "Fangoso
        ' Palabile" both mark SFFangoso. Any other text, including an empty box, leaves all four
        ' blank while StatFis still stores the text.
        Select Case RigheMov.StatoFisico.Text

            Case "Solido Polverulento", "In polvere o polverulento" : RS.Fields("[SFSolidoPulverulento]").Value = "X"

            Case "Solido non Polverulento", "Solido" : RS.Fields("[SFSolidoNonPulverulento]").Value = "X"

            Case "Fangoso Palabile", "Fangoso" : RS.Fields("[SFFangoso]").Value = "X"

            Case "Liquido" : RS.Fields("[SFLiquido]").Value = "X"

        End Select

        ' ****************************************************************
        ' ****************************************************************
        ' Unità Misura: S = Solido L= Liquido
        ' ****************************************************************
        RS.Fields("[UnitaMisura]").Value = FunzioniDatabase.ScriviStringa(RigheMov.UnitàMisura.Item(0).Text)

        ' ****************************************************************

        ' ****************************************************************
        ' Quantità
        ' ****************************************************************
        RS.Fields("[Peso]").Value = FunzioniDatabase.ScriviStringa(RigheMov.Quantità.Item(0).Text)

        ' ****************************************************************
        ' Rifiuto
        ' ****************************************************************
        RS.Fields("[CaratteristichePericolo]").Value = FunzioniDatabase.ScriviStringa(RigheMov.ClassePericolo.Text)
        ' ****************************************************************
        If RigheMov.NormativaADRRID.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' The check box decides the pair together: checked gives AdrRidSi "X" and AdrRidNo "
            ' ", unchecked gives the reverse.
            RS.Fields("[AdrRidSi]").Value = "X"
            RS.Fields("[AdrRidNo]").Value = " "
        Else
            RS.Fields("[AdrRidSi]").Value = " "
            RS.Fields("[AdrRidNo]").Value = "X"
        End If
        ' ****************************************************************
        If Val(RigheMov.PesoVerificaDestino.Text) > 0 Or RigheMov.chkDisableVerificaPesoDestino.Checked Then
            ' Val reads the leading number of the text, so "" and "0" both give 0 and "12,5" reads
            ' as 12. The box is left blank when that weight is positive or
            ' chkDisableVerificaPesoDestino is checked. "250" gives " ", while "" with the check
            ' box cleared gives "X".
            RS.Fields("[VerificaPeso]").Value = " "
        Else
            RS.Fields("[VerificaPeso]").Value = "X"
        End If
        '*****************************************************************
        If RigheMov.UnitàMisura.Item(0).Text = "KG" Then
            ' Only "KG", "LT" and "MC" set the unit flags. "LT" and "MC" both mark FlagLitri. Any
            ' other unit, such as an empty one, leaves both FlagKG and FlagLitri unset.
            RS.Fields("[FlagKG]").Value = "X"
            RS.Fields("[FlagLitri]").Value = " "
        Else
            If RigheMov.UnitàMisura.Item(0).Text = "LT" Then
                RS.Fields("[FlagKG]").Value = " "
                RS.Fields("[FlagLitri]").Value = "X"
            Else
                If RigheMov.UnitàMisura.Item(0).Text = "MC" Then
                    RS.Fields("[FlagKG]").Value = " "
                    RS.Fields("[FlagLitri]").Value = "X"
                End If
            End If
        End If
        '*****************************************************************
        RS.Update()
        RS.Close()

        ' Chiude la transazione ed i record si riversano
        ' SUL DATABASE, in una botta sola
        DAODBEngine_definst.CommitTrans()
        ' From here on errors are no longer caught by ErroreScrittura. A failure while building
        ' the report reaches the calling event handler and does not undo the committed row.
        On Error GoTo 0

        ' Pulisce l'oggetto report da usare per la stampa ****************************************************************
        CRP.Reset()
        ' ****************************************************************
        ' Gestione della stampa su carta intestata
        ' ******************
        ImpostaStampante(g_StampanteF, CRP)

        ' Copie
        CRP.CopiesToPrinter = 1
        ' ****************************************************************
        ' Collego il report al database appena creato
        CRP.set_DataFiles(0, FunzioniDBStampe.NomeDatabase)

        ' ****************************************************************
        ' Stabilisco quale report usare tra quelli possibili
        If PrintFacSimile = False Then
            ' The report file follows the position in ModuloStampa: SelectedIndex 2 gives
            ' "\Formulario3" followed by g_FormularioS and ".rpt" in DirectoryReports. The combo
            ' order must therefore match the numbered report files.
            CRP.ReportFileName = FunzioniReports.DirectoryReports & "\Formulario" & VB6.Format(ModuloStampa.SelectedIndex + 1, "0") & g_FormularioS & ".rpt"
        Else
            ' The fac-simile path always uses the same file, whatever model is selected in
            ' ModuloStampa.
            CRP.ReportFileName = FunzioniReports.DirectoryReports & "\FacSimileFormulario.rpt"
        End If
        ' Receives Stampante unchanged and either prints or previews, reading the row through the
        ' data file set on CRP above.
        FunzioniReports.CostruisciReport(CRP, Stampante)

        Cursor.Current = Cursors.Default
        ' Keeps the success path from falling through into the rollback handler below.
        Exit Sub

ErroreScrittura:
        ' RS is still Nothing if the error came from ApriTabella or earlier, so it is closed only
        ' when it was opened.
        If Not RS Is Nothing Then RS.Close()
        ' Discards the uncommitted row, so the Formulario table keeps no partially filled record.
        DAODBEngine_definst.Rollback()
        Cursor.Current = Cursors.Default
        ' Shows Err.Number and Err.Description. No report is built, and the caller gets no error
        ' back.
        MsgBox("Errore durante la preparazione del formulario." & vbCrLf & Err.Number & " " & Err.Description, CShort(MsgBoxStyle.Critical))
    End Sub

    ''' <summary>
    ''' Preview path: PreparaReport with Stampante False, using the model selected in ModuloStampa.
    ''' </summary>
    Private Sub Anteprima_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Anteprima.Click
        PreparaReport(False)
    End Sub

    Private Sub StampaFormulario_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' ****************************************************************
        Dim I As Integer
        ' Set here and restored at the end of the handler, around the panel layout and combo
        ' setup.
        Cursor.Current = Cursors.WaitCursor

        ' Assicura che la finestra sia al centro dello schermo ****************************************************************
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        ' Mette i vari moduli al posto giusto, ad uno sopra all'altro
        For I = 1 To 6
            ' Moves Modulo(1) to Modulo(6) onto the position of Modulo(0), so the preview panels
            ' overlap and only visibility decides which one shows.
            Modulo.Item(I).Top = Modulo.Item(0).Top
            Modulo.Item(I).Left = Modulo.Item(0).Left
        Next I

        ' Crea il combo col modulo ****************************************************************
        ModuloStampa.Items.Add("Grafiche Maspero Fontana")
        ModuloStampa.Items.Add("ModulSnap")
        ModuloStampa.Items.Add("Data Ufficio - Panfra")
        ModuloStampa.Items.Add("Buffetti")
        ModuloStampa.Items.Add("3M Italia")
        ModuloStampa.Items.Add("Data Ufficio - Panfra versione 2000")
        ModuloStampa.Items.Add("viviFir")


        ' Restores the configured model by comparing g_Formulario with the same texts added to the
        ' combo; a text mismatch falls to Case Else.
        Select Case g_Formulario
            Case "Grafiche Maspero Fontana"
                I = 0
            Case "ModulSnap"
                I = 1
            Case "Data Ufficio - Panfra"
                I = 2
            Case "Buffetti"
                I = 3
            Case "3M Italia"
                I = 4
            Case "Data Ufficio - Panfra versione 2000"
                I = 5
            Case "viviFir"
                I = 6
            Case Else
                ' An unknown or empty g_Formulario (none configured) falls back to the first
                ' model, as in StampaFormulari; I would otherwise keep 7 from the loop above.
                I = 0
        End Select
        ' Setting SelectedIndex raises SelectedIndexChanged when the index changes, and that
        ' handler shows the matching Modulo panel.
        ModuloStampa.SelectedIndex = I

        ' ****************************************************************
        ' Disabilita la stampa in V.Demo
        Stampa.Enabled = VersioneDemo = False

        ' The line above assigns the result of the comparison, so Stampa is enabled only when
        ' VersioneDemo is False. Anteprima is not touched and stays usable in demo mode.
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Makes the preview panel of the selected model the one shown on the form.
    ''' </summary>
    Private Sub ModuloStampa_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ModuloStampa.SelectedIndexChanged
        ' ****************************************************************
        Dim I As Short
        ' Rende visibile solo la carta selezionata ****************************************************************
        For I = 1 To 6
            ' Only Modulo(1) to Modulo(6) are hidden here; Modulo(0) keeps whatever visibility it
            ' already has.
            Modulo.Item(I).Visible = False
        Next I

        ' ****************************************************************v
        ' Sistema il bug del formulario Panfra vecchio: 56 righe da 255 caratteri che sforavano
        ' dall'area di stampa, occorre spezzarle in due e sistemare
        ' le righe in modo da poter stampare su due fogli A4
        ' ****************************************************************v
        If ModuloStampa.SelectedIndex = 5 Then
            ' Index 5 reuses the panel of index 2, since no panel has number 5 in this mapping.
            ' Every other index shows the panel with its own number: index 3 shows Modulo(3).
            Me.Modulo.Item(2).Visible = True
        Else
            Me.Modulo.Item(ModuloStampa.SelectedIndex).Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Print path: PreparaReport with Stampante True. The button is disabled in demo mode by the
    ''' load handler.
    ''' </summary>
    Private Sub Stampa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Stampa.Click
        PreparaReport(True)
    End Sub

    ''' <summary>
    ''' Picks one authorisation from a party's list for the given waste. The first item whose
    ''' TipoRifiuto equals datiRifiuto.Classificazione and that is valid on RigheMov.DataFormulario
    ''' wins; otherwise the first item in the list is used.
    ''' </summary>
    Private Function GetAutorizzazioneForRifiuto(ByVal datiAutorizzazioni As Collection, ByVal datiRifiuto As Rifiuto) As Autorizzazione
        ' Returned when the list is empty, so the caller receives a newly constructed
        ' Autorizzazione rather than Nothing.
        Dim resAutorizzazione As New Autorizzazione
        ' True means no match has been found yet; a match clears it, which skips the fallback
        ' below.
        Dim isValid = True

        Try
            For Each aut As Autorizzazione In datiAutorizzazioni
                ' And evaluates both sides, so IsValidAllaData runs for every item, even when the
                ' waste class does not match.
                If aut.TipoRifiuto = datiRifiuto.Classificazione And aut.IsValidAllaData(RigheMov.DataFormulario.Value) _
                Then
                    resAutorizzazione = aut
                    isValid = False
                    Exit For
                End If
            Next

            ' se non trova una delle Autorizzazioni (coincidenti per tipo rifiuto) per la data del movimento
            ' allora prende la prima 
            If isValid AndAlso datiAutorizzazioni.Count > 0 Then
                ' Collection indexes start at 1, so Item(1) is the first authorisation. With items
                ' A and B where only B matches, B is returned; with no match, A is returned.
                resAutorizzazione = datiAutorizzazioni.Item(1)
            End If

        Catch ex As Exception
            ' Any exception in the loop, such as an item that cannot be converted to
            ' Autorizzazione, is logged and does not reach PreparaReport.
            Logger.WriteLog(ex)

            ' se non trova una delle Autorizzazioni (coincidenti per tipo rifiuto)
            ' allora prende la prima 
            If datiAutorizzazioni.Count > 0 Then
                ' Same fallback as in the normal path: the first authorisation, or the constructed
                ' default when the list is empty.
                resAutorizzazione = datiAutorizzazioni.Item(1)
            End If
        End Try

        Return resAutorizzazione
    End Function

    ''' <summary>
    ''' Previews the fac-simile report from the current RigheMov data without printing.
    ''' </summary>
    Friend Sub StampaFacSimile()
        PrintFacSimile = True
        ' Always a preview. PrintFacSimile is True only for this call, so later Stampa or
        ' Anteprima clicks use the model selected in ModuloStampa.
        PreparaReport(False)
        PrintFacSimile = False
    End Sub
End Class
