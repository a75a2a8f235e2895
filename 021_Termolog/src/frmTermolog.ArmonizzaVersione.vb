' Brings a project loaded from an older saved format up to date, and adjusts its SuperBonus
' settings and beneficiaries. The upgrade routine first clears stale chart images in FolderTemp
' and converts phase-shift bitmaps to JPEG. It then applies fixes keyed on
' VersioneTermologProgressivo and on centralised heating, and remaps registry IDs unless the
' project is opened as a variant. ControllaSuperBonus and leggiBeneficiari also read and change
' the shared progettoCorrente and pEdificio state. All three routines run under On Error Resume
' Next, so a failing statement is skipped and loading goes on.
Imports TERMOLOG.ArchiviUI.Stampa
Imports TERMOLOG.Archivi.Simulazioni
Imports RensaTra.Desktop
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi
Imports System.Data.SqlServerCe
Imports TERMOLOG.Solare
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports System.Xml.Serialization
Imports devDept.Eyeshot.Translators
Imports WW

Imports C2 = TERMOLOG.ArchiviUI.Stampa
Imports devDept.Eyeshot.Entities
Imports TERMOLOG.PontiTermiciFEM
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Unità1
Imports TERMOLOG.Archivi.Simulazioni.Illuminazione
Imports DevComponents.AdvTree
Imports TERMOLOG.LogicalTool

