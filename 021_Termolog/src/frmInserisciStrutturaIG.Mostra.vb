' Loads one Struttura (wall, window, skylight, bridge, pillar, roof and so on) into the edit form
' in a single pass, turning its stored values into control states and hiding or removing tabs that
' do not apply to its type. It reads Struttura, the form's own fields (hMuro, hNetta, Livello) and
' the global project data in ClGlobal, and it also writes some normalised values back into
' Struttura: the default roof type, the automatic measure, net heights and the flattened roof. The
' order matters: the solar-gain screen is prepared first, tabs are removed or reinserted before
' the solar tab check runs, and the wall image, associations and gains background are refreshed
' last, after every control holds its value.
Imports System.Collections.Generic
Imports System.Data.SqlServerCe
Imports System.Linq
Imports System.Windows.Forms.DataVisualization.Charting
Imports Syncfusion.GridConverter.Windows
Imports Syncfusion.Windows.Forms.Grid
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms
Imports DevComponents.DotNetBar.Controls
Imports Syncfusion.Windows.Forms.Tools
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici

Partial Public Class frmInserisciStrutturaIG
    Inherits RensaTra.LogicalForm

    Private Sub Mostra()
        ' Any statement that raises an error is skipped and the method carries on with the next
        ' one, so one failing control still lets the rest of the form fill.
        On Error Resume Next

        PreparaSchermoApportiSolari()

        ' Roofs are flattened before anything reads their points, so the point grid and the roof
        ' engine further down work on the flattened geometry.
        If Struttura.IsCopertura Then Struttura.SpianaCopertura()

        AbilitoTetoEstivo()

        ' A roof type of -1 means none is stored yet: a window gets 3, and every other type gets
        ' 0. The value later becomes cmbTetto's index.
        If Struttura.TipoTetto = -1 Then
            Select Case Struttura.Tipo
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra : Struttura.TipoTetto = 3
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Lucernario, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra_Lucernario : Struttura.TipoTetto = 0
                Case Else : Struttura.TipoTetto = 0
            End Select
        End If

        ' Each combo item is a TreeNode whose Name holds fields split by "|", with the numeric
        ' database id second. For example, a Name of "x|42" matches a Struttura with idDb 42. The
        ' first match is selected and its shading is set.
        For i As Int32 = 0 To cmbStruttura.Items.Count - 1
            If CDbl(Split(CType(cmbStruttura.Items(i), TreeNode).Name, "|")(1)) = Struttura.idDb Then
                cmbStruttura.SelectedIndex = i
                settaSchermatura()
                Exit For
            End If
        Next
        ' The direction combo is rebuilt on every call. Its background is reset to white so a red
        ' warning from an earlier structure does not carry over.
        cmbDisperdeVerso.Items.Clear()
        cmbDisperdeVerso.UseCustomBackColor = True
        cmbDisperdeVerso.BackColor = Color.White
        Dim testoDisperde As String = ""
        If cmbStruttura.Text <> "" Then
            ' The direction tag is the text from the last "[" onward with the brackets stripped.
            ' For example, "Muro 30 [Vs ZNR]" becomes "Vs ZNR".
            testoDisperde = Mid(cmbStruttura.Text, InStrRev(cmbStruttura.Text, "["))
            testoDisperde = Replace(testoDisperde, "[", "")
            testoDisperde = Replace(testoDisperde, "]", "")
        End If

        ' Both sides are lower-cased, so the tag match ignores case. A tag that matches no case
        ' leaves the combo empty.
        Select Case testoDisperde.ToLower
            Case "Vs Est".ToLower
                testoDisperde = "Verso ESTERNO"
                cmbDisperdeVerso.Items.Add(testoDisperde)
                cmbDisperdeVerso.SelectedIndex = 0
                AbilitaDispVerso(False)
            Case "Vs Ter".ToLower
                testoDisperde = "Verso TERRENO"
                cmbDisperdeVerso.Items.Add(testoDisperde)
                cmbDisperdeVerso.SelectedIndex = 0
                AbilitaDispVerso(False)
            Case "Vs ZNR".ToLower
                testoDisperde = "Verso ZONA NON RISCALDATA"
                ' Neighbouring zones are indexed from 1 to gb_numZoneNon. Only unheated zones and
                ' zones of undefined type are offered here.
                For i As Int16 = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
                    With ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i)
                        If .TipoZNR = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA Or .TipoZNR = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.NONDEFINITA Then cmbDisperdeVerso.Items.Add(.Nome)
                    End With
                Next
                ' Right after filling, nothing is selected, so the red background tells the user
                ' that a zone must be chosen. The saved zone name is applied below.
                If cmbDisperdeVerso.SelectedIndex = -1 Then cmbDisperdeVerso.BackColor = Color.Red
                AbilitaDispVerso(True)
            Case "Vs Ed Conf".ToLower
                testoDisperde = "Verso EDIFICIO CONFINANTE"
                ' For adjacent buildings, only zones of the heated-adjacent-building type are
                ' listed.
                For i As Int16 = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
                    With ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i)
                        If .TipoZNR = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE Then cmbDisperdeVerso.Items.Add(.Nome)
                    End With
                Next
                If cmbDisperdeVerso.SelectedIndex = -1 Then cmbDisperdeVerso.BackColor = Color.Red
                AbilitaDispVerso(True)
            Case "ZNR Vs Est".ToLower
                testoDisperde = "Verso ESTERNO DA ZONA NON RISCALDATA"
                cmbDisperdeVerso.Items.Add(testoDisperde)
                cmbDisperdeVerso.SelectedIndex = 0
                AbilitaDispVerso(False)
            Case "Vs interno".ToLower
                testoDisperde = "Verso INTERNO"
                cmbDisperdeVerso.Items.Add(testoDisperde)
                cmbDisperdeVerso.SelectedIndex = 0
                AbilitaDispVerso(False)
            Case Else : Exit Select
        End Select
        ' The saved zone name is written into the combo text after the list is built, so it can
        ' match one of the items just added.
        If Struttura.NomeZNR <> "" Then cmbDisperdeVerso.Text = Struttura.NomeZNR

        ID = Struttura.idDb
        Colore = Struttura.Grafica.Linea.Color
        Spessore = Struttura.Grafica.Linea.Width

        ' A solid brush is shown as the empty hatch type with its colour. Any other brush is read
        ' as a HatchBrush, taking its foreground colour and hatch style.
        If TypeOf Struttura.Grafica.BrushInterno Is System.Drawing.SolidBrush Then
            ColoreFill = DirectCast(Struttura.Grafica.BrushInterno, SolidBrush).Color
            TipoFill = DrawingInformazioniPrimitiva.E_TIPO_HATCH.Vuoto
        Else
            ColoreFill = DirectCast(Struttura.Grafica.BrushInterno, System.Drawing.Drawing2D.HatchBrush).ForegroundColor
            TipoFill = DirectCast(Struttura.Grafica.BrushInterno, System.Drawing.Drawing2D.HatchBrush).HatchStyle
        End If

        chkInvertiAperturaX.Checked = Struttura.Grafica.RiflettiX
        chkInvertiAperturaY.Checked = Struttura.Grafica.RiflettiY

        chkMisuraManuale.Checked = Struttura.MisuraManuale
        ' When the measure is not forced by the user, both the user value and the net value follow
        ' the drawing's net length.
        If Not Struttura.MisuraManuale Then
            Struttura.ValoreManualeUtente = Struttura.Grafica.LunghezzaNetta : Struttura.L_A_Netta = Struttura.Grafica.LunghezzaNetta
        End If

        txtValUtente.Text = Struttura.ValoreManualeUtente.ToString("N2")
        txtValUtenteNetto.Text = Struttura.L_A_Netta.ToString("N2")

        chkSonda.Checked = Struttura.Sonda
        cmbbtrgAmbienteConfinante_11300.SelectedIndex = Struttura.Amb_Conf_Pav
        txtBtrg_11300.Text = Struttura.Btrg
        ' A Tag of "A" keeps the checkbox as it is for this load only. The Tag is cleared right
        ' after, so the next call restores it from the structure.
        If chkNonPorta.Tag <> "A" Then chkNonPorta.Checked = Struttura.Grafica.SimboloDiversoDaPorta
        chkNonPorta.Tag = ""

        ' With automatic sizing, both heights are overwritten with the form's wall heights, gross
        ' and net, before they are shown.
        If Struttura.DimensioniAuto Then
            Struttura.H1 = hMuro : Struttura.H2 = hMuro
            Struttura.H1Netta = hNetta : Struttura.H2Netta = hNetta
        End If
        cmbAngolo.Text = Struttura.Grafica.angolo.ToString("N1")

        chkNonSostituibile.Checked = Struttura.NonSostituibile

        txtFinPos.Text = Struttura.DistanzaFinestra.ToString("N2")

        Select Case Struttura.PuntoInserimento
            Case Archivi.ElementiGrafici.Struttura.E_PUNTO_INSERIMENTO.INIZIO, Archivi.ElementiGrafici.Struttura.E_PUNTO_INSERIMENTO.INIZIO
                cmbFinestra_Allineamento.SelectedIndex = 0
            Case Archivi.ElementiGrafici.Struttura.E_PUNTO_INSERIMENTO.FINE, Archivi.ElementiGrafici.Struttura.E_PUNTO_INSERIMENTO.FINE
                cmbFinestra_Allineamento.SelectedIndex = 2
            Case Archivi.ElementiGrafici.Struttura.E_PUNTO_INSERIMENTO.Centro
                cmbFinestra_Allineamento.SelectedIndex = 1
            Case Else : Exit Select
        End Select

        chkAltezza.Checked = Struttura.DimensioniAuto

        txtFinHDaTerra.Text = Struttura.HDaTerra.ToString("N2")

        txtH1.Text = Struttura.H1.ToString("N2")
        txtH2.Text = Struttura.H2.ToString("N2")
        ' When both net heights are 0, the gross heights are copied over. For example, H1=2.70,
        ' H2=3.10 and both net heights 0 display net heights of 2.70 and 3.10.
        If Struttura.H1Netta = 0.0! And Struttura.H2Netta = 0.0! Then
            Struttura.H1Netta = Struttura.H1
            Struttura.H2Netta = Struttura.H2
        End If

        txtH1Netto.Text = Struttura.H1Netta.ToString("N2")
        txtH2Netto.Text = Struttura.H2Netta.ToString("N2")

        txtH.Text = Struttura.H.ToString("N2")
        txtHSotto.Text = Struttura.HSotto.ToString("N2")
        txtHSotto2.Text = Struttura.HSotto2.ToString("N2")
        ' The starting-height option counts as active when either lower height is nonzero.
        chkAltezzaPartenza.Checked = Struttura.HSotto <> 0 OrElse Struttura.HSotto2 <> 0

        ' For an automatic measure, the displayed value is recomputed from the geometry. For
        ' walls, it is the distance between the first two points: (0,0) to (3,4) gives 5.00. For
        ' windows and comments, it is the absolute polygon area, because the sign follows the
        ' point winding. For other types, valUtente stays 0 and the value set above is kept.
        If Not Struttura.MisuraManuale Then
            Dim valUtente As Double
            Select Case Struttura.Tipo
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PareteInterna, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete
                    Dim distX As Double = (Struttura.Grafica.Punti(0).X - Struttura.Grafica.Punti(1).X) ^ 2
                    Dim distY As Double = (Struttura.Grafica.Punti(0).Y - Struttura.Grafica.Punti(1).Y) ^ 2
                    valUtente = Math.Sqrt(distX + distY)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Commento, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra
                    Dim myArea As Double = Struttura.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea()
                    valUtente = Math.Abs(myArea)
            End Select
            If valUtente <> 0 Then txtValUtente.Text = valUtente.ToString("N2")
        End If

        txtL.Text = Struttura.Lunghezza.ToString("N2")

        chkProtetta.Checked = Struttura.Grafica.Bloccato

        txtFattoreEsposizione.Text = Struttura.Proprietà.FattoreEsposizione
        chkFattoreE.Checked = Struttura.Proprietà.FattoreEsposizioneManuale
        cmbSchermo_11300.SelectedIndex = Struttura.Proprietà.Schermo
        cmbAllinea.Enabled = Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete
        txtRot.Text = Struttura.Grafica.AngoloRotazione.ToString("N1")
        Select Case Struttura.Allineamento
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.E_SINISTRA
                cmbAllinea.SelectedIndex = 0
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.E_CENTRO
                cmbAllinea.SelectedIndex = 1
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.E_DESTRA
                cmbAllinea.SelectedIndex = 2
        End Select


        'tab c
        Dim j As Int32 = 1
        ' Grid row 0 is the header, so aggetto i goes to row i+1. Column 1 holds the description,
        ' column 2 the summary text, column 3 the id, and column 4 the type, with the obstacle
        ' index in its Tag. Columns 5 to 7 hold the raw parameters, and columns 8 to 14 hold the
        ' type-specific values.
        For i As Int32 = 0 To Struttura.Proprietà.GliAggetti.Count - 1
            GridApporti(j, 1).CellValue = Struttura.Proprietà.GliAggetti(i).descrizione
            GridApporti(j, 3).CellValue = Struttura.Proprietà.GliAggetti(i).id
            GridApporti(j, 4).CellValue = Struttura.Proprietà.GliAggetti(i).tipo_Apporto
            GridApporti(j, 4).Tag = Struttura.Proprietà.GliAggetti(i).indexConsideraOstacolo

            GridApporti(j, 14).Tag = Struttura.Proprietà.GliAggetti(i).consideraOstacolo

            Dim strMsg As String = Struttura.Proprietà.GliAggetti(i).descrizione
            Dim ogg As Aggetto = Struttura.Proprietà.GliAggetti(i)
            ' Automatic rows are marked with Tag "1" on column 1 and get a grey background. Manual
            ' rows get "0".
            If Struttura.Proprietà.GliAggetti(i).Automatico Then
                GridApporti(j, 1).Tag = "1"
                GridApporti.RowStyles(j).BackColor = Color.WhiteSmoke
            Else
                GridApporti(j, 1).Tag = "0"
            End If

            Select Case Struttura.Proprietà.GliAggetti(i).tipo_Apporto
                ' For external obstructions and fixed shading, x_1 is the angle shown in the
                ' summary, and x_2 and x_3 also go to columns 11 and 12.
                Case Aggetto.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, Aggetto.e_TIPOAPPORTO.Fisso
                    GridApporti(j, 5).CellValue = ogg.x_1
                    GridApporti(j, 6).CellValue = ogg.x_2
                    GridApporti(j, 7).CellValue = ogg.x_3
                    strMsg = "θ=" & Format(ogg.x_1, "0.0") & "°"

                    GridApporti(j, 11).CellValue = ogg.x_2.ToString("N2")
                    GridApporti(j, 12).CellValue = ogg.x_3.ToString("N2")
                    GridApporti(j, 14).CellValue = ogg.Prefisso & "=" & ogg.Angolo.ToString("N0") & "°"

                Case Aggetto.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                    GridApporti(j, 5).CellValue = ogg.a_2
                    GridApporti(j, 6).CellValue = ogg.b_2
                    GridApporti(j, 7).CellValue = ogg.c_2
                    ' The angle for a horizontal overhang uses b and a plus half of H. For
                    ' example, a=0.5, b=1.0 and H=1.2 pass 1.0 and 1.1.
                    Dim angolo As Single = clApportoSolare.CalcolaAngoloAggetti_H_e_V_IG(CSng(ogg.b_2), CSng(ogg.a_2 + ogg.c_2 / 2))
                    strMsg = "a=" & Format(ogg.a_2, "0.0")
                    strMsg &= "; b=" & Format(ogg.b_2, "0.0")
                    strMsg &= "; H=" & Format(ogg.c_2, "0.0")
                    strMsg &= "; [θ=" & Format(angolo, "0") & "°]"

                    GridApporti(j, 8).CellValue = ogg.a_2.ToString("N2")
                    GridApporti(j, 9).CellValue = ogg.b_2.ToString("N2")
                    GridApporti(j, 12).CellValue = ogg.c_2.ToString("N2")
                    GridApporti(j, 14).CellValue = ogg.Prefisso & "=" & ogg.Angolo.ToString("N0") & "°"

                Case Aggetto.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, Aggetto.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                    GridApporti(j, 5).CellValue = ogg.b_3
                    GridApporti(j, 6).CellValue = ogg.c_3
                    GridApporti(j, 7).CellValue = ogg.d_3
                    ' Side fins use the same angle routine with d as the first argument and c plus
                    ' half of B as the second. For example, B=1.2, c=0.2 and d=0.8 pass 0.8 and
                    ' 0.8.
                    Dim angolo As Single = clApportoSolare.CalcolaAngoloAggetti_H_e_V_IG(CSng(ogg.d_3), CSng(ogg.c_3 + ogg.b_3 / 2))
                    strMsg = "B=" & Format(ogg.b_3, "0.0")
                    strMsg &= "; c=" & Format(ogg.c_3, "0.0")
                    strMsg &= "; d=" & Format(ogg.d_3, "0.0")
                    strMsg &= "; [θ=" & Format(angolo, "0") & "°]"

                    GridApporti(j, 10).CellValue = ogg.c_3.ToString("N2")
                    GridApporti(j, 11).CellValue = ogg.d_3.ToString("N2")
                    GridApporti(j, 13).CellValue = ogg.b_3.ToString("")
                    GridApporti(j, 14).CellValue = ogg.Prefisso & "=" & ogg.Angolo.ToString("N0") & "°"

            End Select

            ogg = Nothing
            ' If the type matches no case, the summary stays the plain description.
            GridApporti(j, 2).Text = strMsg

            ' Each row is finalised with its own row routine once all its cells hold their values.
            Apporti_SistemaRiga(j)

            j = j + 1
        Next

        If Struttura.Grafica.Gruppo <> "" Then
            ' Groups are stored as one string separated by ";". Empty pieces are skipped, so
            ' "A;;B;" gives the tokens A and B.
            Dim gruppi() = Struttura.Grafica.Gruppo.Split(";")
            For i As Int32 = 0 To gruppi.Length - 1
                If gruppi(i) = "" Then Continue For
                TokenEditor1.SelectedTokens.Add(New EditToken(gruppi(i)))
            Next
        End If

        ' Rows 1 and 2 are switched to the Static cell type, which shows text that cannot be
        ' edited in place.
        GridApporti.RowStyles(1).CellType = "Static"
        GridApporti.RowStyles(2).CellType = "Static"
        chkOmbreggiamentiAutomatici.Checked = Struttura.AggettiAutomatici

        txtSpessoreFinestra.Text = Struttura.Spessore
        txtgamma.Text = Struttura.Gamma
        txtbeta.Text = Struttura.Beta
        chkSpecificaGamma.Checked = Struttura.GammaManuale
        chkSpecificaBeta.Checked = Struttura.BetaManuale

        cmbTetto.SelectedIndex = Struttura.TipoTetto
        ' The window alignment and its offset can only be edited for roofs and floors. Their
        ' stored values are still loaded for every type.
        Dim controlliTetto As Boolean = Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Tetto Or Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Solaio
        cmbAllineaSerramento.SelectedIndex = Struttura.Finestra_Allineamento
        txtDeltaFinestra.Text = Struttura.Finestra_Allineamento_UserInput
        txtDeltaFinestra.Enabled = controlliTetto
        cmbAllineaSerramento.Enabled = controlliTetto

        chkInvertih1h2.Visible = (Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Tetto)
        chkInvertih1h2.Checked = Struttura.flippa

        'TAB H : COPERTURA ENGINE
        If Struttura.IsCopertura Then 'is copertura

            ' An empty ParametriCopertura means no roof-engine settings have been saved, so
            ' starting values are derived from the 3D points. Otherwise the saved string is handed
            ' to the roof control.
            Dim newCopertura As Boolean = (Struttura.ParametriCopertura = "")

            If newCopertura Then
                Dim puntiCopertura As New List(Of Point3D)
                ' The base height is the Z of the first point.
                Dim zNetta As Single = Struttura.Grafica.Punti3D(0).Z
                Dim zMin As Single = Single.MaxValue
                Dim zMax As Single = Single.MinValue
                For p As Int32 = 0 To Struttura.Grafica.Punti3D.Count - 1
                    puntiCopertura.Add(New Point3D(Struttura.Grafica.Punti3D(p).X, Struttura.Grafica.Punti3D(p).Y, Struttura.Grafica.Punti3D(p).Z))
                    zMax = Math.Max(zMax, Struttura.Grafica.Punti3D(p).Z)
                    zMin = Math.Min(zMin, Struttura.Grafica.Punti3D(p).Z)
                Next
                ' The outline is closed by appending the first point again when the last point
                ' differs from it by more than 0.01 in X, Y or Z.
                If Math.Abs(CType(puntiCopertura(puntiCopertura.Count - 1), Point2D).X - CType(puntiCopertura(0), Point2D).X) > 0.01 Or
                   Math.Abs(CType(puntiCopertura(puntiCopertura.Count - 1), Point2D).Y - CType(puntiCopertura(0), Point2D).Y) > 0.01 Or
                   Math.Abs(puntiCopertura(puntiCopertura.Count - 1).Z - puntiCopertura(0).Z) > 0.01 Then
                    puntiCopertura.Add(puntiCopertura(0))
                End If
                Dim meshFalda As Mesh = Nothing
                ' If CreatePlanar raises an error, execution resumes with meshFalda still holding
                ' this box. The Err.Number test then skips the block, and AndAlso keeps IsValid
                ' from being read.
                meshFalda = Mesh.CreateBox(40, 40, 30)
                Err.Clear()
                meshFalda = Mesh.CreatePlanar(puntiCopertura, Mesh.natureType.Smooth)
                If Err.Number = 0 AndAlso meshFalda.IsValid Then
                    ' The vector is built from the three vertices of the mesh's first triangle.
                    Dim vettoreNormale As New Vector3D(meshFalda.Vertices(meshFalda.Triangles(0).V1), meshFalda.Vertices(meshFalda.Triangles(0).V2), meshFalda.Vertices(meshFalda.Triangles(0).V3))
                    ' The angle from the XY plane is rounded to 4 decimals in radians, then
                    ' converted to degrees. The rotation passed on is 90 minus that, so an angle
                    ' of 60° gives 30. A positive rotation is also passed as a flag.
                    Dim rotazione As Double = Math.Round(vettoreNormale.AngleFromXY, 4) * 180 / Math.PI
                    rotazione = 90 - rotazione
                    CtrFalda1.New_Load()
                    ' The roof height is the first point's Z plus the level's net height and hSof,
                    ' minus the structure thickness, rounded to 4 decimals. For example, 3.0 + 2.7
                    ' + 0.3 - 0.3 gives 5.7.
                    Dim z_ As Single = CSng(zNetta + ClGlobal.edificio.Livelli(Livello).hNetta + ClGlobal.edificio.Livelli(Livello).hSof - Struttura.Spessore)
                    z_ = Math.Round(CType(z_, Double), 4)
                    CtrFalda1.SetValori(0, rotazione > 0, rotazione, 0, 0, z_)
                    CtrFalda1.coordinateUtente = Struttura.Grafica.coordinateCoperturaManuali
                End If
            Else
                CtrFalda1.SetParametri(Struttura.ParametriCopertura, False)
                CtrFalda1.coordinateUtente = Struttura.Grafica.coordinateCoperturaManuali
            End If

            PanelCopertura.Visible = True
            Strumenti.Griglia.initGriglia(gridPoligono, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
            Strumenti.Griglia.PulisciGriglia(gridPoligono)

            For i As Int32 = 1 To 3
                gridPoligono.ColStyles(i).Format = "#,##0.000"
                gridPoligono.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            Next
            gridPoligono(0, 1).Text = "x [m]"
            gridPoligono(0, 2).Text = "y [m]"
            gridPoligono(0, 3).Text = "z [m]"
            gridPoligono(0, 0).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
            ' One grid row per 3D point. Row 0 is the header, so point r is in row r+1 with X, Y
            ' and Z in columns 1 to 3.
            gridPoligono.RowCount = Struttura.Grafica.Punti3D.Count
            For r As Int32 = 0 To Struttura.Grafica.Punti3D.Count - 1
                gridPoligono(r + 1, 0).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
                gridPoligono(r + 1, 1).CellValue = Struttura.Grafica.Punti3D(r).X
                gridPoligono(r + 1, 2).CellValue = Struttura.Grafica.Punti3D(r).Y
                gridPoligono(r + 1, 3).CellValue = Struttura.Grafica.Punti3D(r).Z
            Next
            gridPoligono.ColWidths(0) = 25
            ' After the 25-pixel header column and the scrollbar, the width left over is split
            ' evenly into three. The last column is 2 pixels narrower.
            gridPoligono.ColWidths(1) = CInt((gridPoligono.Width - SystemInformation.VerticalScrollBarWidth - 25) / 3)
            gridPoligono.ColWidths(2) = gridPoligono.ColWidths(1)
            gridPoligono.ColWidths(3) = gridPoligono.ColWidths(1) - 2
            chkCopertura.Checked = Struttura.Grafica.coordinateCoperturaManuali
        Else
            ' Structures that are not roofs lose the roof tab entirely.
            TabControlImpianti.TabPages.Remove(TabPageCopertura)
        End If


        ' Bridges and pillars drop the solar gains tab. Bridges keep both heights and their auto
        ' option. Pillars show one height copied to both fields, together with their lower height.
        If Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Ponte Then
            chkPonteSoffitto.Checked = Struttura.PonteSoffitto
            txtH1Ponte.Text = Struttura.H1
            txtH2Ponte.Text = Struttura.H2
            chkAltezzaPonte.Checked = Struttura.DimensioniAuto
            TabControlImpianti.TabPages.Remove(TabPageApportiSolari)
            chkHSottoPonte.Visible = False
            txtHPPonte.Visible = False
            LogicalTipBox2.Visible = False
        ElseIf Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PILASTRO Then
            txtH1Ponte.Text = Struttura.H1
            txtH2Ponte.Text = txtH1Ponte.Text
            chkAltezzaPonte.Checked = False
            chkAltezzaPonte.Visible = False
            txtHPPonte.Text = Struttura.HSotto
            chkHSottoPonte.Checked = Struttura.HSotto <> 0
            Label21.Text = My.Resources.Altezza_ponte_m : Label20.Text = My.Resources.Altezza_ponte_m
            TabControlImpianti.TabPages.Remove(TabPageApportiSolari)
            cmbAngoloPonte.Visible = False
            txtH1Ponte.Visible = False
            txtH2Ponte.Visible = False
            LogicalTipBox1.Visible = False
            Label20.Visible = False
            Label21.Visible = False
            LinkLabelAngoloPonte.Visible = False
            chkPonteSoffitto.Visible = False
        End If

        ' Runs after the type-specific tab removals, so it sees the final set of tabs for bridges
        ' and pillars.
        ApportiSolari_ControlloTab()

        If Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Ponte AndAlso Not chkAltezzaPonte.Checked Then
            cmbAngoloPonte.Text = Struttura.Grafica.angolo.ToString("N1")
        End If

        ' For any type other than a wall, the lower heights are shown as 0, whatever is stored.
        If Not (Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PareteInterna Or Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete) Then
            txtHSotto.Text = "0"
            txtHSotto2.Text = "0"
        End If

        chkMisuraManuale.Text = My.Resources.Imponi_lunghezza_struttura
        Select Case Struttura.Tipo
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Ponte
                chkMisuraManuale.Text = My.Resources.Imponi_lunghezza_m
                Me.Text = My.Resources.Ponte_termico_L & Struttura.Grafica.Lunghezza.ToString("0.00") & " m"
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PILASTRO
                chkMisuraManuale.Text = My.Resources.Imponi_lunghezza_m
                Me.Text = My.Resources.Ponte_termico_L & txtValUtente.Text & " m"
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PareteInterna, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete
                chkMisuraManuale.Text = My.Resources.Imponi_lunghezza_m
                Me.Text = My.Resources.Parete_L & Struttura.Grafica.Lunghezza.ToString("0.00") & " m"
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Commento, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Lucernario, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra_Lucernario
                chkMisuraManuale.Text = My.Resources.Imponi_area_m
                ' The window caption takes the second "|" part of the type's description and adds
                ' the absolute polygon area. For example, an area of 1.8 shows "A=1.80 m²".
                Me.Text = Archivi.Globale.GetEnumDescription(Struttura.Tipo).Split("|")(1) & ": A=" & Math.Abs(Struttura.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea).ToString("0.00") & " m²"
            Case Else
        End Select

        ' When the structure has a code, it is put in front of the caption, as in "F1 - " followed
        ' by the caption.
        If Struttura.Codice <> "" Then Me.Text = Struttura.Codice & " - " & Me.Text

        ' A zone id of 0 or below means no zone has been assigned yet. A positive room id adds the
        ' room name after the zone name.
        If Struttura.idZona <= 0 Then
            txtZona.Text = My.Resources._non_ancora_determinata
        Else
            txtZona.Text = ClGlobal.prog.IstanzaProprieta.GetNomeZona(CInt(Struttura.idZona))
            If Struttura.idLocale > 0 Then txtZona.Text += " - " & ClGlobal.prog.IstanzaProprieta.GetNomeLocale(CInt(Struttura.idLocale))
        End If
        txtCodice.Text = Struttura.Codice

        'Aggiorna rivestimento
        cmbColorazioneInterna.BeginUpdate()
        'SolareAGG
        cmbColorazioneInterna.Items.Clear()
        ' The order of this list is the stored colour value: Rivestimento_Colore is used directly
        ' as the index, and "Valore Utente" comes last. Inserting or reordering entries changes
        ' what saved structures show.
        cmbColorazioneInterna.Items.Add("Acciaio Inox")
        cmbColorazioneInterna.Items.Add("Alluminio Anodizzato Lucido")
        cmbColorazioneInterna.Items.Add("Alluminio Anodizzato Opaco")
        cmbColorazioneInterna.Items.Add("Arancio")
        cmbColorazioneInterna.Items.Add("Arenaria Chiara")
        cmbColorazioneInterna.Items.Add("Arenaria Scura")
        cmbColorazioneInterna.Items.Add("Avorio")
        cmbColorazioneInterna.Items.Add("Azzurro Chiaro")
        cmbColorazioneInterna.Items.Add("Bianco")
        cmbColorazioneInterna.Items.Add("Blu")
        cmbColorazioneInterna.Items.Add("Bruno Giallastro")
        cmbColorazioneInterna.Items.Add("Celeste")
        cmbColorazioneInterna.Items.Add("Cls Chiaro")
        cmbColorazioneInterna.Items.Add("Cls Scuro")
        cmbColorazioneInterna.Items.Add("Controsoffitto")

        cmbColorazioneInterna.Items.Add("Crema")
        cmbColorazioneInterna.Items.Add("Erba")
        cmbColorazioneInterna.Items.Add("Giallo")
        cmbColorazioneInterna.Items.Add("Granito")
        cmbColorazioneInterna.Items.Add("Grigio")
        cmbColorazioneInterna.Items.Add("Grigio Chiaro")
        cmbColorazioneInterna.Items.Add("Grigio Scuro")
        cmbColorazioneInterna.Items.Add("Intonaco Comune Bianco")
        cmbColorazioneInterna.Items.Add("Intonaco Comune Chiaro")
        cmbColorazioneInterna.Items.Add("Intonaco Comune Medio")
        cmbColorazioneInterna.Items.Add("Intonaco Comune Molto Chiaro")
        cmbColorazioneInterna.Items.Add("Intonaco Comune Scuro")
        cmbColorazioneInterna.Items.Add("Legno Chiaro")
        cmbColorazioneInterna.Items.Add("Legno Scuro")
        cmbColorazioneInterna.Items.Add("Linoleum")
        cmbColorazioneInterna.Items.Add("Malta Chiara")
        cmbColorazioneInterna.Items.Add("Marmo Bianco")
        cmbColorazioneInterna.Items.Add("Marrone Scuro")
        cmbColorazioneInterna.Items.Add("Mattonelle")
        cmbColorazioneInterna.Items.Add("Mattoni chiari")
        cmbColorazioneInterna.Items.Add("Mattoni Scuri")
        cmbColorazioneInterna.Items.Add("Moquette")
        cmbColorazioneInterna.Items.Add("Nero")
        cmbColorazioneInterna.Items.Add("Pavimento Tinta Chiara")
        cmbColorazioneInterna.Items.Add("Rosa")
        cmbColorazioneInterna.Items.Add("Rosso Chiaro")
        cmbColorazioneInterna.Items.Add("Rosso Scuro")
        cmbColorazioneInterna.Items.Add("Verde Chiaro")
        cmbColorazioneInterna.Items.Add("Verde Scuro")
        cmbColorazioneInterna.Items.Add("Vernice Bianca")
        cmbColorazioneInterna.Items.Add("Vetro Chiaro")
        cmbColorazioneInterna.Items.Add("Vetro Colorato")
        cmbColorazioneInterna.Items.Add("Vetro Riflettente")

        cmbColorazioneInterna.Items.Add("Valore Utente")
        cmbColorazioneInterna.EndUpdate()
        cmbColorazioneInterna.SelectedIndex = Struttura.Rivestimento_Colore
        txtRilfettanza.Text = Struttura.Rivestimento_Riflettanza.ToString("N3")

        AbilitaGamma()
        AbilitaE()
        AbilitaH1H2Pareti()

        AbilitaSole()

        RadioIncludi.Checked = Not Struttura.Proprietà.EscludiSole

        ' When the sun is included, the solar tab is put back at position 1 if it is missing. This
        ' also restores it after the bridge and pillar branches removed it. When the sun is
        ' excluded, the tab is removed and a moon icon is shown.
        If RadioIncludi.Checked Then
            lblSole.Image = My.Resources.sole

            If Not TabControlImpianti.TabPages.Contains(TabPageApportiSolari) Then
                TabControlImpianti.TabPages.Insert(1, TabPageApportiSolari)
            End If
        Else
            lblSole.Image = My.Resources.luna
            TabControlImpianti.TabPages.Remove(TabPageApportiSolari)

        End If

        If Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete OrElse Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PareteInterna Then
            chkLocaleUtente.Visible = True
            ' An empty room GUID means the automatic room is used. Otherwise, the item whose Tag1
            ' equals the GUID is selected; if none matches, the selection is left unchanged.
            chkLocaleUtente.Checked = (Struttura.GUIDLocaleUtente = "")

            If Not chkLocaleUtente.Checked Then
                For i As Int32 = 0 To cmbLocaleUtente.Items.Count - 1
                    If CType(cmbLocaleUtente.Items(i), comboboxCustomItem).Tag1 = Struttura.GUIDLocaleUtente Then
                        cmbLocaleUtente.SelectedIndex = i

                        Exit For
                    End If
                Next
            End If
        Else
            ' For types other than walls, the choice is hidden and forced to the automatic room.
            chkLocaleUtente.Visible = False
            chkLocaleUtente.Checked = True
        End If


        ' These run last so they work from the control values set above.
        Mostra_ImmagineMuro()
        Associazioni_Mostra()
        Apporti_ImmagineSfondo()
    End Sub

End Class
