' Stores the plant's calculation inputs and results in the members of this partial class and
' answers presence queries about them. MettiDaParteRisultati fills the members from a cl11300
' instance and from Edificio, while CaricaDaCSV_Cened fills them from the database and from
' Edificio and then hands off to the CSV and report loaders. The Presenti… properties scan those
' member collections, so one of the two loading methods must run before they are queried. The
' analytic/tabular checks also read the live Edificio system collections by GUID, so the stored
' items and Edificio must share GUIDs.
Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports System.Web.WebSockets
Imports LibGraphicItems.GraphicItems
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.MODELLO_INTERNAEVLARIX
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Partial Public Class clSalvataggio_DettagliImpianto_2013

    ''' <summary>
    ''' Copies the state, zone, system, plant-room and solar collections from the cl11300 instance,
    ''' and takes storages, units, air handlers, pipe networks and calculation units from Edificio.
    ''' Because of On Error Resume Next, a failing assignment is skipped and the remaining ones
    ''' still run. The member that failed keeps whatever it held before.
    ''' </summary>
    Public Sub MettiDaParteRisultati(istanza11300 As cl11300)

        On Error Resume Next


        StatoIMPIANTO_H = istanza11300.StatoIMPIANTO_H
        StatoIMPIANTO_W = istanza11300.StatoIMPIANTO_W
        StatoIMPIANTO_C = istanza11300.StatoIMPIANTO_C
        ZoneRiscaldate = istanza11300.ZoneRiscaldate
        SistemiImpiantistici_H = istanza11300.SistemiImpiantistici_H
        SistemiImpiantistici_W = istanza11300.SistemiImpiantistici_W
        SistemiImpiantistici_C = istanza11300.SistemiImpiantistici_C
        CentraliTermiche = istanza11300.CentraliTermiche
        SolariTermici = istanza11300.SolariTermici
        SolariFotovoltaici = istanza11300.SolariFotovoltaici
        ' Storages and property units come from Edificio, not from the cl11300 instance, so they
        ' reflect Edificio's current contents rather than the instance's.
        Accumuli = Edificio.Accumuli
        UnitàImmobiliari = Edificio.UnitàImmobiliari


        ' Only the air handlers returned as active for the "STATODIFATTO" key are kept, not the
        ' full Edificio list.
        UTA = Edificio.Get_UTA_Attive("STATODIFATTO")

        Tubazioni_ACQUA_Terziario_H = Edificio.Tubazioni_ACQUA_Terziario_H
        Tubazioni_ACQUA_Terziario_C = Edificio.Tubazioni_ACQUA_Terziario_C
        Tubazioni_ACQUA_Utenza_Secondario_H = Edificio.Tubazioni_ACQUA_Utenza_Secondario_H
        Tubazioni_ACQUA_Utenza_Secondario_W = Edificio.Tubazioni_ACQUA_Utenza_Secondario_W
        Tubazioni_ACQUA_Utenza_Secondario_C = Edificio.Tubazioni_ACQUA_Utenza_Secondario_C
        Tubazioni_ARIA_Utenza_Secondario_H = Edificio.Tubazioni_ARIA_Utenza_Secondario_H
        Tubazioni_ARIA_Utenza_Secondario_C = Edificio.Tubazioni_ARIA_Utenza_Secondario_C

        ' The six centralised calculation units are the Edificio out_…_2013 outputs, so they hold
        ' whatever the last run left in those fields.
        UnitaCalcoloH_CENTRALIZZATA = Edificio.out_UnitaCalcoloH_2013
        UnitaCalcoloW_CENTRALIZZATA = Edificio.out_UnitaCalcoloW_2013
        UnitaCalcoloC_CENTRALIZZATA = Edificio.out_UnitaCalcoloC_2013
        UnitaCalcoloL_CENTRALIZZATA = Edificio.out_UnitaCalcoloL_2013
        UnitaCalcoloV_CENTRALIZZATA = Edificio.out_UnitaCalcoloV_2013
        UnitaCalcoloT_CENTRALIZZATA = Edificio.out_UnitaCalcoloT_2013

    End Sub


    ''' <summary>
    ''' Default property, so callers can write obj(servizio). It returns True at the first storage
    ''' whose flag for the requested service is set, and False for an empty collection or a service
    ''' other than H, W or C. Example: if storage 1 has only Serve_W and storage 2 has Serve_H,
    ''' querying H skips storage 1 and returns True on storage 2.
    ''' </summary>
    Default Public ReadOnly Property PresentiAccumuli_perServizio(ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO) As Boolean
        Get
            Dim risultato As Boolean = False
            For Each accumulo As cl_Accumulo In Accumuli
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        If accumulo.Serve_H = True Then
                            risultato = True
                            Exit For
                        End If
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        If accumulo.Serve_W = True Then
                            risultato = True
                            Exit For
                        End If
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        If accumulo.Serve_C = True Then
                            risultato = True
                            Exit For
                        End If
                End Select
            Next

            Return risultato
        End Get
    End Property

    ''' <summary>
    ''' Only H and W are tested against boolServoH and boolServoW. Any other service, C included,
    ''' falls through the Select on every item and returns False.
    ''' </summary>
    Public ReadOnly Property PresentiSolariTermici_perServizio(ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO) As Boolean
        Get
            Dim risultato As Boolean = False
            For Each solare As cl_SolareTermico In SolariTermici
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        If solare.boolServoH = True Then
                            risultato = True
                            Exit For
                        End If
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        If solare.boolServoW = True Then
                            risultato = True
                            Exit For
                        End If
                End Select
            Next

            Return risultato
        End Get
    End Property

    ''' <summary>
    ''' The service picks which system list is scanned, and the result is True at the first system
    ''' whose Tipologia equals the requested one. An unlisted service or an empty list gives False.
    ''' </summary>
    Public ReadOnly Property PresentiSI_perServizio(ByVal Tipologia As TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO) As Boolean
        Get
            Dim risultato As Boolean = False

            Select Case singoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    For Each si As cl_SistemaImpiantistico_H In SistemiImpiantistici_H
                        If si.Tipologia = Tipologia Then
                            risultato = True
                            Exit For
                        End If
                    Next
                Case clDati.E_SINGOLO_SERVIZIO.W
                    For Each si As cl_SistemaImpiantistico_W In SistemiImpiantistici_W
                        If si.Tipologia = Tipologia Then
                            risultato = True
                            Exit For
                        End If
                    Next
                Case clDati.E_SINGOLO_SERVIZIO.C
                    For Each si As cl_SistemaImpiantistico_C In SistemiImpiantistici_C
                        If si.Tipologia = Tipologia Then
                            risultato = True
                            Exit For
                        End If
                    Next
            End Select
            Return risultato
        End Get
    End Property

    ''' <summary>
    ''' "Tabellari" means the matching system's distribution is not analytic. The flag is read from
    ''' Edificio's collection through Find(si.GUID), not from the stored item, so each stored GUID
    ''' must exist in Edificio's matching collection for this lookup to succeed.
    ''' </summary>
    Public ReadOnly Property PresentiSI_Tabellari_perServizio(ByVal Tipologia As TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO) As Boolean
        Get
            Dim risultato As Boolean = False

            Select Case singoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    For Each si As cl_SistemaImpiantistico_H In SistemiImpiantistici_H
                        If si.Tipologia = Tipologia Then
                            If Not Edificio.SistemiImpiantistici_H.Find(si.GUID).Distribuzione_E_Analitica Then
                                risultato = True
                                Exit For
                            End If
                        End If
                    Next
                Case clDati.E_SINGOLO_SERVIZIO.W
                    For Each si As cl_SistemaImpiantistico_W In SistemiImpiantistici_W
                        If si.Tipologia = Tipologia Then
                            If Not Edificio.SistemiImpiantistici_W.Find(si.GUID).Distribuzione_E_Analitica Then
                                risultato = True
                                Exit For
                            End If
                        End If
                    Next
                Case clDati.E_SINGOLO_SERVIZIO.C
                    For Each si As cl_SistemaImpiantistico_C In SistemiImpiantistici_C
                        If si.Tipologia = Tipologia Then
                            If Not Edificio.SistemiImpiantistici_C.Find(si.GUID).Distribuzione_E_Analitica Then
                                risultato = True
                                Exit For
                            End If
                        End If
                    Next
            End Select
            Return risultato
        End Get
    End Property

    ''' <summary>
    ''' Mirrors the tabular check with the condition inverted. For the same typology and service,
    ''' both properties return True when systems of both kinds exist. Both return False when no
    ''' system has that typology.
    ''' </summary>
    Public ReadOnly Property PresentiSI_Analitici_perServizio(ByVal Tipologia As TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO) As Boolean
        Get
            Dim risultato As Boolean = False

            Select Case singoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    For Each si As cl_SistemaImpiantistico_H In SistemiImpiantistici_H
                        If si.Tipologia = Tipologia Then

                            If Edificio.SistemiImpiantistici_H.Find(si.GUID).Distribuzione_E_Analitica Then
                                risultato = True
                                Exit For
                            End If
                        End If
                    Next
                Case clDati.E_SINGOLO_SERVIZIO.W
                    For Each si As cl_SistemaImpiantistico_W In SistemiImpiantistici_W
                        If si.Tipologia = Tipologia Then
                            If Edificio.SistemiImpiantistici_W.Find(si.GUID).Distribuzione_E_Analitica Then
                                risultato = True
                                Exit For
                            End If
                        End If
                    Next
                Case clDati.E_SINGOLO_SERVIZIO.C
                    For Each si As cl_SistemaImpiantistico_C In SistemiImpiantistici_C
                        If si.Tipologia = Tipologia Then
                            If Edificio.SistemiImpiantistici_C.Find(si.GUID).Distribuzione_E_Analitica Then
                                risultato = True
                                Exit For
                            End If
                        End If
                    Next
            End Select
            Return risultato
        End Get
    End Property


    ''' <summary>
    ''' Rebuilds the member collections for the CENED export, runs the CSV loaders and then the
    ''' report loaders. With On Error Resume Next, each failing step is skipped. The function still
    ''' reaches ret = True, so it returns True whichever steps failed.
    ''' </summary>
    Private Function CaricaDaCSV_Cened() As Boolean
        On Error Resume Next

        Dim ret As Boolean = False

        ' A fresh zone collection replaces any previous one before it is filled from the database.
        ZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(progettoCorrente, FolderTemp, False)
        ' Called before EsportaSoloUI and UI.GUID are read below, and this order is kept.
        Termolog.CENED20.ClCENED_Plus_2_0.RecuperaLastGUID()

        ' With EsportaSoloUI set, only the zones filtered by the selected UI's GUID are loaded.
        ' Otherwise the NESSUN_FILTRO filter is passed with an empty key.
        If Termolog.CENED20.ClCENED_Plus_2_0.EsportaSoloUI = True Then

            ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.UI, Edificio, Termolog.CENED20.ClCENED_Plus_2_0.UI.GUID, False, False, False)
        Else
            ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Edificio, "", False, False, False)
        End If

        ' Unlike MettiDaParteRisultati, the systems are Edificio's own collections. The
        ' Find(si.GUID) lookups in the analytic/tabular properties therefore search the same
        ' collection the items came from.
        SistemiImpiantistici_H = Edificio.SistemiImpiantistici_H
        SistemiImpiantistici_C = Edificio.SistemiImpiantistici_C
        SistemiImpiantistici_W = Edificio.SistemiImpiantistici_W

        Tubazioni_ACQUA_Utenza_Secondario_H = Edificio.Tubazioni_ACQUA_Utenza_Secondario_H
        Tubazioni_ACQUA_Utenza_Secondario_C = Edificio.Tubazioni_ACQUA_Utenza_Secondario_C
        Tubazioni_ACQUA_Utenza_Secondario_W = Edificio.Tubazioni_ACQUA_Utenza_Secondario_W

        ' Storages are taken unfiltered, while plant rooms and solar systems below are limited to
        ' those active for "STATODIFATTO".
        Accumuli = Edificio.Accumuli

        CentraliTermiche = Edificio.Get_CentraliTermiche_Attive(progettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
        SolariTermici = Edificio.Get_SolariTermici_Attivi("STATODIFATTO")
        SolariFotovoltaici = Edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)

        ' The four CSV loaders run in this fixed order, after all the collections above are
        ' assigned.
        CaricaDaCSV_Riscaldamento()
        CaricaDaCSV_Raffrescamento()
        CaricaDaCSV_ACS()
        CaricaDaCSV_Generatori()

        ' The report is fetched once and passed to both report loaders, which run after the CSV
        ' loaders.
        Dim report = Termolog.CENED20.ClCENED_Plus_2_0.GetReport

        CaricaDaReport_ACS(report)
        CaricaDaReport_Generatori(report)

        ' Clears the local reference once both loaders have used it.
        report = Nothing

        ret = True
        Return ret
    End Function

End Class
