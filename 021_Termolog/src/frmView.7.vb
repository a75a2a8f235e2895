' Opens the archive editing dialogs behind the tab that is currently selected, either to create a
' new element or to edit the one selected in the list or tree, and then refreshes the view. Nuova
' and Modifica share one dispatch pattern: a Select Case on the name of TabControlCOSA's selected
' tab picks the dialog, the dialog is shown modally, and the list is reloaded only when the dialog
' reports that something was saved or deleted. Both methods check LavoroSuArchivio first; when it
' is False they fetch the owner's dispersion control and pass it to the editors. Thermal bridges
' may instead be handed to the external PONTITERMICI.exe program, and the form blocks until that
' program exits.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.UI
Imports TERMOLOG.Computi.UI
Imports TERMOLOG.Strumenti
Imports System.IO
Imports DevComponents.DotNetBar
Imports System.Drawing
Imports DevComponents.Tree
Imports Syncfusion.Windows.Forms.Grid
Imports System.Windows.Forms
Imports TERMOLOG.WordProcessor
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Solare
Imports TERMOLOG.Global_Grafica
Imports System.Data.SqlClient
Imports TERMOLOG.Archivi.ClDB
Imports TERMOLOG.Computi
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi.Materiale_funzioni
Imports System.ComponentModel
Imports Syncfusion.Grid
Imports TERMOLOG.Archivi.Elementi
Imports Syncfusion.Drawing
Imports TERMOLOG.Computi.Dispersioni
Imports TERMOLOG.Archivi.Materiale
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Archivi.Servizi
Partial Public Class frmView
    Inherits RibbonForm

