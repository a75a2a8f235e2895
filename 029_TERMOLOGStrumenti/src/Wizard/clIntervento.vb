' Maps each TipoIntervento to what the wizard needs to show and gate it: its name, short and long
' tooltips, small and large images, whether it is licensed, its E_MODULI_DALNOTIX package, whether
' it has questions, its example projects and an example video. Every member is a shared lookup
' keyed on the same enum, but the set of handled kinds differs per method. Unhandled kinds fall
' back to empty strings, Nothing, False, Academy or empty lists. Only InterventoAbilitato,
' FileEsempioIntervento and VideoEsempioIntervento call outside this class, to Moduli,
' AbilitazioneCache, Programma and the disk.
Imports TERMOLOG.Strumenti.My.Resources
Namespace Wizard
Public Class clIntervento

    ''' <summary>
    ''' Private, so the class is used only through its shared functions.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Names twelve kinds; Riqualificazione and any other value fall through to String.Empty.
    ''' </summary>
    Public Shared Function InterventoToString(ByVal i As TipoIntervento) As String
        Select Case i
            Case TipoIntervento.APE
                Return Resources.intervento_ape
            Case TipoIntervento.Legge10
                Return "Legge 10 e ZEmB"
            Case TipoIntervento.Enea
                Return "Pratiche ENEA"
            Case TipoIntervento.Diagnosi
                Return Resources.intervento_dia
            Case TipoIntervento.PDC
                Return "Pompa di calore"
            Case TipoIntervento.ComunitàEnergetiche
                Return Resources.intervento_cont
            Case TipoIntervento.Impianti
                Return "Impianti"
            Case TipoIntervento.Ponti
                ' Ponti is the only name built by concatenation: the resource text, then a space
                ' and FEM.
                Return Resources.intervento_ponti & " FEM"
            Case TipoIntervento.Green
                Return "GREEN"
            Case TipoIntervento.Acustilog
                Return "Acustica"
            Case TipoIntervento.Antincendio
                Return "Antincendio"
            Case TipoIntervento.Cic
                Return Resources.intervento_computi1
        End Select
        ' Also the result for Riqualificazione, so its name is empty while ImmagineIntervento
        ' still gives it a picture.
        Return String.Empty
    End Function


    ''' <summary>
    ''' Short tooltip for the same twelve kinds as InterventoToString, mixing literals and
    ''' resources. Other values give String.Empty.
    ''' </summary>
    Public Shared Function InterventoTooltip(ByVal i As TipoIntervento) As String
        Select Case i
            Case TipoIntervento.APE
                Return Resources.intervento_ape_tooltip_12
            Case TipoIntervento.Legge10
                Return "Verifiche di legge e calcolo dinamico"
            Case TipoIntervento.Enea
                Return "Ristrutturazioni con le detrazioni fiscali"
            Case TipoIntervento.Diagnosi
                Return "Diagnosi stazionaria e dinamica"
            Case TipoIntervento.PDC
                Return "Progetto delle pompe di calore"
            Case TipoIntervento.ComunitàEnergetiche
                Return "Fotovoltaico, CER e autoconsumo"
            Case TipoIntervento.Impianti
                Return "Impianti, INAIL e contabilizzazione"
            Case TipoIntervento.Ponti
                Return Resources.intervento_ponti_tooltip_12
            Case TipoIntervento.Green
                Return "Analisi preliminare di impatto ambientale"
            Case TipoIntervento.Acustilog
                Return "Requisiti acustici passivi"
            Case TipoIntervento.Antincendio
                Return "Antincendio per centrali termiche e autorimesse"
            Case TipoIntervento.Cic
                Return Resources.intervento_computi_tooltip_12
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' Long tooltip covers only nine kinds. Acustilog, Antincendio and Cic get String.Empty here
    ''' although they have a name and a short tooltip, so callers must allow an empty long text.
    ''' </summary>
    Public Shared Function InterventoTooltipEsteso(ByVal i As TipoIntervento) As String
        Select Case i
            Case TipoIntervento.APE
                Return Resources.intervento_ape_tooltip
            Case TipoIntervento.Legge10
                Return Resources.intervento_nuovo_tooltip
            Case TipoIntervento.Enea
                Return Resources.intervento_detrazioni_tooltip
            Case TipoIntervento.Diagnosi
                Return Resources.intervento_dia_tooltip
            Case TipoIntervento.PDC
                Return "Dimensiona e simula impianti con pompe di calore"
            Case TipoIntervento.ComunitàEnergetiche
                Return Resources.intervento_cont_tooltip
            Case TipoIntervento.Impianti
                Return Resources.intervento_impianto_tooltip
            Case TipoIntervento.Ponti
                Return Resources.intervento_ponti_tooltip
            Case TipoIntervento.Green
                Return "Sostenibilità e progetto preliminare"
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' Small image for thirteen kinds, the twelve named ones plus Riqualificazione. Any other value
    ''' returns Nothing, which a caller must check before drawing.
    ''' </summary>
    Public Shared Function ImmagineIntervento(ByVal i As TipoIntervento) As Image
        Select Case i
            Case TipoIntervento.APE
                Return Resources.intervento15_APE
            Case TipoIntervento.Legge10
                Return Resources.intervento15_Legge10
            Case TipoIntervento.Enea
                Return Resources.intervento15_Enea
            Case TipoIntervento.Diagnosi
                Return Resources.intervento15_Diagnosi
            Case TipoIntervento.PDC
                Return Resources.intervento15_PDC
            Case TipoIntervento.ComunitàEnergetiche
                Return Resources.intervento15_Solare
            Case TipoIntervento.Impianti
                Return Resources.intervento15_Impianti
            Case TipoIntervento.Ponti
                Return Resources.intervento15_FEM
            Case TipoIntervento.Green
                Return Resources.intervento15_Green
            Case TipoIntervento.Acustilog
                Return Resources.intervento15_Acustilog
            Case TipoIntervento.Antincendio
                Return Resources.intervento15_Antincendio
            Case TipoIntervento.Cic
                Return Resources.intervento15_Cic
            Case TipoIntervento.Riqualificazione
                ' the final APE of a renovation (021's superbonus bar) shows the APE picture
                Return Resources.intervento15_APE
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Large image for the twelve named kinds only. Unlike ImmagineIntervento, Riqualificazione
    ''' returns Nothing here.
    ''' </summary>
    Public Shared Function ImmagineInterventoGrande(ByVal i As TipoIntervento) As Image
        Select Case i
            Case TipoIntervento.APE
                Return Resources.intervento15_APE_grande
            Case TipoIntervento.Legge10
                Return Resources.intervento15_Legge10_grande
            Case TipoIntervento.Enea
                Return Resources.intervento15_Enea_grande
            Case TipoIntervento.Diagnosi
                Return Resources.intervento15_Diagnosi_grande
            Case TipoIntervento.PDC
                Return Resources.intervento15_PDC_grande
            Case TipoIntervento.ComunitàEnergetiche
                Return Resources.intervento15_Solare_grande
            Case TipoIntervento.Impianti
                Return Resources.intervento15_Impianti_grande
            Case TipoIntervento.Ponti
                Return Resources.intervento15_FEM_grande
            Case TipoIntervento.Green
                Return Resources.intervento15_Green_grande
            Case TipoIntervento.Acustilog
                Return Resources.intervento15_Acustilog_grande
            Case TipoIntervento.Antincendio
                Return Resources.intervento15_Antincendio_grande
            Case TipoIntervento.Cic
                Return Resources.intervento15_Cic_grande
        End Select
        Return Nothing
    End Function


    ''' <summary>
    ''' Decides whether a kind is licensed by asking Moduli.ModuloAbilitato about the module or
    ''' modules behind it; each OrElse chain stops at the first enabled module. Acustilog and Cic
    ''' are always True, and anything else, Riqualificazione included, is False.
    ''' </summary>
    Public Shared Function InterventoAbilitato(ByVal i As TipoIntervento) As Boolean
        Select Case i
            Case TipoIntervento.APE
                Return Moduli.ModuloAbilitato(Moduli.Modulo.Certificatore)
            Case TipoIntervento.Legge10
                Return Moduli.ModuloAbilitato(Moduli.Modulo.Progettista)
            Case TipoIntervento.Enea
                Return Moduli.ModuloAbilitato(Moduli.Modulo.SuperBonus)
            Case TipoIntervento.Diagnosi
                Return Moduli.ModuloAbilitato(Moduli.Modulo.Diagnosi)
            Case TipoIntervento.PDC
                ' PDC needs either of two modules. For example, with only Pdc enabled, the first
                ' call is False and the second makes the result True.
                Return (Moduli.ModuloAbilitato(Moduli.Modulo.PdcSmart) OrElse Moduli.ModuloAbilitato(Moduli.Modulo.Pdc))

            Case TipoIntervento.ComunitàEnergetiche
                ' ComunitàEnergetiche is the only kind decided by AbilitazioneCache rather than
                ' Moduli, passing True to AbilitatoComunitaEnergetiche.
                Return AbilitazioneCache.Cache.AbilitatoComunitaEnergetiche(True)

            Case TipoIntervento.Impianti
                ' Any one of six modules enables Impianti. PdcSmart appears both here and under
                ' PDC, so enabling it alone turns on both kinds.
                Return (Moduli.ModuloAbilitato(Moduli.Modulo.Impianti) OrElse Moduli.ModuloAbilitato(Moduli.Modulo.Inail) OrElse Moduli.ModuloAbilitato(Moduli.Modulo.Gas) OrElse Moduli.ModuloAbilitato(Moduli.Modulo.Camini) OrElse Moduli.ModuloAbilitato(Moduli.Modulo.Contabilizzazione)) OrElse Moduli.ModuloAbilitato(Moduli.Modulo.PdcSmart)

            Case TipoIntervento.Ponti
                Return Moduli.ModuloAbilitato(Moduli.Modulo.PontiFem)
            Case TipoIntervento.Green
                Return Moduli.ModuloAbilitato(Moduli.Modulo.Green)
            Case TipoIntervento.Acustilog
                Return True
            Case TipoIntervento.Antincendio
                Return Moduli.ModuloAbilitato(Moduli.Modulo.Antincendio)
            Case TipoIntervento.Cic
                Return True
            Case Else
                Return False
        End Select
    End Function


    ''' <summary>
    ''' Maps a kind to its E_MODULI_DALNOTIX value. For some kinds the names differ from the modules
    ''' checked in InterventoAbilitato: Enea gives BonusFiscali while enablement checks SuperBonus,
    ''' and PDC gives only PDCSmart although Pdc also enables it.
    ''' </summary>
    Public Shared Function PacchettoIntervento(ByVal i As TipoIntervento) As Abilitazione.E_MODULI_DALNOTIX
        Select Case i
            Case TipoIntervento.APE
                Return Abilitazione.E_MODULI_DALNOTIX.Certificatore
            Case TipoIntervento.Legge10
                Return Abilitazione.E_MODULI_DALNOTIX.Progettista
            Case TipoIntervento.Enea
                Return Abilitazione.E_MODULI_DALNOTIX.BonusFiscali
            Case TipoIntervento.Diagnosi
                Return Abilitazione.E_MODULI_DALNOTIX.Diagnosi
            Case TipoIntervento.PDC
                Return Abilitazione.E_MODULI_DALNOTIX.PDCSmart

            Case TipoIntervento.ComunitàEnergetiche
                Return Abilitazione.E_MODULI_DALNOTIX.ComunitaEnergetiche

            Case TipoIntervento.Impianti
                Return Abilitazione.E_MODULI_DALNOTIX.Impianti
            Case TipoIntervento.Ponti
                Return Abilitazione.E_MODULI_DALNOTIX.PontiFEM
            Case TipoIntervento.Green
                Return Abilitazione.E_MODULI_DALNOTIX.Green
            Case TipoIntervento.Acustilog
                ' Acustilog, Cic and every unlisted value, Riqualificazione included, all share
                ' Academy, so the result cannot tell them apart.
                Return Abilitazione.E_MODULI_DALNOTIX.Academy
            Case TipoIntervento.Antincendio
                Return Abilitazione.E_MODULI_DALNOTIX.Antincendio
            Case TipoIntervento.Cic
                Return Abilitazione.E_MODULI_DALNOTIX.Academy
            Case Else
                Return Abilitazione.E_MODULI_DALNOTIX.Academy
        End Select
    End Function


    ''' <summary>
    ''' True for exactly the nine kinds for which clDomande.DomandePerIntervento returns a non-empty
    ''' list, so the two must be changed together to keep agreeing.
    ''' </summary>
    Public Shared Function InterventoHaDomande(ByVal i As TipoIntervento) As Boolean
        Select Case i
            Case TipoIntervento.APE
                Return True
            Case TipoIntervento.Legge10
                Return True
            Case TipoIntervento.Enea
                Return True
            Case TipoIntervento.Diagnosi
                Return True

            Case TipoIntervento.PDC
                Return True

            Case TipoIntervento.ComunitàEnergetiche
                Return True


            Case TipoIntervento.Impianti
                Return True
            Case TipoIntervento.Ponti
                Return True
            Case TipoIntervento.Green
                Return True
            ' Acustilog, Antincendio, Cic and Riqualificazione land here.
            Case Else
                Return False
        End Select
    End Function


    ''' <summary>
    ''' Lists example projects as (label, full path) pairs, each path joined from
    ''' Programma.Folder_ProgettiStandard(), a subfolder and a file name. For example, PDC yields
    ''' one pair whose path is that folder, then PDC, then cambio_caldaia_pdc.pdcx. The files are
    ''' not checked for existence, and kinds without a case return an empty list.
    ''' </summary>
    Public Shared Function FileEsempioIntervento(ByVal i As TipoIntervento) As List(Of Tuple(Of String, String))
        Dim result As New List(Of Tuple(Of String, String))
        ' Read once per call, before the Select, even for kinds that add nothing.
        Dim cartella As String = Programma.Folder_ProgettiStandard()

        ' f is reused for every path; each Add stores the string current at that moment, so each
        ' Add must follow its own Combine.
        Dim f As String = String.Empty

        Select Case i
            Case TipoIntervento.APE
                f = IO.Path.Combine(cartella, "certificazione", "01_APE_residenziale.cerx")
                result.Add(New Tuple(Of String, String)("APE di un appartamento", f))
                f = IO.Path.Combine(cartella, "certificazione", "02_APE_ufficio.cerx")
                result.Add(New Tuple(Of String, String)("APE di un ufficio", f))
            Case TipoIntervento.Legge10
                f = IO.Path.Combine(cartella, "Progetto", "Unifamiliare_L10.RelX")
                result.Add(New Tuple(Of String, String)("Progetto di una villetta", f))
                f = IO.Path.Combine(cartella, "Progetto", "Condominio_L10.RelX")
                result.Add(New Tuple(Of String, String)("Verifiche di legge per un condominio", f))
            Case TipoIntervento.Enea
                f = IO.Path.Combine(cartella, "Bonus Fiscali", "Edificio_Unifamiliare.CerX")
                result.Add(New Tuple(Of String, String)("Edificio unifamiliare", f))
                f = IO.Path.Combine(cartella, "Bonus Fiscali", "Superbonus_Bifamiliare.CerX")
                result.Add(New Tuple(Of String, String)("Edificio bifamiliare", f))
                f = IO.Path.Combine(cartella, "Bonus Fiscali", "Superbonus_Condominio.CerX")
                result.Add(New Tuple(Of String, String)("Bonus per condominio", f))
            Case TipoIntervento.Diagnosi
                f = IO.Path.Combine(cartella, "Diagnosi", "Diagnosi_dinamica_oraria.RelX")
                result.Add(New Tuple(Of String, String)("Diagnosi dinamica oraria per un ufficio", f))
                f = IO.Path.Combine(cartella, "Diagnosi", "Diagnosi_mensile.RelX")
                result.Add(New Tuple(Of String, String)("Diagnosi energetica di un condominio", f))
            Case TipoIntervento.PDC
                f = IO.Path.Combine(cartella, "PDC", "cambio_caldaia_pdc.pdcx")
                result.Add(New Tuple(Of String, String)("Progetto del passaggio a pompa di calore per un appartamento", f))
            Case TipoIntervento.ComunitàEnergetiche
                f = IO.Path.Combine(cartella, "Solare", "autoconsumo_collettivo.slry")
                result.Add(New Tuple(Of String, String)("Progetto per l'autoconsumo collettivo", f))
                f = IO.Path.Combine(cartella, "Solare", "Esempio_SolareFotovoltaico.slry")
                result.Add(New Tuple(Of String, String)("Progetto di un impianto fotovoltaico", f))
                f = IO.Path.Combine(cartella, "Solare", "Esempio_SolareTermico.slrx")
                result.Add(New Tuple(Of String, String)("Progetto di un impianto solare termico", f))
            Case TipoIntervento.Impianti
                ' Impianti draws from three subfolders, impianti, Contabilizzazione and inail,
                ' with one file from each.
                f = IO.Path.Combine(cartella, "impianti", "esempio_esecutivo_pannelli_radianti.imy")
                result.Add(New Tuple(Of String, String)("Progetto esecutivo di un impianto con pannelli a pavimento", f))
                f = IO.Path.Combine(cartella, "Contabilizzazione", "Esempio_Contabilizzazione_Diretta.CntX")
                result.Add(New Tuple(Of String, String)("Contabilizzazione del calore", f))
                f = IO.Path.Combine(cartella, "inail", "Esempio_Gen_VC.InaX")
                result.Add(New Tuple(Of String, String)("Dichiarazione INAIL", f))
            Case TipoIntervento.Ponti
                f = IO.Path.Combine(cartella, "ponti_fem", "Parete - pavimento con balcone - znr.PntX")
                result.Add(New Tuple(Of String, String)("Modellazione di un ponte parete - pavimento verso zona non riscaldata", f))
                f = IO.Path.Combine(cartella, "ponti_fem", "Parete - pavimento su terreno.PntX")
                result.Add(New Tuple(Of String, String)("Modellazione di un ponte parete - pavimento su terreno", f))
                f = IO.Path.Combine(cartella, "ponti_fem", "Parete - serramento.PntX")
                result.Add(New Tuple(Of String, String)("Modellazione di un ponte parete - serramento", f))

            Case TipoIntervento.Green
                f = IO.Path.Combine(cartella, "green", "progettogreen.sntx")
                result.Add(New Tuple(Of String, String)("Green", f))
        End Select
        ' Pairs come in the order added, with Item1 the label and Item2 the path.
        Return result
    End Function

    Public Shared Function VideoEsempioIntervento(ByVal i As TipoIntervento) As String
        Dim f As String = Programma.File_VideoMAIN()
        If IO.File.Exists(f) Then
            Dim l As String() = IO.File.ReadAllLines(f)
            Dim l2 As String() = Nothing
            For Each item As String In l
                ' Splits on every pipe, so 3|a|b returns only a. A blank or non-numeric first
                ' field makes CDbl throw, and a matching line with no pipe fails on l2(1).
                l2 = item.Split("|"c)
                ' The first field is parsed by CDbl with the current culture and compared
                ' numerically to CInt of the enum, so the parsed number, not its exact text,
                ' decides the match.
                If CDbl(l2(0)) = CInt(i) Then Return l2(1)
            Next
        End If
        ' Reached both when the file is absent and when no line matches; the caller cannot tell
        ' these apart.
        Return String.Empty
    End Function
End Class
End Namespace
