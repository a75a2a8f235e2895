' Sets up a form that hosts CtrStampaAutomatica and prepares it to produce a report from a project
' and a building. The constructor stores its arguments and chooses the template: when cosastampo
' is 0 it is derived from the project's decree and intervention type, otherwise it is the supplied
' input file. For classic printing it may ask the user which building units to print, storing
' their GUIDs in the control's GUIDsolo1UI. Only then does it call the control's Initialize and
' load the selected schemes as attachments. Cancelling a unit dialog sets the ByRef chiudi flag
' and returns before Initialize runs.
Imports Syncfusion.Windows.Forms
Imports Logical.Abilitazione
Imports System.IO
Imports System.Web
Imports System.Web.HttpUtility
Imports System.Math


Imports TERMOLOG.Archivi.ClGlobal

Imports TxTextControl

Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Edificio
Imports System.Dynamic
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.OpereMurarie
Imports TERMOLOG.CENED20
Imports TERMOLOG.Archivi.ClGlobal.prog
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.BancaDati.PreCalcoloCache
Imports TERMOLOG.WordProcessor
Imports TERMOLOG.ILM_ISO_DIS_52010
Imports TERMOLOG.Archivi.ILL.Certificazione.ISO_DIS52018
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.ServiceModel.Web
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi.Computo
Imports TERMOLOG.Archivi.Edificio.Dynamic_Building_Energy_Simulator
Imports ICSharpCode.SharpZipLib.Tar

Imports TERMOLOG.Archivi.clProgetto
Imports TERMOLOG.StrumentiWEB
Imports TERMOLOG.Archivi.Opzioni_Di_Calcolo
Imports TERMOLOG.Solare.Solare
Imports TERMOLOG.Archivi.N_DOCXML
Imports System.Web.Services
Imports System.Windows.Forms.Layout
Imports TERMOLOG.StrumentiWEB.SimulazioniCFD
Imports TERMOLOG.Archivi.Certificazione.CertificazioneXML
Imports TERMOLOG.ocr
Imports TERMOLOG.Archivi.Edificio.Dynamic_Building_Energy_Simulator.ResultItem.Risultati.Risultato_Eventi_P_Giorno_SMALL

Imports System.Globalization.CultureInfo
Imports TERMOLOG.Archivi.UI



Imports LOGICAL.Abilitazione32
Imports TERMOLOG.Archivi.Certificazione.ISO_DIS52017

