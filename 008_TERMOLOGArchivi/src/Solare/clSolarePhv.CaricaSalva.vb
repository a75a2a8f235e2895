' Loads and saves an object's solar-system data as XML through IXmlSerializable, builds default
' electric loads, and converts monthly loads stored in an older layout into per-month load
' entries. The constructor sets defaults and stores the file path that Carica reads and Salva
' overwrites. Carica calls ReadXml and then IO_convertiCarichi, so a file in the older layout is
' converted right after loading. Salva writes through WriteXml to the same path. Monthly data is
' kept in twelve-element arrays indexed 0 to 11 and in per-month lists of clUtenzaPhv addressed by
' month number 1 to 12.
Imports System.Data.OleDb
Imports System.Xml
Imports System.IO
Imports TERMOLOG.Archivi.DIAGNOSI
Imports LOGICAL.Archivio
Imports LOGICAL.Archivio.StringheDB

Namespace Solare
    Partial Public Class clSolarePhv
        Implements System.Xml.Serialization.IXmlSerializable

#Region "CAMPI PRIVATI"
        ''' <summary>
        ''' VB array bounds are inclusive, so (11) gives twelve elements, indices 0 to 11, one per
        ''' month; the other (11) arrays below follow the same rule.
        ''' </summary>
        Private p_CaricoMensile(11) As Double
        Private p_CaricoMensileDescrizione(11) As String

        Private p_nomeDBPerComune As String = "" 'ex Stringa Connessione - path del database dove z'è la tabella meteo e l'anagrafica.
        ''' <summary>
        ''' Mid turns 1.1 into text using the current culture and takes its second character, so
        ''' this holds the decimal separator in use, for example "." or ",".
        ''' </summary>
        Private pVirgola As String = (Mid(1.1, 2, 1))

        Private p_Comune As String = ""

        Private p_Stringa_fpv As String = ""
        Private p_fpv As Double = 0
        Private p_Hdiffusa_kWh(11) As Double
        Private p_Hdiretta_kWh(11) As Double
        Private p_Hdiffusa_piu_diretta_kWh(11) As Double
        Private p_Testerna(11) As Single ' temperatura esterna mensile - utilizzata per graf.
        Private p_CaricoEl_Specifico(11) As Double
        Private p_ListaUtenzeMensile(11) As List(Of clUtenzaPhv) ' Lista utenze presenti.
        Private p_PercMensile(11) As Double
        Private W_aux_D() As Single = {9, 10.2, 11.7, 13.3, 14.7, 15.4, 15.1, 13.9, 12.3, 10.7, 9.3, 8.6}

        ''' <summary>
        ''' Set only from the constructor's _AvviatoDaEsterno argument in this code.
        ''' </summary>
        Private p_AvviatoDaEsterno As Boolean = False
        Public gestioneProblematiche As New TERMOLOG.Strumenti.clGestioneProblematicheCalcolo
        ''' <summary>
        ''' Holds the folder argument passed to the constructor.
        ''' </summary>
        Private folderTemp As String = ""


        Private p_EnergiaCaptata_TieneConto_Ostruzioni(11) As Single
        Private p_EnergiaCaptata_NONTieneConto_Ostruzioni(11) As Single
        Private p_EnergiaCaptataConvertita(11) As Single
        Private p_f(11) As Single

        Private p_EnergiaElSovrapproduzione(11) As Single

        Private p_dblAreaMinimaNecessariaCalcolata_Pannello_DaARCHIVIO As Double = 0
