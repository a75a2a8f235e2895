Imports TERMOLOG.Archivi.Contabilizzazione
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.Contabilizzazione
''' <summary>
''' Page 2 of the import from a spreadsheet: the user picks which column of the sheet loaded on page 1 holds each datum
''' (the columns of the sheet that Condominio.Esporta writes, matched by their titles), then Crea builds the
''' condominium's buildings, units, rooms and radiators from the rows. The host hands over the grid and the
''' delete-units option of page 1 before New_Load.
''' </summary>
Public Class ctrImportaExcel_2

    Public Property gridCondominio As GridControl
    Public Property chkEliminaUI As DevComponents.DotNetBar.Controls.CheckBoxX
    Property Modificato As Boolean

    ' One combo per datum, in the column order of Condominio.Esporta: item 0 is "no column", item n is column n.
    Private Enum E_DATO
        edificio
        ui
        luc
        nome
        cognome
        millesimi
        piano
        interno
        scala
        locale
        radiatore
        ripartitore
        l
        h
        p
        n
        pot
        tip
        c
        kq
        tbin
        tbout
    End Enum
    Private ReadOnly combos As New List(Of DevComponents.DotNetBar.Controls.ComboBoxEx)

    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

    Private Function Titoli() As String()
        Return {Archivi.My.Resources.Resources.Edificio, Archivi.My.Resources.Resources.Unità_immobiliare,
                Archivi.My.Resources.Resources.Locale_uso_comune, Archivi.My.Resources.Resources.Nome,
                Archivi.My.Resources.Resources.Cognome, Archivi.My.Resources.Resources.Millesimi,
                Archivi.My.Resources.Resources.Piano, Archivi.My.Resources.Resources.Interno,
                Archivi.My.Resources.Resources.Scala, Archivi.My.Resources.Resources.Locale,
                Archivi.My.Resources.Resources.Radiatore, Archivi.My.Resources.Resources.Ripartitore,
                "L (m)", "H (m)", "P (m)", Archivi.My.Resources.Resources.N_elementi, Archivi.My.Resources.Resources.Potenza_W,
                Archivi.My.Resources.Resources.Tipologia_10200, "C (W/m3)", "Kq", "Tbin (mm)", "Tbout (mm)"}
    End Function

    Private Sub InitForm()
        Dim titolo() As String = Titoli()
        TableLayoutColonne.RowCount = titolo.Length
        For i As Integer = 0 To titolo.Length - 1
            Dim lbl As New Label With {.Text = titolo(i), .AutoSize = True, .Anchor = AnchorStyles.Left}
            Dim cmb As New DevComponents.DotNetBar.Controls.ComboBoxEx With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Fill}
            AddHandler cmb.SelectedIndexChanged, Sub() Modificato = True
            TableLayoutColonne.Controls.Add(lbl, 0, i)
            TableLayoutColonne.Controls.Add(cmb, 1, i)
            combos.Add(cmb)
        Next
    End Sub

    ''' <summary>
    ''' Lists the sheet's columns in every combo and preselects, for each datum, the column whose title (row 1) is the
    ''' datum's title; without a matching title the column in the datum's place in the exported format.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        If gridCondominio Is Nothing Then Exit Sub
        Dim titolo() As String = Titoli()
        Dim nCol As Integer = gridCondominio.ColCount
        For i As Integer = 0 To combos.Count - 1
            Dim cmb = combos(i)
            cmb.BeginUpdate()
            cmb.Items.Clear()
            cmb.Items.Add("(nessuna)")
            Dim scelta As Integer = If(i + 1 <= nCol, i + 1, 0)
            For c As Integer = 1 To nCol
                Dim testa As String = gridCondominio(1, c).Text.Trim
                cmb.Items.Add(String.Format("Colonna {0}: {1}", c, testa))
                If testa <> "" AndAlso String.Compare(testa, titolo(i), True) = 0 Then scelta = c
            Next
            cmb.SelectedIndex = scelta
            cmb.EndUpdate()
        Next
        Modificato = False
    End Sub

    Private Function Cella(riga As Integer, dato As E_DATO) As String
        Dim col As Integer = combos(dato).SelectedIndex
        If col <= 0 Then Return ""
        Return gridCondominio(riga, col).Text.Trim
    End Function

    Private Function Numero(riga As Integer, dato As E_DATO) As Double
        Dim v As Double
        Double.TryParse(Cella(riga, dato), v)
        Return v
    End Function

    ''' <summary>
    ''' Builds the condominium from the rows: rows with the same building, unit and room names join the same objects,
    ''' a unit in the common-use column is a common-use unit, and a row with a radiator code adds a radiator to its
    ''' room. The data end at the first row without a unit (the legend of the exported sheet follows a blank row).
    ''' With the delete option checked, the buildings already there are removed first.
    ''' </summary>
    Public Sub Crea()
        If gridCondominio Is Nothing Then Exit Sub
        If chkEliminaUI Is Nothing OrElse chkEliminaUI.Checked Then ilCondo.Edifici.Clear()

        Dim edificio As Edificio = Nothing
        Dim riga As Integer = If(chkPrimaRigaTitoli.Checked, 2, 1)
        Do While riga <= gridCondominio.RowCount
            Dim nomeUI As String = Cella(riga, E_DATO.ui)
            Dim comune As Boolean = (nomeUI = "")
            If comune Then nomeUI = Cella(riga, E_DATO.luc)
            If nomeUI = "" Then Exit Do

            Dim nomeEdificio As String = Cella(riga, E_DATO.edificio)
            If nomeEdificio <> "" OrElse edificio Is Nothing Then
                If nomeEdificio = "" Then nomeEdificio = "Edificio 1"
                edificio = ilCondo.Edifici.Cast(Of Edificio).FirstOrDefault(Function(x) x.Nome = nomeEdificio)
                If edificio Is Nothing Then
                    edificio = New Edificio With {.Nome = nomeEdificio}
                    edificio.Città = DirectCast(ilCondo.Città.Clone(), Archivi.Edificio.Città)
                    ilCondo.Edifici.Add(edificio)
                End If
            End If

            Dim appa As Appartamento = edificio.Appartamenti.Cast(Of Appartamento).FirstOrDefault(Function(x) x.Nome = nomeUI)
            If appa Is Nothing Then
                appa = New Appartamento
                appa.Nome = nomeUI
                If comune Then appa.Tipo = Appartamento.E_TIPO.PUBBLICO
                appa.Occupante.Nome = Cella(riga, E_DATO.nome)
                appa.Occupante.Cognome = Cella(riga, E_DATO.cognome)
                appa.Millesimi = Numero(riga, E_DATO.millesimi)
                appa.Piano = Cella(riga, E_DATO.piano)
                appa.Interno = Cella(riga, E_DATO.interno)
                appa.Scala = Cella(riga, E_DATO.scala)
                edificio.Appartamenti.Add(appa)
            End If

            Dim nomeLocale As String = Cella(riga, E_DATO.locale)
            Dim ambiente As Ambiente = appa.Ambienti.Cast(Of Ambiente).FirstOrDefault(Function(x) x.Nome = nomeLocale)
            If ambiente Is Nothing Then
                ambiente = New Ambiente With {.Nome = nomeLocale}
                appa.Ambienti.Add(ambiente)
            End If

            If Cella(riga, E_DATO.radiatore) <> "" Then
                ambiente.Radiatori.Add(CreaRadiatore(riga))
            End If
            riga += 1
        Loop
    End Sub

    ''' <summary>
    ''' A radiator of the row, in the units Condominio.Esporta writes. A number in the type column means the
    ''' dimensional method with that UNI 10200 type (of the condominium's standard, as the exported list of types);
    ''' otherwise the power of the row is the assigned power.
    ''' </summary>
    Private Function CreaRadiatore(riga As Integer) As Radiatore
        Dim rad As New Radiatore
        rad.Codice = Cella(riga, E_DATO.radiatore)
        rad.Ripartitore.Codice = Cella(riga, E_DATO.ripartitore)
        rad.Larghezza = Numero(riga, E_DATO.l)
        rad.Altezza = Numero(riga, E_DATO.h)
        rad.Profondità = Numero(riga, E_DATO.p)
        rad.NumeroElementi = CInt(Numero(riga, E_DATO.n))
        rad.PotenzaRadiatore = Numero(riga, E_DATO.pot)
        rad.C = Numero(riga, E_DATO.c)
        rad.Ripartitore.Kq = Numero(riga, E_DATO.kq)
        rad.valvola.LunghezzaTubo = Numero(riga, E_DATO.tbin)
        rad.Detentore.LunghezzaTubo = Numero(riga, E_DATO.tbout)
        Dim tipo As Integer
        If Integer.TryParse(Cella(riga, E_DATO.tip), tipo) Then
            rad.MetodoCalcolo = Radiatore.E_TIPO_CALCOLO.METODODIMENSIONALE
            If ilCondo.Normativa = Condominio.E_NORMATIVA.UNI_10200_2015 Then
                rad.TipologiaUNI10200 = tipo
            Else
                rad.TipologiaUNI10200_2018 = tipo
            End If
        Else
            rad.MetodoCalcolo = Radiatore.E_TIPO_CALCOLO.POTENZAASSEGNATA
        End If
        rad.Calcola(ilCondo.NuovaNorma)
        Return rad
    End Function

End Class
End Namespace
