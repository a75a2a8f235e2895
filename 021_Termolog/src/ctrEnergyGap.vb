' Compares, for each energy carrier, the yearly consumption and CO2 that the standard
' certification calculation gives with the real consumption from the bills, and shows the
' theoretical and real energy class. New_Load stores the key and calls Calcola. Calcola loads the
' saved results and rebuilds four parallel lists of carrier data, then builds the energy and CO2
' tables that New_Load binds to the grids. The energy table also sums EpglNrenReale, which
' ImmagineCertificato then reads to draw the real class, so Calcola must run before it. With On
' Error Resume Next, a failing step is skipped and leaves earlier or default values.
Option Explicit On

Imports TERMOLOG.Archivi

Public Class ctrEnergyGap
    ''' <summary>
    ''' Cleared by Registra and at the end of New_Load; nothing in this class sets it to True.
    ''' </summary>
    Public Modificato As Boolean
    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Passed to GetBolletta for the bills; when empty, CaricaRisultati uses the building's own
    ''' GUID instead.
    ''' </summary>
    Dim guid As String
    Dim pDataTableEnergia As DataTable
    Dim pDataTableCO2 As DataTable
    ''' <summary>
    ''' Parallel lists: position k in each of the four refers to the same carrier, so they must be
    ''' filled together and kept the same length.
    ''' </summary>
    Dim listaCombustibili As New List(Of TERMOLOG.Archivi.clCombustibile.E_CATEGORIA)
    Dim listaCombustibiliKem As New List(Of Single)
    Dim listaCombustibiliUM As New List(Of String)
    Dim listaCombustibiliPCI As New List(Of Single)
    ''' <summary>
    ''' Summed row by row in CreaTabellaEnergia, then divided by SNetta_H when that is positive, and
    ''' used to draw and compute the real class.
    ''' </summary>
    Dim EpglNrenReale As Single
    ''' <summary>
    ''' Filled from XML by CaricaRisultati; both tables and the certificate image read it.
    ''' </summary>
    Dim risCalcolo As clCertificazione_OUTPUT ' risultato del calcolo standard

    Public Sub New()
        ' in questa chiamata viene inizializzato il form.
        InitializeComponent()

        Call initForm()

    End Sub


    Private Sub initForm()
        PanelCO2.BackgroundImage = My.Resources.Resources.ico_emissioni
        PanelComb.BackgroundImage = My.Resources.Resources.ico_metano

    End Sub

    Public Sub Registra()

        Modificato = False

    End Sub

    Public Sub New_Load(ByVal _guid As String)
        '    ' carica i dati relativi all'entità
        '    ' identificata dalla chiave primaria (guid)
        '    ' nei dati del ctrl
        On Error Resume Next
        ' Must be set before Calcola, because CaricaRisultati and both tables read it.
        guid = _guid


        Call Calcola()


        pctClasseEnergetica.Image = Nothing
        Me.DataGridViewEnergia.DataSource = pDataTableEnergia
        Me.DataGridViewEnergia.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewEnergia.RowHeadersVisible = False

        '    ' formatta in "standard" Italia (0.00)
        For i As Integer = 1 To 4
            Me.DataGridViewEnergia.Columns.Item(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Me.DataGridViewEnergia.Columns.Item(i).DefaultCellStyle.Format = "#,##0.00"
        Next
        Me.DataGridViewEnergia.Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        Me.DataGridViewCO2.DataSource = pDataTableCO2
        Me.DataGridViewCO2.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewCO2.RowHeadersVisible = False
        ' formatta in "standard" Italia (0.00)
        For i As Integer = 1 To 4
            Me.DataGridViewCO2.Columns.Item(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Me.DataGridViewCO2.Columns.Item(i).DefaultCellStyle.Format = "#,##0.00"
        Next
        Me.DataGridViewCO2.Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Runs last, since it needs EpglNrenReale and risCalcolo from Calcola.
        Call ImmagineCertificato()

        Modificato = False

    End Sub

    Public Sub Calcola()
        On Error Resume Next

        ' si usa l'elenco dei combustibili definiti sull'edificio

        Call CaricaRisultati()
        ' Reset because CreaTabellaEnergia adds to it with += on every call.
        Me.EpglNrenReale = 0
        '        ' carica la lista di combustibili usati dall'edificio, dagli isolati e dalla rete
        Dim listaComb As New clCollezioneCombustibili()
        listaComb.CaricaCombustibiliUsati(ClGlobal.edificio, True, False, False)

        ' e vado a costruire la sezione RiepilogoConsumi in modo dinamico
        '        ' scrivo il combustibile

        listaCombustibili = New List(Of clCombustibile.E_CATEGORIA)
        listaCombustibiliKem = New List(Of Single)
        listaCombustibiliUM = New List(Of String)
        listaCombustibiliPCI = New List(Of Single)

        Dim hoCalorFNRE As Boolean
        For i As Integer = 0 To listaComb.Count - 1

            listaCombustibili.Add(listaComb(i).Categoria)

            ' District heating uses the project's kem when it is positive; every other carrier
            ' uses the fuel's own CO2 value.
            If listaComb(i).Categoria = clCombustibile.E_CATEGORIA.TELERISCALDAMENTO Then
                If prog.kem > 0 Then
                    listaCombustibiliKem.Add(prog.kem)
                Else
                    listaCombustibiliKem.Add(listaComb(i).CO2)
                End If
            Else
                listaCombustibiliKem.Add(listaComb(i).CO2)
            End If

            listaCombustibiliUM.Add(listaComb(i).UM_PotereCalorifico)

            ' An empty unit becomes "kWh/kWh", because CreaTabellaEnergia takes the part after the
            ' slash as the row unit.
            If listaCombustibiliUM(listaCombustibiliUM.Count - 1) = "" Then
                listaCombustibiliUM(listaCombustibiliUM.Count - 1) = "kWh/kWh"
            End If

            ' A heating value of zero or less becomes 1, which avoids dividing by zero in
            ' CreaTabellaEnergia and treats the bill amount as already expressed in kWh.
            If listaComb(i).PotereCalorificoInf > 0 Then
                listaCombustibiliPCI.Add(listaComb(i).PotereCalorificoInf)
            Else
                listaCombustibiliPCI.Add(1)
            End If

            If listaComb(i).Categoria = clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA Then
                hoCalorFNRE = True
            End If

        Next

        ' Electricity is added when no fuel of that category exists, with factor 0.46, heating
        ' value 1 and unit kWh/kWh, keeping all four lists aligned.
        If hoCalorFNRE = False Then
            listaCombustibili.Add(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA)
            listaCombustibiliKem.Add(0.46)
            listaCombustibiliPCI.Add(1)
            listaCombustibiliUM.Add("kWh/kWh")
        End If

        ' The energy table is built first; it also sets EpglNrenReale and the warning's
        ' visibility.
        pDataTableEnergia = CreaTabellaEnergia()

        pDataTableCO2 = CreaTabellaCO2()


    End Sub

    Private Function CreaTabellaCO2() As DataTable
        On Error Resume Next
        Dim DataTable As New DataTable
        Dim Column As DataColumn
        Dim Row As DataRow

        ' Create Column 1: vettore
        Column = New DataColumn()
        Column.DataType = System.Type.GetType("System.String")
        Column.ColumnName = "vettore"
        DataTable.Columns.Add(Column)

        ' Create Column 2: teorico
        Column = New DataColumn()
        Column.DataType = System.Type.GetType("System.Single")
        Column.ColumnName = "teorico"
        DataTable.Columns.Add(Column)


        ' Create Column 3: reale
        Column = New DataColumn()
        Column.DataType = System.Type.GetType("System.Single")
        Column.ColumnName = "reale"
        DataTable.Columns.Add(Column)

        ' Create Column 4: um
        Column = New DataColumn()
        Column.DataType = System.Type.GetType("System.String")
        Column.ColumnName = "um"
        DataTable.Columns.Add(Column)


        ' Create Column 5: variazione
        Column = New DataColumn()
        Column.DataType = System.Type.GetType("System.Single")
        Column.ColumnName = "variazione"
        DataTable.Columns.Add(Column)


        Dim k As Integer

        For Each vettore As clCombustibile.E_CATEGORIA In listaCombustibili

            ' IndexOf returns the first match, so a category listed twice takes the factors of its
            ' first entry each time.
            k = listaCombustibili.IndexOf(vettore)

            Row = DataTable.NewRow()

            ' vettore
            Row("vettore") = vettore.ToString.Replace("_", " ")

            ' teorico
            Row("teorico") = Me.risCalcolo.VettoreEnergetico_EnergiaAnnuaConsumata(vettore, False, Nothing) / 3.6 * Me.listaCombustibiliKem(k)
            ' A carrier with no theoretical consumption gets no row; the new row is dropped
            ' without being added.
            If Row("teorico") = 0 Then
                Continue For
            End If

            ' reale
            Row("reale") = ClGlobal.edificio.GetBolletta(vettore, guid).consumoMedioAnnuo * Me.listaCombustibiliPCI(k) * Me.listaCombustibiliKem(k)
            If Row("reale") = 0 Then
                Row("reale") = Row("teorico")
            End If

            ' variazione
            Dim variazione As Single = 0
            ' Percentage change, e.g. real 550 against theoretical 500 gives 10; a theoretical
            ' value that is not positive leaves 0.
            If Row("teorico") > 0 Then
                variazione = Row("reale") / Row("teorico") - 1.0
                variazione *= 100.0
            End If
            Row("variazione") = variazione

            Row("um") = "kg"

            DataTable.Rows.Add(Row)

        Next

        Return DataTable

    End Function

    Private Function CreaTabellaEnergia() As DataTable
        On Error Resume Next
        Dim DataTable As New DataTable
        Dim Column As DataColumn
        Dim Row As DataRow

        ' Create Column 1: vettore
        Column = New DataColumn()
        Column.DataType = System.Type.GetType("System.String")
        Column.ColumnName = "vettore"
        DataTable.Columns.Add(Column)

        ' Create Column 2: teorico
        Column = New DataColumn()
        Column.DataType = System.Type.GetType("System.Single")
        Column.ColumnName = "teorico"
        DataTable.Columns.Add(Column)


        ' Create Column 3: reale
        Column = New DataColumn()
        Column.DataType = System.Type.GetType("System.Single")
        Column.ColumnName = "reale"
        DataTable.Columns.Add(Column)

        ' Create Column 4: um
        Column = New DataColumn()
        Column.DataType = System.Type.GetType("System.String")
        Column.ColumnName = "um"
        DataTable.Columns.Add(Column)


        ' Create Column 5: variazione
        Column = New DataColumn()
        Column.DataType = System.Type.GetType("System.Single")
        Column.ColumnName = "variazione"
        DataTable.Columns.Add(Column)


        Dim k As Integer

        ' Stays True only if no added row has a real consumption, and then shows the warning label
        ' and panel.
        Dim consumoRealeNecessarioAdAgire As Boolean = True

        For Each vettore As clCombustibile.E_CATEGORIA In listaCombustibili

            k = listaCombustibili.IndexOf(vettore)

            Row = DataTable.NewRow()

            ' vettore
            Row("vettore") = vettore.ToString.Replace("_", " ")

            ' teorico
            Row("teorico") = Me.risCalcolo.VettoreEnergetico_EnergiaAnnuaConsumata(vettore, False, Nothing) / Me.listaCombustibiliPCI(k) / 3.6
            If Row("teorico") = 0 Then
                Continue For
            End If

            ' reale
            Row("reale") = ClGlobal.edificio.GetBolletta(vettore, guid).consumoMedioAnnuo
            If Row("reale") = 0 Then
                ' non c'è consumo reale
                ' mi devo fermare con la colonna
                Row("reale") = Row("teorico")
            Else
                consumoRealeNecessarioAdAgire = False
            End If
            ' Rows without bills add their theoretical value here, so the real index falls back to
            ' the calculated consumption.
            EpglNrenReale += Row("reale") * Me.listaCombustibiliPCI(k) * clCombustibile.FattoreConversione_per_Categoria(prog, vettore, False)

            ' variazione
            Dim variazione As Single = 0
            If Row("teorico") > 0 Then
                variazione = Row("reale") / Row("teorico") - 1
                variazione *= 100.0
            End If
            Row("variazione") = variazione

            ' With unit "kWh/m3" this yields "m3", which is then shown as "m³".
            Row("um") = Me.listaCombustibiliUM(k).Split("/"c)(1)
            If Row("um") = "m3" Then
                Row("um") = "m³"
            End If
            DataTable.Rows.Add(Row)

        Next

        lblwarn.Visible = consumoRealeNecessarioAdAgire
        Panel4.Visible = consumoRealeNecessarioAdAgire

        ' Turns the total into a value per unit of area; when SNetta_H is zero or less the total
        ' is kept.
        If Me.risCalcolo.SNetta_H > 0 Then
            EpglNrenReale /= risCalcolo.SNetta_H
        End If

        Return DataTable

    End Function

    Public Sub ImmagineCertificato()
        On Error Resume Next
        Dim nomeFile_Immagine As String
        ' A certification-only project uses the image with limits; when the chosen file is
        ' missing, the not-calculated image is used.
        nomeFile_Immagine = clDati.NomeImmagineCertificazione_RispettoAlDecreto_Legge90(folderTemp, risCalcolo.GUID_Certificazione)
        If prog.SoloCERTIFICAZIONE Then
            ' in caso di progetto di certificazione
            nomeFile_Immagine = clDati.NomeImmagineCertificazione_RispettoAlDecreto_Legge90_conLimiti(folderTemp, risCalcolo.GUID_Certificazione)
        End If
        If Not IO.File.Exists(nomeFile_Immagine) Then
            nomeFile_Immagine = clDati.NomeImmagineCertificazione_RispettoAlDecreto_NONCALCOLATO_Legge90()
        End If

        ' creo una copia dell'immagine sulla temp per poterla disegnare senza conservare lock
        Dim nomeFileDestinazione As String = IO.Path.Combine(folderTemp, "energygap.png")

        ' File.Copy without overwrite fails if the target exists, so an old copy is deleted first.
        If System.IO.File.Exists(nomeFileDestinazione) Then
            System.IO.File.Delete(nomeFileDestinazione)
        End If
        System.IO.File.Copy(nomeFile_Immagine, nomeFileDestinazione)


        Dim provaClasseEnergetica As New clCertificazione_Immagini_Legge90_NormativaNaevlarix(risCalcolo)


        ' The real class is drawn only for a finite, positive value, so no bills and zero area do
        ' not mark the image.
        If Not Single.IsInfinity(EpglNrenReale) AndAlso Not Single.IsNaN(EpglNrenReale) Then
            If EpglNrenReale > 0 Then
                provaClasseEnergetica.disegnaClasseReale(nomeFileDestinazione, EpglNrenReale, prog.SoloCERTIFICAZIONE)
            End If
        End If
        pctClasseEnergetica.Image = Strumenti.Immagini.CaricaImmagine(nomeFileDestinazione)

        lblClasseTeorica.Text = risCalcolo.Certificazione_Legge90.Classe.ToString
        ' Computed even when nothing was drawn on the image.
        lblClasseReale.Text = provaClasseEnergetica.CalcolaClasse(EpglNrenReale).ToString

    End Sub


    Private Sub CaricaRisultati()
        On Error Resume Next
        ' Never assigned, so the enum's default value is passed.
        Dim cosaCalcolo As ClGlobal.E_COSA_CALCOLO
        risCalcolo = New clCertificazione_OUTPUT("", folderTemp, IIf(guid = "", ClGlobal.edificio.GUID, guid), False, False, False, False, "", cosaCalcolo, False)

        ' Everything later reads the results loaded here; a failed load is skipped over.
        risCalcolo.CaricaDaXML()

    End Sub


End Class