Imports System.Net.WebRequestMethods
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmStampaAutomatica
    Inherits RensaTra.LogicalForm

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The hosted control does the printing; every choice this form makes ends up either as one of
    ''' its properties or as an argument to its Initialize call.
    ''' </summary>
    Private WithEvents CtrStampaAutomatica1 As CtrStampaAutomatica
    Dim listxUI_Template As List(Of String)
    Dim list1volta_Templatefine As List(Of String)
    Dim list1volta_Templateinizio As List(Of String)


    ''' <summary>
    ''' Project and building received by the constructor; p_prog drives the template choice and the
    ''' unit-selection branches, and p_ed supplies the unit list.
    ''' </summary>
    Dim p_prog As clProgetto
    Dim p_folderTemp As String = ""

    Dim p_ed As Edificio
    Dim ZR As clCollezione_ZoneRiscaldate
    Dim ZNR As clCollezione_ZoneConfinanti

    Dim cl11300 As cl11300_2017

    Dim risultati_2013 As clCertificazione_OUTPUT
    Dim dictCertif As Dictionary(Of String, TERMOLOG.Archivi.clCertificazione_OUTPUT)

    Dim Risultati_DettagliImpianto_2013 As clSalvataggio_DettagliImpianto_2013

    Dim pnometemplatetxt As String


    Dim txText As TxTextControl.TextControl

    ''' <summary>
    ''' Public so the caller can read the output path after construction; the constructor only
    ''' stores the value it receives.
    ''' </summary>
    Public nomeFileoutput As String

    Dim cosastampo As E_COSA_STAMPO

    Dim pg As New Windows.Forms.ProgressBar
    Dim lbl As Windows.Forms.Label

    Public Scenario As Certificazione.Scenario
    Public GUID_Diagnosi As String
    Public MotoreOrario As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016


    Public Property EscludiAllegati As Boolean = False
    Dim forzaStampaSync As Boolean = False

    Dim istanzaStampaL10 As clStampaL10_sf

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form releases its own resources even when disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmStampaAutomatica))
        Me.CtrStampaAutomatica1 = New Termolog.CtrStampaAutomatica()
        Me.SuspendLayout()
        '
        'CtrStampaAutomatica1
        '
        Me.CtrStampaAutomatica1.Allegati = Nothing
        Me.CtrStampaAutomatica1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.CtrStampaAutomatica1, "CtrStampaAutomatica1")
        Me.CtrStampaAutomatica1.Name = "CtrStampaAutomatica1"
        '
        'FrmStampaAutomatica
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrStampaAutomatica1)
        Me.Name = "FrmStampaAutomatica"
        Me.ResumeLayout(False)

    End Sub


    Public Sub New(ByVal _p_prog As clProgetto, ByVal _ed As Edificio, ByVal _p_folderTemp As String, ByVal _fileoutput As String, _cosastampo As E_COSA_STAMPO, ByRef chiudi As Boolean, Optional _fileInput As String = "", Optional progrTermolog As ToolStripProgressBar = Nothing)
        ' With On Error Resume Next, a statement that raises an error is skipped and the
        ' constructor continues with the next one, so construction does not throw to the caller; a
        ' failure only shows up as state that was never set, such as an empty unit selection.
        On Error Resume Next
        Call InitializeComponent()
        p_prog = _p_prog
        p_ed = _ed
        p_folderTemp = _p_folderTemp
        Me.nomeFileoutput = _fileoutput
        cosastampo = _cosastampo
        ' The progress bar is optional, so each use is guarded. It is reset to 0, given a maximum
        ' of 50 and advanced by one step, then jumped to the maximum once Initialize returns.
        If Not IsNothing(progrTermolog) Then
            progrTermolog.Value = 0
        End If
        Me.ShowIcon = False
        ' Any print kind other than 0 takes its template from _fileInput, so callers using those
        ' kinds must pass it.
        If cosastampo = 0 Then
            pnometemplatetxt = nometemplatetxt(p_prog)
        Else
            pnometemplatetxt = _fileInput
        End If

        If Not IsNothing(progrTermolog) Then
            progrTermolog.Maximum = 50
        End If
        If Not IsNothing(progrTermolog) Then
            progrTermolog.Increment(1)
        End If
        ' Units are keyed by GUID so that a name picked in a dialog can be mapped back to its
        ' GUID. A duplicate GUID makes Add fail, and under the error handler that unit is simply
        ' left out.
        Dim UI As New Dictionary(Of String, UnitàImmobiliare)
        Dim UInonCalcolatotramitemotoreCENED As New Dictionary(Of String, String)
        For i As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
            UI.Add(p_ed.UnitàImmobiliari(i).GUID, p_ed.UnitàImmobiliari(i))
        Next

        ' Units are selected only for classic printing; every other print kind goes straight to
        ' Initialize with whatever GUIDsolo1UI the control already holds.
        If cosastampo = E_COSA_STAMPO.STAMPA_CLASSICA Then
            If p_prog.IsCalcolatoMotoreCENED2 Then
                ' Both dictionaries are handed to UIcalcolateCened. The contents of
                ' UInonCalcolatotramitemotoreCENED after this call decide the dialog's message and
                ' height below, and the warning in the centralized branch.
                ClCENED_Plus_2_0.UIcalcolateCened(UI, UInonCalcolatotramitemotoreCENED)
            End If

            'Devo chiedere quale stampare se più di una
            If Not p_ed.CENTRALIZZATO_Riscaldamento AndAlso Not p_prog.SoloBonusFiscali AndAlso Not p_prog.SuperBonus Then
                'le UI sono calcolate col motore CENED, quindi posso sfruttare il controllo UI sconnesse o non collegate!
                If p_prog.IsCalcolatoMotoreCENED2 Then ' se riscaldamento individuale o autonomo
                    If p_ed.UnitàImmobiliari.Count > 1 Then
                        Dim form As New FrmSolo1UI
                        If UInonCalcolatotramitemotoreCENED.Count > 0 Then
                            form.Labelpresentazione.Text = My.Resources.Resources.Il_riscaldamento_è_termoautono
                            form.Height = 230
                        Else
                            form.Labelpresentazione.Text = My.Resources.Resources.Il_riscaldamento_è_termoautono0
                        End If
                        ' Index 0 is "Tutte le unità" and the unit names follow in dictionary
                        ' order. Confirming index 0 leaves GUIDsolo1UI untouched, meaning every
                        ' unit is printed.
                        form.Ctrcombo1.combo.Items.Add("Tutte le unità")
                        For Each _UI As KeyValuePair(Of String, UnitàImmobiliare) In UI
                            form.Ctrcombo1.combo.Items.Add(_UI.Value.Nome)
                            form.Ctrcombo1.combo.SelectedIndex = 0
                        Next
                        Select Case form.ShowDialog
                            Case Windows.Forms.DialogResult.OK
                                ' The choice is matched back by name, not by position, so if two
                                ' units share a name the first one enumerated wins. Example: units
                                ' "A1" and "B2" give the items "Tutte le unità", "A1", "B2";
                                ' picking index 2 compares "B2" with each Nome and stores B2's
                                ' GUID.
                                If form.Ctrcombo1.combo.SelectedIndex > 0 Then
                                    For Each _UI As KeyValuePair(Of String, UnitàImmobiliare) In UI
                                        If _UI.Value.Nome = form.Ctrcombo1.combo.SelectedItem Then
                                            CtrStampaAutomatica1.GUIDsolo1UI = New List(Of String)()
                                            CtrStampaAutomatica1.GUIDsolo1UI.Add(_UI.Key)
                                            Exit For
                                        End If
                                    Next
                                End If

                            ' Cancel tells the caller through chiudi to discard the form. Exit Sub
                            ' skips Initialize, so the control stays unconfigured. Any other
                            ' dialog result leaves the selection unchanged and construction
                            ' carries on.
                            Case Windows.Forms.DialogResult.Cancel
                                chiudi = True
                                Exit Sub
                        End Select
                    Else
                        ' With a single unit no dialog is shown and that unit is selected
                        ' directly.
                        CtrStampaAutomatica1.GUIDsolo1UI = New List(Of String)()
                        CtrStampaAutomatica1.GUIDsolo1UI.Add(p_ed.UnitàImmobiliari(0).GUID)
                    End If
                Else

                    ' Without CENED 2 results, the same dialog is offered but always with the
                    ' generic message, because there is no list of units the engine did not
                    ' calculate.
                    If p_ed.UnitàImmobiliari.Count > 1 Then
                        Dim form As New FrmSolo1UI
                        form.Labelpresentazione.Text = My.Resources.Resources.Il_riscaldamento_è_termoautono0
                        form.Ctrcombo1.combo.Items.Add("Tutte le unità")
                        For Each _UI As KeyValuePair(Of String, UnitàImmobiliare) In UI
                            form.Ctrcombo1.combo.Items.Add(_UI.Value.Nome)
                            form.Ctrcombo1.combo.SelectedIndex = 0
                        Next
                        Select Case form.ShowDialog
                            Case Windows.Forms.DialogResult.OK
                                If form.Ctrcombo1.combo.SelectedIndex > 0 Then
                                    For Each _UI As KeyValuePair(Of String, UnitàImmobiliare) In UI
                                        If _UI.Value.Nome = form.Ctrcombo1.combo.SelectedItem Then
                                            CtrStampaAutomatica1.GUIDsolo1UI = New List(Of String)()
                                            CtrStampaAutomatica1.GUIDsolo1UI.Add(_UI.Key)
                                            Exit For
                                        End If
                                    Next
                                End If

                            Case Windows.Forms.DialogResult.Cancel
                                chiudi = True
                                Exit Sub
                        End Select
                    Else
                        CtrStampaAutomatica1.GUIDsolo1UI = New List(Of String)()
                        CtrStampaAutomatica1.GUIDsolo1UI.Add(p_ed.UnitàImmobiliari(0).GUID)
                    End If
                End If


            Else 'Centralizzato
                ' For centralized heating no unit choice is offered. The user is only warned when
                ' the CENED run left some units uncalculated and the building is not calculated
                ' under the SuperBonus decree.
                If p_prog.IsCalcolatoMotoreCENED2 Then
                    'Imapianto centralizzato ma le terminali sono decentralizzate
                    If UInonCalcolatotramitemotoreCENED.Count > 0 AndAlso (Not ClCENED_Plus_2_0.UIcalcolata(p_ed.GUID, eDECRETO.Decreto_SuperBonus)) Then
                        ' This check reads SoloBonusFiscali from the shared prog object, not from
                        ' the p_prog argument.
                        If Not prog.SoloBonusFiscali Then
                            MsgBox(My.Resources.Resources.L_impianto_di_riscaldamento_è_, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Avviso")
                        End If

                    End If
                End If
            End If
            If Not p_ed.CENTRALIZZATO_Riscaldamento Then
                ' For non-centralized heating with more than 30 units, this multi-select dialog
                ' follows the earlier step regardless of the bonus flags. OK replaces whatever
                ' GUIDsolo1UI held, including a unit just chosen above, while any other result
                ' keeps it. Example: with 40 units, picking "A1" and then confirming this dialog
                ' prints the units selected here.
                If p_ed.UnitàImmobiliari.Count > 30 Then
                    Dim form As New FrmSelezioneUI
                    form.new_load()
                    If form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        CtrStampaAutomatica1.GUIDsolo1UI = form.unitàSelezionate
                    End If
                End If
            End If

        End If

        ' Initialize runs only after the unit selection is settled, because GUIDsolo1UI must
        ' already be set when the control builds its output.
        CtrStampaAutomatica1.Initialize(pnometemplatetxt, p_ed, _p_prog, listxUI_Template, list1volta_Templatefine, list1volta_Templateinizio, cosastampo, progrTermolog)
        If Not IsNothing(progrTermolog) Then
            progrTermolog.Value = progrTermolog.Maximum
        End If
        If cosastampo = E_COSA_STAMPO.STAMPA_CLASSICA Then
            If prog.SchemiSelezionati.Count > 0 Then
                ' A new ListBox's Items collection serves as a standalone list for the selected
                ' schemes, taken from the shared prog. It is filled only when there is at least
                ' one scheme; otherwise Allegati keeps the Nothing set by the designer.
                DirectCast(CtrStampaAutomatica1, TERMOLOG.CtrStampaAutomatica).Allegati = New ListBox().Items
                DirectCast(CtrStampaAutomatica1, TERMOLOG.CtrStampaAutomatica).Allegati.Clear()
                For i2 As Integer = 0 To prog.SchemiSelezionati.Count - 1
                    DirectCast(CtrStampaAutomatica1, TERMOLOG.CtrStampaAutomatica).Allegati.Add(prog.SchemiSelezionati.Item(i2))
                Next
            End If

        End If
        If cosastampo = E_COSA_STAMPO.RelazioneENREAL Then
            ' For the ENREAL report the control's expandable panel starts collapsed.
            DirectCast(CtrStampaAutomatica1, TERMOLOG.CtrStampaAutomatica).ExpandablePanel1.Expanded = False
        End If

        CtrStampaAutomatica1.Visible = True
        CtrStampaAutomatica1.BringToFront()

    End Sub


    ''' <summary>
    ''' Chooses the report template in the program's template folder from the decree and the Legge
    ''' 90 intervention type. The first group of decrees maps to the Naevlarix files, Lombardia and
    ''' Emilia-Romagna have their own files, and the intervention selects Schema1, 2 or 3. Example:
    ''' Legge90_LOMBARDIA with NN_Ristrutturazione_importante_di_secondo_livello gives
    ''' Relazione_Schema2_Lombardia.txt.
    ''' </summary>
    Private Function nometemplatetxt(ByVal prog As clProgetto) As String
        ' Any decree or intervention not listed assigns nothing, so the function returns Nothing
        ' and the constructor passes that on to Initialize as the template name.
        On Error Resume Next
        Select Case prog.Decreto
            Case eDECRETO.Decreto_Asseverazione_EcoBonus, eDECRETO.Decreto_Requisiti_FER, eDECRETO.Legge90_NORMATIVA_NAEVLARIX, eDECRETO.Decreto_SuperBonus_office, eDECRETO.Decreto_SuperBonus_house
                Select Case prog.TipoIntervento_Legge90
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                        nometemplatetxt = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Relazione_Schema1_Naevlarix.txt")
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                        nometemplatetxt = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Relazione_Schema2_Naevlarix.txt")
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                        nometemplatetxt = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Relazione_Schema3_Naevlarix.txt")
                End Select
            Case eDECRETO.Legge90_LOMBARDIA
                Select Case prog.TipoIntervento_Legge90
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                        nometemplatetxt = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Relazione_Schema1_Lombardia.txt")
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                        nometemplatetxt = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Relazione_Schema2_Lombardia.txt")
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                        nometemplatetxt = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Relazione_Schema3_Lombardia.txt")
                End Select

            Case eDECRETO.Legge90_EMILIA_ROMAGNA
                Select Case prog.TipoIntervento_Legge90
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                        nometemplatetxt = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Relazione_Schema1_EmiliaRomagna.txt")
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                        nometemplatetxt = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Relazione_Schema2_EmiliaRomagna.txt")
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                        nometemplatetxt = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Relazione_Schema3_EmiliaRomagna.txt")
                End Select
        End Select
    End Function


End Class
