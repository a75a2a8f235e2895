' Shows the results of a heating-system calculation in a user control: a Syncfusion grid for
' panels, one for radiators, plus foglioColl, foglioVentil, an AdvTree and a ListView of element
' velocities. The host calls New_Load with the system, the building and the calculation object.
' New_Load stores them in private fields and sets the DEMO flag from the licensing checks. It then
' rebuilds the layout, prepares grid headers and styles, attaches the lock/unlock icons, and only
' then fills the grids through the Mostra routines. The preparation routines clear the grids and
' fix their column counts, so they must run before any data is written.
Option Explicit On
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Grid
Imports DevComponents.DotNetBar

Namespace TERMOLOG.Impianti
Partial Public Class ctrRisultati
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents Node5 As DevComponents.AdvTree.Node
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents Cell1 As DevComponents.AdvTree.Cell
    Friend WithEvents Cell2 As DevComponents.AdvTree.Cell
    Friend WithEvents Cell3 As DevComponents.AdvTree.Cell
    Friend WithEvents Cell4 As DevComponents.AdvTree.Cell
    Friend WithEvents Cell5 As DevComponents.AdvTree.Cell
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents PanelRadiatori_Comandi As System.Windows.Forms.Panel
    Friend WithEvents btnRadiatori_Assegna As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRadiatori_Modifica As DevComponents.DotNetBar.ButtonX
    Friend WithEvents foglioRad As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents foglioPann As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents foglioVentil As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents foglioColl As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents Node2 As DevComponents.AdvTree.Node
    Friend WithEvents Node3 As DevComponents.AdvTree.Node
    Friend WithEvents Node4 As DevComponents.AdvTree.Node

    Private warn As Color = Color.FromArgb(242, 94, 101)
    Private hot As Color = Color.FromArgb(96, 76, 120)
    ''' <summary>
    ''' Heights in pixels: chHead is used for header row 0 and chRiga as the default data row height
    ''' of both prepared grids.
    ''' </summary>
    Private Const chHead As Integer = 50
    Private Const chRiga As Integer = 30
    Private Const chLivello As Integer = 40
    ''' <summary>
    ''' Mid converts the number 1.1 with the current culture, so its second character is the decimal
    ''' separator: under an Italian culture 1.1 becomes "1,1" and p_SepDec is ",", under an English
    ''' culture it is ".".
    ''' </summary>
    Private p_SepDec As Object = Mid(1.1, 2, 1)
    Private DEMO As Boolean
    Private pImpianto As clImpianto2
    Private pEdificio As Archivi.Edificio.Edificio
    Private pCalcoliImpianto As Archivi.clCalcoliImpianto
    Private pNomeFoglio As String = ""

    ''' <summary>
    ''' New_Load calls initForm again, which gives the same layout because initForm clears the
    ''' ListView columns before adding them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub

    ''' <summary>
    ''' Lanciato dalla routine di calcolo, contiene l'impianto calcolato
    ''' </summary>
    ''' <param name="impiantoDaCalcolare"></param>
    ''' <param name="LEdificio">Il contenitore di tutto</param>
    ''' <remarks></remarks>
    Public Sub New_Load(ByVal ImpiantoDaCalcolare As clImpianto2, ByVal LEdificio As Archivi.Edificio.Edificio, _
                     ByVal iCalcoliImpianto As Archivi.clCalcoliImpianto)
        ' Any failing step is skipped and loading continues, so a partly filled control can result
        ' instead of an exception reaching the caller.
        On Error Resume Next
        pCalcoliImpianto = iCalcoliImpianto
        pImpianto = ImpiantoDaCalcolare
        pEdificio = LEdificio
        ' DEMO is true in a trial build once the trial has expired, and in a full build when
        ' AbilitatoImpianti(True) returns False.
        If TERMOLOG.Strumenti.Programma.IsProva Then
            DEMO = TERMOLOG.Strumenti.Programma.ProvaScaduta
        Else
            DEMO = Not TERMOLOG.Strumenti.Abilitazione.AbilitatoImpianti(True)
        End If
        initForm()

        'inizializo i controlli (attivo i pulsanti)
        PreparaGrid_Pannelli()
        PreparaGrid_Radiatori()
        PreparaGrid_Collettori()
        PreparaGrid_Ventil()
        ' Index 0 is the unlock icon and index 1 the lock icon; the column tooltips describe the
        ' lock as marking values set by the user, and foglioColl gets no image list.
        Dim il As New ImageList
        il.Images.Add(My.Resources.Resources.unlock_16)
        il.Images.Add(My.Resources.Resources.lock_16)
        foglioRad.TableStyle.ImageList = il
        foglioPann.TableStyle.ImageList = il
        foglioVentil.TableStyle.ImageList = il


        ' Filling starts only after every grid was cleared and laid out above; the connection and
        ' T routines both write to foglioColl after MostraCollettori has filled it.
        MostraRisultati()
        MostraCollettori()
        MostraConnessioniFraTubi(foglioColl)
        MostraT(foglioColl)
        PreparaGrid_Ventil()

    End Sub

    Public Event VisualizzaElemento As VisualizzaElementoEventHandler