#Region "DICHIARAZIONI e PROPRIETA"
    ''' <summary>
    ''' When False, the form is editing the current project rather than the archive. Nuova and
    ''' Modifica then cast Owner to frmTermolog, so in that mode the form must be owned by a
    ''' frmTermolog.
    ''' </summary>
    Private LavoroSuArchivio As Boolean
    ''' <summary>
    ''' Building object passed to the window editor (frm_FinestraNew) when a new or existing window
    ''' is opened.
    ''' </summary>
    Private Edificio As Archivi.Edificio.Edificio
#End Region

    ''' <summary>
    ''' Creates a new element of the kind shown by the selected tab. Every editor is opened with ID
    ''' 0. After a save the list is reloaded with -1 and then TrovaStruttura looks up the new
    ''' element's ID, taken from the closed dialog. PermettiSceltaPonti only matters for the non-FEM
    ''' thermal bridge path.
    ''' </summary>
    Private Sub Nuova(Optional PermettiSceltaPonti As Boolean = False)
        ' Any runtime error skips to the next statement. A failure therefore never reaches the
        ' caller; it just leaves later steps working with whatever state is left, such as a
        ' Nothing dialog variable.
        On Error Resume Next
        Dim frmPRO As frm_Progetta
        Dim Dispersioni As ctrDispersioni = Nothing
        ' In archive mode Dispersioni stays Nothing, so the editors get no dispersion control.
        If LavoroSuArchivio = False Then
            Dispersioni = DirectCast(Owner, frmTermolog).CtrDispersioni1
        End If

        ' Cases are matched by tab name. A tab with no matching case does nothing, and the method
        ' then only runs the final dispose check.
        Select Case Me.TabControlCOSA.SelectedTab.Name
#Region "STRUTTURE"
            Case Me.TabPARETI.Name
                ' The string argument selects the type of opaque structure the shared frm_Progetta
                ' editor creates, for example "Parete" for walls and "Copertura" for roofs.
                frmPRO = New frm_Progetta(folderTemp, 0, "Parete", nomeDB, progettoCorrente, Me, False, Dispersioni)
                frmPRO.ShowDialog()
                ' The list is rebuilt before TrovaStruttura runs, so the newly saved ID already
                ' exists in the list when the lookup happens.
                If frmPRO.HoRegistrato_Cancellato_Qualcosa = True Then
                    MostraElementiArchivio(-1)
                    TrovaStruttura(frmPRO.IDStruttura)
                End If
            Case Me.TabCOPERTURE.Name
                frmPRO = New frm_Progetta(folderTemp, 0, "Copertura", nomeDB, progettoCorrente, Me, False, Dispersioni)
                frmPRO.ShowDialog()
                If frmPRO.HoRegistrato_Cancellato_Qualcosa = True Then
                    MostraElementiArchivio(-1)
                    TrovaStruttura(frmPRO.IDStruttura)
                End If
            Case Me.TabPAVIMENTI.Name
                frmPRO = New frm_Progetta(folderTemp, 0, "Pavimento", nomeDB, progettoCorrente, Me, False, Dispersioni)
                frmPRO.ShowDialog()
                If frmPRO.HoRegistrato_Cancellato_Qualcosa = True Then
                    MostraElementiArchivio(-1)
                    TrovaStruttura(frmPRO.IDStruttura)
                End If
            Case Me.TabSoffitti.Name
                frmPRO = New frm_Progetta(folderTemp, 0, "Soffitto", nomeDB, progettoCorrente, Me, False, Dispersioni)
                frmPRO.ShowDialog()
                If frmPRO.HoRegistrato_Cancellato_Qualcosa = True Then
                    MostraElementiArchivio(-1)
                    TrovaStruttura(frmPRO.IDStruttura)
                End If
            Case Me.TabPORTE.Name
                frmPRO = New frm_Progetta(folderTemp, 0, "Porta", nomeDB, progettoCorrente, Me, False, Dispersioni)
                frmPRO.ShowDialog()
                If frmPRO.HoRegistrato_Cancellato_Qualcosa = True Then
                    MostraElementiArchivio(-1)
                    TrovaStruttura(frmPRO.IDStruttura)
                End If
            Case Me.TabCASSONETTI.Name
                frmPRO = New frm_Progetta(folderTemp, 0, "Cassonetto", nomeDB, progettoCorrente, Me, False, Dispersioni)
                frmPRO.ShowDialog()
                If frmPRO.HoRegistrato_Cancellato_Qualcosa = True Then
                    MostraElementiArchivio(-1)
                    TrovaStruttura(frmPRO.IDStruttura)
                End If
            Case Me.TabFINESTRE.Name
                ' The first argument is True only when nomeDB equals Programma.Nome_db, compared
                ' case-insensitively through ToLower on both sides.
                Dim frmF As New frm_FinestraNew(nomeDB.ToLower = Programma.Nome_db.ToLower, 0, Edificio, progettoCorrente, Me, False, folderTemp, Dispersioni)
                frmF.ShowDialog()
                If frmF.HoRegistrato_Cancellato_Qualcosa = True Then
                    MostraElementiArchivio(-1)
                    TrovaStruttura(frmF.IDStruttura)
                End If
                ' frmF is local to this case, so it is disposed here rather than by the shared
                ' check at the end.
                frmF.Dispose()
            Case Me.TabPONTI.Name
                ' FEM mode creates the bridge in the external PONTITERMICI.exe program from the
                ' application folder, not in a dialog of this program.
                If FEM = True Then
                    ' The call is made with True, and when it returns False the method ends at
                    ' once, before the process is started.
                    If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.PontiFEM, True) = False Then Exit Sub
                    Dim PS As New ProcessStartInfo
                    PS.FileName = IO.Path.Combine(My.Application.Info.DirectoryPath, "PONTITERMICI.exe")
                    ' With the program's own database, only the "*.pntx" pattern is passed.
                    ' Otherwise three quoted arguments are built: the path of "nuovo ponte.pntx"
                    ' inside the temp folder, the temp folder itself, and nomedb= followed by
                    ' ClGlobal.File_DB.
                    If nomeDB.ToLower = Programma.Nome_db.ToLower Then
                        PS.Arguments = "*.pntx"
                    Else
                        PS.Arguments = """" & IO.Path.Combine(ClGlobal.folderTemp, "nuovo ponte.pntx") & """"
                        PS.Arguments &= " "
                        PS.Arguments &= """" & ClGlobal.folderTemp & """"
                        PS.Arguments &= " "
                        PS.Arguments &= "nomedb=" & """" & ClGlobal.File_DB & """"
                    End If
                    Dim PR As New Process
                    ' Err is cleared first so that the check below shows only an error raised by
                    ' Process.Start, not one left over from earlier in the method.
                    Err.Clear()
                    PR = Process.Start(PS)
                    If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    ' WaitForExit keeps this form blocked until the external editor closes, just
                    ' like a modal dialog.
                    PR.WaitForExit()
                    PR = Nothing
                    PS = Nothing
                Else
                    ' Only when the caller allows a choice is the Ponti module checked and the
                    ' calculation method set. Modulo is set from Suisse: ABACO_SUISSE_ENERGIE when
                    ' it is True, ABACO_CESTEC otherwise.
                    If PermettiSceltaPonti = True Then
                        If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Ponti, True) = False Then Exit Sub
                        Dim FrmP As New frm_Ponte2(progettoCorrente, 0, nomeDB.ToLower = Programma.Nome_db.ToLower, False, folderTemp, False)
                        FrmP.Modulo = IIf(Suisse = True, PonteTermico.TIPO_CALCOLO.ABACO_SUISSE_ENERGIE, PonteTermico.TIPO_CALCOLO.ABACO_CESTEC)
                        FrmP.ShowDialog(Me)
                        If FrmP.HoRegistrato_Cancellato_Qualcosa = True Then
                            MostraElementiArchivio(-1)
                            TrovaStruttura(FrmP.IDPonte)
                        End If
                        FrmP.Dispose()
                    Else
                        ' The same dialog is opened here, but without the module check and without
                        ' setting Modulo.
                        Dim FrmP As New frm_Ponte2(progettoCorrente, 0, nomeDB.ToLower = Programma.Nome_db.ToLower, False, folderTemp, False)
                        FrmP.ShowDialog(Me)
                        If FrmP.HoRegistrato_Cancellato_Qualcosa = True Then
                            MostraElementiArchivio(-1)
                            TrovaStruttura(FrmP.IDPonte)
                        End If
                        FrmP.Dispose()
                    End If
                End If
            Case Me.TabPRECALCOLATE.Name

                ' The Using block disposes the precalculated-layer dialog when the case ends.
                Using frmP As New frm_Precalcolate(0, nomeDB.ToLower = Programma.Nome_db.ToLower, Me, False, Dispersioni)
                    frmP.ShowDialog()
                    If frmP.HoRegistrato_Cancellato_Qualcosa = True Then
                        MostraElementiArchivio(-1)
                        TrovaStruttura(frmP.IDStruttura)
                    End If
                End Using
            Case Me.TabVETRI.Name
                ' The glass editor reuses frm_Progetta with the type "Vetro". It gets Nothing as
                ' the dispersion control, so it is never linked to the project's dispersion table,
                ' and it gets an extra True argument. SoloVetro is set before the dialog is shown.
                Dim frm As New frm_Progetta(folderTemp, 0, "Vetro", nomeDB, progettoCorrente, Me, False, Nothing, True)
                frm.SoloVetro = True
                frm.ShowDialog()
                If frm.HoRegistrato_Cancellato_Qualcosa = True Then
                    MostraElementiArchivio(-1)
                    TrovaStruttura(frm.IDStruttura)
                End If
                frm.Dispose()
#End Region
            Case Me.TabCOMBUSTIBILI.Name
                Dim frm As New frm_Combustibili(0, progettoCorrente)
                ' The fuel dialog reports success through DialogResult.OK rather than the
                ' HoRegistrato_Cancellato_Qualcosa flag used by the other editors.
                If frm.ShowDialog = DialogResult.OK Then
                    MostraElementiArchivio(-1)
                    TrovaStruttura(frm.IDCombustibile)
                End If
                frm.Dispose()
            Case Me.TabMATERIALI.Name, Me.TabADDUTTANZE.Name
                Using FrmMa As New frm_Materiale(progettoCorrente, nomeDB, 0, folderTemp)
                    ' Materials and surface conductances share one editor; the Adduttanza flag
                    ' tells it which kind it is working on. PreparaPerNuovo must run before
                    ' ShowDialog.
                    FrmMa.Adduttanza = (TabControlCOSA.SelectedTab Is TabADDUTTANZE)
                    FrmMa.PreparaPerNuovo()
                    FrmMa.ShowDialog()
                End Using
                ' The tree is cleared and reloaded whatever the dialog returned, because this case
                ' has no result check.
                AdvTree1.ClearAndDisposeAllNodes()
                MostraElementiArchivio(-1)
        End Select
        ' frmPRO is a local with no initializer, so it is Nothing unless one of the
        ' opaque-structure cases assigned it.
        If frmPRO IsNot Nothing Then frmPRO.Dispose()
    End Sub

    ''' <summary>
    ''' Edits the selected element. For materials and conductances the ID comes from the tree node;
    ''' for every other tab it comes from the list item. A zero ID shows a message, and a negative
    ''' ID does nothing.
    ''' </summary>
    Private Sub Modifica()
        On Error Resume Next
        Dim valori As String() = Nothing
        Dim IDelemento As Integer

        ' Or evaluates both comparisons, which is harmless here because both are plain reference
        ' checks.
        If TabControlCOSA.SelectedTab Is TabMATERIALI Or TabControlCOSA.SelectedTab Is TabADDUTTANZE Then
            IDelemento = AdvTree1.SelectedNode.Tag
        Else
            ' The list item Tag is a "|"-separated record: field 0 is the ID, field 1 is the
            ' bridge kind read below, and field 5 is the file path used for external bridges. When
            ' nothing is selected, the error is skipped, IDelemento stays 0, and the "not
            ' selected" message is shown.
            valori = Split(ListView1.SelectedItems(0).Tag, "|")
            IDelemento = valori(0)
        End If

        ' Only positive IDs open an editor. A tag whose first field is negative passes both tests
        ' and the method silently does nothing.
        If IDelemento > 0 Then

            Dim frmFI3 As frm_FinestraNew

            Dim Presente_in_Tabella As Boolean
            Dim frmPRO As frm_Progetta
            Dim frmP2 As frm_Ponte2
            Dim Dispersioni As ctrDispersioni = Nothing
            ' Same rule as in Nuova: the dispersion control is fetched only when the form works on
            ' a project.
            If LavoroSuArchivio = False Then
                Dispersioni = DirectCast(Owner, frmTermolog).CtrDispersioni1
            End If
            Select Case Me.TabControlCOSA.SelectedTab.Name
