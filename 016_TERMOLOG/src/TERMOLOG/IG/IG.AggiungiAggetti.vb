Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports WW.Math
Imports WW.Math.Geometry
Imports System.Math


Namespace TERMOLOG.IG

Partial Public Class IG
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Each Add_ event carries the GUID of the element just added to the current level.
    ''' </summary>



    ''' <summary>
    ''' When True, the Aggiungi_ methods still add elements to the model but raise no Add_ event.
    ''' </summary>


    ''' <summary>
    ''' Uses pListaCLIC(0) as the click point and rewrites pListaCLIC in place. Afterwards the list
    ''' holds the outline points, not the click.
    ''' </summary>
    Sub Aggiungi_Involucro_Illuminazione()

        On Error Resume Next

        Dim p As Struttura
        Dim pGrafica As Primitiva

        p = New Struttura
        p.Grafica = New Primitiva(Primitiva.ETIPO.illuminazione)
        p.Nome = IIf(preset_Nome <> "", preset_Nome, "Illuminazione")

        Dim pF As frmPoligonoAssegnato
        pGrafica = p.Grafica
        Interfaccia_LeggiImpostazioniGrafiche(pGrafica)
        p.Grafica = pGrafica

        pF = New frmPoligonoAssegnato
        pF.Altezza = 0
        pF.Larghezza = 0.3
        pF.Profondita = 0.3
        pF.Nome = p.Nome
        ' Preselects the 16-point circular outline (case 3).
        pF.Tipo = 3
        pF.RientranzaX = 0
        pF.RientranzaY = 0
        pF.RimuoviGenerico()
        If pF.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The undo snapshot is taken only after OK and before pListaCLIC or the model change,
            ' so a cancelled dialog leaves no undo entry.
            Undo_Push(True)

            Dim x1 As Single = pListaCLIC(0).X
            Dim y1 As Single = pListaCLIC(0).Y
            Dim xc, yc As Single
            ' The offset starts at half width and half depth. Cases 0 and 3 reset it to zero
            ' because their shapes are already placed around the click.
            xc = xc + pF.Larghezza / 2
            yc = yc + pF.Profondita / 2
            Select Case pF.Tipo
                ' Rectangle centred on the click with half-extents Larghezza and Profondita. With
                ' 0.3 and 0.3 it is 0.6 by 0.6.
                Case 0
                    pListaCLIC.Add(New PointF(x1 - pF.Larghezza, y1 + pF.Profondita))
                    pListaCLIC.Add(New PointF(x1 + pF.Larghezza, y1 + pF.Profondita))
                    pListaCLIC.Add(New PointF(x1 + pF.Larghezza, y1 - pF.Profondita))
                    pListaCLIC.Add(New PointF(x1 - pF.Larghezza, y1 - pF.Profondita))
                    xc = 0
                    yc = 0
                ' L shape drawn to the right of and below the click, with a RientranzaX by
                ' RientranzaY notch cut from the top-right.
                Case 1
                    pListaCLIC.Add(New PointF(x1, y1))
                    pListaCLIC.Add(New PointF(x1 + pF.RientranzaX, y1))
                    pListaCLIC.Add(New PointF(x1 + pF.RientranzaX, y1 - pF.RientranzaY))
                    pListaCLIC.Add(New PointF(x1 + pF.Larghezza, y1 - pF.RientranzaY))
                    pListaCLIC.Add(New PointF(x1 + pF.Larghezza, y1 - pF.Profondita))
                    pListaCLIC.Add(New PointF(x1, y1 - pF.Profondita))
                ' U shape drawn to the right of and below the click: a RientranzaY-high notch is
                ' cut from the bottom edge, RientranzaX in from each side.
                Case 2
                    pListaCLIC.Add(New PointF(x1, y1))
                    pListaCLIC.Add(New PointF(x1 + pF.Larghezza, y1))
                    pListaCLIC.Add(New PointF(x1 + pF.Larghezza, y1 - pF.Profondita))
                    pListaCLIC.Add(New PointF(x1 + pF.Larghezza - pF.RientranzaX, y1 - pF.Profondita))
                    pListaCLIC.Add(New PointF(x1 + pF.Larghezza - pF.RientranzaX, y1 - pF.Profondita + pF.RientranzaY))
                    pListaCLIC.Add(New PointF(x1 + pF.RientranzaX, y1 - pF.Profondita + pF.RientranzaY))
                    pListaCLIC.Add(New PointF(x1 + pF.RientranzaX, y1 - pF.Profondita))
                    pListaCLIC.Add(New PointF(x1, y1 - pF.Profondita))
                    xc = xc + pF.Larghezza / 2
                    yc = yc + pF.Profondita / 2
                ' 16 points at PI/8 steps, starting at angle 0, go once round a circle whose
                ' radius is Larghezza. With the preset 0.3, every point lies 0.3 from the click,
                ' 22.5° apart.
                Case 3
                    Dim ang As Single = Math.PI / 8
                    Dim par As Single
                    For ii As Integer = 1 To 16
                        pListaCLIC.Add(New PointF(x1 + Math.Cos(par) * pF.Larghezza, y1 + Math.Sin(par) * pF.Larghezza))
                        par += ang
                    Next
                    xc = 0
                    yc = 0
            End Select

            ' Drops the clicked point, so only the generated outline is left in pListaCLIC. In
            ' cases 1 and 2 the first generated point is the click itself, so that corner is kept.
            pListaCLIC.RemoveAt(0)

            For ii As Integer = 0 To pListaCLIC.Count - 1
                Dim p1 = New PointF(pListaCLIC.Item(ii).X + xc, pListaCLIC.Item(ii).Y + yc)

                p.Grafica.Punti.Add(p1)

            Next

            p.Nome = pF.Nome
            p.Altezza = pF.Altezza
            ' The dialog is preset to height 0, so a zero entry becomes 0.1 to give the fixture a
            ' nonzero height.
            If p.Altezza = 0 Then p.Altezza = 0.1
            p.Larghezza = pF.Larghezza
            p.Profondita = pF.Profondita
            p.Angolo = pF.Angolo
            ' Rotation is applied after the outline points are in Punti, so the whole outline
            ' turns by Angolo.
            p.Grafica.Ruota(p.Angolo)
            p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.Illuminazione
            p.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.ALLINEA_MEZZERIA
            p.idDb = 0
            p.TabellaDB = ""
            p.Proprietà.Schermo = pColoreStruttura
            p.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
            p.Spessore = 1.0
            p.Grafica.Layer = "0"
            p.Grafica.Livello = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Nome
            pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Add(p)
            ' Called after Add, so the new element is included when codes are generated.
            pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.GeneraCodice()
            p.Proprietà.EscludiSole = True
            StrutturaCorrente = p
            ' With Silenzia set the element is still added, but the host gets no notification.
            If Not Silenzia Then
                RaiseEvent Add_Illuminazione(p.GUID)
            End If

        End If


    End Sub

    Sub Aggiungi_Involucro_AggettoOrizzontale(ByVal x1 As Single, ByVal y1 As Single)

        On Error Resume Next

        Dim p As Struttura
        Dim pGrafica As Primitiva

        p = New Struttura
        p.Grafica = New Primitiva(Primitiva.ETIPO.aggetto_O)
        p.Spessore = 0.3
        p.Altezza = 0
        p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.Aggetto_O
        pGrafica = p.Grafica
        Interfaccia_LeggiImpostazioniGrafiche(pGrafica)
        p.Grafica = pGrafica

        p.Nome = My.Resources.Nuovo_aggetto_orizzontale


        Dim pF As frmAggetto
        pF = New frmAggetto
        pF.txtSpessore.Text = 0.3

        pF.txtDeltaY.Text = 0
        pF.Struttura = p
        Dim pPuntoAppoggio As PointF


        For ii As Integer = 0 To pListaCLIC.Count - 1
            pPuntoAppoggio = New PointF(pListaCLIC.Item(ii).X, pListaCLIC.Item(ii).Y)
            p.Grafica.Punti.Add(pPuntoAppoggio)
        Next

        For ii As Integer = 0 To pListaPuntiRicLocale.Count - 1
            p.Grafica.PuntiRic.Add(New PointF(pListaPuntiRicLocale.Item(ii).X, pListaPuntiRicLocale.Item(ii).Y))
        Next

        ' verifica che l'aggetto non sia piÙ piccolo di 1cm x 1 cm = 10^-4 mq
        If Math.Abs(p.Grafica.GetPoligono.GetArea) < 10 ^ -4 Then
            MsgBox(My.Resources.L_aggetto_ha_un_area_troppo_pi, vbInformation, My.Resources.Attenzione)
            Exit Sub
        End If

        ' The dialog opens only after the area check has passed, so overhangs under 10^-4 m² never
        ' reach it.
        If pF.ShowDialog = DialogResult.OK Then
            Undo_Push(True)
            ' The text converts implicitly to Single. A non-numeric entry raises an error that On
            ' Error Resume Next skips, so the preset 0.3 (and 0 for DeltaY) stays in place.
            p.Spessore = pF.txtSpessore.Text
            p.Altezza = pF.txtDeltaY.Text
            p.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.ALLINEA_MEZZERIA
            p.idDb = pInputIDStruttura
            p.TabellaDB = pInputTabellaDB
            p.Proprietà.Schermo = pColoreStruttura
            p.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
            p.Grafica.Layer = "AggettiH"
            p.Grafica.Livello = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Nome
            pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Add(p)
            pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.GeneraCodice()
            p.Proprietà.EscludiSole = True
            StrutturaCorrente = p
            If Not Silenzia Then
                RaiseEvent Add_Ostacolo(p.GUID)
            End If

        End If

    End Sub

    Sub Aggiungi_Involucro_AggettoVerticale(ByVal x1 As Single, ByVal y1 As Single)

        On Error Resume Next

        Dim p As Struttura
        Dim pGrafica As Primitiva

        p = New Struttura
        p.Spessore = 0.3
        p.Grafica = New Primitiva(Primitiva.ETIPO.aggetto_V)
        pGrafica = p.Grafica
        Interfaccia_LeggiImpostazioniGrafiche(pGrafica)
        p.Grafica = pGrafica
        p.Nome = My.Resources.Nuovo_aggetto_verticale

        Dim pF As frmAggetto
        pF = New frmAggetto
        pF.txtSpessore.Text = 0.3

        pF.txtDeltaY.Text = 0
        pF.Struttura = p
        Dim pPuntoAppoggio As PointF


        For ii As Integer = 0 To pListaCLIC.Count - 1
            pPuntoAppoggio = New PointF(pListaCLIC.Item(ii).X, pListaCLIC.Item(ii).Y)
            p.Grafica.Punti.Add(pPuntoAppoggio)
        Next

        For ii As Integer = 0 To pListaPuntiRicLocale.Count - 1
            p.Grafica.PuntiRic.Add(New PointF(pListaPuntiRicLocale.Item(ii).X, pListaPuntiRicLocale.Item(ii).Y))
        Next

        ' Copies the building's fixed alignment. Any other value leaves Allineamento as the new
        ' Struttura had it.
        Select Case pEdificio.FiloFisso
            Case Struttura.E_TIPO_ALLINEAMENTO.FILO_DESTRO
                p.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.FILO_DESTRO

            Case Struttura.E_TIPO_ALLINEAMENTO.FILO_SINISTRO
                p.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.FILO_SINISTRO

            Case Struttura.E_TIPO_ALLINEAMENTO.ALLINEA_MEZZERIA
                p.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.ALLINEA_MEZZERIA

        End Select

        p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.Aggetto_V

        If pF.ShowDialog = DialogResult.OK Then
            Undo_Push(True)
            p.Spessore = pF.txtSpessore.Text
            p.Altezza = pF.txtDeltaY.Text
            p.idDb = pInputIDStruttura
            p.TabellaDB = pInputTabellaDB
            p.Proprietà.Schermo = pColoreStruttura
            p.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
            p.Grafica.Layer = "AggettiV"
            p.Grafica.Livello = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Nome
            pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Add(p)
            pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.GeneraCodice()
            p.Proprietà.EscludiSole = True
            StrutturaCorrente = p
            If Not Silenzia Then
                RaiseEvent Add_Ostacolo(p.GUID)
            End If
        End If

    End Sub

    Sub Aggiungi_Involucro_AggettoInclinato(lPunti As List(Of PointF), idDb As Long)

        On Error Resume Next

        Dim s As Struttura

        s = New Struttura
        s.Grafica = New Primitiva(Primitiva.ETIPO.aggetto_inclinato)
        s.Spessore = 0.3
        s.Altezza = 0
        s.Nome = "Nuovo aggetto orizzontale"
        Dim pGrafica As Primitiva
        pGrafica = s.Grafica
        Interfaccia_LeggiImpostazioniGrafiche(pGrafica)
        s.Grafica = pGrafica
        Dim pPuntoAppoggio As PointF
        For ii As Integer = 0 To lPunti.Count - 1
            pPuntoAppoggio = New PointF(lPunti.Item(ii).X, lPunti.Item(ii).Y)
            s.Grafica.Punti.Add(pPuntoAppoggio)
        Next

        ' se è in modalit‡ di inserimento aggetto inclinato, chiedo la pendenza, altezzaMinima, tipologia Pendenza
        ' questi parametri sono richiesti solo se l'utente non ha disegnato le coordinate e in generale se pListaClic3d.count < 3
        If p_Modo = E_MODO.E_INSERT_AGGETTOINCLINATO Then

            Dim pF As New frmCopertura_Angolo(True)
            pF.spessore = s.Spessore
            pF.nome = s.Nome
            pF.altezzaDefault = pEdificio.Livelli(Livelli_LivelloCorrente).hNetta - s.Spessore
            ' User coordinates count only when at least three 3D clicks were made and the hit test
            ' accepts them.
            pF.CtrFalda1.coordinateUtente = (pListaCLIC3D.Count >= 3) AndAlso hitTest_Punti3DNonBanali()

            ' The dialog is shown when the checkbox is unchecked or when Silenzia is set.
            ' Otherwise default slope parameters are used without asking.
            If Not chkformins.Checked OrElse Silenzia Then
                ' HoDefault lets a cancelled dialog still proceed with the default parameters.
                If pF.ShowDialog = DialogResult.OK OrElse pF.CtrFalda1.HoDefault Then

                    Dim Poligono As New WW.Math.Geometry.Polygon2D
                    ' The split polygon uses only the first two points of lPunti, so lPunti must
                    ' hold at least two points.
                    Poligono.Add(New WW.Math.Point2D(lPunti(0).X, lPunti(0).Y))
                    Poligono.Add(New WW.Math.Point2D(lPunti(1).X, lPunti(1).Y))

                    Dim lPoligoni As New List(Of WW.Math.Geometry.Polygon2D)
                    lPoligoni.Add(Poligono)

                    Dim listaSottocoperture = Coperture_CreaDaPoligono(
                            s.Grafica.GetPoligono(), pF.Pendenza, pF.altezzaMinima, lPoligoni, pF.spessore, Livelli_LivelloCorrente)

                    ' nel caso in cui listaSottocoperture.count <=0 non estrapoliamo un sottoinsieme di punti
                    ' tridimensionali per l'aggetto inclinato, in quanto ci sarebbe alcun Punto 3D su cui discriminare
                    ' i punti 2d appartenenti ad una determinata falda piuttosto che ad un'altra. 
                    ' Siccome adesso gli aggetti inclinati possono avere falde multiple con pendenze diverse, 
                    ' dobbiamo necessariamente estrarre i Punti3D che sono passati dalla funzione Coperture_CreaDaPoligono.
                    ' questa funzione, usata di solito per la creazione dei tetti, riceveva in ingresso un 
                    ' poligono per una copertura particolare (gronda, rinforzo, ecc) e come output tornava
                    ' una lista di Punti 3d che appartenevano solo a quella copertura
                    If listaSottocoperture.Count > 0 AndAlso Not pF.CtrFalda1.coordinateUtente Then
                        ' The computed 3D points replace the clicked ones only when the user did
                        ' not supply coordinates. Otherwise pListaCLIC3D is used as drawn.
                        pListaCLIC3D.Clear()
                        For ii As Integer = 0 To listaSottocoperture.Count - 1
                            pListaCLIC3D.Add(New Punto3D(listaSottocoperture.Item(ii).X, listaSottocoperture.Item(ii).Y, listaSottocoperture.Item(ii).Z))
                        Next
                        s.ParametriCopertura = pF.CtrFalda1.GetParametri
                    End If

                    s.Grafica.coordinateCoperturaManuali = pF.CtrFalda1.coordinateUtente
                    s.Spessore = pF.spessore
                    s.Nome = pF.nome
                Else
                    ' Cancelling without defaults leaves before Undo_Push, so no undo entry is
                    ' recorded.
                    Exit Sub
                End If
            Else
                s.ParametriCopertura = pF.CtrFalda1.GetDefault
            End If
        End If

        Undo_Push(True)

        ' per poter eseguire il taglio non planare della mesh abbiamo bisogno di disporre di Point3D, in quanto 
        ' il costruttore del taglio vuole un array di oggetti di questo tipo per tagliare la mesh
        Dim Punti3D As New List(Of devDept.Geometry.Point3D)

        ' inseriamo all'interno della struttura i punti tridimensionali
        ' e contemporaneamente ci creiamo una lista di punti3D
        ' corrispondenti agli stessi punti tridimensionali inseriti nella 
        ' struttura
        For ii = 0 To pListaCLIC3D.Count - 1
            Dim nuovoPunto As New Punto3D(pListaCLIC3D(ii).X, pListaCLIC3D(ii).Y, pListaCLIC3D(ii).Z)
            s.Grafica.Punti3D.Add(nuovoPunto)
            Punti3D.Add(New devDept.Geometry.Point3D(pListaCLIC3D(ii).X, pListaCLIC3D(ii).Y, pListaCLIC3D(ii).Z))
        Next

        ' Closes the 3D loop when the last point differs from the first by more than 0.01 on any
        ' axis. For example, first (0,0,3) and last (5,0,3) differ by 5 on X, so the first point
        ' is appended.
        If Abs(Punti3D(Punti3D.Count - 1).x - Punti3D(0).x) > 0.01 Or
           Abs(Punti3D(Punti3D.Count - 1).y - Punti3D(0).y) > 0.01 Or
           Abs(Punti3D(Punti3D.Count - 1).z - Punti3D(0).z) > 0.01 Then
            Punti3D.Add(Punti3D(0))
        End If

        ' verifichiamo se la geometria generata dall'utente rispetta i requisiti necessari a fare
        ' in modo che esso possa essere tagliato su piani inclinati
        ' la verifica si effettua tramite la creazione della mesh. Se tale creazione èi vuota esegue una eccezione
        Dim myMesh As devDept.Eyeshot.Entities.Mesh
        ' Gives myMesh a value before CreatePlanar, so IsValid can still be read below if
        ' CreatePlanar raises and its assignment is skipped.
        myMesh = devDept.Eyeshot.Entities.Mesh.CreateBox(40, 40, 30)

        ' Clearing here means the check below sees only an error raised by CreatePlanar, not one
        ' left over from earlier statements skipped under On Error Resume Next.
        Err.Clear()
        myMesh = devDept.Eyeshot.Entities.Mesh.CreatePlanar(Punti3D, devDept.Eyeshot.Entities.Mesh.natureType.Plain)

        ' se la geometria triangolata è vuota, il poligono tracciato non ha una geometria facilmente triangolabile e
        ' viene pertanto annullata la creazione dell'oggetto
        If Err.Number <> 0 OrElse Not myMesh.IsValid Then
            MsgBox(My.Resources.I_punti_che_hai_definito_non_a, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        s.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.Aggetto_inclinato
        s.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.ALLINEA_MEZZERIA
        s.idDb = pInputIDStruttura
        s.TabellaDB = pInputTabellaDB
        s.Proprietà.Schermo = pColoreStruttura
        s.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
        s.Grafica.Layer = "AggettiH"
        s.Grafica.Livello = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Nome
        pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Add(s)
        pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.GeneraCodice()
        s.Proprietà.EscludiSole = True
        StrutturaCorrente = s
        If Not Silenzia Then
            RaiseEvent Add_Ostacolo(s.GUID)
        End If

    End Sub

    ''' <summary>
    ''' Aggiunge pilastro/albero:
    ''' </summary>
    ''' <param name="Rettangolare">
    '''     Faccio il salto dello squalo facendolo passare come parametro e non 
    '''     tramite variabile globale. Se nel frattempo volessi modificare 
    '''     il progetto in modo che possano coesistere alberi rettangolari e 
    '''     circolari, diventerebbe molto importante tenere separate le 
    '''     variabili. Se lo stesso metodo può aggiungere sia un pilastro che 
    '''     un albero, non è una condizione che resterà costante.
    ''' </param>
    Sub Aggiungi_Involucro_Pilastro(ByVal x1 As Single, ByVal y1 As Single, Optional Rettangolare As Boolean = True)

        On Error Resume Next

        Dim p As Struttura
        Dim pGrafica As Primitiva

        p = New Struttura
        ' The primitive is always the rectangular pillar type; the round variant is carried only
        ' by the Rettangolare flag.
        p.Grafica = New Primitiva(Primitiva.ETIPO.pilastro_rettangolare)
        p.Nome = My.Resources.Nuovo_pilastro

        p.diametroAlbero = 0

        ' Default only; replaced by the dialog's height on OK.
        p.Altezza = 2.7

        p.Rettangolare = Rettangolare

        pGrafica = p.Grafica
        Interfaccia_LeggiImpostazioniGrafiche(pGrafica)
        p.Grafica = pGrafica
        Dim pPuntoAppoggio As PointF

        For ii As Integer = 0 To pListaCLIC.Count - 1
            pPuntoAppoggio = New PointF(pListaCLIC.Item(ii).X, pListaCLIC.Item(ii).Y)
            p.Grafica.Punti.Add(pPuntoAppoggio)
        Next

        Dim pF As New frmOstacolo(frmOstacolo.E_MODO_FRMOSTACOLO.PILASTRO, False)

        ' Settaggio dei valori su form: Bar/X:
        pF.txtBarX.Text = x1
        ' Settaggio dei valori su form: Bar/Y:
        pF.txtBarY.Text = y1

        ' Settaggio dei valori su form: Lunghezza:
        pF.txtL.Text = 5
        ' Settaggio dei valori su form: Profondità:
        pF.txtP.Text = 5
        ' Settaggio dei valori su form: Altezza:
        pF.txtH.Text = 10

        ' Valori di Default:
        pF.Struttura = p

        ' Chiama il metodo per resettare il form:
        pF.New_Load()

        pF.indexConsideraOstacolo = frmOstacolo.E_CONSIDERA_OSTACOLO.TUTTO_ANNO

        If pF.ShowDialog = Windows.Forms.DialogResult.OK Then
            Undo_Push(True)

            p.Altezza = pF.txtH.text
            p.Larghezza = pF.txtL.text
            p.Profondita = pF.txtP.Text
            p.Angolo = pF.txtAngolo.Text

            ' pF holds the same p, so this reasserts the caller's choice over anything the dialog
            ' set on it.
            p.Rettangolare = Rettangolare

            p.Grafica.Ruota(pF.txtAngolo.text)

            p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pilastro
            ' " E' il punto di justify";
            p.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.ALLINEA_MEZZERIA
            p.idDb = pInputIDStruttura
            p.TabellaDB = pInputTabellaDB
            p.Proprietà.Schermo = pColoreStruttura
            p.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
            p.Spessore = 1.0
            p.Grafica.Layer = "Pilastri"
            ' lo status non setta p.Grafica.livello, quindi lo faccio fuori
            p.Grafica.Livello = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Nome
            pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Add(p)
            pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.GeneraCodice()
            p.Proprietà.EscludiSole = True
            StrutturaCorrente = p
            If Not Silenzia Then
                RaiseEvent Add_Pilastro(p.GUID)
            End If
        End If

    End Sub
End Class

End Namespace