#Region "Iniziallizzazione"
    ''' <summary>
    ''' Sets only appearance and columns, so calling it from both New and New_Load leaves the
    ''' control in the same state.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        Archivi.helper.advTree_SistemaColori(AdvTree1, True, False, 3)
        AdvTree1.GridRowLines = True
        AdvTree1.ExpandWidth = 10
        foglioColl.Width = 200

        With ListView1
            .Columns.Clear()
            With ListView1
                .GridLines = True
            End With
            ListView1.View = View.Details
            ListView1.FullRowSelect = True
            ListView1.BorderStyle = BorderStyle.FixedSingle
            ListView1.GridLines = True
            ' The ListView is hidden while its columns are rebuilt and shown again at the end of
            ' the routine.
            ListView1.Visible = False
            ' The first column takes the width left after the other two (60 + 300 = 360), the
            ' vertical scroll bar and one pixel, keeping all three within the visible width: an
            ' 800-pixel list with a 17-pixel scroll bar gives 800 - 360 - 17 - 1 = 422.
            .Columns.Add("Elemento", ListView1.Width - 360 - SystemInformation.VerticalScrollBarWidth - 1)
            .Columns.Add("v [m/s]", 60, HorizontalAlignment.Right)
            .Columns.Add("Commento", 300)
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
        End With

        Node1.Image = My.Resources.Resources.generica_TV_2
        Node2.Image = My.Resources.Resources.generica_TV_2
        Node3.Image = My.Resources.Resources.generica_TV_2
        Node4.Image = My.Resources.Resources.generica_TV_2
        Node5.Image = My.Resources.Resources.generica_TV_2
        ListView1.Visible = True
    End Sub

#End Region

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Codes 46 and 44 are "." and ","; either one is replaced by the culture's separator, so
        ' typing "." under an Italian culture inserts ",".
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(p_SepDec) Then
                e.KeyChar = CChar(p_SepDec)
            End If
        End If
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtPotenzaTermica.GotFocus, txtPortataPompa.GotFocus, txtPrevalenzaPompa.GotFocus, _
        txtVasoEspansione.GotFocus, txtVelocitaMAX.GotFocus, txtVelocitaMIN.GotFocus
        ' Selecting the whole text lets a typed value replace the old one; the cast assumes every
        ' handled sender is a TextBox.
        CType(sender, TextBox).SelectAll()
    End Sub

#Region "Risultati Pannelli"
    ''' <summary>
    ''' Clears foglioPann and sets its 19 columns, captions, number formats, tooltips and alignment;
    ''' it writes no data, so it must run before the routines that fill the grid.
    ''' </summary>
    Public Sub PreparaGrid_Pannelli()
        On Error Resume Next
        ' SuspendLayout and BeginUpdate are paired with EndUpdate and ResumeLayout at the end;
        ' with On Error Resume Next a failing style step does not stop the routine before it
        ' reaches them.
        foglioPann.SuspendLayout()
        foglioPann.BeginUpdate()
        ' initGriglia receives the control's back color and a fixed grey-blue brush, then
        ' PulisciGriglia empties the grid, so a repeated call starts from a blank sheet.
        TERMOLOG.Strumenti.Griglia.initGriglia(foglioPann, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        foglioPann.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.None
        TERMOLOG.Strumenti.Griglia.PulisciGriglia(foglioPann)
        ' Row 0 holds the captions and column 0 is hidden below, so the visible columns are 1 to
        ' 19.
        foglioPann.ColCount = 19
        foglioPann.DefaultRowHeight = chRiga
        foglioPann.RowHeights(0) = chHead
        '# creo una prima colonna per separare
        foglioPann(0, 1).Text = My.Resources.Locale.ToUpper
        foglioPann(0, 2).Text = My.Resources.Codice.ToUpper
        foglioPann(0, 3).Text = "A [m²]"
        foglioPann(0, 4).Text = My.Resources.Carico.ToUpper + "[%]"
        foglioPann(0, 5).Text = My.Resources.Magg.ToUpper + "[%]"
        foglioPann(0, 6).Text = "L[m]"
        foglioPann(0, 7).Text = "Tpav[°C]"
        foglioPann(0, 8).Text = My.Resources.Passo.ToUpper + "[cm]"
        foglioPann(0, 9).Text = "Qr[W/m²]"
        foglioPann(0, 10).Text = "Qg[W/m²]"
        foglioPann(0, 11).Text = "Qg/Qr[%]"
        foglioPann(0, 12).Text = "Qadd[W]"
        foglioPann(0, 13).Text = "G[l/h]"
        foglioPann(0, 14).Text = "H[mmca]"
        foglioPann(0, 15).Text = "v[m/s]"
        foglioPann(0, 16).Text = "Tf[°C]"
        foglioPann(0, 17).Text = "ΔT[°C]"
        foglioPann(0, 18).Text = "Qs[W]"
        foglioPann(0, 19).Text = My.Resources.Note

        ' Hiding column 0 removes the row-header column, so the first visible column is the one
        ' captioned by My.Resources.Locale.
        foglioPann.Model.Cols.Hidden(0) = True
        'impostazione colonne
        foglioPann.ColStyles(2).CellValueType = GetType(String)
        foglioPann.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Left

        ' Columns 5 to 18 hold Single values; 5 and 15 show two decimals and the rest one, so
        ' 0.456 reads 0.46 in column 15 but 0.5 in column 16.
        For k As Integer = 5 To 18 ' 18
            foglioPann.ColStyles(k).CellValueType = GetType(Single)
            If k = 5 OrElse k = 15 Then
                foglioPann.ColStyles(k).Format = "#,##0.00"
            Else
                foglioPann.ColStyles(k).Format = "#,##0.0"
            End If
        Next
        foglioPann.ColStyles(19).CellValueType = GetType(String)
        sistemaWPannelli()

        foglioPann.ColStyles(2).CellTipText = "Livello, locale, nome del pannello"
        foglioPann.ColStyles(3).CellTipText = "Area in m² occupata dal pannello"
        foglioPann.ColStyles(4).CellTipText = "Percentuale di carico affidato al pannello"
        foglioPann.ColStyles(5).CellTipText = "Percentuale di maggiorazione del carico"

        foglioPann.ColStyles(6).CellTipText = "Lunghezza del pannello in metri"
        foglioPann.ColStyles(7).CellTipText = "Temperatura superficiale"
        foglioPann.ColStyles(8).CellTipText = "Passo del pannello In cm (lucchetto=imposto dall'utente; calcolatrice=calcolato dal TERMOLOG)"
        foglioPann.ColStyles(9).CellTipText = "Potenza richiesta al pannello In W/m²"
        foglioPann.ColStyles(10).CellTipText = "Potenza emessa dal pannello In W/m²"
        foglioPann.ColStyles(11).CellTipText = "Rapporto fra la potenza emessa e quella richiesta"
        foglioPann.ColStyles(12).CellTipText = "Potenza data dai tratti di adduzione In W/m²"
        foglioPann.ColStyles(13).CellTipText = "Portata in l/h"
        foglioPann.ColStyles(14).CellTipText = "Perdita in mm c.a."
        foglioPann.ColStyles(15).CellTipText = "Velocità del fluido"
        foglioPann.ColStyles(16).CellTipText = "Temperatura di mandata"
        foglioPann.ColStyles(17).CellTipText = "Salto di temperatura"
        foglioPann.ColStyles(18).CellTipText = "Potenza termica emessa verso il basso in W"
        foglioPann.ColStyles(19).CellTipText = "Note: clicca per approfondire"

        For k As Integer = 3 To 18
            foglioPann.ColStyles(k).HorizontalAlignment = GridHorizontalAlignment.Center
        Next
        foglioPann.ColStyles(19).HorizontalAlignment = GridHorizontalAlignment.Left
        For k As Integer = 1 To foglioPann.ColCount
            foglioPann(0, k).Font.Bold = True
            foglioPann(0, k).TextColor = Color.Gray
        Next
        ' The Static cell type shows values without an editor, so cells of this grid cannot be
        ' edited in place.
        foglioPann.BaseStylesMap("Standard").StyleInfo.CellType = "Static"
        foglioPann.Font = TERMOLOG.Strumenti.Programma.fontNuovo12
        foglioPann.EndUpdate()
        foglioPann.ResumeLayout()
    End Sub
#End Region

#Region "Risultati Radiatori"
    ''' <summary>
    ''' Same preparation for foglioRad with 18 columns; here columns 3 to 17 are also given a width
    ''' of 60 pixels, and the header height is set after the widths.
    ''' </summary>
    Public Sub PreparaGrid_Radiatori()
        On Error Resume Next
        foglioRad.SuspendLayout()
        foglioRad.BeginUpdate()

        TERMOLOG.Strumenti.Griglia.initGriglia(foglioRad, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))

        TERMOLOG.Strumenti.Griglia.PulisciGriglia(foglioRad)
        foglioRad.ColCount = 18
        foglioRad.DefaultRowHeight = chRiga
        '# creo una prima colonna per separare
        foglioRad(0, 1).Text = My.Resources.Locale.ToUpper
        foglioRad(0, 2).Text = My.Resources.Codice.ToUpper
        foglioRad(0, 3).Text = "ELEMENTI"
        foglioRad(0, 4).Text = My.Resources.Carico.ToUpper + "[%]"
        foglioRad(0, 5).Text = My.Resources.Magg.ToUpper + "[%]"
        foglioRad(0, 6).Text = "Qr [W]"
        foglioRad(0, 7).Text = "Qg [W]"
        foglioRad(0, 8).Text = "Qg/Qr [%]"
        foglioRad(0, 9).Text = "L [mm]"
        foglioRad(0, 10).Text = "Fat"
        foglioRad(0, 11).Text = "Fpr"
        foglioRad(0, 12).Text = "Fvr"
        foglioRad(0, 13).Text = "Fal"
        foglioRad(0, 14).Text = "G [l/h]"
        foglioRad(0, 15).Text = "H [mmca]"
        foglioRad(0, 16).Text = "Tf [°C]"
        foglioRad(0, 17).Text = "ΔT [°C]"
        foglioRad(0, 18).Text = My.Resources.Note
        foglioRad.Model.Cols.Hidden(0) = True
        'impostazione colonne

        For k As Integer = 3 To 17 ' 18
            foglioRad.Model.ColStyles(k).HorizontalAlignment = GridHorizontalAlignment.Center
            foglioRad.ColWidths(k) = 60
        Next


        sistemaWPannelli()

        ' The header row gets chHead here, after the column loop, while data rows keep the chRiga
        ' default set above.
        foglioRad.RowHeights(0) = chHead
        For k As Integer = 1 To foglioRad.ColCount
            foglioRad(0, k).Font.Bold = True
            foglioRad(0, k).TextColor = Color.Gray
        Next
        foglioRad.ColStyles(2).CellTipText = "Livello, locale, nome del radiatore"
        foglioRad.ColStyles(3).CellTipText = "Numero di elementi (lucchetto=imposto dall'utente; calcolatrice=calcolato dal TERMOLOG)"
        foglioRad.ColStyles(4).CellTipText = "Percentuale di carico affidato al radiatore"
        foglioRad.ColStyles(5).CellTipText = "Percentuale di maggiorazione del carico"

        foglioRad.ColStyles(6).CellTipText = "Potenza richiesta al radiatore"
        foglioRad.ColStyles(7).CellTipText = "Potenza emessa dal radiatore"
        foglioRad.ColStyles(8).CellTipText = "Rapporto fra la potenza emessa e quella richiesta"
        foglioRad.ColStyles(9).CellTipText = "Ingombro longitudinale del radiatore"
        foglioRad.ColStyles(10).CellTipText = "Fat = fattore correttivo per posizione attacchi "
        foglioRad.ColStyles(11).CellTipText = "Fvr = fattore correttivo per verniciatura"
        foglioRad.ColStyles(12).CellTipText = "Fpr = fattore correttivo per protezione"
        foglioRad.ColStyles(13).CellTipText = "Fal = fattore correttivo per altitudine"

        foglioRad.ColStyles(14).CellTipText = "Portata in l/h"
        foglioRad.ColStyles(15).CellTipText = "Perdita in mm c.a."
        foglioRad.ColStyles(16).CellTipText = "Temperatura di mandata"
        foglioRad.ColStyles(17).CellTipText = "Salto di temperatura"
        foglioRad.ColStyles(18).CellTipText = "Note: clicca per approfondire"

        foglioRad.BaseStylesMap("Standard").StyleInfo.CellType = "Static"
        foglioRad.Font = TERMOLOG.Strumenti.Programma.fontNuovo12
        foglioRad.EndUpdate()
        foglioRad.ResumeLayout()
        ' Refresh forces an immediate repaint once the layout and updates are resumed.
        foglioRad.Refresh()
    End Sub

#End Region

End Class
End Namespace
