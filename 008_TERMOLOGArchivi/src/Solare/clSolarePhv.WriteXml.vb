' Serializes a photovoltaic project to XML and holds the monthly energy results and calculation
' steps the project file stores. WriteXml emits a fixed sequence of elements under one
' "Fotovoltaico" root and hands nested objects (obstacles, sun, storage, bills, revisions and
' others) the same writer at fixed points, so their output sits between the surrounding elements.
' The monthly result arrays are indexed 0 to 11, while the public per-month properties take months
' 1 to 12 and subtract one. Calcola fills those arrays in a fixed order, the captured energy first
' and the overproduction last, and WriteXml then reads them and stores the current annual total as
' a side effect. Because of On Error Resume Next, a statement that throws is skipped and execution
' continues with the next one.
Option Strict Off
Imports System.ComponentModel
Imports TERMOLOG.Strumenti
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Strumenti.LocalConst

Namespace Solare
    Partial Public Class clSolarePhv
        Implements IXmlSerializable


        ''' <summary>
        ''' Writes the whole project in one pass: XML declaration, root element, scalar fields,
        ''' nested blocks and the closing root tag. Element order is fixed by statement order, so
        ''' moving a line moves its element in every saved file. On Error Resume Next means a
        ''' throwing statement, for example one reading a Nothing object, is skipped and the
        ''' remaining elements are still written.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            ''''''''''''''''''''''''''''''''
            ''''''''''''''''''''''''''''''''
            'N.B.: RICORDARSI DI AGGIORNARE FUNZIONE Clona()
            ''''''''''''''''''''''''''''''''
            ''''''''''''''''''''''''''''''''
            'SE VIENE aggiunta una variabile salvata sul file XML, INSERIRLA poi anche nel menù OPZIONI-COPIA in SolareTermico 

            On Error Resume Next
            ' WriteStartDocument emits the XML declaration and is only valid while the writer has
            ' produced no output yet, so it must stay ahead of every other write.
            writer.WriteStartDocument()
            writer.WriteStartElement("Fotovoltaico")

            writer.WriteElementString("guid", GUID)
            writer.WriteElementString("Progetto", Progetto)

            ' Address and house number are written only when non-empty, so projects without them
            ' have no such elements at all.
            If Indirizzo <> "" Then writer.WriteElementString("Indirizzo", Indirizzo)
            If Civico <> "" Then writer.WriteElementString("Civico", Civico)

            writer.WriteElementString("Committente", Committente)
            writer.WriteElementString("Proprietario", Proprietario)
            writer.WriteElementString("Progettista", Progettista)

            ' The three ids are written only when nonzero; with Option Strict Off the Integer is
            ' converted to a string implicitly.
            If IdCommittente <> 0 Then writer.WriteElementString("IdCommittente", IdCommittente)
            If IdProprietario <> 0 Then writer.WriteElementString("IdProprietario", IdProprietario)
            If IdProgettista <> 0 Then writer.WriteElementString("IdProgettista", IdProgettista)

            writer.WriteElementString("Note", Note)

            writer.WriteElementString("FotoImpiantoFotovoltaico", FotoImpiantoFotovoltaico)

            ' Str always formats with a period as the decimal separator and adds a leading space
            ' for non-negative values, so 45.5 is written as " 45.5" whatever the machine's
            ' culture; the angle is omitted entirely when it is zero.
            If angoloRispettoAlNord <> 0 Then writer.WriteElementString("AngNord", Str(Me.angoloRispettoAlNord))

            writer.WriteElementString("lat", Str(Latitudine))
            writer.WriteElementString("lon", Str(Longitudine))

            writer.WriteElementString("IdCollettore", IdCollettore)
            writer.WriteElementString("nomeCollettore", NomeCollettore)

            writer.WriteElementString("tipoImpianto", TipoImpianto)
            writer.WriteElementString("Intervento", Intervento)
            writer.WriteElementString("TipoEdificio", TipoEdificio)
            writer.WriteElementString("Nuni", NumUnita)

            writer.WriteElementString("Comune", p_Comune)
            writer.WriteElementString("Provincia", Provincia)

            writer.WriteElementString("intEsposizione", Str(Azimut))
            writer.WriteElementString("intInclinazione", Str(Inclinazione))
            writer.WriteElementString("intRiflettivitàSuolo", Str(intRiflettivitàSuolo))
            writer.WriteElementString("dblArea", Str(Me.AreaINPUT_o_MinimaNecessaria))
            writer.WriteElementString("boolArea", Str(Me.boolCalcolaAreaMinimaNecessaria))
            writer.WriteElementString("numPannelli", numPannelli)
            writer.WriteElementString("dblEfficienzaOttica", Str(Me.dblEffPannello))
            writer.WriteElementString("dblk1", Str(Me.dblVarEffTemp))
            writer.WriteElementString("dbleffinverter", Str(Me.dblEffInverter))
            writer.WriteElementString("dblNOCT", Str(Me.dblNOCT))
            writer.WriteElementString("dblEff2", Str(Me.AltrePerdite))
            writer.WriteElementString("dblWpuntoaux", Str(Me.PotenzaEl_Ausiliari))
            writer.WriteElementString("dblK", Str(Me.p_dblK))
            writer.WriteElementString("dblAngoloK", Str(Me.p_dblAngoloK))

            ' The obstacle collection writes its own elements here, inside the root and between
            ' the coefficients and the electrical load block.
            Me.Ostacoli.WriteXml(writer)

            ' The twelve monthly loads come from p_CaricoMensile, where index 0 is January and
            ' index 11 is December; each month gets a named child element.
            writer.WriteStartElement("CaricoElettrico")
            writer.WriteElementString("CaricoGennaio", Str(p_CaricoMensile(0)))
            writer.WriteElementString("CaricoFebbraio", Str(p_CaricoMensile(1)))
            writer.WriteElementString("CaricoMarzo", Str(p_CaricoMensile(2)))
            writer.WriteElementString("CaricoAprile", Str(p_CaricoMensile(3)))
            writer.WriteElementString("CaricoMaggio", Str(p_CaricoMensile(4)))
            writer.WriteElementString("CaricoGiugno", Str(p_CaricoMensile(5)))
            writer.WriteElementString("CaricoLuglio", Str(p_CaricoMensile(6)))
            writer.WriteElementString("CaricoAgosto", Str(p_CaricoMensile(7)))
            writer.WriteElementString("CaricoSettembre", Str(p_CaricoMensile(8)))
            writer.WriteElementString("CaricoOttobre", Str(p_CaricoMensile(9)))
            writer.WriteElementString("CaricoNovembre", Str(p_CaricoMensile(10)))
            writer.WriteElementString("CaricoDicembre", Str(p_CaricoMensile(11)))
            writer.WriteEndElement()

            writer.WriteStartElement("DescrizioneCaricoElettrico")
            writer.WriteElementString("DescrizioneCaricoGennaio", Me.p_CaricoMensileDescrizione(0))
            writer.WriteElementString("DescrizioneCaricoFebbraio", Me.p_CaricoMensileDescrizione(1))
            writer.WriteElementString("DescrizioneCaricoMarzo", Me.p_CaricoMensileDescrizione(2))
            writer.WriteElementString("DescrizioneCaricoAprile", Me.p_CaricoMensileDescrizione(3))
            writer.WriteElementString("DescrizioneCaricoMaggio", Me.p_CaricoMensileDescrizione(4))
            writer.WriteElementString("DescrizioneCaricoGiugno", Me.p_CaricoMensileDescrizione(5))
            writer.WriteElementString("DescrizioneCaricoLuglio", Me.p_CaricoMensileDescrizione(6))
            writer.WriteElementString("DescrizioneCaricoAgosto", Me.p_CaricoMensileDescrizione(7))
            writer.WriteElementString("DescrizioneCaricoSettembre", Me.p_CaricoMensileDescrizione(8))
            writer.WriteElementString("DescrizioneCaricoOttobre", Me.p_CaricoMensileDescrizione(9))
            writer.WriteElementString("DescrizioneCaricoNovembre", Me.p_CaricoMensileDescrizione(10))
            writer.WriteElementString("DescrizioneCaricoDicembre", Me.p_CaricoMensileDescrizione(11))
            writer.WriteEndElement()

            ' Walks the seven typed monthly lists in a fixed order, mapping intTipo 1..7 to a list
            ' and its letter. A list that is Nothing is skipped, so an element such as
            ' CaricoMensileH exists only for assigned lists. Values go into attributes rather than
            ' children: a list of 3 values gives n="3" and attributes v0, v1 and v2.
            Dim vListaCaricoMensile As List(Of Single)
            Dim sTipo As String
            For intTipo = 1 To 7 '  [H;W;C;L;V;T;A]
                Select Case intTipo
                    Case 1 : vListaCaricoMensile = CaricoMensileH : sTipo = "H"
                    Case 2 : vListaCaricoMensile = CaricoMensileW : sTipo = "W"
                    Case 3 : vListaCaricoMensile = CaricoMensileC : sTipo = "C"
                    Case 4 : vListaCaricoMensile = CaricoMensileL : sTipo = "L"
                    Case 5 : vListaCaricoMensile = CaricoMensileV : sTipo = "V"
                    Case 6 : vListaCaricoMensile = CaricoMensileT : sTipo = "T"
                    Case 7 : vListaCaricoMensile = CaricoMensileA : sTipo = "A"
                End Select
                If vListaCaricoMensile IsNot Nothing Then
                    writer.WriteStartElement("CaricoMensile" & sTipo)
                    writer.WriteAttributeString("n", vListaCaricoMensile.Count.ToString)
                    For i = 0 To vListaCaricoMensile.Count - 1
                        writer.WriteAttributeString("v" & i.ToString, Str(vListaCaricoMensile(i)))
                    Next
                    writer.WriteEndElement()
                End If
            Next

            writer.WriteElementString("boolCalcoloAutomaticoEfficienza", Str(Me.boolCalcoloAutomaticoEfficienza))
            writer.WriteElementString("cmbGradoVentilazione", Str(cmbGradoVentilazione))

            p_Sole.WriteXml(writer)

            writer.WriteElementString("chkStampa_CopDatiGen", Str(chkStampa_CopDatiGen))
            writer.WriteElementString("chkStampa_Clima", Str(chkStampa_Clima))
            writer.WriteElementString("chkStampa_Ombre", Str(chkStampa_Ombre))
            writer.WriteElementString("chkStampa_Impianto", Str(chkStampa_Impianto))
            writer.WriteElementString("chkStampa_CarichiElettrici", Str(chkStampa_CarichiElettrici))
            writer.WriteElementString("chkStampa_Calcoli", Str(chkStampa_Calcoli))
            writer.WriteElementString("chkStampa_Riassunto", Str(chkStampa_Riassunto))

            writer.WriteElementString("CaricoEl_Convenevlarix", Str(CaricoEl_Convenevlarix))
            writer.WriteElementString("CaricoEl_Superficie", Str(CaricoEl_Superficie))
            ' For each month index i, writes the specific load and then a ListaUtenze block.
            ' p_CaricoEl_Specifico is read at i (0-based), while ListaUtenzeMensile is read at i +
            ' 1, so that collection is addressed with months 1 to 12.
            For i = 0 To 11
                writer.WriteElementString("CaricoEl_Specifico" & i, Str(p_CaricoEl_Specifico(i)))
                ''''''''''''
                writer.WriteStartElement("ListaUtenze" & i)
                For Each u In Me.ListaUtenzeMensile(i + 1)
                    writer.WriteStartElement("Utenza")
                    writer.WriteElementString("TipoC", u.TipoCarico)
                    writer.WriteElementString("Tipo", u.Tipo)
                    writer.WriteElementString("Descrizione", u.Descrizione)
                    writer.WriteElementString("CaricoComune", u.CaricoPartiComuni)
                    writer.WriteElementString("Potenza", Str(u.Potenza))
                    writer.WriteElementString("Durata", Str(u.Durata))
                    writer.WriteElementString("NggUtilizzo", Str(u.NggUtilizzo))
                    ' Protetto is written only when True, so its absence stands for False.
                    If u.Protetto = True Then writer.WriteElementString("Protetto", u.Protetto)
                    writer.WriteElementString("Energia", Str(u.Energia))

                    writer.WriteElementString("Numero", Str(u.Numero))
                    If u.GUIDUnita <> "" Then writer.WriteElementString("GUIDU", u.GUIDUnita)

                    ' The weekly usage grid is written only when it has exactly 7 days. Each day
                    ' becomes a string of "1"/"0" characters, one per entry. A day whose string is
                    ' not 24 characters long is replaced by 24 zeros, so every giorno element
                    ' holds exactly 24 characters; a day with 23 entries, for instance, is saved
                    ' as all zeros.
                    If u.UsoSettimanale IsNot Nothing Then
                        If u.UsoSettimanale.Count = 7 Then
                            writer.WriteStartElement("Uso")
                            For Each g In u.UsoSettimanale
                                Dim s As String = ""
                                For Each b In g
                                    s &= IIf(b = True, "1", "0")
                                Next
                                If s.Length <> 24 Then s = StrDup(24, "0")
                                writer.WriteElementString("giorno", s)
                            Next
                            writer.WriteEndElement()
                        End If
                    End If
                    writer.WriteEndElement()
                Next
                writer.WriteEndElement()
                ''''''''''''''''
            Next
            writer.WriteElementString("boolPercentualeAnnuale", Str(Me.boolPercentualeAnnuale))
            writer.WriteElementString("PercAnnuale", Str(Me.PercAnnuale))
            writer.WriteStartElement("PercentualeMensile")
            writer.WriteElementString("PercentualeGennaio", Str(p_PercMensile(0)))
            writer.WriteElementString("PercentualeFebbraio", Str(p_PercMensile(1)))
            writer.WriteElementString("PercentualeMarzo", Str(p_PercMensile(2)))
            writer.WriteElementString("PercentualeAprile", Str(p_PercMensile(3)))
            writer.WriteElementString("PercentualeMaggio", Str(p_PercMensile(4)))
            writer.WriteElementString("PercentualeGiugno", Str(p_PercMensile(5)))
            writer.WriteElementString("PercentualeLuglio", Str(p_PercMensile(6)))
            writer.WriteElementString("PercentualeAgosto", Str(p_PercMensile(7)))
            writer.WriteElementString("PercentualeSettembre", Str(p_PercMensile(8)))
            writer.WriteElementString("PercentualeOttobre", Str(p_PercMensile(9)))
            writer.WriteElementString("PercentualeNovembre", Str(p_PercMensile(10)))
            writer.WriteElementString("PercentualeDicembre", Str(p_PercMensile(11)))
            writer.WriteEndElement()

            writer.WriteElementString("Slorda", Str(Me.Slorda))
            writer.WriteElementString("NUIRes", Str(Me.NUIRes))
            writer.WriteElementString("MQUINonRes", Str(Me.MQUINonRes))
            writer.WriteElementString("destPrevRes", Str(Me.destPrevRes))

            ' Side effect of saving: the annual total is recomputed from the current monthly array
            ' and cached in p_EnergiaCaptataConvertitaAnnuale_UltimoCalcolato before being
            ' written.
            p_EnergiaCaptataConvertitaAnnuale_UltimoCalcolato = Me.EnergiaCaptataConvertitaAnnuale
            writer.WriteElementString("EnergiaCaptataConvertitaAnnuale", Str(p_EnergiaCaptataConvertitaAnnuale_UltimoCalcolato))

            ' For each month the three results are interleaved with a numeric suffix:
            ' EnergiaCaptataConvertita_0, f_0, EnergiaElSovrapproduzione_0, then the same for _1,
            ' up to _11.
            For i = 0 To 11
                writer.WriteElementString("EnergiaCaptataConvertita_" & CStr(i), Str(p_EnergiaCaptataConvertita(i)))
                writer.WriteElementString("f_" & CStr(i), Str(p_f(i)))
                writer.WriteElementString("EnergiaElSovrapproduzione_" & CStr(i), Str(p_EnergiaElSovrapproduzione(i)))
            Next

            'Pannelli
            writer.WriteStartElement("Pannelli")
            writer.WriteElementString("numero", Str(Pannelli.Count))
            For i = 0 To Pannelli.Count - 1
                writer.WriteElementString("A", Str(Pannelli(i).Area))
                writer.WriteElementString("n", Str(Pannelli(i).Numero))
                writer.WriteElementString("I", Str(Pannelli(i).Inclinazione))
                writer.WriteElementString("Az", Str(Pannelli(i).Azimut))
            Next
            writer.WriteEndElement()

            writer.WriteElementString("Depliant", Depliant)

            writer.WriteElementString("Marca", Marca)
            writer.WriteElementString("Modello", Modello)
            writer.WriteElementString("Descrizione", Descrizione)

            writer.WriteElementString("SupAss", Str(SupAss))

            writer.WriteElementString("TipoPannello_PerStampa", TipoPannello_PerStampa)

            writer.WriteElementString("Collettore_DaArchivio", Str(Collettore_DaArchivio))

            ' The historic-centre and public-building flags are written only when True.
            If Me.EdificioInCentroStorico = True Then writer.WriteElementString("Storico", Me.EdificioInCentroStorico)
            If Me.EdificioPubblico = True Then writer.WriteElementString("Pubblico", Me.EdificioPubblico)

            ' The date is converted to UTC before its time is dropped, so a local time shortly
            ' after midnight in a zone ahead of UTC is saved as the previous day; for example,
            ' 00:30 at UTC+1 becomes 23:30 of the day before.
            writer.WriteElementString("DataProgetto", CStr(Me.DataProgetto.ToUniversalTime.Date))
            writer.WriteElementString("Normativa", Normativa)
            writer.WriteElementString("InterventoPerNorma", InterventoPerNorma)

            '////////////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////
            ' ''  ULTIME NORME
            '////////////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////
            If Me.ManutenzioneStraordinaria = True Then writer.WriteElementString("ManutenzioneStraordinaria", Me.ManutenzioneStraordinaria)
            ' Written without Str, so these values go through implicit string conversion under
            ' Option Strict Off.
            writer.WriteElementString("AnnoInstallazione", Me.AnnoInstallazione)
            writer.WriteElementString("AnnoUltimaManutenzione", Me.AnnoUltimaManutenzione)
            writer.WriteElementString("CodiceCatastoRegionale", Me.CodiceCatastoRegionale)
            writer.WriteElementString("Utilizza_DatiClimatici_10349_2013", Me.Utilizza_DatiClimatici_10349_2013)
            '////////////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////
            writer.WriteElementString("orarioMese", CalcoloOrario_MeseVisualizzato)
            ' Voltage, installation type and support type are written as integer codes; the
            ' free-text "Altro" descriptions follow only when non-empty.
            writer.WriteElementString("tensione", CInt(Me.TensioneImpianto))
            writer.WriteElementString("inst", CInt(Me.TipoInstallazione))
            If TipoInstallazioneAltro <> "" Then writer.WriteElementString("instAltro", Me.TipoInstallazioneAltro)
            writer.WriteElementString("supp", CInt(Me.TipoSupporto))
            If Me.TipoSupportoAltro <> "" Then writer.WriteElementString("suppAltro", Me.TipoSupportoAltro)

            ' Each optional sub-object writes its own block only when it exists, in this order:
            ' storage, wizard, on-site exchange, energy community.
            If Me.ImpiantoAccumulo IsNot Nothing Then Me.ImpiantoAccumulo.WriteXml(writer)
            If wizard IsNot Nothing Then wizard.WriteXml(writer)
            If Me.ScambioSulPosto IsNot Nothing Then Me.ScambioSulPosto.WriteXml(writer)
            If Me.ComunitaEnergetica IsNot Nothing Then Me.ComunitaEnergetica.WriteXml(writer)

            ' The scheme list element is omitted entirely when no scheme is selected.
            If SchemiSelezionati.Count > 0 Then
                writer.WriteStartElement("SchemiImpianto")
                For Each elemento In SchemiSelezionati
                    writer.WriteElementString("Schema", elemento)
                Next
                writer.WriteEndElement()
            End If

            ' Each bill is wrapped in its own Cr element. A Nothing entry still produces an empty
            ' Cr, so the number and position of Cr elements always match the list.
            If Bollette IsNot Nothing Then
                writer.WriteStartElement("ConsumiReali")
                For i = 0 To CInt(Bollette.Count) - 1
                    writer.WriteStartElement("Cr")
                    If Bollette(i) IsNot Nothing Then Bollette(i).WriteXml(writer)
                    writer.WriteEndElement()
                Next
                writer.WriteEndElement()
            End If

            ' The condominium block is written only when it has at least one building.
            If Condominio.Edifici.Count > 0 Then Condominio.WriteXml(writer)


            ' The locally defined panel writes its content inside a PannelloLocale wrapper.
            If Not IsNothing(pannelloFv) Then
                writer.WriteStartElement("PannelloLocale")
                pannelloFv.WriteXml(writer)
                writer.WriteEndElement()
            End If

            ' Revisions are always written. The "igg" element that follows is the last child
            ' before the root is closed.
            Revisioni.WriteXml(writer)

            writer.WriteElementString("igg", AzimutInclinazioneInputGrafico)

            'Chiudo tag Fotovoltaico
            writer.WriteEndElement()
        End Sub
        ''' <summary>
        ''' Rewrites the decimal separator in s to match pVirgola. A string already using pVirgola
        ''' is returned unchanged: "1.234,5" with pVirgola "," is returned as is because it contains
        ''' a comma. "1,5" with pVirgola "." becomes "1.5", and "1.5" with pVirgola "," becomes
        ''' "1,5". Any other pVirgola leaves s unchanged.
        ''' </summary>
        Private Function Converti(s As String) As String
            On Error Resume Next
            If s.Contains(",") And pVirgola = "," Then Return s
            If s.Contains(".") And pVirgola = "." Then Return s
            If s.Contains(",") And pVirgola = "." Then Return s.Replace(",", ".")
            If s.Contains(".") And pVirgola = "," Then Return s.Replace(".", ",")
            Return s
        End Function
        ''' <summary>
        ''' Returns the internal array itself, not a copy, so a caller that changes an element
        ''' changes the stored monthly fractions.
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property f() As Single()
            Get
                Return p_f
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property ftot() As Single
            Get
                Return p_ftot
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property EnergiaElSovrapproduzione() As Single()
            Get
                Return p_EnergiaElSovrapproduzione
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property AreaMinimaNecessariaCalcolata_Pannello_DaARCHIVIO As Double
            Get
                Return p_dblAreaMinimaNecessariaCalcolata_Pannello_DaARCHIVIO
            End Get
        End Property

        ''' <summary>
        ''' Takes a month from 1 to 12 and reads index month - 1; 0 or 13 falls outside the
        ''' 12-element array and throws.
        ''' </summary>
        <Browsable(False)>
        Public ReadOnly Property EnergiaElSovrapproduzione(MeseDa1a12 As Integer) As Single
            Get
                Return p_EnergiaElSovrapproduzione(MeseDa1a12 - 1)
            End Get
        End Property
        ''' <summary>
        ''' Sums all twelve months with their signs. Monthly overproduction is converted energy
        ''' minus load, so months with a deficit lower the total and the result can be negative.
        ''' </summary>
        Public ReadOnly Property EnergiaElSovrapproduzioneAnnuale() As Single
            Get
                Dim Totale As Single = 0
                For i = 0 To 11
                    Totale += p_EnergiaElSovrapproduzione(i)
                Next
                Return Totale
            End Get
        End Property
        ''' <summary>
        ''' Sums the shaded captured energy; the unshaded figures are kept in a separate array and
        ''' are not part of this total.
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property EnergiaCaptataAnnuale() As Single
            Get
                Dim Totale As Single = 0
                For i = 0 To 11
                    Totale += p_EnergiaCaptata_TieneConto_Ostruzioni(i)
                Next
                Return Totale
            End Get
        End Property
        <Browsable(False)>
        Public ReadOnly Property EnergiaCaptataConvertita(MeseDa1a12 As Integer) As Single
            Get
                Return p_EnergiaCaptataConvertita(MeseDa1a12 - 1)
            End Get
        End Property
        ''' <summary>
        ''' Only positive months are added: with monthly values -2, 5 and 3 and the rest 0, the
        ''' total is 8.
        ''' </summary>
        Public ReadOnly Property EnergiaCaptataConvertitaAnnuale() As Single
            Get
                Dim Totale As Single = 0
                For i = 0 To 11
                    If p_EnergiaCaptataConvertita(i) > 0 Then Totale += p_EnergiaCaptataConvertita(i)
                Next
                Return Totale
            End Get
        End Property
        <Browsable(False)>
        Public ReadOnly Property FrazioneCoperturaCaricoElettricoMensile(MeseDa1a12 As Integer) As Single
            Get
                Return p_f(MeseDa1a12 - 1)
            End Get
        End Property
        ''' <summary>
        ''' Returns the stored annual fraction without recomputing it, so its value is whatever the
        ''' last calculation left.
        ''' </summary>
        <Browsable(False)>
        Public ReadOnly Property FrazioneCoperturaCaricoElettricoAnnuale() As Single
            Get
                Return p_ftot
            End Get
        End Property
        ''' <summary>
        ''' Replaces the sun object with a fresh clSole built from the sexagesimal latitude,
        ''' discarding any state kept in the previous one.
        ''' </summary>
        Public Sub AggiornaSole()
            p_Sole = New clSole(Latitudine_Sessagesimale)
        End Sub
        ''' <summary>
        ''' Zeroes both captured-energy arrays, rebuilds the sun and sums the panel areas. For each
        ''' month and each panel it computes two irradiations, one without and one with obstacles,
        ''' and adds each one, weighted by that panel's share of the total area, to the matching
        ''' array. With panels of 20 and 30 m², the total is 50 and the weights are 0.4/3.6 and
        ''' 0.6/3.6.
        ''' </summary>
        Private Sub CalcolaEnergiaCaptata()
            On Error Resume Next
            Array.Clear(p_EnergiaCaptata_TieneConto_Ostruzioni, 0, 12)
            Array.Clear(p_EnergiaCaptata_NONTieneConto_Ostruzioni, 0, 12)

            ' ''---------------------------------------------------------------
            'ricalcola ogni volta
            AggiornaSole()
            ' ''---------------------------------------------------------------

            'calcolo area
            Dim AreaTotale As Double
            For i As Integer = 0 To Pannelli.Count - 1
                AreaTotale += Pannelli(i).Area
            Next
            ' With no panels, or only zero or negative areas, the method stops here, and both
            ' arrays stay all zeros from the clear above.
            If AreaTotale <= 0 Then Exit Sub

            Dim gamma, beta, rho As Double
            Dim BMedia_diMese, DMedia_di1Minuto_UnaOra As Double

            Dim PercentualeSuTotalePannelli As Double = 1

            ' The ground reflectivity is read once and used for every panel and month.
            rho = Me.intRiflettivitàSuolo

            For Mese = 0 To 11
                For k = 0 To Pannelli.Count - 1

                    PercentualeSuTotalePannelli = Pannelli(k).Area / AreaTotale 'es: se ci sono 2 PV da 5*10, il primo conterà 50% e il secondo 100%
                    PercentualeSuTotalePannelli = PercentualeSuTotalePannelli / 3.6 '([Wh/m2 al giorno] /3.6 = [kJ/ora della giornata meteo x numeroOre x m2] )
                    gamma = Pannelli(k).Azimut * Math.PI / 180
                    beta = Pannelli(k).Inclinazione * Math.PI / 180
                    ' The monthly diffuse and direct values depend only on the month, not on the
                    ' panel; both are scaled by 3.6, so 5 becomes 18.
                    DMedia_di1Minuto_UnaOra = p_Hdiffusa_kWh(Mese) * 3.6 '     In totale: 720 minuti di sole!
                    BMedia_diMese = p_Hdiretta_kWh(Mese) * 3.6 '               In totale: 720 minuti di sole!


                    '///////////////////////////////////////////
                    'NON TIENE CONTO DELLE OMBRE

                    'Calcolo IRRADIANZA (parallelamente dentro sole c'è la stessa funzione solo che ne tiene conto)
                    p_Sole.Calcola_IRRADIANZA_PerBetaGamma(False, Mese, gamma, beta, rho, DMedia_di1Minuto_UnaOra, BMedia_diMese, Me.Ostacoli)
                    'allora in p_Sole.iAvailable c'è l'irradianza
                    'allora in p_Sole.H_MM_SenzaOstruzioni c'è l'irradiazione G=H (passata da kJ/m2 dell'unità di tempo (1hh3600secondi) a J/m2 x 3600 secondi)

                    'Prendi la superficie delle aree e aggrega l'irradiazione in G*x
                    p_EnergiaCaptata_NONTieneConto_Ostruzioni(Mese) += PercentualeSuTotalePannelli * p_Sole.H_MM_SenzaOstruzioni(Mese)



                    '///////////////////////////////////////////
                    'TIENE CONTO DELLE OMBRE

                    p_Sole.Calcola_IRRADIANZA_PerBetaGamma(True, Mese, gamma, beta, rho, DMedia_di1Minuto_UnaOra, BMedia_diMese, Me.Ostacoli)
                    ' Each result is read from the sun object's month slot right after its own
                    ' call, before the next call runs, so the unshaded and shaded values are taken
                    ' in turn.
                    p_EnergiaCaptata_TieneConto_Ostruzioni(Mese) += PercentualeSuTotalePannelli * p_Sole.H_MM_ConOstruzioni(Mese)

                Next k
            Next Mese

        End Sub
        ''' <summary>
        ''' Matching ignores case because the input is upper-cased first. Any unrecognized text maps
        ''' to 0, the same code as monocrystalline silicon, so the two cannot be told apart
        ''' afterwards. A Nothing argument throws when ToUpper is called on it.
        ''' </summary>
        Public Shared Function FromStringaToTipo(tipo As String) As Integer
            Select Case tipo.ToUpper
                Case "SILICIO MONOCRISTALLINO" : Return 0
                Case "SILICIO POLICRISTALLINO" : Return 1
                Case "FILM SOTTILE DI SILICIO AMORFO" : Return 2
                Case "ALTRI STRATI DI FILM SOTTILE" : Return 3
                Case "FILM SOTTILE DI DISELENIURO DI INDIO-RAME-GALLIO (CIGS)" : Return 4
                Case "FILM SOTTILE DI TELLURO DI CADMIO (CDTE)" : Return 5
                Case Else : Return 0
            End Select
        End Function
        ''' <summary>
        ''' Inverse of FromStringaToTipo for codes 0 to 5; each returned text upper-cases to the
        ''' matching case there, so a round trip keeps the code. Any other code returns an empty
        ''' string.
        ''' </summary>
        Public Shared Function FromTipoToStringa(tipo As Integer) As String
            Select Case tipo
                Case 0 : Return "Silicio monocristallino"
                Case 1 : Return "Silicio policristallino"
                Case 2 : Return "Film sottile di silicio amorfo"
                Case 3 : Return "Altri strati di film sottile"
                Case 4 : Return "Film sottile di diseleniuro di indio-rame-gallio (CIGS)"
                Case 5 : Return "Film sottile di telluro di cadmio (CdTe)"
                Case Else : Return String.Empty
            End Select
        End Function
        ''' <summary>
        ''' A zero collection area only triggers a warning and does not stop the calculation. When
        ''' the calculation is started from outside, a grave error is added to
        ''' gestioneProblematiche; otherwise a message box is shown. The four steps then run in this
        ''' fixed order; the last one reads p_EnergiaCaptataConvertita, so it must follow the
        ''' conversion step.
        ''' </summary>
        Public Sub Calcola()

            On Error Resume Next
            If AreaTotaleCaptazione = 0 Then
                If p_AvviatoDaEsterno = True Then
                    'ES: caricato il progetto ma senza passare dal foglio del fotovoltaico che setta questo valore a zero
                    Dim g As New clErrore
                    g.Categoria = clErrore.E_CATEGORIA.Nessuna_Trasmissione
                    g.Descrizione = My.Resources.La_superficie_dei_pannelli_sol0
                    g.Grave = True
                    gestioneProblematiche.Add(g)
                    g = Nothing
                Else
                    MsgBox(My.Resources.La_superficie_dei_pannelli_sol0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                End If

            End If
            'Energia Captata
            CalcolaEnergiaCaptata()
            'Energia Captata Convertita
            CalcolaEnergiaCaptataConvertita()
            'Frazione di Copertura (carico elettrico)
            CalcolaFrazioneCoperturaCaricoElettrico()
            'Energia Elettrica di Sovrapproduzione
            CalcolaEnergiaElSovrapproduzione()
        End Sub
        ''' <summary>
        ''' Clears and then refills each month as converted energy minus load: 300 - 250 gives 50,
        ''' while 100 - 250 gives -150, so a month whose load exceeds production holds a negative
        ''' value.
        ''' </summary>
        Private Sub CalcolaEnergiaElSovrapproduzione()
            On Error Resume Next
            Array.Clear(p_EnergiaElSovrapproduzione, 0, 12)
            For i = 0 To 11
                p_EnergiaElSovrapproduzione(i) = p_EnergiaCaptataConvertita(i) - p_CaricoMensile(i)
            Next
        End Sub
    End Class
End Namespace
