' Holds the data-entry logic of a user control for photovoltaic project details: location, dates,
' rules, building type, plant type, people and an image. initForm relies on controls the designer
' has already created. It attaches a tooltip to each input, sets up three expandable panels, fills
' the activity combo from classification enum values and picks default selections. The public
' properties read and write those controls directly: municipality text, a storage flag derived
' from the plant-type index, coordinates parsed from text boxes, and the image name held by the
' image control. PrecaricaComuni is shared, so it can load municipality autocompletion into any
' combo-like control.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Solare
Partial Public Class ctrDatiProgettoFotovoltaico
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns True while either the latitude or the longitude text box has focus, so a caller can
    ''' tell when typed input is going into a coordinate field.
    ''' </summary>
    Public Function SostituisciPunto() As Boolean
        Return txtCoordinateGISLat.Focused Or txtCoordinateGISLon.Focused
    End Function

    Private Sub initForm()
        ' Any failing step is skipped and setup goes on with the next line. For example, if
        ' cmbNormativa held fewer than two items, SelectedIndex = 1 would fail silently and the
        ' rest of the form would still be set up.
        On Error Resume Next

        CtrImmagine1.NoBorder = True

        ' ST is reused for every tooltip. Each SetSuperTooltip call receives the instance that
        ' exists at that moment, and assigning a new object to ST afterwards does not change
        ' tooltips already set. The colour value 18 is the same for every tooltip, so they all
        ' look alike.
        Dim ST As New DevComponents.DotNetBar.SuperTooltipInfo(My.Resources.COMUNE, My.Resources.Puoi_digitare_anche_una_parte_, My.Resources.Per_selezionare_il_comune_digi, Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(cmbComune, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("DATA", "", "Data del progetto", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(dataProgetto, ST)
        ' Today's date is marked in the drop-down calendar so the user can find it quickly.
        dataProgetto.Calendar.ShowToday = True
        dataProgetto.Calendar.ShowTodayCircle = True


        ST = New DevComponents.DotNetBar.SuperTooltipInfo("NORMATIVA", "", "Normativa applicata", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(cmbNormativa, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("INTERVENTO", "", "Tipologia di intervento", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(cmbInterventoPerNorma, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("MANUTENZIONE STRAORDINARIA", "", "Demolizione e ricostruzione anche in manutenzione straordinaria", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(chkManutenzioneStraordinaria, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("EDIFICIO CENTRO STORICO", "", "Edificio situato in centro storico", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(chkEdficioCentroStorico, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("EDIFICIO PUBBLICO", "", "Edificio pubblico", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(chkEdficioPubblico, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("COMANDI", "", "Comandi per cercare l'indirizzo nelle mappe on-line", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(btnComandiMappa, ST)
        ST = New DevComponents.DotNetBar.SuperTooltipInfo("COORDINATE", "", "Cerca e visualizza le coordinate in Google Maps®", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(btnComandiMappa_Coordinate, ST)
        ST = New DevComponents.DotNetBar.SuperTooltipInfo("COMANDI", "", "Aggiorna la latitudine e la longitudine cercandole in archivio", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(btnComandiMappa_LeggiCoordinate, ST)
        ST = New DevComponents.DotNetBar.SuperTooltipInfo("INDIRIZZO", "", "Cerca e visualizza l'indirizzo in Google Maps®", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(btnComandiMappa_Indirizzo, ST)
        ST = New DevComponents.DotNetBar.SuperTooltipInfo("IMMAGINE", "", "Visualizza l'indirizzo in Google Maps® per l'acquisizione dell'immagine", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(btnComandiMappa_MapSImmagine, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("IMMAGINE", "", "Immagine descrittiva dell'impianto. Clicca per scegliere", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(CtrImmagine1, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("ANNO COSTRUZIONE", "", "Anno di costruzione dell'impianto", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(txtAnnoCostruzione, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("CIVICO", "", "Numero civico dell'impianto", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(txtCivico, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("CODICE", "", "Codice catastale dell'impianto", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(txtCodice, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("LATITUDINE", "", "Latitudine dell'impianto", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(txtCoordinateGISLat, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("LONGITUDINE", "", "Longitudine dell'impianto", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(txtCoordinateGISLon, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("DESCRIZIONE", "", "Descrizione dell'impianto", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(txtDescrizione, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("INDIRIZZO", "", "Indirizzo dell'impianto", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(txtIndirizzo, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("NUMERO DI UNITÀ IMMOBILIARI", "", "Numero di unità immobiliari dell'edificio", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(txtNumUnita, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("PROGETTO", "", "Nome del progetto o dell'impianto", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(txtProgetto, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("NUOVO EDIFICIO", "", "L'impianto è all'interno di un intervento di nuova costruzione o di demolizione e ricostruzione", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(btnNuovoEdificio, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("RIQUALIFICAZIONE", "", "L'impianto è all'interno di un intervento di riqualificazione", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(btnRiqualificazione, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("COMUNITA'", "", "L'impianto è di una Comunità Energetica Condominiale", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(btnComunita, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("ATTIVITÀ", "", "Tipo di attività prevalente", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(cmbTipoAttività, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("EDIFICIO", "", "Tipo di edificio", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(cmbTipoDiEdificio, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("CONDOMINIO", "", "Inserisci i dati di condominio, edifici e appartamenti", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(btnCondo, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("IMPIANTO", "", "Tipo di impianto", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(cmbTipoImipanto, ST)


        ST = New DevComponents.DotNetBar.SuperTooltipInfo("COMMITTENTE", "", "Dati del committente", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(CtrElementoAnagrafico1, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("PROGETTISTA", "", "Dati del progettista dell'impianto", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(CtrElementoAnagrafico2, ST)

        ST = New DevComponents.DotNetBar.SuperTooltipInfo("PROPRIETARIO", "", "Dati del proprietario dell'impianto", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        SuperTooltip1.SetSuperTooltip(CtrElementoAnagrafico3, ST)

        ' All three panels get the same flags, so they behave the same way when expanded or
        ' collapsed.
        Call RibbonControl.initExpandable(ExpandablePanelIntervento, True, False, True)
        Call RibbonControl.initExpandable(ExpandablePanelIndirizzo, True, False, True)
        Call RibbonControl.initExpandable(ExpandablePanelPersone, True, False, True)
        ' Index 0 is the default plant type. Because accumulo is True only for indexes 1 and 2, a
        ' new project starts without storage.
        cmbTipoImipanto.SelectedIndex = 0
        cmbTipoDiEdificio.SelectedIndex = 0

        ' Address suggestions come from clIndirizzi. They are added to the text box's custom
        ' source, so typing in the address field offers the stored addresses.
        Dim ListaIndirizzi = New clIndirizzi
        txtIndirizzo.AutoCompleteCustomSource.AddRange(ListaIndirizzi.ToArray)

        Dim ListaCategoria As New List(Of String)

        ListaCategoria.Clear()

        ' Each solar classification value is cast to clProgetto.E_CLASSIFICAZIONE by its numeric
        ' value, so the conversion to text shared with the project enum can be reused. The order
        ' of these Add calls sets the combo indexes: A is index 0, B is index 1, and ALLA_13 is
        ' last.
        ListaCategoria.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(CType(E_CLASSIFICAZIONE_SOLARE.A, clProgetto.E_CLASSIFICAZIONE)))
        ListaCategoria.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(CType(E_CLASSIFICAZIONE_SOLARE.B, clProgetto.E_CLASSIFICAZIONE)))
        ListaCategoria.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(CType(E_CLASSIFICAZIONE_SOLARE.C, clProgetto.E_CLASSIFICAZIONE)))
        ListaCategoria.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(CType(E_CLASSIFICAZIONE_SOLARE.D, clProgetto.E_CLASSIFICAZIONE)))
        ListaCategoria.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(CType(E_CLASSIFICAZIONE_SOLARE.E, clProgetto.E_CLASSIFICAZIONE)))
        ListaCategoria.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(CType(E_CLASSIFICAZIONE_SOLARE.F, clProgetto.E_CLASSIFICAZIONE)))
        ListaCategoria.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(CType(E_CLASSIFICAZIONE_SOLARE.M, clProgetto.E_CLASSIFICAZIONE)))
        ListaCategoria.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(CType(E_CLASSIFICAZIONE_SOLARE.R, clProgetto.E_CLASSIFICAZIONE)))
        ListaCategoria.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(CType(E_CLASSIFICAZIONE_SOLARE.T, clProgetto.E_CLASSIFICAZIONE)))
        ListaCategoria.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(CType(E_CLASSIFICAZIONE_SOLARE.S, clProgetto.E_CLASSIFICAZIONE)))
        ListaCategoria.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(CType(E_CLASSIFICAZIONE_SOLARE.U, clProgetto.E_CLASSIFICAZIONE)))
        ListaCategoria.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(CType(E_CLASSIFICAZIONE_SOLARE.V, clProgetto.E_CLASSIFICAZIONE)))
        ListaCategoria.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(CType(E_CLASSIFICAZIONE_SOLARE.X, clProgetto.E_CLASSIFICAZIONE)))
        ListaCategoria.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(CType(E_CLASSIFICAZIONE_SOLARE.ALLA_13, clProgetto.E_CLASSIFICAZIONE)))
        ' The strings are added in one call after the list is complete, so the combo's item order
        ' matches the list order exactly.
        cmbTipoAttività.Items.AddRange(ListaCategoria.ToArray)

        ' Defaults: the first activity category, the second rule in cmbNormativa and the first
        ' intervention type. Each index depends on the item order in the matching combo.
        cmbTipoAttività.SelectedIndex = 0
        cmbNormativa.SelectedIndex = 1
        cmbInterventoPerNorma.SelectedIndex = 0

        ' Both numeric inputs start at zero, so a new project has no residential units and no
        ' non-residential area until the user enters them.
        Me.txtNUIRes.Value = 0
        Me.txtMQNonRes.Value = 0

    End Sub

    Public Event CambiatoComune As CambiatoComuneEventHandler

    ''' <summary>
    ''' cmb is typed Object, so the AutoComplete property assignments are late-bound and resolved at
    ''' run time. If the object lacks those members, the error is skipped by On Error Resume Next.
    ''' The loading call comes first, and the mode and source are set after it. With Suggest and
    ''' CustomSource, the drop-down offers matching entries from the control's custom source.
    ''' </summary>
    Public Shared Sub PrecaricaComuni(ByVal cmb As Object)
        On Error Resume Next

        Call Archivi.Elementi.Comune.elencaComuniAutoComplete_SqlCE(cmb)
        cmb.AutoCompleteMode = AutoCompleteMode.Suggest
        cmb.AutoCompleteSource = AutoCompleteSource.CustomSource

    End Sub

    ''' <summary>
    ''' Returns the raw combo text, which can be a partial or typed entry rather than an item chosen
    ''' from the list.
    ''' </summary>
    Public ReadOnly Property Comune As String
        Get
            Return cmbComune.Text
        End Get
    End Property

    Public ReadOnly Property accumulo As Boolean
        Get

            ' Or evaluates both comparisons. The result is True only when the plant-type index is
            ' 1 or 2; index 0 or any other index gives False.
            Return cmbTipoImipanto.SelectedIndex = 1 Or cmbTipoImipanto.SelectedIndex = 2

        End Get
    End Property

    Public Property Latitudine As Double
        Get
            ' The text is converted to Double by VB's implicit String-to-Double conversion. If the
            ' text is empty or not numeric, the conversion raises an error. That error is skipped,
            ' Valore keeps its initial 0, and the property returns 0.0 instead of failing.
            On Error Resume Next
            Dim Valore As Double

            Valore = txtCoordinateGISLat.Text
            ' Assigning to the property name sets the value the getter returns when it ends.
            Latitudine = Valore

        End Get
        Set(ByVal value As Double)
            ' The number is written with ToString in the current culture. Reading it back through
            ' the getter therefore gives the same value as long as the culture does not change
            ' between the write and the read.
            txtCoordinateGISLat.Text = value.ToString
        End Set
    End Property
    Public Property Longitudine As Double
        Get
            ' Works the same way as Latitudine: text that cannot be converted, including empty
            ' text, makes the getter return 0.0.
            On Error Resume Next
            Dim Valore As Double

            Valore = txtCoordinateGISLon.Text
            Longitudine = Valore
        End Get
        Set(ByVal value As Double)
            txtCoordinateGISLon.Text = value.ToString
        End Set
    End Property


    ''' <summary>
    ''' Both read and write go to CtrImmagine1, so the image shown and the name stored there always
    ''' stay the same.
    ''' </summary>
    Public Property NomeImmagine As String
        Get
            Return CtrImmagine1.NomeImmagine
        End Get
        Set(ByVal value As String)
            CtrImmagine1.NomeImmagine = value
        End Set
    End Property

    Private Property AvviatoDa As frmSolareFotovoltaico.eAvvio
End Class
End Namespace