Imports TERMOLOG.Archivi.Edificio
Imports System.Web.Services
Imports TERMOLOG.Archivi.Edificio.IMPIANTI
Imports devDept.Graphics


Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Changes progettoCorrente and the temp folder in place; when ApriComeVariante is True, every
    ''' step except the registry ID remapping at the end still runs.
    ''' </summary>
    Private Sub IO_ApriRelazione_ArmonizzaFileVersione12OInferiore(ByVal ApriComeVariante As Boolean)
        ' Because errors resume at the next statement, the Err.Clear / Err.Number pairs below are
        ' the only way each step detects its own failure.
        On Error Resume Next
        Dim fls() As String

        ' Directory.GetFiles searches only the top level of FolderTemp here, and every matching
        ' image is handed to EliminaFiles.
        fls = Directory.GetFiles(FolderTemp, "*GraficoPrestazioniEnergetiche.png")
        TERMOLOG.Strumenti.Programma.EliminaFiles(fls)

        fls = Directory.GetFiles(FolderTemp, "*CertificazioneLineeGuida_Invernale.png")
        TERMOLOG.Strumenti.Programma.EliminaFiles(fls)

        fls = Directory.GetFiles(FolderTemp, "*CertificazioneLineeGuida_EPacs.png")
        TERMOLOG.Strumenti.Programma.EliminaFiles(fls)

        fls = Directory.GetFiles(FolderTemp, "*CertificazioneLineeGuida_EPgl.png")
        TERMOLOG.Strumenti.Programma.EliminaFiles(fls)

        ' Only files directly in FolderTemp whose names end in _sfasa.bmp are converted.
        Dim files = My.Computer.FileSystem.GetFiles(FolderTemp, FileIO.SearchOption.SearchTopLevelOnly, New String() {"*_sfasa.bmp"})
        For Each fileBMP As String In files
            ' If the conversion raises an error, the error is skipped and the bitmap below is
            ' kept.
            If System.IO.File.Exists(fileBMP) Then
                ' Clearing Err first makes the check below reflect only this conversion, not an
                ' error left over from an earlier statement.
                Err.Clear()
                Strumenti.Immagini.ConvertiInJPG(fileBMP)
                ' The bitmap is deleted only after a clean conversion, so a failed conversion
                ' never loses the image.
                If Err.Number = 0 Then System.IO.File.Delete(fileBMP)
            End If
        Next

        '12
        Call IO_ApriRelazione_VerificaPresenzaMaterialiGasUNI673()

        '4.9
        If progettoCorrente.VersioneTermologProgressivo < 8 Then
            ' Projects with a progressive below 8 are marked as having no cooling system and given
            ' a default one, and the relation is refreshed without the flag passed as True; for
            ' example, progressive 7 takes this path and 8 skips it.
            progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = True
            IO_ApriRelazione_Creo_IMPIANTO_RAFFRESCAMENTO_DEFAULT_Relazioni_Esistenti()
            Relazione_aggiornaTuttoCon_ProgettoCorrente(False)
        End If


        'NCMENT 18.2 SOLO SE CENTRALIZZATO 
        '-------------------------------------
        If pEdificio.CENTRALIZZATO_Riscaldamento Then
            ' confronta_dup.txt works as a marker: once it exists, the copy step below never runs
            ' again for this temp folder.
            Dim flText As String = System.IO.Path.Combine(FolderTemp, "confronta_dup.txt")

            If System.IO.File.Exists(flText) = False Then
                ' The interventions archive is looked up under the building's GUID.
                Dim flInterventi As String = System.IO.Path.Combine(FolderTemp, "ArchivioInterventi_Legge90_" & pEdificio.GUID & ".xml")
                Dim copieOK As Boolean = True


                If System.IO.File.Exists(flInterventi) Then
                    Dim idFileUnità As String
                    ' Each unit gets its own copy named with the unit's GUID, so three units
                    ' produce three files from the one building archive.
                    For i As Integer = 0 To pEdificio.UnitàImmobiliari.Count - 1
                        idFileUnità = "ArchivioInterventi_Legge90_" & pEdificio.UnitàImmobiliari(i).GUID & ".xml"
                        idFileUnità = System.IO.Path.Combine(FolderTemp, idFileUnità)
                        Err.Clear()
                        FileCopy(flInterventi, idFileUnità)
                        ' A single failed copy keeps copieOK False, so the marker is not written
                        ' and the copy is tried again on the next open.
                        If Err.Number <> 0 Then copieOK = False
                    Next

                End If

                ' If the building archive does not exist, copieOK stays True and the marker is
                ' still written, so no copy is attempted later.
                If copieOK Then System.IO.File.WriteAllText(flText, "1")
            End If

        End If
        '-------------------------------------


        If ApriComeVariante = False Then

            '4.9
            If progettoCorrente.VersioneTermologProgressivo < 8 Then
                ' Every positive ID is passed through Anagrafica_GetNuovoID; zero or negative
                ' values are left as they are. This runs only for non-variant opens of projects
                ' with a progressive below 8.
                If progettoCorrente.IDAmministratore > 0 Then progettoCorrente.IDAmministratore = Anagrafica_GetNuovoID(progettoCorrente.IDAmministratore)
                If progettoCorrente.IDProprietario > 0 Then progettoCorrente.IDProprietario = Anagrafica_GetNuovoID(progettoCorrente.IDProprietario)
                If progettoCorrente.IDProprietario2 > 0 Then progettoCorrente.IDProprietario2 = Anagrafica_GetNuovoID(progettoCorrente.IDProprietario2)
                If progettoCorrente.IDProprietario3 > 0 Then progettoCorrente.IDProprietario3 = Anagrafica_GetNuovoID(progettoCorrente.IDProprietario3)
                If progettoCorrente.IDProprietario4 > 0 Then progettoCorrente.IDProprietario4 = Anagrafica_GetNuovoID(progettoCorrente.IDProprietario4)
                If progettoCorrente.IDCommittente > 0 Then progettoCorrente.IDCommittente = Anagrafica_GetNuovoID(progettoCorrente.IDCommittente)
                If progettoCorrente.IDCostruttore > 0 Then progettoCorrente.IDCostruttore = Anagrafica_GetNuovoID(progettoCorrente.IDCostruttore)
                If progettoCorrente.IDProgettistaImpiantiTermici > 0 Then progettoCorrente.IDProgettistaImpiantiTermici = Anagrafica_GetNuovoID(progettoCorrente.IDProgettistaImpiantiTermici)
                If progettoCorrente.IDProgettistaArchitettonico > 0 Then progettoCorrente.IDProgettistaArchitettonico = Anagrafica_GetNuovoID(progettoCorrente.IDProgettistaArchitettonico)
                If progettoCorrente.IDProgettistaIlluminazione > 0 Then progettoCorrente.IDProgettistaIlluminazione = Anagrafica_GetNuovoID(progettoCorrente.IDProgettistaIlluminazione)
                If progettoCorrente.IDDirettoreLavoriIsolamentoEdificio > 0 Then progettoCorrente.IDDirettoreLavoriIsolamentoEdificio = Anagrafica_GetNuovoID(progettoCorrente.IDDirettoreLavoriIsolamentoEdificio)
                If progettoCorrente.IDDirettoreLavoriImpiantiTermici > 0 Then progettoCorrente.IDDirettoreLavoriImpiantiTermici = Anagrafica_GetNuovoID(progettoCorrente.IDDirettoreLavoriImpiantiTermici)
                If progettoCorrente.IDDirettoreLavoriIlluminazione > 0 Then progettoCorrente.IDDirettoreLavoriIlluminazione = Anagrafica_GetNuovoID(progettoCorrente.IDDirettoreLavoriIlluminazione)
                If progettoCorrente.IDDirettoreLavoriSistemaRicambioAria > 0 Then progettoCorrente.IDDirettoreLavoriSistemaRicambioAria = Anagrafica_GetNuovoID(progettoCorrente.IDDirettoreLavoriSistemaRicambioAria)
                If progettoCorrente.IDProgettistaStrutture > 0 Then progettoCorrente.IDProgettistaStrutture = Anagrafica_GetNuovoID(progettoCorrente.IDProgettistaStrutture)
                If progettoCorrente.IDProgettistaIsolamentoTermico > 0 Then progettoCorrente.IDProgettistaIsolamentoTermico = Anagrafica_GetNuovoID(progettoCorrente.IDProgettistaIsolamentoTermico)
                If progettoCorrente.IDProgettistaSistemaRicambioAria > 0 Then progettoCorrente.IDProgettistaSistemaRicambioAria = Anagrafica_GetNuovoID(progettoCorrente.IDProgettistaSistemaRicambioAria)
                If progettoCorrente.IDTecnicoCertificatore > 0 Then progettoCorrente.IDTecnicoCertificatore = Anagrafica_GetNuovoID(progettoCorrente.IDTecnicoCertificatore)
                If progettoCorrente.IDTerzoResponsabile > 0 Then progettoCorrente.IDTerzoResponsabile = Anagrafica_GetNuovoID(progettoCorrente.IDTerzoResponsabile)
                If progettoCorrente.IDNotaio > 0 Then progettoCorrente.IDNotaio = Anagrafica_GetNuovoID(progettoCorrente.IDNotaio)
            End If

        End If



    End Sub

    ''' <summary>
    ''' Applies SuperBonus rules to progettoCorrente: a certifier project loses its intervention
    ''' type when SuperBonus is not enabled, and any SuperBonus project gets the default limits of
    ''' its decree.
    ''' </summary>
    Private Sub ControllaSuperBonus()
        On Error Resume Next

        If progettoCorrente.SuperBonusCertificatore Then
            ' The reset depends on AbilitatoSuperBonus, but the release reason below is set to
            ' ALTRO with the text SuperBonus whether or not access is enabled.
            If Strumenti.AbilitazioneCache.Cache.AbilitatoSuperBonus(True) = False Then
                progettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NESSUNO

            End If

            progettoCorrente.MotivoRilascio = Archivi.clProgetto.E_MOTIVAZIONE_RILASCIO.ALTRO
            progettoCorrente.MotivoRilascio_ALTRO = "SuperBonus"
        End If


        If progettoCorrente.SuperBonus Then
            ' Only the first default limits name for the current decree is used; if the list is
            ' empty, the index error is skipped and Limiti keeps its previous value.
            Dim lst As List(Of String) = Archivi.LimitiENormative.NomeLimitiDefaultRispettoDecreto(progettoCorrente.Decreto)
            ' The name is turned into its display text and back into an XML name, so Limiti holds
            ' the form GETNomeXML_DaTesto returns.
            progettoCorrente.Limiti = Archivi.LimitiENormative.GETNomeXML_DaTesto(Archivi.LimitiENormative.GETTesto_DaNomeXML(lst(0)))
        End If
    End Sub

    ''' <summary>
    ''' For SuperBonus projects only, gives each unit that has no beneficiaries a default one built
    ''' from the unit's owner.
    ''' </summary>
    Private Sub leggiBeneficiari()
        On Error Resume Next

        If progettoCorrente.SuperBonus = False Then Return

        For I As Integer = 0 To pEdificio.UnitàImmobiliari.Count - 1
            ' A unit that already has beneficiaries, or whose owner ID is 0, is left untouched.
            If pEdificio.UnitàImmobiliari(I).BeneficiariBonus.Count = 0 AndAlso pEdificio.UnitàImmobiliari(I).Dati_Aggiuntivi.IdProprietario <> 0 Then
                Dim b As New clBeneficiario
                b.idAnagrafica = pEdificio.UnitàImmobiliari(I).Dati_Aggiuntivi.IdProprietario
                b.TitoloPossesso = clBeneficiario.E_TITOLO_POSSESSO.PROPRIETARIO_COMPROPRIETARIO
                b.Tipo = clBeneficiario.E_TIPO_BENEFICIARIO.PERSONAfISICA
                ' A negative owner ID passes the check above but skips the registry lookup, so the
                ' beneficiary is added with no name.
                If b.idAnagrafica > 0 Then
                    Dim anag As New clAnagrafica
                    anag.RetrieveFromIDAccess(b.idAnagrafica)
                    b.nome = anag.Titolo_Nome_e_Cognome
                End If

                ' The beneficiary is added even if the registry lookup failed and left nome unset.
                pEdificio.UnitàImmobiliari(I).BeneficiariBonus.Add(b)
            End If
        Next

    End Sub
End Class