#Region "STRUTTURE"
                Case Me.TabPARETI.Name
                    If LavoroSuArchivio = False Then
                        ' The editor is told whether the project's dispersion table already uses
                        ' this opaque structure. In archive mode the flag stays False.
                        Presente_in_Tabella = DirectCast(Owner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(Dispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, IDelemento)
                    End If
                    frmPRO = New frm_Progetta(folderTemp, IDelemento, "", nomeDB, progettoCorrente, Me, Presente_in_Tabella, Dispersioni)

                    frmPRO.ShowDialog()
                    If frmPRO.HoRegistrato_Cancellato_Qualcosa = True Then
                        ' The list is reloaded with the edited ID, not with -1, and there is no
                        ' separate TrovaStruttura call.
                        MostraElementiArchivio(IDelemento)
                    End If
                Case Me.TabCOPERTURE.Name
                    If LavoroSuArchivio = False Then
                        Presente_in_Tabella = DirectCast(Owner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(Dispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, IDelemento)
                    End If
                    frmPRO = New frm_Progetta(folderTemp, IDelemento, "", nomeDB, progettoCorrente, Me, Presente_in_Tabella, Dispersioni)

                    frmPRO.ShowDialog()
                    If frmPRO.HoRegistrato_Cancellato_Qualcosa = True Then
                        MostraElementiArchivio(IDelemento)
                    End If
                Case Me.TabPAVIMENTI.Name
                    If LavoroSuArchivio = False Then
                        Presente_in_Tabella = DirectCast(Owner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(Dispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, IDelemento)
                    End If
                    frmPRO = New frm_Progetta(folderTemp, IDelemento, "", nomeDB, progettoCorrente, Me, Presente_in_Tabella, Dispersioni)

                    frmPRO.ShowDialog()
                    If frmPRO.HoRegistrato_Cancellato_Qualcosa = True Then
                        MostraElementiArchivio(IDelemento)
                    End If
                Case Me.TabSoffitti.Name
                    If LavoroSuArchivio = False Then
                        Presente_in_Tabella = DirectCast(Owner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(Dispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, IDelemento)
                    End If
                    frmPRO = New frm_Progetta(folderTemp, IDelemento, "", nomeDB, progettoCorrente, Me, Presente_in_Tabella, Dispersioni)

                    frmPRO.ShowDialog()
                    If frmPRO.HoRegistrato_Cancellato_Qualcosa = True Then
                        MostraElementiArchivio(IDelemento)
                    End If
                Case Me.TabPORTE.Name
                    If LavoroSuArchivio = False Then
                        Presente_in_Tabella = DirectCast(Owner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(Dispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, IDelemento)
                    End If
                    frmPRO = New frm_Progetta(folderTemp, IDelemento, "", nomeDB, progettoCorrente, Me, Presente_in_Tabella, Dispersioni)

                    frmPRO.ShowDialog()
                    If frmPRO.HoRegistrato_Cancellato_Qualcosa = True Then
                        MostraElementiArchivio(IDelemento)
                    End If
                Case Me.TabCASSONETTI.Name
                    If LavoroSuArchivio = False Then
                        Presente_in_Tabella = DirectCast(Owner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(Dispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, IDelemento)
                    End If
                    frmPRO = New frm_Progetta(folderTemp, IDelemento, "", nomeDB, progettoCorrente, Me, Presente_in_Tabella, Dispersioni)

                    frmPRO.ShowDialog()
                    If frmPRO.HoRegistrato_Cancellato_Qualcosa = True Then
                        MostraElementiArchivio(IDelemento)
                    End If
                Case Me.TabFINESTRE.Name
                    If LavoroSuArchivio = False Then
                        ' Windows are looked up as FINESTRA, unlike the opaque structures above.
                        Presente_in_Tabella = DirectCast(Owner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(Dispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, IDelemento)
                    End If
                    ' Unlike Nuova, the first argument here is LavoroSuArchivio itself, not the
                    ' database-name comparison.
                    frmFI3 = New frm_FinestraNew(LavoroSuArchivio, IDelemento, Edificio, progettoCorrente, Me, Presente_in_Tabella, folderTemp, Dispersioni)
                    frmFI3.ShowDialog()
                    If frmFI3.HoRegistrato_Cancellato_Qualcosa = True Then
                        MostraElementiArchivio(IDelemento)
                    End If
                Case Me.TabPONTI.Name
                    If LavoroSuArchivio = False Then
                        Presente_in_Tabella = DirectCast(Owner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(Dispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, IDelemento)
                    End If
                    ' valori(1) is compared as a number after implicit conversion. Kinds 0, 1 and
                    ' 2 open the same frm_Ponte2 dialog with identical arguments. Kind 3 goes to
                    ' the external program. Any other value opens nothing.
                    If valori(1) = 0 Then
                        frmP2 = New frm_Ponte2(progettoCorrente, IDelemento, LavoroSuArchivio, Presente_in_Tabella, folderTemp, False)
                        frmP2.ShowDialog(Me)
                        If frmP2.HoRegistrato_Cancellato_Qualcosa = True Then
                            MostraElementiArchivio(IDelemento)
                        End If
                    ElseIf valori(1) = 1 Then
                        frmP2 = New frm_Ponte2(progettoCorrente, IDelemento, LavoroSuArchivio, Presente_in_Tabella, folderTemp, False)
                        frmP2.ShowDialog(Me)
                        If frmP2.HoRegistrato_Cancellato_Qualcosa = True Then
                            MostraElementiArchivio(IDelemento)
                        End If
                    ElseIf valori(1) = 2 Then
                        frmP2 = New frm_Ponte2(progettoCorrente, IDelemento, LavoroSuArchivio, Presente_in_Tabella, folderTemp, False)
                        frmP2.ShowDialog(Me)
                        If frmP2.HoRegistrato_Cancellato_Qualcosa = True Then
                            MostraElementiArchivio(IDelemento)
                        End If
                    ElseIf valori(1) = 3 Then
                        ' Kind 3 bridges are stored as files and reopened in PONTITERMICI.exe.
                        Dim PS As New ProcessStartInfo
                        PS.FileName = IO.Path.Combine(My.Application.Info.DirectoryPath, "PONTITERMICI.exe")
                        ' The arguments are the bridge file path from tag field 5, then the temp
                        ' folder, then nomedb= with nomeDB. Nuova's non-archive path uses
                        ' ClGlobal.File_DB there instead.
                        PS.Arguments = """" & valori(5) & """"
                        PS.Arguments &= " "
                        PS.Arguments &= """" & folderTemp & """"
                        PS.Arguments &= " "
                        PS.Arguments &= "nomedb=" & """" & nomeDB & """"
                        Dim PR As New Process
                        Err.Clear()
                        PR = Process.Start(PS)
                        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                        PR.WaitForExit()
                        PR = Nothing
                        PS = Nothing
                        ' The external program returns no save flag, so the list is reloaded every
                        ' time it exits.
                        MostraElementiArchivio(IDelemento)


                    End If

                Case Me.TabPRECALCOLATE.Name
                    If LavoroSuArchivio = False Then
                        ' Precalculated layers are looked up as STRUTTURA_PRECALCOLATA.
                        Presente_in_Tabella = DirectCast(Owner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(Dispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, IDelemento)
                    End If

                    ' Type inference gives frmP the frm_Precalcolate type, and Using disposes it
                    ' when the case ends.
                    Using frmP = New frm_Precalcolate(IDelemento, LavoroSuArchivio, Me, Presente_in_Tabella, Dispersioni)
                        frmP.ShowDialog()
                        If frmP.HoRegistrato_Cancellato_Qualcosa = True Then
                            MostraElementiArchivio(IDelemento)
                        End If
                    End Using
#End Region
                Case Me.TabVETRI.Name
                    ' Same glass-only setup as in Nuova, but opened on the existing ID.
                    Dim frm As New frm_Progetta(folderTemp, IDelemento, "Vetro", nomeDB, progettoCorrente, Me, False, Nothing, True)
                    frm.SoloVetro = True
                    frm.ShowDialog()
                    If frm.HoRegistrato_Cancellato_Qualcosa = True Then
                        MostraElementiArchivio(IDelemento)
                    End If
                    frm.Dispose()

                Case Me.TabCOMBUSTIBILI.Name
                    IDelemento = Math.Abs(IDelemento)
                    Dim frm As New frm_Combustibili(IDelemento, progettoCorrente)
                    ' As in Nuova, the fuel list is refreshed only on DialogResult.OK.
                    If frm.ShowDialog = DialogResult.OK Then
                        MostraElementiArchivio(IDelemento)
                    End If
                    frm.Dispose()
                Case Me.TabMATERIALI.Name, Me.TabADDUTTANZE.Name
                    Using FrmMa As New frm_Materiale(progettoCorrente, nomeDB, IDelemento, folderTemp)
                        FrmMa.Adduttanza = (TabControlCOSA.SelectedTab Is TabADDUTTANZE)
                        ' Unlike Nuova, the material result is checked, so the tree changes only
                        ' on OK.
                        Dim Esito = FrmMa.ShowDialog()
                        If Esito = DialogResult.OK Then
                            ' The selected node is updated in place from the dialog's text boxes
                            ' instead of reloading the tree, which keeps the selection and the
                            ' expanded state. Cells 1 to 6 must stay in the same order as the
                            ' tree's columns: lambda, M, ro, capacity, MuA, MuU.
                            AdvTree1.SelectedNode.Text = FrmMa.txtNome.Text
                            AdvTree1.SelectedNode.Cells(1).Text = FrmMa.txtLambda.Text
                            AdvTree1.SelectedNode.Cells(2).Text = FrmMa.txtM.Text
                            AdvTree1.SelectedNode.Cells(3).Text = FrmMa.txtRo.Text
                            AdvTree1.SelectedNode.Cells(4).Text = FrmMa.txtCapacita.Text
                            AdvTree1.SelectedNode.Cells(5).Text = FrmMa.txtMuA.Text
                            AdvTree1.SelectedNode.Cells(6).Text = FrmMa.txtMuU.Text

                        End If
                    End Using
            End Select
            ' Only one of these three dialogs can have been assigned, depending on the case taken,
            ' so each one is checked for Nothing before it is disposed.
            If frmPRO IsNot Nothing Then frmPRO.Dispose()
            If frmFI3 IsNot Nothing Then frmFI3.Dispose()
            If frmP2 IsNot Nothing Then frmP2.Dispose()
        ElseIf IDelemento = 0 Then
            ' This message also covers the case where reading the selection failed, because the
            ' error is skipped and IDelemento is left at 0.
            MsgBox(My.Resources.L_elemento_non_è_stato_selezio, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub
End Class
