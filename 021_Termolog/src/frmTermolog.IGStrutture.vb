' Builds and drives the building-envelope part of the main ribbon form. It nests menu buttons into
' folder submenus, handles the grouping options and creates new structures. It also opens
' structure selectors, starts drawing a structure (first creating any adjacent zone it needs) and
' switches the wall alignment mode. Further code checks whether an APESMART project archive can be
' converted and sets which conversion buttons the application menu shows. All of it works through
' shared state: ClGlobal.prog, Programma.opzioniGenerali, progettoCorrente and
' CtrDispersioni1.Ig1. Most handlers use On Error Resume Next, so a failing statement is skipped
' and the handler carries on.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports System.IO
Imports RensaTra
Imports VB = Microsoft.VisualBasic
Imports System.Linq

Imports System.Data.SqlServerCe
Imports Vista.Dialogs

Imports Newtonsoft.Json
Imports Newtonsoft.Json.Schema
Imports Schema
Imports System.Security.Cryptography.X509Certificates
Imports TERMOLOG.IG.IG
Imports TERMOLOG.Archivi.Edificio
Imports System.Runtime.InteropServices.ComTypes
Imports pdfTabula
Imports TERMOLOG.PontiTermiciFEM
Imports System.Text.Json
Imports TERMOLOG.Archivi.Stage
Imports System.Xml

Imports TERMOLOG.CapitoloUComputi
Imports TERMOLOG.Archivi.Dati