#End Region


        Public Function Carica() As Boolean
            ' An exception moves on to the next statement. A file that cannot be opened, for
            ' example a locked one, makes the function return False; errors inside ReadXml are
            ' skipped there, as an element missing from the file is.
            On Error Resume Next

            ' A missing file raises no error, so On Error Resume Next would not catch it; it is
            ' tested here and reported as False before any stream is opened.
            Dim fi As New IO.FileInfo(p_pathPhvX)
            If fi.Exists = False Then
                Return False
            End If

            Dim sReader As New System.IO.StreamReader(p_pathPhvX)
            ' Checked right after the open: if the StreamReader constructor failed, sReader stays
            ' Nothing, every read below would be skipped, and the function would still return
            ' True.
            If Err.Number <> 0 Then Return False
            Dim xmlReader As XmlTextReader = New XmlTextReader(sReader)

            ' ReadXml must run before the conversion below, because the conversion works on the
            ' values just loaded.
            ReadXml(xmlReader)

            xmlReader.Close()
            sReader.Close()

            ' Does nothing unless the loaded conversion flag is set; see IO_convertiCarichi.
            IO_convertiCarichi()

            Return True

        End Function


        ''' <summary>
        ''' Gives each month, addressed 1 to 12, one entry named "Carico elettrico"; each month gets
        ''' its own new instance, so no two months share an object.
        ''' </summary>
        Private Sub CreaUtenzeDefault()
            ListaUtenzeMensile(1).Add(New clUtenzaPhv(0, "Carico elettrico"))
            ListaUtenzeMensile(2).Add(New clUtenzaPhv(0, "Carico elettrico"))
            ListaUtenzeMensile(3).Add(New clUtenzaPhv(0, "Carico elettrico"))
            ListaUtenzeMensile(4).Add(New clUtenzaPhv(0, "Carico elettrico"))
            ListaUtenzeMensile(5).Add(New clUtenzaPhv(0, "Carico elettrico"))
            ListaUtenzeMensile(6).Add(New clUtenzaPhv(0, "Carico elettrico"))
            ListaUtenzeMensile(7).Add(New clUtenzaPhv(0, "Carico elettrico"))
            ListaUtenzeMensile(8).Add(New clUtenzaPhv(0, "Carico elettrico"))
            ListaUtenzeMensile(9).Add(New clUtenzaPhv(0, "Carico elettrico"))
            ListaUtenzeMensile(10).Add(New clUtenzaPhv(0, "Carico elettrico"))
            ListaUtenzeMensile(11).Add(New clUtenzaPhv(0, "Carico elettrico"))
            ListaUtenzeMensile(12).Add(New clUtenzaPhv(0, "Carico elettrico"))
        End Sub
        ''' <summary>
        ''' Assigning a new List first drops any earlier catalog, so a second call still yields the
        ''' same twelve sample appliances, each with a Potenza and a Durata.
        ''' </summary>
        Private Sub CaricaUtenzeDefault()
            On Error Resume Next

            ListaUtenzeDefault = New List(Of clUtenzaPhv)

            Dim a As New clUtenzaPhv
            a.Descrizione = "Frigorifero"
            a.Potenza = 100
            a.Durata = 8
            ListaUtenzeDefault.Add(a)

            ' A new instance is created before each Add; reusing the previous one would put the
            ' same object in the list several times, and each later assignment would overwrite the
            ' earlier entries.
            a = New clUtenzaPhv
            a.Descrizione = "Congelatore"
            a.Potenza = 300
            a.Durata = 8
            ListaUtenzeDefault.Add(a)

            a = New clUtenzaPhv
            a.Descrizione = "Forno elettrico"
            a.Potenza = 1500
            a.Durata = 1
            ListaUtenzeDefault.Add(a)

            a = New clUtenzaPhv
            a.Descrizione = "Lavastoviglie"
            a.Potenza = 440
            a.Durata = 1.5
            ListaUtenzeDefault.Add(a)

            a = New clUtenzaPhv
            a.Descrizione = "Lavatrice"
            a.Potenza = 600
            a.Durata = 1
            ListaUtenzeDefault.Add(a)

            a = New clUtenzaPhv
            a.Descrizione = "Scaldabagno"
            a.Potenza = 300
            a.Durata = 8
            ListaUtenzeDefault.Add(a)

            a = New clUtenzaPhv
            a.Descrizione = "Televisore"
            a.Potenza = 100
            a.Durata = 3.5
            ListaUtenzeDefault.Add(a)

            a = New clUtenzaPhv
            a.Descrizione = "Videoregistratore"
            a.Potenza = 75
            a.Durata = 1.5
            ListaUtenzeDefault.Add(a)

            a = New clUtenzaPhv
            a.Descrizione = "Radio"
            a.Potenza = 50
            a.Durata = 1
            ListaUtenzeDefault.Add(a)

            a = New clUtenzaPhv
            a.Descrizione = "Computer"
            a.Potenza = 150
            a.Durata = 4
            ListaUtenzeDefault.Add(a)

            a = New clUtenzaPhv
            a.Descrizione = "Stampante"
            a.Potenza = 550
            a.Durata = 4
            ListaUtenzeDefault.Add(a)

            a = New clUtenzaPhv
            a.Descrizione = "Fotocopiatrice"
            a.Potenza = 300
            a.Durata = 4
            ListaUtenzeDefault.Add(a)

        End Sub

        ''' <summary>
        ''' StreamWriter overwrites the existing file. A file that cannot be opened or written is
        ''' passed on to the caller as an exception; WriteXml skips its own errors.
        ''' </summary>
        Public Sub Salva()
            ' Apro Lo StreamWriter
            Dim sWriter As New System.IO.StreamWriter(p_pathPhvX)
            ' The XML writer wraps the StreamWriter and is closed first, which flushes what
            ' WriteXml produced into the file before the StreamWriter itself is closed.
            Dim xmlWriter As XmlTextWriter = New XmlTextWriter(sWriter)
            'Scrive i dati nel file
            WriteXml(xmlWriter)
            xmlWriter.Close()
            sWriter.Close()

        End Sub


        ''' <summary>
        ''' Under On Error Resume Next, a step that fails is skipped and the remaining defaults are
        ''' still set. Each instance gets its own GUID. The path stored here is the one Carica reads
        ''' and Salva writes.
        ''' </summary>
        Public Sub New(ByVal _p_pathPhvX As String,
                       ByVal _p_nomeDBPerComune As String,
                       ByVal folder As String,
                       Optional ByVal _AvviatoDaEsterno As Boolean = False, Optional ByVal UsaNuoviDatiClima As Boolean = False)

            On Error Resume Next
            GUID = System.Guid.NewGuid().ToString

            Condominio = New Contabilizzazione.Condominio
            AzimutInclinazioneInputGrafico = True
            Utilizza_DatiClimatici_10349_2013 = True
            Comune = "Milano"
            p_pathPhvX = _p_pathPhvX
            p_nomeDBPerComune = _p_nomeDBPerComune
            folderTemp = folder
            p_AvviatoDaEsterno = _AvviatoDaEsterno
            ' Both years default to the current year, read from the system clock at construction
            ' time.
            AnnoInstallazione = Now.Year
            AnnoUltimaManutenzione = Now.Year
            CodiceCatastoRegionale = ""
            ' Order matters: the appliance catalog is built first, and EliminaUtenze runs before
            ' CreaUtenzeDefault, so the single default entry per month is added after it and is
            ' not removed by it.
            CaricaUtenzeDefault()
            EliminaUtenze()
            CreaUtenzeDefault()
            SchemiSelezionati = New List(Of String)()
            Bollette = New List(Of clBollette)

            NumUnita = 1
            Normativa = E_NORMA.NORMA_199
            InterventoPerNorma = E_INTERVENTO.NUOVO_NZEB_DEMOLIZIONE_RICOSTRUZIONE
            ManutenzioneStraordinaria = False

        End Sub


        ''' <summary>
        ''' Returning Nothing is the usual choice for IXmlSerializable; the XML layout is set by
        ''' ReadXml and WriteXml.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function


