' Holds one Stagione (its Edifici with their Appartamenti, VettoriEnergetici, Generatori,
' DatiGenerali, Contabilizzazione and Spese) and turns the L1/L2 readings into per-Appartamento
' quantities and Spese amounts. Calcola chooses Calcola_2018 or Calcola_2013 from Normativa. Both
' fill the Stagione-level Se_, Scm_, Scr_, Sa_, c_ and Q_ totals, then walk Edifici and
' Appartamenti and write their results back into those same child objects, so later stages read
' what earlier stages wrote. ReadXml and WriteXml stream the children in one fixed order that both
' must share, and Clone deep-copies the whole graph by a binary round-trip. The ImportaLetture_
' methods copy readings from another Stagione matched by GUID. ReadXml, WriteXml, both calculation
' routines and the import methods run under On Error Resume Next, so a failing statement is
' skipped and work goes on with the values already present.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

Namespace Contabilizzazione
    ''' <summary>
    ''' Marked Serializable because Clone round-trips the whole object through BinaryFormatter;
    ''' every object reachable from these fields must be serializable as well, or Serialize throws
    ''' straight to Clone's caller, since Clone has no error trap.
    ''' </summary>
    <Serializable()> Public Class Stagione
        Implements IXmlSerializable
        Implements ICloneable
        Private pNome As String
        Private pGUID As String
        Private pNote As String
        ''' <summary>
        ''' Start date, exposed as DataInizio; the constructor sets it to one year before the moment
        ''' of construction, time of day included.
        ''' </summary>
        Private pDataDal As Date
        Private pDataAl As Date
        ''' <summary>
        ''' The three LetturaContatoreCalore fields are read and written by ReadXml and WriteXml in
        ''' H, W, C order; the constructor creates them, so the child ReadXml calls always have an
        ''' instance to fill.
        ''' </summary>
        Private pContatoreCentralizzatoH As LetturaContatoreCalore
        Private pContatoreCentralizzatoW As LetturaContatoreCalore
        Private pContatoreCentralizzatoC As LetturaContatoreCalore
        ''' <summary>
        ''' Root of the Edificio and Appartamento tree that both calculation routines change in
        ''' place and that the GUID lookups search.
        ''' </summary>
        Private pEdifici As Edifici
        Private pVettoriEnergetici As VettoriEnergetici
        Private pGeneratori As Generatori
        Private pDatiGenerali As RipartizioneSpese_DatiGenerali
        Private pSpese As Spese
        Private pContabilizzazione As RipartizioneSpese_Contabilizzazione
        ''' <summary>
        ''' Stored as the ConsumiInKWH element; when that element is missing, ReadXml sets it to
        ''' True.
        ''' </summary>
        Private pConsumiInKWH As Boolean

        ''' <summary>
        ''' Stagione-wide results, overwritten by each Calcola run. The Qinv_ values and QcliINV are
        ''' the parts of generated quantity left after what the Appartamenti take, summed per
        ''' Edificio in Calcola_2018 or taken as a plain remainder in Calcola_2013.
        ''' </summary>
        Public Property Qinv_cle_t As Double
        ''' <summary>
        ''' Counterpart of Qinv_cle_t for the cli group, despite its different name; Q_cli_tot adds
        ''' it to the unit consumption.
        ''' </summary>
        Public Property QcliINV As Double
        Public Property Qinv_acs_t As Double
        Public Property Qinv_ve_t As Double
        ''' <summary>
        ''' Se_ values are the sum over VettoriEnergetici of that group's Qve_ times
        ''' LetturaContatore.CostoUnitario; they are reset to zero before each summation.
        ''' </summary>
        Public Property Se_cli As Double
        Public Property Se_acs As Double
        Public Property Se_cle As Double
        Public Property Se_ve As Double
        ''' <summary>
        ''' The Scm_, Scr_ and Sa_ groups split DatiGenerali.S_Cm, S_cr and S_altre across cli, acs,
        ''' cle and ve by the DatiGenerali k_ factors; each Sgest_ property adds up the three parts
        ''' of one group.
        ''' </summary>
        Public Property Scm_cli As Double
        Public Property Scm_acs As Double
        Public Property Scm_cle As Double
        Public Property Scm_ve As Double
        Public Property Scr_cli As Double
        Public Property Scr_acs As Double
        Public Property Scr_cle As Double
        Public Property Scr_ve As Double
        Public Property Sa_cli As Double
        Public Property Sa_acs As Double
        Public Property Sa_cle As Double
        Public Property Sa_ve As Double
        ''' <summary>
        ''' Per-unit amount, Se_ divided by the generated total of that group; it is assigned only
        ''' when that total is positive, otherwise it keeps whatever value it had before the run.
        ''' </summary>
        Public Property c_cli As Double
        Public Property c_acs As Double
        Public Property c_cle As Double
        Public Property c_ve As Double
        ''' <summary>
        ''' Q_ui_ totals add up the values of Appartamenti whose Tipo is not PUBBLICO, Q_uc_ totals
        ''' those of PUBBLICO ones; both calculation routines zero them before summing.
        ''' </summary>
        Public Property Q_ui_cli_tot As Double
        Public Property Q_uc_cli_tot As Double
        Public Property Q_ui_acs_tot As Double
        Public Property Q_ui_ve_tot As Double
        Public Property Q_uc_acs_tot As Double
        Public Property Q_ui_cle_tot As Double
        Public Property Q_uc_cle_tot As Double
        Public Property Q_uc_ve_tot As Double
        ''' <summary>
        ''' New objects default to UNI_10200_2018, but ReadXml falls back to UNI_10200_2015 when the
        ''' Normativa element is absent, and any value other than UNI_10200_2018 sends Calcola to
        ''' Calcola_2013.
        ''' </summary>
        Public Property Normativa As Condominio.E_NORMATIVA = Condominio.E_NORMATIVA.UNI_10200_2018

        Public Property ConsumiInKWh As Boolean
            Get
                Return pConsumiInKWH
            End Get
            Set(ByVal value As Boolean)
                pConsumiInKWH = value
            End Set
        End Property
        Public Property Spese() As Spese
            Get
                Return pSpese
            End Get
            Set(ByVal value As Spese)
                pSpese = value
            End Set
        End Property
        Public Property Contabilizzazione As RipartizioneSpese_Contabilizzazione
            Get
                Return pContabilizzazione
            End Get
            Set(ByVal value As RipartizioneSpese_Contabilizzazione)
                pContabilizzazione = value
            End Set
        End Property
        ''' <summary>
        ''' Clone copies this value unchanged, so a clone carries the same GUID as its source until
        ''' CambiaGUID gives it a new one.
        ''' </summary>
        Public Property GUID() As String
            Get
                Return pGUID
            End Get
            Set(ByVal value As String)
                pGUID = value
            End Set
        End Property
        Public Property Generatori As Generatori
            Get
                Return pGeneratori
            End Get
            Set(ByVal value As Generatori)
                pGeneratori = value
            End Set
        End Property
        Public Property VettoriEnergetici As VettoriEnergetici
            Get
                Return pVettoriEnergetici
            End Get
            Set(ByVal value As VettoriEnergetici)
                pVettoriEnergetici = value
            End Set
        End Property
        Public Property ContatoreCentralizzatoC As LetturaContatoreCalore
            Get
                Return pContatoreCentralizzatoC
            End Get
            Set(ByVal value As LetturaContatoreCalore)
                pContatoreCentralizzatoC = value
            End Set
        End Property
        Public Property ContatoreCentralizzatoW As LetturaContatoreCalore
            Get
                Return pContatoreCentralizzatoW
            End Get
            Set(ByVal value As LetturaContatoreCalore)
                pContatoreCentralizzatoW = value
            End Set
        End Property
        Public Property ContatoreCentralizzatoH As LetturaContatoreCalore
            Get
                Return pContatoreCentralizzatoH
            End Get
            Set(ByVal value As LetturaContatoreCalore)
                pContatoreCentralizzatoH = value
            End Set
        End Property
        Public Property Nome() As String
            Get
                Return pNome
            End Get
            Set(ByVal value As String)
                pNome = value
            End Set
        End Property
        Public Property Note() As String
            Get
                Return pNote
            End Get
            Set(ByVal value As String)
                pNote = value
            End Set
        End Property
        ''' <summary>
        ''' Backed by pDataDal; WriteXml stores only its short date, so any time of day set here is
        ''' lost after a save and reload.
        ''' </summary>
        Public Property DataInizio() As Date
            Get
                Return pDataDal
            End Get
            Set(ByVal value As Date)
                pDataDal = value
            End Set
        End Property
        Public Property DataFine() As Date
            Get
                Return pDataAl
            End Get
            Set(ByVal value As Date)
                pDataAl = value
            End Set
        End Property
        Public Property Edifici() As Edifici
            Get
                Return pEdifici
            End Get
            Set(ByVal Value As Edifici)
                pEdifici = Value
            End Set
        End Property

        ''' <summary>
        ''' Supplies S_Cm, S_cr, S_altre, the k_ split factors, PrelievoVolontario and
        ''' RipartizioneUNI10200 to both calculation routines.
        ''' </summary>
        Public Property DatiGenerali As RipartizioneSpese_DatiGenerali
            Get
                Return pDatiGenerali
            End Get
            Set(ByVal value As RipartizioneSpese_DatiGenerali)
                pDatiGenerali = value
            End Set
        End Property
        ''' <summary>
        ''' Unit quantity only, individual plus common; Q_cli_tot below also adds QcliINV. Example:
        ''' Q_ui_cli_tot 100, Q_uc_cli_tot 20 and QcliINV 30 give 120 here and 150 there.
        ''' </summary>
        Public ReadOnly Property Q_u_cli_tot() As Double
            Get
                Return Q_ui_cli_tot + Q_uc_cli_tot
            End Get
        End Property
        Public ReadOnly Property Q_cli_tot() As Double
            Get
                Return Q_ui_cli_tot + Q_uc_cli_tot + QcliINV
            End Get
        End Property
        Public ReadOnly Property Q_u_cle_tot() As Double
            Get
                Return Q_ui_cle_tot + Q_uc_cle_tot
            End Get
        End Property
        Public ReadOnly Property Q_cle_tot() As Double
            Get
                Return Q_ui_cle_tot + Q_uc_cle_tot + Qinv_cle_t
            End Get
        End Property
        Public ReadOnly Property Q_u_acs_tot() As Double
            Get
                Return Q_ui_acs_tot + Q_uc_acs_tot
            End Get
        End Property
        Public ReadOnly Property Q_acs_tot() As Double
            Get
                Return Q_ui_acs_tot + Q_uc_acs_tot + Qinv_acs_t
            End Get
        End Property
        Public ReadOnly Property Q_u_ve_tot() As Double
            Get
                Return Q_ui_ve_tot + Q_uc_ve_tot
            End Get
        End Property
        Public ReadOnly Property Q_ve_tot() As Double
            Get
                Return Q_ui_ve_tot + Q_uc_ve_tot + Qinv_ve_t
            End Get
        End Property
        ''' <summary>
        ''' Each of the four group totals already includes its INV part, so this is generated
        ''' quantity as the last Calcola run allotted it.
        ''' </summary>
        Public ReadOnly Property Q_tot() As Double
            Get
                Return Q_cli_tot + Q_cle_tot + Q_acs_tot + Q_ve_tot
            End Get
        End Property
        ''' <summary>
        ''' Same sum that Calcola_2018 keeps locally as spese_gestione_cli and Calcola_2013 adds
        ''' straight into Spese.Sp_CLI.
        ''' </summary>
        Public ReadOnly Property Sgest_cli() As Double
            Get
                Return Scm_cli + Scr_cli + Sa_cli

            End Get
        End Property
        Public ReadOnly Property Sgest_acs() As Double
            Get
                Return Scm_acs + Scr_acs + Sa_acs

            End Get
        End Property
        Public ReadOnly Property Sgest_cle() As Double
            Get
                Return Scm_cle + Scr_cle + Sa_cle

            End Get
        End Property
        Public ReadOnly Property Sgest_ve() As Double
            Get
                Return Scm_ve + Scr_ve + Sa_ve

            End Get
        End Property
        ''' <summary>
        ''' Returning Nothing is the usual IXmlSerializable answer; the element layout is defined
        ''' only by ReadXml and WriteXml.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
        ''' <summary>
        ''' Reads back what WriteXml produces, in the same order: Edifici, Nome, GUID, optional
        ''' Note, DataDal and DataAl, the three central readings, VettoriEnergetici, Generatori,
        ''' DatiGenerali, Spese, Contabilizzazione, then optional ConsumiInKWH and Normativa. Each
        ''' child ReadXml fills an existing instance, so the fields must already hold objects, as
        ''' the constructor ensures. A failing step is skipped and its field keeps its earlier
        ''' value.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next

            ' The Stagione start tag is consumed only when the reader sits on it, so the method
            ' also copes with a caller that has already stepped past it.
            If reader.Name = "Stagione" Then reader.ReadStartElement("Stagione")
            pEdifici.ReadXml(reader)
            ' Nome and GUID must follow the Edifici data; ReadElementString throws on any other
            ' element name, and On Error then leaves the field unchanged.
            pNome = reader.ReadElementString("Nome")
            pGUID = reader.ReadElementString("GUID")
            ' Note, DataDal and DataAl are read only when present, so data written without them
            ' still loads with the constructor's defaults.
            If reader.Name = "Note" Then
                pNote = reader.ReadElementString("Note")
            End If

            If reader.Name = "DataDal" Then
                ' CDate parses with the current culture, which matches the ToShortDateString text
                ' from WriteXml only when both run under the same culture settings.
                pDataDal = CDate(reader.ReadElementString("DataDal"))
            End If

            If reader.Name = "DataAl" Then pDataAl = CDate(reader.ReadElementString("DataAl"))

            pContatoreCentralizzatoH.ReadXml(reader)
            pContatoreCentralizzatoW.ReadXml(reader)
            pContatoreCentralizzatoC.ReadXml(reader)

            pVettoriEnergetici.ReadXml(reader)
            pGeneratori.ReadXml(reader)
            pDatiGenerali.ReadXml(reader)
            pSpese.ReadXml(reader)
            pContabilizzazione.ReadXml(reader)
            If reader.Name = "ConsumiInKWH" Then
                ' An absent ConsumiInKWH element is taken as True rather than left at the current
                ' value.
                pConsumiInKWH = CBool(reader.ReadElementString("ConsumiInKWH"))
            Else
                pConsumiInKWH = True
            End If

            If reader.Name = "Normativa" Then
                ' The reader has already been checked to be on Normativa, so the unnamed
                ' ReadElementString reads that element; CInt turns its numeric text back into the
                ' enum value.
                Normativa = CInt(reader.ReadElementString)
            Else
                Normativa = Condominio.E_NORMATIVA.UNI_10200_2015
            End If

            ' The closing tag is consumed only when the reader is on it, mirroring the optional
            ' start tag above.
            If reader.Name = "Stagione" Then reader.ReadEndElement()
        End Sub
        ''' <summary>
        ''' Opens its own Stagione element, which is why ReadXml looks for it. The children write
        ''' themselves in the order ReadXml expects; changing the order in one method without the
        ''' other makes saved data unreadable.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next

            writer.WriteStartElement("Stagione")
            pEdifici.WriteXml(writer)

            writer.WriteElementString("Nome", pNome)
            writer.WriteElementString("GUID", pGUID)
            ' Note is written even when empty, although ReadXml treats it as optional.
            writer.WriteElementString("Note", pNote)
            ' Only the local short date in the current culture's format is written. The time of
            ' day is dropped.
            writer.WriteElementString("DataDal", pDataDal.ToShortDateString)
            writer.WriteElementString("DataAl", pDataAl.ToShortDateString)


            pContatoreCentralizzatoH.WriteXml(writer)
            pContatoreCentralizzatoW.WriteXml(writer)
            pContatoreCentralizzatoC.WriteXml(writer)
            pVettoriEnergetici.WriteXml(writer)
            pGeneratori.WriteXml(writer)
            pDatiGenerali.WriteXml(writer)

            pSpese.WriteXml(writer)
            pContabilizzazione.WriteXml(writer)

            ' A Boolean and an enum are passed where a String is expected; VB converts them,
            ' giving True or False and the enum's numeric value, which ReadXml turns back with
            ' CBool and CInt.
            writer.WriteElementString("ConsumiInKWH", pConsumiInKWH)
            writer.WriteElementString("Normativa", Normativa)
            writer.WriteEndElement()


        End Sub
        ''' <summary>
        ''' Sums App.Millesimi over every Appartamento of every Edificio, giving 0 when there are
        ''' none. Calcola_2018 divides each Edificio's own MillesimiProprietà by this result, so 400
        ''' of a total 1000 gives a share of 0.4; it calls this method once per Edificio, walking
        ''' the whole tree each time.
        ''' </summary>
        Public Function MillesimiProprietà() As Double
            Dim totale As Double
            For Each Edificio As Edificio In Edifici
                For Each App As Appartamento In Edificio.Appartamenti
                    totale += CDbl(App.Millesimi)
                Next
            Next
            Return totale
        End Function

        ''' <summary>
        ''' Deep copy by serializing the whole object, Edifici and results included, into memory and
        ''' deserializing it again; the caller receives an Object and must cast it to Stagione.
        ''' </summary>
        Public Shadows Function Clone() As Object Implements ICloneable.Clone
            Dim Ms As New MemoryStream
            Dim bf As New BinaryFormatter
            bf.Serialize(Ms, Me)
            ' Serialize leaves the stream position at the end, so it must be rewound before
            ' Deserialize can read.
            Ms.Seek(0, IO.SeekOrigin.Begin)
            Clone = bf.Deserialize(Ms)
            Ms.Close()
        End Function
        ''' <summary>
        ''' Replaces only this Stagione's GUID; the GUIDs of the child objects stay as they are.
        ''' </summary>
        Public Sub CambiaGUID()
            GUID = System.Guid.NewGuid.ToString
        End Sub
        ''' <summary>
        ''' Only UNI_10200_2018 runs Calcola_2018, which needs the Condominio argument; every other
        ''' Normativa value, UNI_10200_2015 included, runs Calcola_2013, which does not use it.
        ''' </summary>
        Public Sub Calcola(condomi As Condominio)

            If Me.Normativa = Condominio.E_NORMATIVA.UNI_10200_2018 Then
                Calcola_2018(condomi)
            Else
                Calcola_2013()
            End If
        End Sub
        ''' <summary>
        ''' For each Edificio whose Qclisysout, Qacssysout, Qclesysout or Qvesysout is zero,
        ''' rebuilds that total from the Edificio with the same GUID in condomi by summing its
        ''' Appartamenti's Q_ui_ values, and copies each value into the Appartamento with the same
        ''' GUID here. Totals already nonzero, and the matching Appartamento values, are left alone.
        ''' Example: Qclisysout 0 and Appartamenti in condomi with Q_ui_cli 40 and 60 give
        ''' Qclisysout 100.
        ''' </summary>
        Private Sub RicalcolaQSysOut(condomi As Condominio)
            On Error Resume Next
            Dim ho_letto_qclisysout As Boolean
            Dim ho_letto_qclisysin As Boolean
            Dim ho_letto_qclesysout As Boolean
            Dim ho_letto_qvesysout As Boolean
            For Each Edificio In Me.Edifici
                ' The flags are taken before the Appartamento loop, so the additions below go on
                ' for every Appartamento even after a total has become nonzero.
                ho_letto_qclisysout = Edificio.Qclisysout <> 0
                ' ho_letto_qclisysin is the flag for Qacssysout.
                ho_letto_qclisysin = Edificio.Qacssysout <> 0
                ho_letto_qclesysout = Edificio.Qclesysout <> 0
                ho_letto_qvesysout = Edificio.Qvesysout <> 0
                ' The lookup in condomi happens only when at least one of the four totals is zero.
                If Not ho_letto_qclisysout Or Not ho_letto_qclisysin Or Not ho_letto_qclesysout Or Not ho_letto_qvesysout Then
                    Dim FromCondo As Edificio = condomi.Edifici.Find(Edificio.GUID)
                    For Each appart As Appartamento In FromCondo.Appartamenti
                        ' When this Stagione has no Appartamento with that GUID, the assignments
                        ' to appart_stag fail and are skipped, while the Edificio total still
                        ' grows.
                        Dim appart_stag As Appartamento = Edificio.Appartamenti.Find(appart.GUID)
                        If ho_letto_qclisysout = False Then
                            Edificio.Qclisysout += appart.Q_ui_cli
                            appart_stag.Q_ui_cli = appart.Q_ui_cli
                        End If
                        If ho_letto_qclisysin = False Then
                            Edificio.Qacssysout += appart.Q_ui_acs
                            appart_stag.Q_ui_acs = appart.Q_ui_acs
                        End If
                        If ho_letto_qclesysout = False Then
                            Edificio.Qclesysout += appart.Q_ui_cle
                            appart_stag.Q_ui_cle = appart.Q_ui_cle
                        End If
                        If ho_letto_qvesysout = False Then
                            Edificio.Qvesysout += appart.Q_ui_ve
                            appart_stag.Q_ui_ve = appart.Q_ui_ve
                        End If
                    Next
                End If
            Next
        End Sub
        ''' <summary>
        ''' Runs the 2018 method in stages: Millesimi and missing sysout totals are refreshed, Se_
        ''' is summed, Generatori outputs are totalled with a VettoriEnergetici fallback, each
        ''' Edificio gets its Qclitot, Qacstot and Qcletot from its own readings or from the
        ''' generated remainder, then INV factors, teorico voluntary values, Appartamento
        ''' quantities, INV quantities and finally Spese amounts are set. Each stage reads fields
        ''' the previous one wrote on the same objects, so the loop order matters. A failing step
        ''' leaves its target at its prior value.
        ''' </summary>
        Private Sub Calcola_2018(condomi As Condominio)
            On Error Resume Next
            Dim b As Double
            Dim Q_gn_cli_tot As Double
            Dim Q_gn_acs_tot As Double
            Dim Q_gn_cle_tot As Double
            Dim Q_gn_ve_tot As Double
            Dim Q_gn_cli_tot_teorico As Double
            Dim Q_gn_acs_tot_teorico As Double
            Dim Q_gn_cle_tot_teorico As Double
            Dim Q_gn_ve_tot_teorico As Double
            Dim Qve_tot_cli, Qve_tot_acs, Qve_tot_cle, Qve_tot_v As Boolean
            Dim TotMVCmCli As Double
            Dim TotMVCmAcs As Double
            Dim TotMVCmCle As Double
            Dim TotQsysout_cli As Double
            Dim TotQsysout_acs As Double
            Dim TotQsysout_cle As Double
            Dim TotQsysout_ve As Double
            Dim QueryStatus_cli As Double
            Dim QueryStatus_acs As Double
            Dim QueryStatus_cle As Double
            Dim icr As Double
            Dim kwhInMC As Double
            Dim mancaContatore_cli As Boolean
            Dim mancaContatore_acs As Boolean
            Dim mancaContatore_cle As Boolean
            Dim Dictio As Dictionary(Of String, Boolean)
            Dim tercoVentizzato As Double
            Dim TotSpeseTerziServizio_cli As Double
            Dim TotSpeseTerziServizio_cle As Double
            Dim TotSpeseTerziServizio_v As Double
            Dim TotSpeseTerziServizio_acs As Double
            Dim TotMilCli, totMilCle, TotMilAcs As Double
            Dim TotMIlV As Double
            Dim tetaC2018 As Double
            Dim tetaf As Double

            Dim QsysOut_Residua_CLI As Double
            Dim QsysOut_Residua_cle As Double
            Dim QsysOut_Residua_acs As Double
            Dim Qsysinvcle As Double
            Dim FACTOR_VENT As Double


            ' Condominio.Calcola_Millesimi receives this Stagione's Edifici and DatiGenerali
            ' before any loop below reads the Mill_ and Millesimi fields.
            Condominio.Calcola_Millesimi(Edifici, DatiGenerali)
            ' Must run before the sysout totals are summed further down, because it may fill zero
            ' totals from condomi.
            Me.RicalcolaQSysOut(condomi)

            '************ calcoli servizio energia ************
            Se_cli = 0
            ' The Se_ values are reset here because the loop below only adds to them.
            Se_acs = 0
            Se_cle = 0
            Se_ve = 0
            For Each vet As VettoreEnergetico In VettoriEnergetici
                If vet.ServizioH Then
                    ' A zero k factor is treated as 1 and written back to the VettoreEnergetico,
                    ' so it stays 1 after the run.
                    If vet.k_cli = 0 Then vet.k_cli = 1
                    ' Quantity is (L2 - L1) times k; for example L1 1000, L2 1500 and k_cli 0.6
                    ' give Qve_cli 300.
                    vet.Qve_cli = (vet.LetturaContatore.L2 - vet.LetturaContatore.L1) * vet.k_cli
                    ' c_ve is overwritten by every enabled group in H, W, C, V order, so the last
                    ' enabled one decides what is stored; a zero quantity gives Infinity or NaN
                    ' under Double division rather than an error.
                    vet.c_ve = vet.LetturaContatore.Spesa / vet.Qve_cli
                End If
                If vet.ServizioW Then
                    If vet.k_acs = 0 Then vet.k_acs = 1
                    vet.Qve_acs = (vet.LetturaContatore.L2 - vet.LetturaContatore.L1) * vet.k_acs
                    vet.c_ve = vet.LetturaContatore.Spesa / vet.Qve_acs
                End If
                If vet.ServizioC Then
                    If vet.k_cle = 0 Then vet.k_cle = 1
                    vet.Qve_cle = (vet.LetturaContatore.L2 - vet.LetturaContatore.L1) * vet.k_cle
                    vet.c_ve = vet.LetturaContatore.Spesa / vet.Qve_cle
                End If
                If vet.ServizioV Then
                    If vet.k_v = 0 Then vet.k_v = 1
                    vet.Qve_v = (vet.LetturaContatore.L2 - vet.LetturaContatore.L1) * vet.k_v
                    vet.c_ve = vet.LetturaContatore.Spesa / vet.Qve_v
                End If
                ' The Qve_ values of groups that are not enabled are not touched in this loop and
                ' still enter these sums with whatever they held.
                Se_cli += vet.Qve_cli * vet.LetturaContatore.CostoUnitario
                Se_acs += vet.Qve_acs * vet.LetturaContatore.CostoUnitario
                Se_cle += vet.Qve_cle * vet.LetturaContatore.CostoUnitario
                Se_ve += vet.Qve_v * vet.LetturaContatore.CostoUnitario
            Next

            '************ calcola consumi generatori ************
            For Each gen As Generatore In Generatori

                ' On the first run only, the current Q_gn_ values become the teorico baseline and
                ' inizializzato is set; later runs keep using that baseline although Q_gn_ is
                ' recomputed below.
                If Not gen.inizializzato Then
                    gen.Q_gn_cli_teorico = gen.Q_gn_cli
                    gen.Q_gn_cle_teorico = gen.Q_gn_cle
                    gen.Q_gn_acs_teorico = gen.Q_gn_ACS
                    gen.Q_gn_ve_teorico = gen.Q_gn_ve
                    gen.inizializzato = True
                End If

                gen.Q_gn_cli = 0
                gen.Q_gn_ACS = 0
                gen.Q_gn_cle = 0
                gen.Q_gn_ve = 0
                ' Zero k factors become 1 only for the enabled groups, before the Select uses
                ' them.
                If gen.ServizioH And gen.k_cli = 0 Then gen.k_cli = 1
                If gen.ServizioW And gen.k_acs = 0 Then gen.k_acs = 1
                If gen.ServizioC And gen.k_cle = 0 Then gen.k_cle = 1
                If gen.ServizioV And gen.k_v = 0 Then gen.k_v = 1

                ' Both metered types share one branch; b holds the quantity before the per-group k
                ' factors are applied.
                Select Case gen.TipoContabilizzazione
                    Case Generatore.E_TIPO_CONTABILIZZAZIONE.CONTATORE_CALORE_CONSOLARETERMICO, Generatore.E_TIPO_CONTABILIZZAZIONE.CONTATORE_COMBUSTIBILE
                        Dim lt_lett_ok As Boolean
                        If gen.TipoContabilizzazione = Generatore.E_TIPO_CONTABILIZZAZIONE.CONTATORE_CALORE_CONSOLARETERMICO Then
                            lt_lett_ok = Not gen.LetturaCalore.NonLeggibile
                            b = gen.LetturaCalore.L2 - gen.LetturaCalore.L1

                        Else
                            lt_lett_ok = Not gen.LetturaCombustibile.NonLeggibile
                            ' Combustibile reading: b = RendimentoCOP * PCI * (L2 - L1); for
                            ' example 0.9 * 10 * 200 gives 1800.
                            b = gen.RendimentoCOP * gen.Combustibile.PCI * (gen.LetturaCombustibile.L2 - gen.LetturaCombustibile.L1)
                        End If

                        ' A reading marked NonLeggibile leaves all four Q_gn_ of this Generatore
                        ' at zero, which can bring a group total to zero and trigger the
                        ' VettoriEnergetici fallback below.
                        If lt_lett_ok Then
                            If gen.ServizioH Then gen.Q_gn_cli = b * gen.k_cli
                            If gen.ServizioW Then gen.Q_gn_ACS = b * gen.k_acs
                            If gen.ServizioC Then gen.Q_gn_cle = b * gen.k_cle
                            If gen.ServizioV Then gen.Q_gn_ve = b * gen.k_v
                        End If
                    ' NESSUN_CONTATORE adds nothing, since its Q_gn_ values were zeroed above.
                    Case Generatore.E_TIPO_CONTABILIZZAZIONE.NESSUN_CONTATORE

                End Select

                Q_gn_cli_tot += gen.Q_gn_cli
                Q_gn_acs_tot += gen.Q_gn_ACS
                Q_gn_cle_tot += gen.Q_gn_cle
                Q_gn_ve_tot += gen.Q_gn_ve

                Q_gn_cli_tot_teorico += gen.Q_gn_cli_teorico
                Q_gn_acs_tot_teorico += gen.Q_gn_acs_teorico
                Q_gn_cle_tot_teorico += gen.Q_gn_cle_teorico
                Q_gn_ve_tot_teorico += gen.Q_gn_ve
            Next

            ' Each flag receives the result of the comparison, True when that group's Generatori
            ' total is zero.
            Qve_tot_cli = Q_gn_cli_tot = 0
            Qve_tot_acs = Q_gn_acs_tot = 0
            Qve_tot_cle = Q_gn_cle_tot = 0
            Qve_tot_v = Q_gn_ve_tot = 0


            ' For each group with no Generatori output, the VettoriEnergetici quantities are
            ' multiplied by PCI in place and summed into the total; the stored Qve_ value changes,
            ' while Se_ was already computed from the value before scaling.
            If Qve_tot_cli Or Qve_tot_acs Or Qve_tot_cle Or Qve_tot_v Then
                For Each ve As VettoreEnergetico In VettoriEnergetici
                    If Qve_tot_cli AndAlso ve.ServizioH Then
                        ve.Qve_cli = ve.Qve_cli * ve.PCI
                        Q_gn_cli_tot += ve.Qve_cli
                    End If
                    If Qve_tot_acs AndAlso ve.ServizioW Then
                        ve.Qve_acs = ve.Qve_acs * ve.PCI
                        Q_gn_acs_tot += ve.Qve_acs
                    End If

                    If Qve_tot_cle AndAlso ve.ServizioC Then
                        ve.Qve_cle = ve.Qve_cle * ve.PCI
                        Q_gn_cle_tot += ve.Qve_cle
                    End If

                    If Qve_tot_v AndAlso ve.ServizioV Then
                        ve.Qve_v = ve.Qve_v * ve.PCI
                        Q_gn_ve_tot += ve.Qve_v
                    End If
                Next

            End If


            '************ fine calcolo consumi generatori ************

            Scm_cli = DatiGenerali.S_Cm * DatiGenerali.k_cli
            ' Each of S_Cm, S_cr and S_altre is split by the DatiGenerali k_ factors, as for the
            ' cli line above; for example S_Cm 1000 with k_acs 0.3 gives Scm_acs 300.
            Scm_acs = DatiGenerali.S_Cm * DatiGenerali.k_acs
            Scm_cle = DatiGenerali.S_Cm * DatiGenerali.k_cle
            Scm_ve = DatiGenerali.S_Cm * DatiGenerali.k_v

            Scr_cli = DatiGenerali.S_cr * DatiGenerali.k_cli
            Scr_acs = DatiGenerali.S_cr * DatiGenerali.k_acs
            Scr_cle = DatiGenerali.S_cr * DatiGenerali.k_cle
            Scr_ve = DatiGenerali.S_cr * DatiGenerali.k_v

            Sa_cli = DatiGenerali.S_altre * DatiGenerali.k_cli
            Sa_acs = DatiGenerali.S_altre * DatiGenerali.k_acs
            Sa_cle = DatiGenerali.S_altre * DatiGenerali.k_cle
            Sa_ve = DatiGenerali.S_altre * DatiGenerali.k_v


            '************ variabili significative in tutto il calcolo ************

            If Q_gn_cli_tot > 0 Then c_cli = Se_cli / Q_gn_cli_tot
            ' Per-unit amounts are set only for groups with a positive generated total; for
            ' example Se_acs 5000 over 25000 gives 0.2. Otherwise the property keeps its earlier
            ' value, which the Spese steps below still multiply by.
            If Q_gn_acs_tot > 0 Then c_acs = Se_acs / Q_gn_acs_tot
            If Q_gn_cle_tot > 0 Then c_cle = Se_cle / Q_gn_cle_tot
            If Q_gn_ve_tot > 0 Then c_ve = Se_ve / Q_gn_ve_tot

            ' Fixed factors used only in the CONTATORE_VOLUMETRICO branch further down.
            icr = 0.001162
            kwhInMC = 1000
            ' Calcola_2018 takes TetaC2018, while Calcola_2013 takes TetaC.
            tetaC2018 = Me.Contabilizzazione.TetaC2018
            tetaf = Me.Contabilizzazione.Tetaf

            ' Dictio records, per Edificio GUID, whether any Appartamento of that Edificio uses
            ' RIPARTITORI; Add throws on a repeated GUID, which On Error skips, so two Edifici
            ' with one GUID share a single entry.
            Dictio = New Dictionary(Of String, Boolean)


            '********* calcolo Q,ed,teorico (con casistica caso iniziale)
            For Each Edificio As Edificio In Me.Edifici
                ' Sums of the Edificio sysout values, used below as the base of each Edificio's
                ' share.
                TotQsysout_cli += Edificio.Qclisysout
                TotQsysout_cle += Edificio.Qclesysout
                TotQsysout_acs += Edificio.Qacssysout
                TotQsysout_ve += Edificio.Qvesysout
                For Each appart As Appartamento In Edificio.Appartamenti
                    ' Each Appartamento takes its teorico baseline once, from the Q_ui_ values
                    ' present at its first run, which RicalcolaQSysOut may just have copied in.
                    If Not appart.Inizializzato Then
                        appart.Inizializzato = True
                        appart.Q_ui_cli_teorico = appart.Q_ui_cli
                        appart.Q_ui_acs_teorico = appart.Q_ui_acs
                        appart.Q_ui_cle_teorico = appart.Q_ui_cle
                        appart.Q_ui_ve_teorico = appart.Q_ui_ve
                    End If
                Next

            Next

            For Each Edificio In Me.Edifici

                Dictio.Add(Edificio.GUID, False)
                ' Qclitot, Qacstot and Qcletot are rebuilt from scratch on each run; Qvetot is not
                ' set anywhere in this method.
                Edificio.Qclitot = 0
                Edificio.Qacstot = 0
                Edificio.Qcletot = 0

                If Edificio.HaContatoreH Then
                    ' Value from the Edificio's own reading: L2 - L1 + L2N; for example 500, 1300
                    ' and 0 give 800.
                    Edificio.Qclitot = Edificio.ContatoreH.L2 - Edificio.ContatoreH.L1 + Edificio.ContatoreH.L2N
                Else
                    ' Edifici without their own reading are flagged, and their sysout value is
                    ' summed as the weight for the split of the remainder below.
                    mancaContatore_cli = True
                    TotMVCmCli += Edificio.Qclisysout
                End If

                If Edificio.HaContatoreW Then
                    Edificio.Qacstot = Edificio.ContatoreW.L2 - Edificio.ContatoreW.L1 + Edificio.ContatoreW.L2N
                Else
                    mancaContatore_acs = True
                    TotMVCmAcs += Edificio.Qacssysout
                End If

                If Edificio.HaContatoreC Then
                    Edificio.Qcletot = Edificio.ContatoreC.L2 - Edificio.ContatoreC.L1 + Edificio.ContatoreC.L2N
                Else
                    mancaContatore_cle = True
                    TotMVCmCle += Edificio.Qclesysout
                End If

                QueryStatus_cli += Edificio.Qclitot
                QueryStatus_cle += Edificio.Qcletot
                QueryStatus_acs += Edificio.Qacstot

                ' The TotSpeseTerziServizio_ totals add up the dels values of each Edificio; below
                ' they serve both as a divisor and as the switch for the retels shares.
                TotSpeseTerziServizio_cli += Edificio.Qclidels
                TotSpeseTerziServizio_cle += Edificio.Qcledels
                TotSpeseTerziServizio_acs += Edificio.Qacsdels
                TotSpeseTerziServizio_v += Edificio.Qvedels
            Next

            ' Edifici without a reading share what is left of the generated total after those with
            ' a reading, in proportion to their sysout. Example: generated 10000, read 6000, two
            ' unread Edifici with sysout 300 and 100 get 3000 and 1000. A negative remainder gives
            ' them negative totals.
            If mancaContatore_cli Or mancaContatore_cle Or mancaContatore_acs Then
                For Each Edificio In Me.Edifici
                    If Edificio.HaContatoreH = False AndAlso TotMVCmCli > 0 Then
                        Edificio.Qclitot = (Q_gn_cli_tot - QueryStatus_cli) * (Edificio.Qclisysout / TotMVCmCli)
                    End If
                    If Edificio.HaContatoreW = False AndAlso TotMVCmAcs > 0 Then
                        Edificio.Qacstot = (Q_gn_acs_tot - QueryStatus_acs) * (Edificio.Qacssysout / TotMVCmAcs)
                    End If
                    If Edificio.HaContatoreC = False AndAlso TotMVCmCle > 0 Then
                        Edificio.Qcletot = (Q_gn_cle_tot - QueryStatus_cle) * (Edificio.Qclesysout / TotMVCmCle)
                    End If
                Next
            End If



            ' Totals are summed again after the split, so the residuals below are what remains
            ' after every Edificio, read or not.
            QueryStatus_cli = 0
            QueryStatus_cle = 0
            QueryStatus_acs = 0
            For Each Edificio In Me.Edifici
                QueryStatus_cli += Edificio.Qclitot
                QueryStatus_cle += Edificio.Qcletot
                QueryStatus_acs += Edificio.Qacstot
            Next
            QsysOut_Residua_CLI = Q_gn_cli_tot - QueryStatus_cli
            QsysOut_Residua_cle = Q_gn_cle_tot - QueryStatus_cle
            QsysOut_Residua_acs = Q_gn_acs_tot - QueryStatus_acs

            '********* se la quota residua è negativa si azzera
            If QsysOut_Residua_CLI < 0 Then QsysOut_Residua_CLI = 0
            If QsysOut_Residua_cle < 0 Then QsysOut_Residua_cle = 0
            If QsysOut_Residua_acs < 0 Then QsysOut_Residua_acs = 0

            ' 1.3.2.V tabella con qesedis_in
            Dim ReadStatus As Double

            ' The per-Edificio branch runs only with more than one Edificio; a single Edificio
            ' takes the Else branch, which sets only the teorico fields, leaving QclidisIn,
            ' Qclidisls and the matching acs and cle fields as they were.
            If Me.Edifici.Count > 1 Then
                For Each edificio In Me.Edifici
                    edificio.Qcleretels = 0 : edificio.Qcliretels = 0 : edificio.Qacsretels = 0

                    If edificio.HaContatoreH Then
                        ' PosizioneContatore decides how the residual is shared: Diramazione by
                        ' the Edificio's share of total sysout, Arrivo by its share of the dels
                        ' total, Partenza gets nothing. Both shares depend on the dels total being
                        ' positive. Example for Diramazione: residual 2000 and sysout 300 of 1000
                        ' give 600.
                        Select Case edificio.ContatoreH.PosizioneContatore
                            Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Diramazione
                                If TotSpeseTerziServizio_cli > 0 Then edificio.Qcliretels = QsysOut_Residua_CLI * edificio.Qclisysout / TotQsysout_cli
                            Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Arrivo

                                If TotSpeseTerziServizio_cli > 0 Then edificio.Qcliretels = QsysOut_Residua_CLI * edificio.Qclidels / TotSpeseTerziServizio_cli

                            Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Partenza
                        End Select
                        ' The retels share is added on top of the value taken from the Edificio's
                        ' own reading.
                        edificio.Qclitot += edificio.Qcliretels
                    End If

                    If edificio.HaContatoreC Then
                        Select Case edificio.ContatoreC.PosizioneContatore
                            Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Diramazione
                                If TotSpeseTerziServizio_cle > 0 Then edificio.Qcleretels = QsysOut_Residua_cle * edificio.Qclesysout / TotQsysout_cle
                            Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Arrivo
                                If TotSpeseTerziServizio_cle > 0 Then edificio.Qcleretels = QsysOut_Residua_cle * edificio.Qcledels / TotSpeseTerziServizio_cle
                            Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Partenza
                        End Select
                        edificio.Qcletot += edificio.Qcleretels
                    End If

                    If edificio.HaContatoreW Then
                        Select Case edificio.ContatoreW.PosizioneContatore
                            Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Diramazione
                                If TotSpeseTerziServizio_acs > 0 Then edificio.Qacsretels = QsysOut_Residua_acs * edificio.Qacssysout / TotQsysout_acs
                            Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Arrivo
                                If TotSpeseTerziServizio_acs > 0 Then edificio.Qacsretels = QsysOut_Residua_acs * edificio.Qacsdels / TotSpeseTerziServizio_acs
                            Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Partenza
                        End Select
                        edificio.Qacstot += edificio.Qacsretels
                    End If

                    ' ReadStatus is this Edificio's share of the group's total sysout, or an equal
                    ' share when that total is zero; for example 300 of 1200 gives 0.25, and a
                    ' zero total over 4 Edifici also gives 0.25.
                    If TotQsysout_cli > 0 Then
                        ReadStatus = edificio.Qclisysout / TotQsysout_cli
                    Else
                        ReadStatus = 1 / Me.Edifici.Count
                    End If

                    ' Input = (generated total - all dels) * share + own dels; for example (10000
                    ' - 1000) * 0.25 + 200 = 2450. The teorico variant uses the first-run
                    ' Generatori baseline instead.
                    edificio.QclidisIn = (Q_gn_cli_tot - TotSpeseTerziServizio_cli) * ReadStatus + edificio.Qclidels
                    edificio.QclidisIn_teorico = (Q_gn_cli_tot_teorico - TotSpeseTerziServizio_cli) * ReadStatus + edificio.Qclidels

                    ' The Stagione-wide dcls, sls and dpls values from Contabilizzazione are split
                    ' by the same share.
                    edificio.qclidcls = Me.Contabilizzazione.qclidcls * ReadStatus
                    edificio.qclisls = Me.Contabilizzazione.qclisls * ReadStatus
                    edificio.qclidpls = Me.Contabilizzazione.qclidpls * ReadStatus
                    ' Qclidisls adds the Edificio's own ils and dels to its shares of dcls, sls
                    ' and dpls; the teorico copy is set to the same value.
                    edificio.Qclidisls = edificio.Qclidils + edificio.Qclidels + edificio.qclidcls + edificio.qclisls + edificio.qclidpls
                    edificio.Qclidisls_teorico = edificio.Qclidisls

                    If TotQsysout_acs > 0 Then
                        ReadStatus = edificio.Qacssysout / TotQsysout_acs
                    Else
                        ReadStatus = 1 / Me.Edifici.Count
                    End If
                    edificio.QacsdisIn = (Q_gn_acs_tot - TotSpeseTerziServizio_acs) * ReadStatus + edificio.Qacsdels
                    edificio.QacsdisIn_teorico = (Q_gn_acs_tot_teorico - TotSpeseTerziServizio_acs) * ReadStatus + edificio.Qacsdels

                    edificio.qacsdcls = Me.Contabilizzazione.qacsdcls * ReadStatus
                    edificio.qacssls = Me.Contabilizzazione.qacssls * ReadStatus
                    edificio.qacsdpls = Me.Contabilizzazione.qacsdpls * ReadStatus
                    edificio.Qacsdisls = edificio.Qacsdils + edificio.Qacsdels + edificio.qacsdcls + edificio.qacssls + edificio.qacsdpls
                    ' For acs and cle the disls sum is also added to the Edificio total, which the
                    ' cli block does not do; the sum is then computed again from the same inputs.
                    edificio.Qacstot += edificio.Qacsdisls


                    edificio.Qacsdisls = edificio.Qacsdils + edificio.Qacsdels + edificio.qacsdcls + edificio.qacssls + edificio.qacsdpls

                    edificio.Qacsdisls_teorico = edificio.Qacsdisls

                    If TotQsysout_cle > 0 Then
                        ReadStatus = edificio.Qclesysout / TotQsysout_cle
                    Else
                        ReadStatus = 1 / Me.Edifici.Count
                    End If

                    edificio.QcledisIn = (Q_gn_cle_tot - TotSpeseTerziServizio_cle) * ReadStatus + edificio.Qcledels
                    edificio.QcledisIn_teorico = (Q_gn_cle_tot_teorico - TotSpeseTerziServizio_cle) * ReadStatus + edificio.Qcledels

                    edificio.qcledcls = Me.Contabilizzazione.qcledcls * ReadStatus
                    edificio.qclesls = Me.Contabilizzazione.qclesls * ReadStatus
                    edificio.qcledpls = Me.Contabilizzazione.qcledpls * ReadStatus
                    edificio.Qcledisls = edificio.Qcledils + edificio.Qcledels + edificio.qcledcls + edificio.qclesls + edificio.qcledpls
                    edificio.Qcletot += edificio.Qcledisls

                    edificio.Qcledisls = edificio.Qcledils + edificio.Qcledels + edificio.qcledcls + edificio.qclesls + edificio.qcledpls
                    edificio.Qcledisls_teorico = edificio.Qcledisls
                Next
            Else
                ' The bound 3 is inclusive, giving four slots; only indices 0 to 2 are filled.
                Dim sum(3) As Double 'temp_Q_ui_cli_teorico,temp_Q_ui_cle_teorico ,temp_Q_ui_acs_teorico
                For Each appart As Appartamento In Me.Edifici(0).Appartamenti
                    sum(0) += appart.Q_ui_cli_teorico
                    sum(1) += appart.Q_ui_cle_teorico
                    sum(2) += appart.Q_ui_acs_teorico
                Next


                ' With one Edificio, the teorico input is the whole Generatori baseline and the
                ' teorico disls is what that baseline exceeds the Appartamenti baseline by; for
                ' example 10000 against 8500 gives 1500.
                Me.Edifici(0).QclidisIn_teorico = Q_gn_cli_tot_teorico
                Me.Edifici(0).QcliTot_teorico = Me.Edifici(0).QclidisIn_teorico
                Me.Edifici(0).Qclidisls_teorico = Me.Edifici(0).QclidisIn_teorico - sum(0)

                Me.Edifici(0).QcledisIn_teorico = Q_gn_cle_tot_teorico
                Me.Edifici(0).QcleTot_teorico = Me.Edifici(0).QcledisIn_teorico
                Me.Edifici(0).Qcledisls_teorico = Me.Edifici(0).QcledisIn_teorico - sum(1)

                Me.Edifici(0).QacsdisIn_teorico = Q_gn_acs_tot_teorico
                Me.Edifici(0).QacsTot_teorico = Me.Edifici(0).QacsdisIn_teorico
                Me.Edifici(0).Qacsdisls_teorico = Me.Edifici(0).QacsdisIn_teorico - sum(2)
            End If


            For Each Edificio In Me.Edifici
                ' Edifici flagged EdificioCadeNelProspetto7 mix the factor from GetFxInvTab with
                ' the aggregated terms: f = ((In - agg) * fx + agg) / In. Example: In 1000, agg
                ' 200 and fx 0.1 give (800 * 0.1 + 200) / 1000 = 0.28. Others take teorico disls
                ' over teorico input.
                If Edificio.EdificioCadeNelProspetto7 Then
                    Edificio.Qclidisaggls = Edificio.Qclidels + Me.Contabilizzazione.qclisls + Me.Contabilizzazione.qclidpls + Me.Contabilizzazione.qclidcls
                    Edificio.fHStarInv = ((Edificio.QclidisIn_teorico - Edificio.Qclidisaggls) * Edificio.GetFxInvTab(Edificio.prospetto7) + Edificio.Qclidisaggls) / Edificio.QclidisIn_teorico
                Else
                    Edificio.fHStarInv = Edificio.Qclidisls_teorico / Edificio.QclidisIn_teorico
                End If
                Edificio.fHinv = Edificio.fHStarInv
                ' FACTOR_VENT is the INV part of the teorico input, subtracted from what the
                ' Appartamenti share below.
                FACTOR_VENT = Edificio.QclidisIn_teorico * Edificio.fHinv

                ' The zero test is on QacsdisIn while the ratio uses the teorico fields; the cle
                ' block below does the same.
                If Edificio.QacsdisIn <> 0 Then
                    Edificio.fWStarInv = Edificio.Qacsdisls_teorico / Edificio.QacsdisIn_teorico
                Else
                    Edificio.fWStarInv = 0
                End If

                Edificio.fWinv = Edificio.fWStarInv
                tercoVentizzato = Edificio.QacsdisIn_teorico * Edificio.fWinv
                If Edificio.QcledisIn <> 0 Then
                    Edificio.fCStarInv = Edificio.Qcledisls_teorico / Edificio.QcledisIn_teorico
                Else
                    Edificio.fCStarInv = 0
                End If
                Edificio.fCinv = Edificio.fCStarInv
                Qsysinvcle = Edificio.QcledisIn_teorico * Edificio.fCinv

                For Each appart As Appartamento In Edificio.Appartamenti
                    ' INVOLONTARIA Appartamenti get no teorico voluntary value and keep whatever
                    ' they held.
                    If appart.Tipo = Appartamento.E_TIPO.INVOLONTARIA Then Continue For
                    If Edificio.Qclisysout <> 0 Then
                        ' Teorico voluntary value = (teorico input - INV part - Qxobb) *
                        ' Appartamento's share of sysout; for example (1000 - 280 - 20) * 50 / 500
                        ' = 70.
                        appart.QclivolTeorico = (Edificio.QclidisIn_teorico - FACTOR_VENT - Edificio.Qxobb) * appart.Q_ui_cli / Edificio.Qclisysout
                    Else
                        appart.QclivolTeorico = 0
                    End If
                    appart.QcliObb = appart.PTub
                    If Edificio.Qacssysout <> 0 Then
                        appart.QacsvolTeorico = (Edificio.QacsdisIn_teorico - tercoVentizzato) * appart.Q_ui_acs / Edificio.Qacssysout
                    Else
                        appart.QacsvolTeorico = 0
                    End If
                    If Edificio.Qclesysout <> 0 Then
                        appart.QclevolTeorico = (Edificio.QcledisIn_teorico - Qsysinvcle) * appart.Q_ui_cle / Edificio.Qclesysout
                    Else
                        appart.QclevolTeorico = 0
                    End If
                Next

            Next

            ' Holds, per Edificio GUID, the summed RIPARTITORI reading units that serve as divisor
            ' in the split further down.
            Dim DictionaryQuotaRipartitori As New Dictionary(Of String, Double)

            Q_ui_cli_tot = 0
            Q_uc_cli_tot = 0
            Q_ui_acs_tot = 0
            Q_ui_ve_tot = 0
            Q_uc_acs_tot = 0
            Q_ui_cle_tot = 0
            Q_uc_cle_tot = 0
            Q_uc_ve_tot = 0
            For Each Edificio As Edificio In Me.Edifici
                ' Of the Qcc totals, only QccCli is zeroed here; Qccacs and QccCle are only added
                ' to in this method.
                Edificio.Qclivol = 0
                Edificio.Qclevol = 0
                Edificio.Qacsvol = 0
                Edificio.Qvevol = 0
                Edificio.QccCli = 0
                ' Query collects, for this Edificio, the reading units of every radiatore of its
                ' RIPARTITORI Appartamenti.
                Dim Query As Double = 0
                For Each appart As Appartamento In Edificio.Appartamenti

                    ' INVOLONTARIA Appartamenti get zero values but still pass through the totals
                    ' below.
                    If appart.Tipo = Appartamento.E_TIPO.INVOLONTARIA Then
                        appart.Q_ui_cli = 0
                        appart.Q_ui_acs = 0
                        appart.Q_ui_cle = 0
                        appart.Q_ui_ve = 0
                    Else
                        ' For each group the value comes from the Appartamento's own L2 - L1
                        ' reading, or from its teorico voluntary value when that reading is
                        ' NonLeggibile or there is none. RIPARTITORI Appartamenti start at zero
                        ' and get their value in the later split; their reading units go into
                        ' Query and mark the Edificio in Dictio.
                        Select Case appart.TipoContabilizzazioneH
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_H.CONTATORE_CALORE
                                If appart.LetturaContatoreH.NonLeggibile Then
                                    appart.Q_ui_cli = appart.QclivolTeorico
                                Else
                                    appart.Q_ui_cli = appart.LetturaContatoreH.L2 - appart.LetturaContatoreH.L1
                                End If
                                ' QccCli collects the cli values fixed here, read or estimated,
                                ' which the RIPARTITORI split subtracts from the Edificio total.
                                Edificio.QccCli += appart.Q_ui_cli
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI
                                appart.Q_ui_cli = 0
                                Dictio(Edificio.GUID) = True
                                For Each amb As Ambiente In appart.Ambienti
                                    For Each radia As Radiatore In amb.Radiatori
                                        Query += radia.LetturaRipartitori.L2 - radia.LetturaRipartitori.L1 + radia.LetturaRipartitori.L2N
                                    Next
                                Next
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_H.NESSUNO
                                appart.Q_ui_cli = appart.QclivolTeorico
                                Edificio.QccCli += appart.Q_ui_cli
                        End Select

                        Select Case appart.TipoContabilizzazioneW
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_W.CONTATORE_CALORE
                                If appart.LetturaContatoreW.NonLeggibile Then
                                    appart.Q_ui_acs = appart.QacsvolTeorico
                                Else
                                    appart.Q_ui_acs = appart.LetturaContatoreW.L2 - appart.LetturaContatoreW.L1
                                End If
                                Edificio.Qccacs += appart.Q_ui_acs
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_W.CONTATORE_VOLUMETRICO
                                ' Value = (L2 - L1) * kwhInMC * icr * (TetaC2018 - Tetaf); for
                                ' example a difference of 2 with TetaC2018 50 and Tetaf 10 gives 2
                                ' * 1000 * 0.001162 * 40 = 92.96. This case does not add to
                                ' Qccacs.
                                appart.Q_ui_acs = (appart.LetturaContatoreW.L2 - appart.LetturaContatoreW.L1) * kwhInMC * icr * (tetaC2018 - tetaf)
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_W.NESSUNO
                                appart.Q_ui_acs = appart.QacsvolTeorico
                                Edificio.Qccacs += appart.Q_ui_acs
                        End Select

                        Select Case appart.TipoContabilizzazioneC
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_C.CONTATORE_CALORE
                                If appart.LetturaContatoreC.NonLeggibile Then
                                    appart.Q_ui_cle = appart.QclevolTeorico
                                Else
                                    appart.Q_ui_cle = appart.LetturaContatoreC.L2 - appart.LetturaContatoreC.L1
                                End If
                                Edificio.QccCle += appart.Q_ui_cle
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_C.NESSUNO
                                appart.Q_ui_cle = appart.QclevolTeorico
                        End Select

                        ' Only NESSUNO is handled for ve; it takes QclevolTeorico and adds the
                        ' Appartamento's Q_ui_cle to QccCle.
                        Select Case appart.TipoContabilizzazioneV
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_V.NESSUNO
                                appart.Q_ui_ve = appart.QclevolTeorico
                                Edificio.QccCle += appart.Q_ui_cle
                        End Select

                    End If

                    ' PUBBLICO Appartamenti go into the Q_uc_ totals, every other Tipo,
                    ' INVOLONTARIA included, into Q_ui_.
                    If appart.Tipo = Appartamento.E_TIPO.PUBBLICO Then
                        Q_uc_cli_tot += appart.Q_ui_cli
                        Q_uc_acs_tot += appart.Q_ui_acs
                        Q_uc_cle_tot += appart.Q_ui_cle
                        Q_uc_ve_tot += appart.Q_ui_ve
                    Else
                        Q_ui_cli_tot += appart.Q_ui_cli
                        Q_ui_acs_tot += appart.Q_ui_acs
                        Q_ui_cle_tot += appart.Q_ui_cle
                        Q_ui_ve_tot += appart.Q_ui_ve
                    End If
                    Edificio.Qclivol += appart.Q_ui_cli
                    Edificio.Qclevol += appart.Q_ui_cle
                    Edificio.Qacsvol += appart.Q_ui_acs
                    Edificio.Qvevol += appart.Q_ui_ve
                Next
                ' Add throws on a repeated Edificio GUID; On Error skips it and the first
                ' Edificio's sum stays.
                DictionaryQuotaRipartitori.Add(Edificio.GUID, Query)
            Next


            QcliINV = 0
            Qinv_acs_t = 0
            Qinv_cle_t = 0
            Qinv_ve_t = 0
            For Each Edificio As Edificio In Me.Edifici
                ' Only Edifici with at least one RIPARTITORI Appartamento get the usage-based INV
                ' factor; the others take INV as their total minus the summed Appartamento values.
                If Dictio(Edificio.GUID) Then
                    ' fHUso = Qclitot / teorico input, for example 900 / 1000 = 0.9; the guard
                    ' tests QclidisIn, not the teorico field it divides by.
                    If Edificio.QclidisIn > 0 Then Edificio.fHUso = Edificio.Qclitot / Edificio.QclidisIn_teorico Else Edificio.fHUso = 0
                    'Ramo di Edificio cade nel prospetto7
                    If Edificio.EdificioCadeNelProspetto7 Then
                        Edificio.Qclidisaggls = Edificio.Qclidels + Me.Contabilizzazione.qclisls + Me.Contabilizzazione.qclidpls + Me.Contabilizzazione.qclidcls
                        Edificio.fHStarInv = ((Edificio.QclidisIn_teorico - Edificio.Qclidisaggls) * Edificio.GetFxInvTab(Edificio.prospetto7) + Edificio.Qclidisaggls) / Edificio.QclidisIn_teorico
                    Else
                        Edificio.fHStarInv = Edificio.Qclidisls_teorico / Edificio.QclidisIn_teorico
                    End If


                    ' Above 0.8 the full fHStarInv applies; from just above 0 to 0.8 it is scaled:
                    ' fHinv = 1 - ((1 - f*) / 0.8) * fHUso, so f* 0.28 and fHUso 0.4 give 0.64. At
                    ' zero or below, fHinv keeps the value set in the earlier factor loop.
                    If Edificio.fHUso > 0.8 Then
                        Edificio.CondizioneEdificio = Edificio.E_FX.Continua
                        Edificio.fHinv = Edificio.fHStarInv
                    Else
                        If Edificio.fHUso <= 0.8 AndAlso Edificio.fHUso > 0 Then
                            Edificio.CondizioneEdificio = Edificio.E_FX.Saltuaria
                            Edificio.fHinv = 1 - ((1 - Edificio.fHStarInv) / 0.8) * Edificio.fHUso
                        Else  'ramo 2.2.a caso con ogni utenza chiusa
                            Edificio.CondizioneEdificio = Edificio.E_FX.Spento
                        End If
                    End If
                    ' Example: Qclitot 5000, fHinv 0.2 and Qxobb 0 give QcliINV 1000 and Qclivol
                    ' 4000.
                    Edificio.QcliINV = Edificio.Qclitot * Edificio.fHinv - Edificio.Qxobb
                    Edificio.Qclivol = Edificio.Qclitot - Edificio.QcliINV
                    Dim quotaRipartitore As Double
                    quotaRipartitore = DictionaryQuotaRipartitori(Edificio.GUID)

                    For Each Appart As Appartamento In Edificio.Appartamenti

                        If Appart.TipoContabilizzazioneH = Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI Then

                            Dim QuotaRipartitoriAppart As Double = 0
                            For Each amb As Ambiente In Appart.Ambienti
                                For Each radia As Radiatore In amb.Radiatori
                                    QuotaRipartitoriAppart += radia.LetturaRipartitori.L2 - radia.LetturaRipartitori.L1 + radia.LetturaRipartitori.L2N
                                Next
                            Next
                            ' Share = (Edificio total - INV - fixed cli values) * Appartamento
                            ' units / Edificio units; for example (5000 - 1000 - 1200) * 40 / 200
                            ' = 560. The share is added to the totals here because these
                            ' Appartamenti contributed zero in the earlier loop.
                            Appart.Q_ui_cli = (Edificio.Qclitot - Edificio.QcliINV - Edificio.QccCli) * QuotaRipartitoriAppart / quotaRipartitore
                            Select Case Appart.Tipo
                                Case Appartamento.E_TIPO.PUBBLICO
                                    Q_uc_cli_tot += Appart.Q_ui_cli
                                Case Else
                                    Q_ui_cli_tot += Appart.Q_ui_cli
                            End Select
                        End If
                    Next
                Else
                    Edificio.QcliINV = Edificio.Qclitot - Edificio.Qclivol
                End If
                ' acs and cle INV are total minus voluntary for every Edificio, with or without
                ' RIPARTITORI.
                Edificio.QacsINV = Edificio.Qacstot - Edificio.Qacsvol
                Edificio.QcleINV = Edificio.Qcletot - Edificio.Qclevol
            Next

            ' Stagione INV totals add up the Edificio values; QveINV is derived here from Qvetot,
            ' which this method does not set.
            For Each Edificio As Edificio In Me.Edifici
                QcliINV += Edificio.QcliINV
                Edificio.QveINV = Edificio.Qvetot - Edificio.Qvevol
                Qinv_cle_t += Edificio.QcleINV
                Qinv_acs_t += Edificio.QacsINV
                Qinv_ve_t += Edificio.QveINV
            Next

            Dim spese_gestione_cli As Double = Scm_cli + Scr_cli + Sa_cli
            Dim spese_gestione_acs As Double = Scm_acs + Scr_acs + Sa_acs
            Dim spese_gestione_cle As Double = Scm_cle + Scr_cle + Sa_cle
            Dim spese_gestione_ve As Double = Scm_ve + Scr_ve + Sa_ve

            For Each Edificio As Edificio In Me.Edifici
                ' The Edificio totals used as divisors below are passed to Edificio.Millesimi;
                ' this method assigns them nowhere else.
                Edificio.Millesimi(TotMilCli, totMilCle, TotMilAcs, TotMIlV)
                ' The Edificio's INV amount is its INV quantity times the group's per-unit amount.
                Dim SpesaCliFromEdificio As Double = Edificio.QcliINV * c_cli
                Dim SpesaAcsFromEdificio As Double = Edificio.QacsINV * c_acs
                Dim SpesaCleFromEdificio As Double = Edificio.QcleINV * c_cle
                Dim SpesaVeFromEdificio As Double = Edificio.QveINV * c_ve

                For Each Appart As Appartamento In Edificio.Appartamenti
                    ' Azzera clears the Appartamento's Spese before the INV and gestione shares
                    ' are placed.
                    Appart.Spese.Azzera()
                    ' These divisions have no zero guard, so a zero total gives Infinity or NaN
                    ' under Double division, while the Spese shares below are guarded.
                    Appart.Q_inv_cli = Edificio.QcliINV * Appart.Mill_cli / TotMilCli
                    Appart.Q_inv_acs = Edificio.QacsINV * Appart.Mill_acs / TotMilAcs
                    Appart.Q_inv_cle = Edificio.QcleINV * Appart.Mill_cle / totMilCle
                    Appart.Q_inv_ve = Edificio.QveINV * Appart.Mill_ve / TotMIlV
                    If TotMilCli > 0 Then Appart.Spese.Sp_CLI = SpesaCliFromEdificio * Appart.Mill_cli / TotMilCli
                    If TotMilAcs > 0 Then Appart.Spese.Sp_ACS = SpesaAcsFromEdificio * Appart.Mill_acs / TotMilAcs
                    If totMilCle > 0 Then Appart.Spese.Sp_CLE = SpesaCleFromEdificio * Appart.Mill_cle / totMilCle
                    If TotMIlV > 0 Then Appart.Spese.Sp_Ve = SpesaVeFromEdificio * Appart.Mill_ve / TotMIlV

                    ' Gestione amounts are added per thousand of Mill_, for example 2000 * 50 /
                    ' 1000 = 100, regardless of the Edificio totals.
                    Appart.Spese.Sp_CLI += spese_gestione_cli * Appart.Mill_cli / 1000
                    Appart.Spese.Sp_ACS += spese_gestione_acs * Appart.Mill_acs / 1000
                    Appart.Spese.Sp_CLE += spese_gestione_cle * Appart.Mill_cle / 1000
                    Appart.Spese.Sp_Ve += spese_gestione_ve * Appart.Mill_ve / 1000
                Next
            Next

            ' Stagione-level amounts: Sui and Suc are per-unit amount times the Q_ui_ and Q_uc_
            ' totals, and Sp is the INV amount plus gestione.
            Me.Spese.Sui_CLI = c_cli * Q_ui_cli_tot
            Me.Spese.Sui_ACS = c_acs * Q_ui_acs_tot
            Me.Spese.Sui_Cle = c_cle * Q_ui_cle_tot
            Me.Spese.Sui_Ve = c_ve * Q_ui_ve_tot
            Me.Spese.Suc_CLI = c_cli * Q_uc_cli_tot
            Me.Spese.Suc_ACS = c_acs * Q_uc_acs_tot
            Me.Spese.Suc_Cle = c_cle * Q_uc_cle_tot
            Me.Spese.Suc_Ve = c_ve * Q_uc_ve_tot

            Me.Spese.Sp_CLI = c_cli * QcliINV + spese_gestione_cli
            Me.Spese.Sp_ACS = c_acs * Qinv_acs_t + spese_gestione_acs
            Me.Spese.Sp_CLE = c_cle * Qinv_cle_t + spese_gestione_cle
            Me.Spese.Sp_Ve = c_ve * Qinv_ve_t + spese_gestione_ve

            Dim spese_cli As Double
            Dim spese_acs As Double
            Dim spese_cle As Double
            Dim spese_ve As Double
            Dim cl_ai As Double
            Dim acs_ai As Double
            Dim cle_ai As Double
            Dim spese_ad_cl As Double
            Dim spese_ad_acs As Double
            Dim spese_ad_cle As Double
            Dim spese_ad_ve As Double
            Dim v_ai As Double


            ' Without RipartizioneUNI10200, each group's full amount is split: PrelievoVolontario
            ' percent by voluntary quantity, the rest by Mill_. Example: 10000 at 70 percent over
            ' a Q_ui_ total of 35000 gives 0.2 per unit and 3000 to split by Mill_. With it set,
            ' the per-unit amount is c_ and nothing is spread by Mill_ later.
            If DatiGenerali.RipartizioneUNI10200 = False Then

                spese_cli = Me.Spese.Sui_CLI + Me.Spese.Suc_CLI + Me.Spese.Sp_CLI
                spese_acs = Me.Spese.Sui_ACS + Me.Spese.Suc_ACS + Me.Spese.Sp_ACS
                spese_cle = Me.Spese.Sui_Cle + Me.Spese.Suc_Cle + Me.Spese.Sp_CLE
                spese_ve = Me.Spese.Sui_Ve + Me.Spese.Suc_Ve + Me.Spese.Sp_Ve


                ' IIf evaluates both arms, so the division runs even for a zero total; under
                ' Double division that gives Infinity or NaN, which IIf then discards.
                cl_ai = IIf(Q_ui_cli_tot = 0, 0, spese_cli * (DatiGenerali.PrelievoVolontario / 100) / Q_ui_cli_tot)
                acs_ai = IIf(Q_ui_acs_tot = 0, 0, spese_acs * (DatiGenerali.PrelievoVolontario / 100) / Q_ui_acs_tot)
                cle_ai = IIf(Q_ui_cle_tot = 0, 0, spese_cle * (DatiGenerali.PrelievoVolontario / 100) / Q_ui_cle_tot)
                v_ai = IIf(Q_ui_ve_tot = 0, 0, spese_ve * (DatiGenerali.PrelievoVolontario / 100) / Q_ui_ve_tot)

                spese_ad_cl = spese_cli * (1 - DatiGenerali.PrelievoVolontario / 100)
                spese_ad_acs = spese_acs * (1 - DatiGenerali.PrelievoVolontario / 100)
                spese_ad_cle = spese_cle * (1 - DatiGenerali.PrelievoVolontario / 100)
                spese_ad_ve = spese_ve * (1 - DatiGenerali.PrelievoVolontario / 100)
            Else
                cl_ai = c_cli
                acs_ai = c_acs
                cle_ai = c_cle
                v_ai = c_ve
                spese_ad_cl = 0
                spese_ad_acs = 0
                spese_ad_cle = 0
                spese_ad_ve = 0
            End If

            For Each edificio In Me.Edifici
                edificio.Tot_Q_ui_cli = 0
                edificio.Tot_Q_ui_acs = 0
                edificio.Tot_Q_ui_cle = 0
                edificio.Tot_Q_ui_ve = 0

                edificio.Tot_Sui_CLI = 0
                edificio.Tot_Sui_ACS = 0
                edificio.Tot_Sui_Cle = 0
                edificio.Tot_Sui_Ve = 0

                edificio.Tot_Sp_CLI = 0
                edificio.Tot_Sp_ACS = 0
                edificio.Tot_Sp_Cle = 0
                edificio.Tot_Sp_Ve = 0

                For Each appart In edificio.Appartamenti
                    edificio.Tot_Q_ui_cli += appart.Q_ui_cli
                    edificio.Tot_Q_ui_acs += appart.Q_ui_acs
                    edificio.Tot_Q_ui_cle += appart.Q_ui_cle
                    edificio.Tot_Q_ui_ve += appart.Q_ui_ve

                    ' Each Appartamento's Sui is its quantity times the per-unit amount chosen
                    ' above.
                    appart.Spese.Sui_CLI = cl_ai * appart.Q_ui_cli
                    appart.Spese.Sui_ACS = acs_ai * appart.Q_ui_acs
                    appart.Spese.Sui_Cle = cle_ai * appart.Q_ui_cle
                    appart.Spese.Sui_Ve = v_ai * appart.Q_ui_ve

                    ' Appartamenti that are not PUBBLICO get their Mill_ share of the spread
                    ' amount, replacing the INV and gestione values set earlier; with
                    ' RipartizioneUNI10200 those earlier values stay.
                    If appart.Tipo <> Appartamento.E_TIPO.PUBBLICO Then
                        If DatiGenerali.RipartizioneUNI10200 = False Then

                            appart.Spese.Sp_CLI = spese_ad_cl * appart.Mill_cli / 1000
                            appart.Spese.Sp_ACS = spese_ad_acs * appart.Mill_acs / 1000
                            appart.Spese.Sp_CLE = spese_ad_cle * appart.Mill_cle / 1000
                            appart.Spese.Sp_Ve = spese_ad_ve * appart.Mill_ve / 1000
                        End If
                    Else
                        ' For a PUBBLICO Appartamento, its Mill_ share is taken off the Stagione's
                        ' Sp_, and its own Sp_ from the INV loop is added to the Stagione's Suc_,
                        ' to be spread over the other Appartamenti below.
                        If DatiGenerali.RipartizioneUNI10200 = False Then
                            Me.Spese.Sp_CLI -= spese_ad_cl * appart.Mill_cli / 1000
                            Me.Spese.Sp_ACS -= spese_ad_acs * appart.Mill_acs / 1000
                            Me.Spese.Sp_CLE -= spese_ad_cle * appart.Mill_cle / 1000
                            Me.Spese.Sp_Ve -= spese_ad_ve * appart.Mill_ve / 1000
                        End If
                        Me.Spese.Suc_CLI += appart.Spese.Sp_CLI
                        Me.Spese.Suc_ACS += appart.Spese.Sp_ACS
                        Me.Spese.Suc_Cle += appart.Spese.Sp_CLE
                        Me.Spese.Suc_Ve += appart.Spese.Sp_Ve
                    End If


                    ' Edificio totals include only Appartamenti that are not PUBBLICO.
                    If appart.Tipo <> Appartamento.E_TIPO.PUBBLICO Then

                        edificio.Tot_Sui_CLI += appart.Spese.Sui_CLI
                        edificio.Tot_Sui_ACS += appart.Spese.Sui_ACS
                        edificio.Tot_Sui_Cle += appart.Spese.Sui_Cle
                        edificio.Tot_Sui_Ve += appart.Spese.Sui_Ve
                        edificio.Tot_Sp_CLI += appart.Spese.Sp_CLI
                        edificio.Tot_Sp_ACS += appart.Spese.Sp_ACS
                        edificio.Tot_Sp_Cle += appart.Spese.Sp_CLE
                        edificio.Tot_Sp_Ve += appart.Spese.Sp_Ve
                    End If
                Next
            Next

            ' quotaspesa is the Edificio's MillesimiProprietà share of the Stagione total, or 1
            ' when that total is zero. The Stagione Suc_ amounts are spread by that share and by
            ' Millesimi per thousand, so Suc 3000, share 0.4 and Millesimi 100 give 120.
            Dim quotaspesa As Double = 1
            For Each Edificio In Me.Edifici
                Edificio.Tot_Suc_CLI = 0
                Edificio.Tot_Suc_ACS = 0
                Edificio.Tot_Suc_Cle = 0
                Edificio.Tot_Suc_Ve = 0
                If MillesimiProprietà() <> 0 Then
                    quotaspesa = Edificio.MillesimiProprietà / MillesimiProprietà()
                Else : quotaspesa = 1
                End If

                For Each appart As Appartamento In Edificio.Appartamenti
                    appart.Spese.Suc_ACS = 0
                    appart.Spese.Suc_Cle = 0
                    appart.Spese.Suc_CLI = 0
                    appart.Spese.Suc_Ve = 0
                    If appart.Tipo <> Appartamento.E_TIPO.PUBBLICO Then

                        appart.Spese.Suc_CLI = Me.Spese.Suc_CLI * quotaspesa * appart.Millesimi / 1000
                        appart.Spese.Suc_ACS = Me.Spese.Suc_ACS * quotaspesa * appart.Millesimi / 1000
                        appart.Spese.Suc_Cle = Me.Spese.Suc_Cle * quotaspesa * appart.Millesimi / 1000
                        appart.Spese.Suc_Ve = Me.Spese.Suc_Ve * quotaspesa * appart.Millesimi / 1000
                        ' The Q_uc_ values are recovered from the amount by dividing by the
                        ' per-unit amount, skipped when that amount is zero.
                        If c_cli <> 0 Then appart.Q_uc_cli = appart.Spese.Suc_CLI / c_cli
                        If c_acs <> 0 Then appart.Q_uc_acs = appart.Spese.Suc_ACS / c_acs
                        If c_cle <> 0 Then appart.Q_uc_cle = appart.Spese.Suc_Cle / c_cle
                        If c_ve <> 0 Then appart.Q_uc_ve = appart.Spese.Suc_Ve / c_ve

                    End If
                    ' PUBBLICO Appartamenti add zero here, since their Suc_ fields were just
                    ' reset.
                    Edificio.Tot_Suc_CLI += appart.Spese.Suc_CLI
                    Edificio.Tot_Suc_ACS += appart.Spese.Suc_ACS
                    Edificio.Tot_Suc_Cle += appart.Spese.Suc_Cle
                    Edificio.Tot_Suc_Ve += appart.Spese.Suc_Ve

                Next
            Next
        End Sub
        ''' <summary>
        ''' Older method with the same VettoriEnergetici and Generatori stages but no teorico
        ''' baselines and no NonLeggibile checks. Appartamento values come from readings or the
        ''' Qh_ui_ fields; with RIPARTITORI, INV is summed from each Edificio and the rest is split
        ''' over one Stagione-wide pool of reading units, otherwise INV is the unallotted remainder.
        ''' Amounts are spread by Mill_ and Millesimi over the whole Stagione, without the
        ''' per-Edificio weighting Calcola_2018 uses.
        ''' </summary>
        Private Sub Calcola_2013()
            On Error Resume Next
            Dim b, Q_gn_cli_tot, Q_gn_acs_tot, Q_gn_cle_tot, Q_gn_ve_tot As Double
            Dim icr, kwhInMC As Double
            Dim tetaC, tetaf As Double
            Dim TotSpeseTerziServizio_cli, TotSpeseTerziServizio_cle, TotSpeseTerziServizio_acs, TotSpeseTerziServizio_v As Double
            Dim haLetto_Qclisysin As Boolean
            ' Stagione-wide sum of RIPARTITORI reading units, the common divisor of the split
            ' below.
            Dim TotQsysout_Rip_CLI As Double

            Condominio.Calcola_Millesimi(Edifici, DatiGenerali)

            '************ calcoli servizio energia ************
            Se_cli = 0
            Se_acs = 0
            Se_cle = 0
            Se_ve = 0
            ' Same VettoriEnergetici stage as in Calcola_2018.
            For Each vet As VettoreEnergetico In VettoriEnergetici
                If vet.ServizioH Then
                    If vet.k_cli = 0 Then vet.k_cli = 1
                    vet.Qve_cli = (vet.LetturaContatore.L2 - vet.LetturaContatore.L1) * vet.k_cli
                    vet.c_ve = vet.LetturaContatore.Spesa / vet.Qve_cli
                End If
                If vet.ServizioW Then
                    If vet.k_acs = 0 Then vet.k_acs = 1
                    vet.Qve_acs = (vet.LetturaContatore.L2 - vet.LetturaContatore.L1) * vet.k_acs
                    vet.c_ve = vet.LetturaContatore.Spesa / vet.Qve_acs
                End If
                If vet.ServizioC Then
                    If vet.k_cle = 0 Then vet.k_cle = 1
                    vet.Qve_cle = (vet.LetturaContatore.L2 - vet.LetturaContatore.L1) * vet.k_cle
                    vet.c_ve = vet.LetturaContatore.Spesa / vet.Qve_cle
                End If
                If vet.ServizioV Then
                    If vet.k_v = 0 Then vet.k_v = 1
                    vet.Qve_v = (vet.LetturaContatore.L2 - vet.LetturaContatore.L1) * vet.k_v
                    vet.c_ve = vet.LetturaContatore.Spesa / vet.Qve_v
                End If
                Se_cli += vet.Qve_cli * vet.LetturaContatore.CostoUnitario
                Se_acs += vet.Qve_acs * vet.LetturaContatore.CostoUnitario
                Se_cle += vet.Qve_cle * vet.LetturaContatore.CostoUnitario
                Se_ve += vet.Qve_v * vet.LetturaContatore.CostoUnitario
            Next

            '************ calcola consumi generatori ************
            For Each gen As Generatore In Generatori
                ' k factors default to 1 only inside the branches, for enabled groups;
                ' NESSUN_CONTATORE sets them but leaves the Q_gn_ values at zero.
                gen.Q_gn_cli = 0
                gen.Q_gn_ACS = 0
                gen.Q_gn_cle = 0
                gen.Q_gn_ve = 0
                Select Case gen.TipoContabilizzazione
                    Case Generatore.E_TIPO_CONTABILIZZAZIONE.CONTATORE_CALORE_CONSOLARETERMICO
                        b = gen.LetturaCalore.L2 - gen.LetturaCalore.L1
                        If gen.ServizioH Then
                            If gen.k_cli = 0 Then gen.k_cli = 1
                            gen.Q_gn_cli = b * gen.k_cli
                        End If
                        If gen.ServizioW Then
                            If gen.k_acs = 0 Then gen.k_acs = 1
                            gen.Q_gn_ACS = b * gen.k_acs
                        End If
                        If gen.ServizioC Then
                            If gen.k_cle = 0 Then gen.k_cle = 1
                            gen.Q_gn_cle = b * gen.k_cle
                        End If
                        If gen.ServizioV Then
                            If gen.k_v = 0 Then gen.k_v = 1
                            gen.Q_gn_ve = b * gen.k_v
                        End If
                    Case Generatore.E_TIPO_CONTABILIZZAZIONE.CONTATORE_COMBUSTIBILE
                        ' Same formula as Calcola_2018, for example 0.9 * 10 * 200 = 1800.
                        b = gen.RendimentoCOP * gen.Combustibile.PCI * (gen.LetturaCombustibile.L2 - gen.LetturaCombustibile.L1)
                        If gen.ServizioH Then
                            If gen.k_cli = 0 Then gen.k_cli = 1
                            gen.Q_gn_cli = b * gen.k_cli
                        End If
                        If gen.ServizioW Then
                            If gen.k_acs = 0 Then gen.k_acs = 1
                            gen.Q_gn_ACS = b * gen.k_acs
                        End If
                        If gen.ServizioC Then
                            If gen.k_cle = 0 Then gen.k_cle = 1
                            gen.Q_gn_cle = b * gen.k_cle
                        End If
                        If gen.ServizioV Then
                            If gen.k_v = 0 Then gen.k_v = 1
                            gen.Q_gn_ve = b * gen.k_v
                        End If
                    Case Generatore.E_TIPO_CONTABILIZZAZIONE.NESSUN_CONTATORE
                        If gen.ServizioH And gen.k_cli = 0 Then gen.k_cli = 1
                        If gen.ServizioW And gen.k_acs = 0 Then gen.k_acs = 1
                        If gen.ServizioC And gen.k_cle = 0 Then gen.k_cle = 1
                        If gen.ServizioV And gen.k_v = 0 Then gen.k_v = 1
                End Select
                Q_gn_cli_tot += gen.Q_gn_cli
                Q_gn_acs_tot += gen.Q_gn_ACS
                Q_gn_cle_tot += gen.Q_gn_cle
                Q_gn_ve_tot += gen.Q_gn_ve
            Next
            ' The fallback adds Qve_ * PCI to the total without changing the stored Qve_ value,
            ' unlike Calcola_2018.
            If Q_gn_cli_tot = 0 Then
                For Each ve As VettoreEnergetico In Me.VettoriEnergetici
                    If ve.ServizioH Then Q_gn_cli_tot += ve.Qve_cli * ve.PCI
                Next
            End If
            If Q_gn_acs_tot = 0 Then
                For Each ve As VettoreEnergetico In Me.VettoriEnergetici
                    If ve.ServizioW Then Q_gn_acs_tot += ve.Qve_acs * ve.PCI
                Next
            End If
            If Q_gn_cle_tot = 0 Then
                For Each ve As VettoreEnergetico In Me.VettoriEnergetici
                    If ve.ServizioC Then Q_gn_cle_tot += ve.Qve_cle * ve.PCI
                Next
            End If
            If Q_gn_ve_tot = 0 Then
                For Each ve As VettoreEnergetico In Me.VettoriEnergetici
                    If ve.ServizioV Then Q_gn_ve_tot += ve.Qve_v * ve.PCI
                Next
            End If

            Scm_cli = DatiGenerali.S_Cm * DatiGenerali.k_cli
            Scm_acs = DatiGenerali.S_Cm * DatiGenerali.k_acs
            Scm_cle = DatiGenerali.S_Cm * DatiGenerali.k_cle
            Scm_ve = DatiGenerali.S_Cm * DatiGenerali.k_v

            Scr_cli = DatiGenerali.S_cr * DatiGenerali.k_cli
            Scr_acs = DatiGenerali.S_cr * DatiGenerali.k_acs
            Scr_cle = DatiGenerali.S_cr * DatiGenerali.k_cle
            Scr_ve = DatiGenerali.S_cr * DatiGenerali.k_v

            Sa_cli = DatiGenerali.S_altre * DatiGenerali.k_cli
            Sa_acs = DatiGenerali.S_altre * DatiGenerali.k_acs
            Sa_cle = DatiGenerali.S_altre * DatiGenerali.k_cle
            Sa_ve = DatiGenerali.S_altre * DatiGenerali.k_v

            If Q_gn_cli_tot > 0 Then c_cli = Se_cli / Q_gn_cli_tot
            If Q_gn_acs_tot > 0 Then c_acs = Se_acs / Q_gn_acs_tot
            If Q_gn_cle_tot > 0 Then c_cle = Se_cle / Q_gn_cle_tot
            If Q_gn_ve_tot > 0 Then c_ve = Se_ve / Q_gn_ve_tot

            icr = 0.001162
            kwhInMC = 1000
            ' Calcola_2013 takes TetaC, while Calcola_2018 takes TetaC2018.
            tetaC = Me.Contabilizzazione.TetaC
            tetaf = Me.Contabilizzazione.Tetaf
            ' In this method only TotSpeseTerziServizio_cli is added to, from the cli values of
            ' CONTATORE_CALORE and NESSUNO Appartamenti; the others stay zero.
            TotSpeseTerziServizio_cli = 0
            TotSpeseTerziServizio_cle = 0
            TotSpeseTerziServizio_acs = 0
            TotSpeseTerziServizio_v = 0
            Q_ui_cli_tot = 0
            Q_uc_cli_tot = 0
            Q_ui_acs_tot = 0
            Q_ui_ve_tot = 0
            Q_uc_acs_tot = 0
            Q_ui_cle_tot = 0
            Q_uc_cle_tot = 0
            Q_uc_ve_tot = 0

            For Each Edificio As Edificio In Me.Edifici
                For Each appart As Appartamento In Edificio.Appartamenti
                    If appart.Tipo = Appartamento.E_TIPO.INVOLONTARIA Then
                        appart.Q_ui_cli = 0
                        appart.Q_ui_acs = 0
                        appart.Q_ui_cle = 0
                        appart.Q_ui_ve = 0
                    Else
                        Select Case appart.TipoContabilizzazioneH
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_H.CONTATORE_CALORE
                                appart.Q_ui_cli = appart.LetturaContatoreH.L2 - appart.LetturaContatoreH.L1
                                TotSpeseTerziServizio_cli += appart.Q_ui_cli
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI
                                appart.Q_ui_cli = 0
                                ' Any RIPARTITORI Appartamento switches the INV step below to the
                                ' Edificio-based formula.
                                haLetto_Qclisysin = True
                                For Each amb As Ambiente In appart.Ambienti
                                    For Each radia As Radiatore In amb.Radiatori
                                        TotQsysout_Rip_CLI += radia.LetturaRipartitori.L2 - radia.LetturaRipartitori.L1 + radia.LetturaRipartitori.L2N
                                    Next
                                Next

                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_H.NESSUNO
                                ' NESSUNO takes the Appartamento's Qh_ui_ value instead of a
                                ' teorico estimate.
                                appart.Q_ui_cli = appart.Qh_ui_cli
                                TotSpeseTerziServizio_cli += appart.Q_ui_cli
                        End Select
                        Select Case appart.TipoContabilizzazioneW
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_W.CONTATORE_CALORE
                                appart.Q_ui_acs = appart.LetturaContatoreW.L2 - appart.LetturaContatoreW.L1
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_W.CONTATORE_VOLUMETRICO
                                appart.Q_ui_acs = (appart.LetturaContatoreW.L2 - appart.LetturaContatoreW.L1) * kwhInMC * icr * (tetaC - tetaf)
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_W.NESSUNO
                                appart.Q_ui_acs = appart.Qh_ui_acs
                        End Select
                        Select Case appart.TipoContabilizzazioneC
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_C.CONTATORE_CALORE
                                appart.Q_ui_cle = appart.LetturaContatoreC.L2 - appart.LetturaContatoreC.L1
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_C.NESSUNO
                                appart.Q_ui_cle = appart.Qh_ui_cle
                        End Select
                        Select Case appart.TipoContabilizzazioneV
                            Case Appartamento.E_TIPO_CONTABILIZZAZIONE_V.NESSUNO
                                appart.Q_ui_ve = appart.Qh_ui_ve
                        End Select
                    End If

                    ' PTub is added to the cli totals of every Appartamento, into Q_uc_ for
                    ' PUBBLICO and Q_ui_ for the others.
                    Select Case appart.Tipo
                        Case Appartamento.E_TIPO.PUBBLICO
                            Q_uc_cli_tot += appart.Q_ui_cli + appart.PTub
                            Q_uc_acs_tot += appart.Q_ui_acs
                            Q_uc_cle_tot += appart.Q_ui_cle
                            Q_uc_ve_tot += appart.Q_ui_ve
                        Case Else
                            Q_ui_cli_tot += appart.Q_ui_cli + appart.PTub
                            Q_ui_acs_tot += appart.Q_ui_acs
                            Q_ui_cle_tot += appart.Q_ui_cle
                            Q_ui_ve_tot += appart.Q_ui_ve
                    End Select

                Next
            Next

            QcliINV = 0
            ' With RIPARTITORI present, INV comes from each Edificio: Qh_id_cli * fd_cli when
            ' InvolontarioSemplificato is set, Pd_cli otherwise.
            If haLetto_Qclisysin Then
                For Each Edificio As Edificio In Me.Edifici
                    If Me.Contabilizzazione.InvolontarioSemplificato Then
                        QcliINV += Edificio.Qh_id_cli * Edificio.fd_cli
                    Else
                        QcliINV += Edificio.Pd_cli
                    End If
                Next
                For Each Edificio As Edificio In Me.Edifici
                    For Each Appart As Appartamento In Edificio.Appartamenti
                        If Appart.TipoContabilizzazioneH = Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI Then

                            Dim QuotaRipartitoriAppart As Double = 0
                            For Each amb As Ambiente In Appart.Ambienti

                                For Each radia As Radiatore In amb.Radiatori

                                    QuotaRipartitoriAppart += radia.LetturaRipartitori.L2 - radia.LetturaRipartitori.L1 + radia.LetturaRipartitori.L2N
                                Next
                            Next

                            ' Share = (generated - fixed cli values - cle sum - INV) *
                            ' Appartamento units / Stagione units; for example (20000 - 5000 - 0 -
                            ' 3000) * 40 / 400 = 1200. The divisor is Stagione-wide, so
                            ' Appartamenti of different Edifici share one pool.
                            Appart.Q_ui_cli = (Q_gn_cli_tot - TotSpeseTerziServizio_cli - TotSpeseTerziServizio_cle - QcliINV) * QuotaRipartitoriAppart / TotQsysout_Rip_CLI
                            Select Case Appart.Tipo
                                Case Appartamento.E_TIPO.PUBBLICO
                                    Q_uc_cli_tot += Appart.Q_ui_cli + Appart.PTub
                                Case Else
                                    Q_ui_cli_tot += Appart.Q_ui_cli + Appart.PTub
                            End Select
                        End If
                    Next
                Next
            Else
                ' Without RIPARTITORI, INV is whatever the Appartamenti did not take, for example
                ' 20000 - 18000 = 2000.
                QcliINV = Q_gn_cli_tot - (Q_ui_cli_tot + Q_uc_cli_tot)
            End If
            ' acs, cle and ve INV are always the remainder, whatever the cli path.
            Qinv_acs_t = Q_gn_acs_tot - (Q_ui_acs_tot + Q_uc_acs_tot)
            Qinv_cle_t = Q_gn_cle_tot - (Q_ui_cle_tot + Q_uc_cle_tot)
            Qinv_ve_t = Q_gn_ve_tot - (Q_ui_ve_tot + Q_uc_ve_tot)
            For Each Edificio As Edificio In Me.Edifici
                For Each Appart As Appartamento In Edificio.Appartamenti
                    ' Each Appartamento's INV is its Mill_ per thousand of the Stagione total, for
                    ' example 2000 * 50 / 1000 = 100.
                    Appart.Q_inv_cli = QcliINV * Appart.Mill_cli / 1000
                    Appart.Q_inv_acs = Qinv_acs_t * Appart.Mill_acs / 1000
                    Appart.Q_inv_cle = Qinv_cle_t * Appart.Mill_cle / 1000
                    Appart.Q_inv_ve = Qinv_ve_t * Appart.Mill_ve / 1000
                Next
            Next
            Dim spese_cli As Double

            Dim spese_acs As Double
            Dim spese_cle, spese_ve As Double


            Dim cl_ai, acs_ai As Double
            Dim cle_ai, spese_ad_cl, spese_ad_acs As Double
            Dim spese_ad_cle, spese_ad_ve, v_ai As Double

            Me.Spese.Sui_CLI = c_cli * Q_ui_cli_tot
            Me.Spese.Sui_ACS = c_acs * Q_ui_acs_tot
            Me.Spese.Sui_Cle = c_cle * Q_ui_cle_tot
            Me.Spese.Sui_Ve = c_ve * Q_ui_ve_tot

            Me.Spese.Suc_CLI = c_cli * Q_uc_cli_tot
            Me.Spese.Suc_ACS = c_acs * Q_uc_acs_tot
            Me.Spese.Suc_Cle = c_cle * Q_uc_cle_tot
            Me.Spese.Suc_Ve = c_ve * Q_uc_ve_tot

            ' Sp adds the INV amount and the three gestione parts in one step.
            Me.Spese.Sp_CLI = c_cli * QcliINV + Scm_cli + Scr_cli + Sa_cli
            Me.Spese.Sp_ACS = c_acs * Qinv_acs_t + Scm_acs + Scr_acs + Sa_acs
            Me.Spese.Sp_CLE = c_cle * Qinv_cle_t + Scm_cle + Scr_cle + Sa_cle
            Me.Spese.Sp_Ve = c_ve * Qinv_ve_t + Scm_ve + Scr_ve + Sa_ve


            If DatiGenerali.RipartizioneUNI10200 = False Then
                spese_cli = Me.Spese.Sui_CLI + Me.Spese.Suc_CLI + Me.Spese.Sp_CLI
                spese_acs = Me.Spese.Sui_ACS + Me.Spese.Suc_ACS + Me.Spese.Sp_ACS
                spese_cle = Me.Spese.Sui_Cle + Me.Spese.Suc_Cle + Me.Spese.Sp_CLE
                spese_ve = Me.Spese.Sui_Ve + Me.Spese.Suc_Ve + Me.Spese.Sp_Ve
                cl_ai = IIf(Q_ui_cli_tot = 0, 0, spese_cli * (DatiGenerali.PrelievoVolontario / 100) / Q_ui_cli_tot)
                acs_ai = IIf(Q_ui_acs_tot = 0, 0, spese_acs * (DatiGenerali.PrelievoVolontario / 100) / Q_ui_acs_tot)
                cle_ai = IIf(Q_ui_cle_tot = 0, 0, spese_cle * (DatiGenerali.PrelievoVolontario / 100) / Q_ui_cle_tot)
                v_ai = IIf(Q_ui_ve_tot = 0, 0, spese_ve * (DatiGenerali.PrelievoVolontario / 100) / Q_ui_ve_tot)
                spese_ad_cl = spese_cli * (1 - DatiGenerali.PrelievoVolontario / 100)
                spese_ad_acs = spese_acs * (1 - DatiGenerali.PrelievoVolontario / 100)
                spese_ad_cle = spese_cle * (1 - DatiGenerali.PrelievoVolontario / 100)
                spese_ad_ve = spese_ve * (1 - DatiGenerali.PrelievoVolontario / 100)
            Else
                cl_ai = c_cli
                acs_ai = c_acs
                cle_ai = c_cle
                v_ai = c_ve
                ' With RipartizioneUNI10200 the whole Sp_ amount is spread by Mill_, whereas
                ' Calcola_2018 spreads nothing in that case.
                spese_ad_cl = Me.Spese.Sp_CLI
                spese_ad_acs = Me.Spese.Sp_ACS
                spese_ad_cle = Me.Spese.Sp_CLE
                spese_ad_ve = Me.Spese.Sp_Ve
            End If
            For Each Edificio In Me.Edifici
                Edificio.Tot_Q_ui_cli = 0
                Edificio.Tot_Q_ui_acs = 0
                Edificio.Tot_Q_ui_cle = 0
                Edificio.Tot_Q_ui_ve = 0
                Edificio.Tot_Sui_CLI = 0
                Edificio.Tot_Sui_ACS = 0
                Edificio.Tot_Sui_Cle = 0
                Edificio.Tot_Sui_Ve = 0

                Edificio.Tot_Sp_CLI = 0
                Edificio.Tot_Sp_ACS = 0
                Edificio.Tot_Sp_Cle = 0
                Edificio.Tot_Sp_Ve = 0
                For Each appart In Edificio.Appartamenti
                    Edificio.Tot_Q_ui_cli += appart.Q_ui_cli + appart.PTub
                    Edificio.Tot_Q_ui_acs += appart.Q_ui_acs
                    Edificio.Tot_Q_ui_cle += appart.Q_ui_cle
                    Edificio.Tot_Q_ui_ve += appart.Q_ui_ve
                    ' Azzera runs before any share is placed, so PUBBLICO Appartamenti keep zero
                    ' Sui and Sp.
                    appart.Spese.Azzera()
                    If appart.Tipo <> appartamento.E_TIPO.PUBBLICO Then
                        appart.spese.Sui_CLI = cl_ai * (appart.Q_ui_cli + appart.PTub)
                        appart.spese.Sui_ACS = acs_ai * appart.Q_ui_acs
                        appart.spese.Sui_Cle = cle_ai * appart.Q_ui_cle
                        appart.spese.Sui_Ve = v_ai * appart.Q_ui_ve
                        appart.Spese.Sp_CLI = spese_ad_cl * appart.Mill_cli / 1000
                        appart.Spese.Sp_ACS = spese_ad_acs * appart.Mill_acs / 1000
                        appart.Spese.Sp_CLE = spese_ad_cle * appart.Mill_cle / 1000
                        appart.Spese.Sp_Ve = spese_ad_ve * appart.Mill_ve / 1000
                    Else
                        ' A PUBBLICO Appartamento's Mill_ share moves from the Stagione's Sp_ into
                        ' its Suc_, which the next loop spreads over the other Appartamenti by
                        ' Millesimi.
                        Me.spese.Sp_CLI -= spese_ad_cl * appart.Mill_cli / 1000
                        Me.spese.Sp_ACS -= spese_ad_acs * appart.Mill_acs / 1000
                        Me.spese.Sp_CLE -= spese_ad_cle * appart.Mill_cle / 1000
                        Me.spese.Sp_Ve -= spese_ad_ve * appart.Mill_ve / 1000
                        Me.spese.Suc_CLI += spese_ad_cl * appart.Mill_cli / 1000
                        Me.spese.Suc_ACS += spese_ad_acs * appart.Mill_acs / 1000
                        Me.spese.Suc_Cle += spese_ad_cle * appart.Mill_cle / 1000
                        Me.spese.Suc_Ve += spese_ad_ve * appart.Mill_ve / 1000
                    End If
                    Edificio.Tot_Sui_CLI += appart.Spese.Sui_CLI
                    Edificio.Tot_Sui_ACS += appart.Spese.Sui_ACS
                    Edificio.Tot_Sui_Cle += appart.Spese.Sui_Cle
                    Edificio.Tot_Sui_Ve += appart.Spese.Sui_Ve
                    Edificio.Tot_Sp_CLI += appart.Spese.Sp_CLI
                    Edificio.Tot_Sp_ACS += appart.Spese.Sp_ACS
                    Edificio.Tot_Sp_Cle += appart.Spese.Sp_CLE
                    Edificio.Tot_Sp_Ve += appart.Spese.Sp_Ve
                Next
            Next
            For Each Edificio In Me.Edifici
                Edificio.Tot_Suc_CLI = 0
                Edificio.Tot_Suc_ACS = 0
                Edificio.Tot_Suc_Cle = 0
                Edificio.Tot_Suc_Ve = 0
                For Each appart As Appartamento In Edificio.Appartamenti
                    appart.Spese.Suc_ACS = 0
                    appart.Spese.Suc_Cle = 0
                    appart.Spese.Suc_CLI = 0
                    appart.Spese.Suc_Ve = 0
                    If appart.Tipo <> Appartamento.E_TIPO.PUBBLICO Then
                        ' Spread by Millesimi per thousand of the Stagione Suc_, with no
                        ' per-Edificio weighting.
                        appart.spese.Suc_CLI = Me.spese.Suc_CLI * appart.Millesimi / 1000
                        appart.spese.Suc_ACS = Me.spese.Suc_ACS * appart.Millesimi / 1000
                        appart.spese.Suc_Cle = Me.spese.Suc_Cle * appart.Millesimi / 1000
                        appart.spese.Suc_Ve = Me.spese.Suc_Ve * appart.Millesimi / 1000
                        If c_cli <> 0 Then appart.Q_uc_cli = appart.Spese.Suc_CLI / c_cli
                        If c_acs <> 0 Then appart.Q_uc_acs = appart.Spese.Suc_ACS / c_acs
                        If c_cle <> 0 Then appart.Q_uc_cle = appart.Spese.Suc_Cle / c_cle
                        If c_ve <> 0 Then appart.Q_uc_ve = appart.Spese.Suc_Ve / c_ve
                    End If
                    Edificio.Tot_Suc_CLI += appart.Spese.Suc_CLI
                    Edificio.Tot_Suc_ACS += appart.Spese.Suc_ACS
                    Edificio.Tot_Suc_Cle += appart.Spese.Suc_Cle
                    Edificio.Tot_Suc_Ve += appart.Spese.Suc_Ve
                Next
            Next
        End Sub
        ''' <summary>
        ''' Searches every Appartamento of every Edificio in order and returns the first GUID match,
        ''' or Nothing when none matches.
        ''' </summary>
        Public Function GetAppartamentoFromGUID(GUID As String) As Appartamento
            On Error Resume Next
            For Each Edificio In Me.Edifici
                For Each appart In Edificio.Appartamenti
                    If appart.GUID = GUID Then
                        Return appart
                    End If
                Next
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Same search down to each Radiatore of each Ambiente; unlike GetAppartamentoFromGUID it
        ''' has no error trap, so exceptions reach the caller.
        ''' </summary>
        Public Function GetRadiatoreFromGUID(GUID As String) As Radiatore
            For Each Edificio In Me.Edifici
                For Each appart In Edificio.Appartamenti
                    For Each amb In appart.Ambienti
                        For Each radia In amb.Radiatori
                            If GUID = radia.GUID Then
                                Return radia
                            End If
                        Next
                    Next
                Next
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns Nome, as the Text property does.
        ''' </summary>
        Overrides Function ToString() As String
            Return pNome
        End Function
        Public ReadOnly Property [Text] As String
            Get
                Return pNome
            End Get
        End Property
        ''' <summary>
        ''' Builds a Stagione spanning the year before now: Nome is "Stagione " followed by the
        ''' previous and current year joined by "-", dates run from one year ago to now, and every
        ''' child field gets a new object so ReadXml and the calculations have instances to work on.
        ''' </summary>
        Sub New()
            On Error Resume Next
            pNome = "Stagione " & (Now.Year - 1).ToString & "-" & Now.Year.ToString
            pGUID = System.Guid.NewGuid.ToString
            pNote = String.Empty
            ' Both dates keep the time of day in memory, though WriteXml stores only the short
            ' date.
            pDataDal = Now.AddYears(-1)
            pDataAl = Now
            pContatoreCentralizzatoH = New LetturaContatoreCalore
            pContatoreCentralizzatoW = New LetturaContatoreCalore
            pContatoreCentralizzatoC = New LetturaContatoreCalore
            pVettoriEnergetici = New VettoriEnergetici
            pGeneratori = New Generatori
            pEdifici = New Edifici
            pDatiGenerali = New RipartizioneSpese_DatiGenerali
            pSpese = New Spese
            pContabilizzazione = New RipartizioneSpese_Contabilizzazione
        End Sub

        ''' <summary>
        ''' Replaces each VettoreEnergetico's LetturaContatore with the Clone of the one from the
        ''' VettoreEnergetico with the same GUID in the given Stagione; those without a match keep
        ''' their reading, and a Nothing argument changes nothing.
        ''' </summary>
        Public Sub ImportaLetture_Vettori(Stagione As Stagione)
            On Error Resume Next
            If Stagione Is Nothing Then Exit Sub
            For Each vet As VettoreEnergetico In Me.VettoriEnergetici
                Dim FromLetture As VettoreEnergetico = Stagione.VettoriEnergetici.Find(vet.GUID)
                If Not FromLetture Is Nothing Then
                    vet.LetturaContatore = FromLetture.LetturaContatore.Clone
                End If
            Next

        End Sub

        ''' <summary>
        ''' Both readings, heat and combustibile, are taken from the Generatore with the same GUID,
        ''' whatever its TipoContabilizzazione.
        ''' </summary>
        Public Sub ImportaLetture_Generatori(Stagione As Stagione)
            On Error Resume Next
            If Stagione Is Nothing Then Exit Sub
            For Each gene As Generatore In Me.Generatori
                Dim FromLetture As Generatore = Stagione.Generatori.Find(gene.GUID)
                If Not FromLetture Is Nothing Then
                    gene.LetturaCalore = FromLetture.LetturaCalore.Clone
                    gene.LetturaCombustibile = FromLetture.LetturaCombustibile.Clone
                End If
            Next


        End Sub

        ''' <summary>
        ''' Appartamenti are matched through GetAppartamentoFromGUID, which searches every Edificio
        ''' of the source, so a match is found even when it sits under another Edificio; each
        ''' Appartamento costs a full search.
        ''' </summary>
        Public Sub ImportaLetture_Contatori(Stagione As Stagione)
            On Error Resume Next
            If Stagione Is Nothing Then Exit Sub
            For Each Edificio As Edificio In Me.Edifici
                For Each appart As Appartamento In Edificio.Appartamenti
                    Dim appartim As Appartamento = Stagione.GetAppartamentoFromGUID(appart.GUID)
                    If Not appartim Is Nothing Then
                        appart.LetturaContatoreH = appartim.LetturaContatoreH.Clone
                        appart.LetturaContatoreC = appartim.LetturaContatoreC.Clone
                        appart.LetturaContatoreW = appartim.LetturaContatoreW.Clone
                    End If
                Next
            Next
        End Sub
        ''' <summary>
        ''' Each Radiatore's LetturaRipartitori is taken from the Radiatore with the same GUID
        ''' anywhere in the source Stagione; an exception from GetRadiatoreFromGUID is skipped by On
        ''' Error and that Radiatore keeps its reading.
        ''' </summary>
        Public Sub ImportaLetture_Radiatori(Stagione As Stagione)
            On Error Resume Next
            If Stagione Is Nothing Then Exit Sub
            For Each Edificio In Me.Edifici
                For Each appart As Appartamento In Edificio.Appartamenti
                    For Each Ambie As Ambiente In appart.Ambienti
                        For Each radia As Radiatore In Ambie.Radiatori
                            Dim r As Radiatore = Stagione.GetRadiatoreFromGUID(radia.GUID)
                            If Not r Is Nothing Then
                                radia.LetturaRipartitori = r.LetturaRipartitori.Clone
                            End If
                        Next
                    Next
                Next
            Next
        End Sub


    End Class

End Namespace