#Disable Warning IDE1006 ' Stili di denominazione

Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm
    Private WithEvents btnSuperTAB_Trasforma_PDC As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Splits iTags on backslashes, skipping empty segments, and builds one folder button per
    ''' segment, each nested under the previous one; p goes into the deepest folder and the top
    ''' folder is appended to fin. Folders are cached in diz_fin under a cumulative lowercased key,
    ''' so paths sharing a prefix reuse the same buttons across calls. Example: "Pareti\Esterne"
    ''' gives keys "pareti;" and "pareti;esterne;", folder texts "Pareti" and "Esterne", and p under
    ''' "Esterne". An empty or all-backslash iTags leaves p unplaced and fin unchanged.
    ''' </summary>
    Private Shared Sub IG_AggiornaPulsantiEdificio_CreaCartelle(p As DevComponents.DotNetBar.ButtonItem, ByVal fin As List(Of DevComponents.DotNetBar.ButtonItem), ByVal iTags As String, ByVal diz_fin As Dictionary(Of String, DevComponents.DotNetBar.ButtonItem))
        Dim chiaveCartella As String = ""
        Dim p1 As DevComponents.DotNetBar.ButtonItem
        Dim pc As DevComponents.DotNetBar.ButtonItem = Nothing
        Dim pcp As DevComponents.DotNetBar.ButtonItem = Nothing

        For Each s As String In iTags.Split(CChar("\"))
            If s = "" Then
                Continue For
            End If
            ' The key holds every segment so far, separated by ";", so equal names under different
            ' parents stay separate folders.
            chiaveCartella += s & ";"
            'crea o recupera cartella
            If diz_fin.ContainsKey(chiaveCartella.ToLower) Then
                p1 = diz_fin(chiaveCartella.ToLower)
            Else
                p1 = New DevComponents.DotNetBar.ButtonItem
                p1.Image = Archivi.My.Resources.FolderOpen_16x16_72
                p1.Text = s.ToLower
                ' The text is lowercased first, so only its first character ends up upper case.
                Dim cc() As Char = p1.Text.ToCharArray
                cc(0) = Char.ToUpper(cc(0))
                p1.Text = New String(cc)
                p1.Name = chiaveCartella
                diz_fin.Add(chiaveCartella.ToLower, p1)
            End If
            ' A reused folder may already hang under this parent from an earlier path; the check
            ' keeps it from being added twice.
            If pc IsNot Nothing AndAlso Not pc.SubItems.Contains(p1) Then
                pc.SubItems.Add(p1)
            End If
            If pcp Is Nothing Then
                pcp = p1
            End If
            pc = p1
        Next
        If pc IsNot Nothing Then
            pc.SubItems.Add(p)
        End If
        If pcp IsNot Nothing Then
            fin.Add(pcp)
        End If
    End Sub
    ''' <summary>
    ''' Appends a "delete all thermal bridges" item to the given button's submenu; any exception is
    ''' only written to debug output.
    ''' </summary>
    Private Sub aggiungiPulsanteEliminaPonti(ByVal bottone As DevComponents.DotNetBar.ButtonItem)
        Try
            Dim p As DevComponents.DotNetBar.ButtonItem
            p = creaPulsante("Elimina tutti i ponti termici", "ponti_eliminatutti", Archivi.My.Resources.elimina_24, False, False, "Elimina tutti i ponti termici disegnati")
            bottone.SubItems.Add(p)
            AddHandler p.Click, Sub(f, a) eliminaTuttiIPonti()
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub
    Private Sub btnSuperTAB_Export_Click(sender As Object, e As EventArgs) Handles btnSuperTAB_Export.Click
        On Error Resume Next
        ApplicationButton1.Expanded = False
        ' Lets the collapsed application menu repaint before the modal question appears.
        Application.DoEvents()
        If MsgBox(My.Resources.Vuoi_salvare_l_edificio_prima_, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
            IO_Salva()
        End If
        ' Export runs whatever the answer to the save question.
        clExport.EsportaUI()
    End Sub
    Private Sub btnInvolucro_Analizza_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Analizza.Click
        Me.CtrDispersioni1.Ig1.Dispersioni_Analizza(True)
    End Sub

    Private Sub IG_OpzioniRaggruppamento2(sender As Object, e As EventArgs)
        On Error Resume Next
        ' Flips the option and mirrors it in the menu item's checked state before the button tree
        ' is rebuilt.
        Programma.opzioniGenerali.IG.ElencoStruttureNonMettereMigliorate = Not Programma.opzioniGenerali.IG.ElencoStruttureNonMettereMigliorate
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Programma.opzioniGenerali.IG.ElencoStruttureNonMettereMigliorate
        IG_AggiornaPulsantiEdificio()
    End Sub
    Private Sub IG_OpzioniRaggruppamento(sender As Object, e As EventArgs)
        On Error Resume Next
        ' Implicit late-bound conversion of the tag; the three values match the choice items.
        Dim t As Integer = sender.tag '0 - invertito, 1 - invertito solo per cassonetti e 2 - ordinato
        ' Only a real change saves the options, rebuilds the buttons and moves the check mark.
        If t <> Programma.opzioniGenerali.IG.ElencoStrutture Then
            Programma.opzioniGenerali.IG.ElencoStrutture = t
            OpzioniNew.Salva()
            IG_AggiornaPulsantiEdificio()
            Dim p As DevComponents.DotNetBar.ButtonItem = sender.parent
            ' Assumes the three choices are the first three subitems of the sender's parent; all
            ' are cleared and then the sender is checked.
            For i As Integer = 0 To 2
                CType(p.SubItems(i), DevComponents.DotNetBar.ButtonItem).Checked = False
            Next
            CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = True
        End If
    End Sub
    Private Sub IG_SfogliaFinestre(sender As Object, e As EventArgs)
        On Error Resume Next
        ' The tag has the form "kind|index"; an empty index passes Nothing to the selector. A tag
        ' without "|" makes s(1) fail, so the call is skipped.
        Dim s() As String = sender.tag.ToString.Split(CChar("|"))
        CtrDispersioni1.MostraSelettore(s(0), If(s(1) = "", Nothing, CObj(CInt(s(1)))), "")
    End Sub
    Private Sub IG_CreaNuovaStruttura(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim t As Integer = sender.tag
        Dim str As E_QUALE_STRUTTURA
        ' Negative tags pick the structure type; -9 is also a wall but sets the sixth
        ' NuovaStruttura argument. Any other tag leaves str at the enum's default value.
        Select Case t
            Case -9, -1
                str = E_QUALE_STRUTTURA.E_PARETE
            Case -2 : str = E_QUALE_STRUTTURA.E_FINESTRA
            Case -3 : str = E_QUALE_STRUTTURA.E_PONTE
            Case -4 : str = E_QUALE_STRUTTURA.E_COPERTURA
            Case -5 : str = E_QUALE_STRUTTURA.E_PAVIMENTO
            Case -6 : str = E_QUALE_STRUTTURA.E_PORTA
            Case -7 : str = E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
            Case -8 : str = E_QUALE_STRUTTURA.E_SOFFITTO
        End Select

        ' The structure controls are instantiated before NuovaStruttura is called on them; the
        ' data refresh then feeds the rebuilt buttons.
        Controlli_Istanzia_STRUTTURE()
        CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.NuovaStruttura(False, str, False, False, False, t = -9, True)

        clDati.AggiornaStrutture(FolderTemp, progettoCorrente, Nothing)

        IG_AggiornaPulsantiEdificio()
    End Sub

    Private Sub IG_MostraBrowserStrutture(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim t, t2 As Integer
        Dim s() As String
        s = sender.tag.ToString.Split(CChar("|"))
        ' Both parts are converted implicitly to Integer, so unlike IG_SfogliaFinestre an empty
        ' second part fails and the selector is not shown.
        t = s(0) : t2 = s(1)
        CtrDispersioni1.Ig1.MostraSelettore(t, t2, "")
    End Sub
    Private Sub IG_DisegnaUnaStruttura(sender As Object, e As EventArgs)
        On Error Resume Next
        ' The lowercased button name is what IG_VerificaZoneNon searches for its lowercase zone
        ' phrases.
        Dim f As String = sender.name.tolower
        Dim t As Integer
        Dim t2 As String
        Dim nomestr As String
        Dim strutture As DevComponents.DotNetBar.ButtonItem

        IG_VerificaZoneNon(f)
        t = sender.tag
        CtrDispersioni1.Ig1.Modo_Cambia(t)

        nomestr = sender.text

        CtrDispersioni1.Ig1.Modo_Cambia_SettaStrutturaCombo(nomestr)


        ' The selector arguments come from the tag of the parent's second subitem, in the same
        ' "kind|index" form that IG_SfogliaFinestre reads.
        strutture = CType(sender, DevComponents.DotNetBar.BaseItem).Parent.SubItems(1)
        t2 = CStr(strutture.Tag)
        Dim s() As String = t2.ToString.Split(CChar("|"))
        ' The selector is shown only when Programma.isLogicalInterno(False) is true; the drawing
        ' mode and combo are set either way.
        If Programma.isLogicalInterno(False) Then
            CtrDispersioni1.MostraSelettore(s(0), If(s(1) = "", Nothing, CObj(CInt(s(1)))), nomestr)
        End If
    End Sub
    Private Sub IG_VerificaZoneNon(ByVal c As String)
        On Error Resume Next
        Dim terr As Boolean
        Dim ser As Boolean
        Dim znr As Boolean

        Dim n As Integer = ClGlobal.prog.IstanzaProprieta.gb_numZoneNon

        ' gb_ZoneNon is read from index 1 to gb_numZoneNon, recording which of the three
        ' adjacent-zone kinds already exist.
        For i As Integer = 1 To n
            If ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i).TipoZNR = clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE Then terr = True
            If ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i).TipoZNR = clZonaConfinante.ENUM_Tipo_ZonaConfinante.SERRA_SOLARE Then ser = True
            If ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i).TipoZNR = clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA Then znr = True

        Next

        ' Each phrase found in c whose zone kind is missing creates one zone of that kind, writes
        ' it to the current relation database and refreshes the zone and structure data. A kind
        ' that already exists is never duplicated.
        If c <> "" Then

            If c.Contains("edificio confinante riscaldato") Then
                If Not terr Then
                    Dim z As New clZonaConfinante
                    z.Descrizione = "Edificio confinante riscaldato"
                    z.boolT_intNota = False
                    z.TipoZNRindex = clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE
                    z.WriteOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(FolderTemp))
                    clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente, True)

                End If
            End If
            ' The trailing space is part of the match.
            If c.Contains("serra ") Then
                If Not ser Then
                    Dim z As New clZonaConfinante
                    z.Descrizione = "Serra solare"
                    z.TipoZNRindex = clZonaConfinante.ENUM_Tipo_ZonaConfinante.SERRA_SOLARE
                    z.WriteOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(FolderTemp))
                    clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente, True)

                End If
            End If
            If c.Contains("zona non riscaldata") Then
                If Not znr Then
                    Dim z As New clZonaConfinante
                    z.Descrizione = "Zona non riscaldata"
                    ' New unheated zones start with these fixed defaults; the other two kinds set
                    ' only description and type.
                    z.Btr_x_input = 0.4
                    z.listindexAmbienteConfinante = 1
                    z.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_8
                    z.TipoZNRindex = clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA
                    z.WriteOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(FolderTemp))
                    clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente, True)

                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' The three alignment buttons act as a radio group: each checks itself, clears the others,
    ''' stores 0, 1 or 2 in FiloFisso, refreshes the toolbar and reapplies the alignment.
    ''' </summary>
    Private Sub btnInvolucro_Filo_1_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Filo_1.Click
        btnInvolucro_Filo_1.Checked = True
        btnInvolucro_Filo_2.Checked = False
        btnInvolucro_Filo_3.Checked = False
        ClGlobal.prog.FiloFisso = 0
        CtrDispersioni1.AggiornaToolbar(True)
        AggiornaFilo(True)
    End Sub

    Private Sub btnInvolucro_Filo_2_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Filo_2.Click
        btnInvolucro_Filo_1.Checked = False
        btnInvolucro_Filo_2.Checked = True
        btnInvolucro_Filo_3.Checked = False
        ClGlobal.prog.FiloFisso = 1
        CtrDispersioni1.AggiornaToolbar(True)
        AggiornaFilo(True)
    End Sub
    Private Sub btnInvolucro_Filo_3_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Filo_3.Click
        btnInvolucro_Filo_1.Checked = False
        btnInvolucro_Filo_2.Checked = False
        btnInvolucro_Filo_3.Checked = True
        ClGlobal.prog.FiloFisso = 2
        CtrDispersioni1.AggiornaToolbar(True)
        AggiornaFilo(True)
    End Sub
    Sub AggiornaFilo(Optional aggiornaFiloEdificio As Boolean = True)
        On Error Resume Next

        ' Net measurement applies for FiloFisso 1 or 2, except 2 on a Lombardia project. Example:
        ' FiloFisso = 2 with IsLombardia gives AlNetto False and so centre alignment.
        CtrDispersioni1.Ig1.AlNetto = ClGlobal.prog.FiloFisso > 0
        If ClGlobal.prog.IsLombardia AndAlso ClGlobal.prog.FiloFisso = 2 Then
            CtrDispersioni1.Ig1.AlNetto = False
        End If
        If CtrDispersioni1.Ig1.AlNetto Then
            CtrDispersioni1.Ig1.pEdificio.FiloFisso = Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.E_SINISTRA
        Else
            CtrDispersioni1.Ig1.pEdificio.FiloFisso = Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.E_CENTRO

        End If
        ' Passing False only sets the alignment mode without recomputing the building outline.
        If aggiornaFiloEdificio Then
            CtrDispersioni1.Ig1.Edificio_AggiornaFilo()

        End If

    End Sub
    ''' <summary>
    ''' Returns True only for an APESMART archive whose ignew.xml has at most one unit and one
    ''' building and no structures on the first level, and whose relazione.rel has at most one
    ''' heated zone counted with False and none counted with True. A missing extracted file returns
    ''' False. Only the non-APESMART case shows a message.
    ''' </summary>
    Private Function IO_CompatibileApeSmart(nomefile As String) As Boolean
        On Error Resume Next
        If (Not Programma.ProgettoAPESMART(nomefile)) Then
            Dim f As String = System.IO.Path.GetFileName(nomefile)
            f = String.Format(My.Resources.Il_progetto_0_non_è_stato_crea, f)
            MsgBox(f, vbInformation, "APESMART")
            Return False
        End If
        ' Both files are extracted to Folder_Temp2 and read from there; a file left over from an
        ' earlier extraction with the same name is deleted first.
        IO.File.Delete(System.IO.Path.Combine(Programma.Folder_Temp2, "ignew.xml"))
        Zip.DecomprimiSingoloFile(Programma.Folder_Temp2, nomefile, "ignew.xml")
        Dim fx As String = System.IO.Path.Combine(Programma.Folder_Temp2, "ignew.xml")
        If (System.IO.File.Exists(fx)) Then
            Dim p As TERMOLOG.Archivi.Edificio.Edificio = New TERMOLOG.Archivi.Edificio.Edificio(False)
            Dim sr As New StreamReader(fx)
            Dim xr As New XmlTextReader(sr)
            xr.WhitespaceHandling = WhitespaceHandling.None
            ' The building XML is read from inside a "Progetto" root element, and both readers are
            ' closed before the checks.
            xr.ReadStartElement("Progetto")
            p.ReadXml(xr)
            xr.ReadEndElement()
            xr.Close()
            sr.Close()
            ' Any of these counts failing the limits ends the check before relazione.rel is
            ' extracted.
            If p.UnitàImmobiliari.Count > 1 Then Return False
            If p.Edifici.Count > 1 Then Return False
            If p.Livelli(0).Strutture.Count > 0 Then Return False
            IO.File.Delete(System.IO.Path.Combine(Programma.Folder_Temp2, "relazione.rel"))
            Zip.DecomprimiSingoloFile(Programma.Folder_Temp2, nomefile, "relazione.rel")
            fx = System.IO.Path.Combine(Programma.Folder_Temp2, "relazione.rel")
            If (System.IO.File.Exists(fx)) Then
                If (TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate.ContaZoneRiscaldate(fx, False) > 1) Then Return False
                If (TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate.ContaZoneRiscaldate(fx, True) > 0) Then Return False
            Else
                Return False
            End If
        Else
            Return False
        End If
        Return True
    End Function
    Private Sub ApplicationButton1_PopupShowing(sender As Object, e As EventArgs) Handles ApplicationButton1.PopupShowing
        On Error Resume Next
        ' The PDC conversion is always hidden. Without a project neither conversion is offered.
        ' Otherwise L10 shows for certification-only or SuperBonus-designer projects and APE for
        ' any project that is not certification-only.
        btnSuperTAB_Trasforma_PDC.Visible = False
        If progettoCorrente Is Nothing Then
            btnSuperTAB_Trasforma_L10.Visible = False
            btnSuperTAB_Trasforma_APE.Visible = False

        Else

            btnSuperTAB_Trasforma_L10.Visible = progettoCorrente.SoloCERTIFICAZIONE OrElse progettoCorrente.SuperBonusProgettista
            btnSuperTAB_Trasforma_APE.Visible = Not progettoCorrente.SoloCERTIFICAZIONE
        End If

    End Sub
End Class

#Enable Warning IDE1006 ' Stili di denominazione