#Region " parte IO "

#Region " CONVERSIONE DA VECCHIO SCHEMA "
        ''' <summary>
        ''' Rebuilds the monthly load entries from the older monthly load values. With separate
        ''' loads, each service list yields one entry per nonzero month, and a generic entry takes
        ''' whatever remains of the monthly total. Without separate loads, each month gets one
        ''' generic entry holding its whole total.
        ''' </summary>
        Private Sub IO_convertiCarichi()
            On Error Resume Next
            Dim c As Double
            Dim Carico As List(Of Single)
            ' The flag is cleared first, so a second call on the same object converts nothing;
            ' EliminaUtenze runs before the rebuild so the converted entries are the ones built
            ' below.
            If CaricoEl_Convenevlarix Then
                CaricoEl_Convenevlarix = False
                EliminaUtenze()
                If hoCarichiSeparati Then
                    ' Per-month sum, indices 0 to 11, of every value read from the six service
                    ' lists, zeros included.
                    Dim legacy(11) As Single
                    For indiceTipoCarico As Integer = 1 To 6
                        Select Case indiceTipoCarico
                            Case 1
                                Carico = CaricoMensileH
                            Case 2
                                Carico = CaricoMensileW
                            Case 3
                                Carico = CaricoMensileC
                            Case 4
                                Carico = CaricoMensileV
                            Case 5
                                Carico = CaricoMensileL
                            Case 6
                                Carico = CaricoMensileT
                        End Select

                        ' A list that is missing or does not hold exactly twelve values is skipped
                        ' entirely. It adds nothing to legacy, so its energy ends up in the
                        ' generic remainder below.
                        If Carico Is Nothing Then
                            Continue For
                        End If
                        If Carico.Count <> 12 Then ' << temporaneo verifica di integrità!!!!!
                            Continue For
                        End If
                        For indiceMese As Integer = 1 To 12
                            c = Carico(indiceMese - 1)
                            legacy(indiceMese - 1) += c
                            ' This Continue For leaves the month loop, so a zero month gets no
                            ' entry; its value has already been added to legacy.
                            If c = 0 Then Continue For
                            Dim utenza As New clUtenzaPhv
                            utenza.Numero = 1
                            ' Choose is 1-based and follows the Select Case above: 1 gives
                            ' "RISCALDAMENTO" with ServizioH, and so on through 6, which gives
                            ' "TRASPORTO" with ServizioT.
                            utenza.Descrizione = "Carico elettrico servizio " & Choose(indiceTipoCarico, "RISCALDAMENTO", "ACS", "RAFFRESCAMENTO", "VENTILAZIONE", "ILLUMINAZIONE", "TRASPORTO")
                            utenza.Durata = 1
                            utenza.NggUtilizzo = 1
                            utenza.Potenza = 0
                            utenza.Tipo = clUtenzaPhv.ETIPOUTENZA.Diretto
                            utenza.Protetto = True
                            utenza.TipoCarico = Choose(indiceTipoCarico, clUtenzaPhv.ETIPOCARICO.ServizioH, clUtenzaPhv.ETIPOCARICO.ServizioW, clUtenzaPhv.ETIPOCARICO.ServizioC, clUtenzaPhv.ETIPOCARICO.ServizioV, clUtenzaPhv.ETIPOCARICO.ServizioL, clUtenzaPhv.ETIPOCARICO.ServizioT)
                            utenza.Energia = c
                            utenza.UsoSettimanale = New List(Of Boolean())
                            ' Seven days, each with a 24-element array set to True, mark every
                            ' hour of the week as in use.
                            For giorno As Integer = 1 To 7
                                Dim ore(23) As Boolean
                                For ora As Integer = 0 To 23
                                    ore(ora) = True
                                Next
                                utenza.UsoSettimanale.Add(ore)
                            Next
                            ' ListaUtenzeMensile takes the month number 1 to 12, while Carico and
                            ' legacy use 0 to 11, hence the minus one above.
                            ListaUtenzeMensile(indiceMese).Add(utenza)
                        Next
                    Next

                    'Il legacy viene incluso come carico generico
                    For i = 1 To 12
                        ' Example: a month total of 120 with H at 50 and L at 30 gives legacy 80,
                        ' so a generic entry with Energia 40 is added. If no service list was
                        ' usable, the whole total becomes the generic entry.
                        c = CaricoElettricoMensile(i) - legacy(i - 1)
                        ' Differences under 0.01 count as zero. The test uses the absolute value,
                        ' so when the service loads add up to more than the total, an entry with
                        ' negative Energia is still added.
                        If Math.Abs(c) < 0.01 Then Continue For
                        Dim utenza As New clUtenzaPhv
                        utenza.Numero = 1
                        utenza.Descrizione = "Carico elettrico"
                        utenza.Durata = 1
                        utenza.NggUtilizzo = 1
                        utenza.Potenza = 0
                        utenza.Tipo = clUtenzaPhv.ETIPOUTENZA.Diretto
                        utenza.UsoSettimanale = New List(Of Boolean())
                        utenza.Protetto = True
                        utenza.TipoCarico = clUtenzaPhv.ETIPOCARICO.Generico
                        utenza.Energia = c
                        For giorno As Integer = 1 To 7
                            Dim ore(23) As Boolean
                            For ora As Integer = 0 To 23
                                ore(ora) = True
                            Next
                            utenza.UsoSettimanale.Add(ore)
                        Next
                        ListaUtenzeMensile(i).Add(utenza)
                    Next
                Else
                    'Carichi non separati, ma cumulativi.
                    For i = 1 To 12
                        Dim utenza As New clUtenzaPhv
                        utenza.Numero = 1
                        utenza.Descrizione = "Carico elettrico " & DescrizioneCaricoElettricoMensile(i)
                        ' Trim drops the trailing space left when the monthly description is
                        ' empty, which leaves just "Carico elettrico".
                        utenza.Descrizione = utenza.Descrizione.Trim
                        utenza.Durata = 1
                        utenza.NggUtilizzo = 1
                        ' c is never assigned in this branch, so Potenza is 0, as in the other
                        ' converted entries; the load itself is carried by Energia.
                        utenza.Potenza = c
                        utenza.Tipo = clUtenzaPhv.ETIPOUTENZA.Diretto
                        utenza.UsoSettimanale = New List(Of Boolean())
                        utenza.Protetto = True
                        utenza.TipoCarico = clUtenzaPhv.ETIPOCARICO.Generico
                        utenza.Energia = CaricoElettricoMensile(i)
                        For giorno As Integer = 1 To 7
                            Dim ore(23) As Boolean
                            For ora As Integer = 0 To 23
                                ore(ora) = True
                            Next
                            utenza.UsoSettimanale.Add(ore)
                        Next
                        ListaUtenzeMensile(i).Add(utenza)
                    Next
                End If
            End If

        End Sub
#End Region


#End Region


    End Class
End Namespace
