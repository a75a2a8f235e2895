' Builds the thermal-bridge report. Stampa picks a Word template from the condensation calculation
' type and the bridge archetype, then loads it into a TX Text Control.
' SostituisciCampiRelazione_Tabelle then walks the template's application fields, writing text,
' growing tables and inserting PNG images, and CompilaCondensaSup fills the monthly condensation
' table. The result gets page numbers and is saved under the name from GetNomeDOC, and three of
' the result images are then deleted. StampaComplessiva uses Syncfusion DocIO to join a cover with
' the stored report of each selected FEM bridge, each renumbered as chapter 4, 5 and so on, and
' compilaIndice builds a matching index by mail merge. Every method except StampaComplessiva runs
' under On Error Resume Next, so a failing step is skipped and the rest of the output is still
' produced.
Imports System.Diagnostics
Imports System.IO
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Strumenti
Imports TXTextControl

Namespace PontiTermici

  ''' <summary>
  ''' Holds no fields. Stampa and SostituisciCampiRelazione_Tabelle are instance methods, while the
  ''' batch report, the cleanup and the helpers are Shared, so they can be called without a printer
  ''' instance.
  ''' </summary>
  Public Class PonteTermicoFEM_Stampa

    ''' <summary>
    ''' Gives the single-bridge report path inside the given folder. Stampa saves there, so any
    ''' caller that wants to pick up that file must pass the same folder, and the extension comes
    ''' from GestoreTxtControl.puntoESTENSIONE_DOC.
    ''' </summary>
    Public Shared Function GetNomeDOC(foldertemp As String) As String

      On Error Resume Next

      Dim nomefile As String = IO.Path.Combine(foldertemp, "Relazione_Ponte_termico" & GestoreTxtControl.puntoESTENSIONE_DOC)

      Return nomefile

    End Function

    ''' <summary>
    ''' Fills one bridge report and returns the saved file name. The order of steps matters: the
    ''' template is loaded, then the fields are replaced, then page numbers are added, then the file
    ''' is saved, and only after that are the images the fields used deleted.
    ''' </summary>
    Public Function Stampa(txText As TXTextControl.TextControl, folderTemp As String, ponte As PonteTermicoFEM) As String

      On Error Resume Next

      ' Starts empty so that a calculation type matched by no Case still yields a name, built only
      ' from the suffixes added below.
      Dim nomeTemplate As String = ""
      ' Three template families are used. Both air-change types share the plain FEM_ponte
      ' template, while the concentration-class and constant-humidity types each have their own.
      Select Case ponte.VerificaSuperficiale.TipoDiCalcolo
        Case PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Classi_di_concentrazione
          nomeTemplate = Path.Combine(Strumenti.Programma.Folder_Templates, "FEM_ponte_classiConcentrazione")
        Case PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Umidita_relativa_interna_costante
          nomeTemplate = Path.Combine(Strumenti.Programma.Folder_Templates, "FEM_ponte_URCostante")
        Case PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Ricambio_aria_costante_e_produzione_di_vapore_nota,
             PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Ricambio_aria_variabile_e_produzione_di_vapore_nota
          nomeTemplate = Path.Combine(Strumenti.Programma.Folder_Templates, "FEM_ponte")
      End Select

      ' Bridges toward an unheated space or a ground floor use the "_due" variant. For example,
      ' constant humidity on Pavimento_su_terreno resolves to FEM_ponte_URCostante_due.docx.
      If ponte.PonteSuLocaleNonRiscaldato OrElse ponte.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Pavimento_su_terreno Then
        nomeTemplate &= "_due"
      End If

      nomeTemplate &= ".docx"

      Dim Loadsets As New TXTextControl.LoadSettings
      ' With the MSWord field format, the template's Word fields are loaded as ApplicationFields,
      ' which is the collection SostituisciCampiRelazione_Tabelle scans and matches by first
      ' parameter.
      Loadsets.ApplicationFieldFormat = Global.TXTextControl.ApplicationFieldFormat.MSWord
      If nomeTemplate.ToLower.EndsWith(".docx") Then
        txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, Loadsets)
      Else
        txText.Load(nomeTemplate, TXTextControl.StreamType.InternalUnicodeFormat, Loadsets)
      End If

      ' Must run before page numbering and saving, because it grows tables and inserts images that
      ' change the pagination.
      SostituisciCampiRelazione_Tabelle(txText, folderTemp, ponte)

      Dim Nomefile As String = GetNomeDOC(folderTemp)

      Strumenti.GestoreTxtControl.aggiungiNumeroDiPagina(txText)

      Strumenti.GestoreTxtControl.SalvaFile(txText, Nomefile)

      ' Runs after SalvaFile because the MESH_PT, TEMPERATURA_PT and TEMPERATURAMUFFA_PT fields
      ' read these images. It cleans Globale.folderTemp, not the folderTemp argument, and
      ' png_ponte.png is not in its list, so that image stays.
      rimuoviImmagini(Globale.folderTemp)


      Return Nomefile

    End Function

    ''' <summary>
    ''' Deletes png_mesh.png, png_calcolo.png and png_muffa.png from the folder. Each file is
    ''' checked for existence first, so a partly cleaned folder is handled.
    ''' </summary>
    Public Shared Sub rimuoviImmagini(folder As String)

      On Error Resume Next

      ' An empty or missing folder ends the call at once. Because of the VB string comparison,
      ' Nothing also counts as empty here.
      If folder = "" OrElse Not Directory.Exists(folder) Then Exit Sub

      Dim lst As New List(Of String) From {"png_mesh", "png_calcolo", "png_muffa"}
      Dim nomefile As String
      For Each scr In lst
        nomefile = Path.Combine(folder, scr)
        nomefile &= ".png"
        If File.Exists(nomefile) Then
          File.Delete(nomefile)
        End If
      Next

    End Sub

    ''' <summary>
    ''' Replaces every application field whose first parameter it knows. It writes plain fields,
    ''' appends table rows at table fields, or places an image at the field start. Fields with other
    ''' names are left as the template has them.
    ''' </summary>
    Private Sub SostituisciCampiRelazione_Tabelle(txText As TXTextControl.TextControl, folderTemp As String, ponte As PonteTermicoFEM)

      On Error Resume Next

      ' These locals are shared by all the Case branches. numVoci and nrigaC are also passed ByRef
      ' to CompilaCondensaSup, which overwrites them, and fretemp2 carries the PERC result over to
      ' SINO.
      Dim numVoci, nrigaC As Integer
      Dim fretemp1, fretemp2 As Double
      Dim nomeCondizione As String

      ' Loads the studio record before the loop so that the PROGETTISTA and LUOGODATA fields read
      ' the current data.
      AnagraficaStudio.CaricaDati()

      For Each fld As TXTextControl.ApplicationField In txText.ApplicationFields

        ' The name is upper-cased before the match, so template fields are found whatever their
        ' case.
        Select Case fld.Parameters(0).ToUpper

          Case "DESCRIZIONEEDIFICIO"
            fld.Text = ponte.Note
          Case "PROGETTISTA"
            fld.Text = AnagraficaStudio.Studio.Titolo_Nome_e_Cognome
          Case "INDIRIZZOIMPIANTO"
            ' The civic number is appended with a comma only when it is present. For example, "Via
            ' Roma" and "12" give "Via Roma, 12", and "Via Roma" with no number stays "Via Roma".
            fld.Text = ponte.Città.Indirizzo & IIf(ponte.Città.Civico <> "", ", " & ponte.Città.Civico, "")
          Case "LUOGODATA"
            fld.Text = AnagraficaStudio.Studio.citta_studio
          Case "DATA"
            fld.Text = Now.ToShortDateString
          Case "COMUNE"
            fld.Text = ponte.Città.Nome
          Case "PROVINCIA"
            ' The VB comparison with "" also matches Nothing, so a missing province writes an
            ' empty string instead of Nothing.
            If ponte.Città.Provincia = "" Then
              fld.Text = ""
            Else
              fld.Text = ponte.Città.Provincia
            End If

          ' These template fields are deliberately blanked for this report, so they print nothing.
          Case "ANNOCOSTR"
            fld.Text = ""

          Case "NUNITAIMM2"
            fld.Text = ""

          Case "NPIANI"
            fld.Text = ""

          Case "CLASSEDIFICIO"
            fld.Text = ""

          Case "MODELLO_PT"
            ' The field text is cleared first, so only the inserted image remains at that
            ' position.
            fld.Text = ""

            Dim fileOrigine As String = Path.Combine(Globale.folderTemp, "png_ponte.png")
            ' The image is copied to temp.png in the system temp folder, and the extension is
            ' taken from the source. The copy is deleted right after insertion, so the same name
            ' can be reused by the next image field.
            Dim fileTemp As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & Path.GetExtension(fileOrigine))

            FileCopy(fileOrigine, fileTemp)
            ' When the source image is missing the copy fails silently, this test skips the
            ' insertion, and the field is left empty.
            If File.Exists(fileTemp) Then
              ' The image goes where the selection starts, so the selection is moved onto the
              ' field before InserisciImmagine is called.
              txText.Selection.Start = fld.Start
              Strumenti.GestoreTxtControl.InserisciImmagine(txText, fileTemp, True, 40, 40)

            End If
            If File.Exists(fileTemp) Then File.Delete(fileTemp)

          Case "MATERIALE"
            ' Tables.GetItem with no arguments returns the table at the current input position, so
            ' the cursor has to be placed on the field first to reach the table that holds it.
            txText.InputPosition = New InputPosition(fld.Start)
            ' This is the last polygon index. With no polygons it is -1, no row is added, and the
            ' loop below does not run.
            numVoci = ponte.Poligoni.Count - 1
            Dim tabb As Table = txText.Tables.GetItem

            ' Data starts at row 2, under the header. The template has one data row, so with two
            ' or more polygons numVoci rows are appended.
            If numVoci > 0 Then tabb.Rows.Add(TableAddPosition.After, numVoci)

            nrigaC = 2
            For ii As Integer = 0 To numVoci
              ' The columns are code, material name and conductivity with three decimals, one row
              ' per polygon in list order.
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, nrigaC, 1, ponte.Poligoni(ii).Codice)
              ' Alignment is set through the current selection right after each write, so it
              ' applies to what that write left selected.
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center

              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, nrigaC, 2, ponte.Poligoni(ii).Materiale.Nome)
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Left

              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, nrigaC, 3, ponte.Poligoni(ii).Materiale.Lambda.ToString("N3"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right

              nrigaC += 1
            Next

          Case "CONFINE"
            ' Same row-growing scheme as the materials table, but sized on the boundary
            ' conditions.
            txText.InputPosition = New InputPosition(fld.Start)

            numVoci = ponte.CondizioniAlContorno.Count - 1
            Dim tabb As Table = txText.Tables.GetItem

            If numVoci > 0 Then tabb.Rows.Add(TableAddPosition.After, numVoci)

            nrigaC = 2
            For ii As Integer = 0 To numVoci
              ' Column 1 holds a progressive number starting at 1, not an identifier of the
              ' condition.
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, nrigaC, 1, (ii + 1).ToString)
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center

              nomeCondizione = ponte.CondizioniAlContorno(ii).NomeCondizione.Trim
              ' A blank or whitespace-only name falls back to the ToString text of Posizione.
              If nomeCondizione = "" Then nomeCondizione = ponte.CondizioniAlContorno(ii).Posizione.ToString
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, nrigaC, 2, nomeCondizione)
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Left

              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, nrigaC, 3, ponte.CondizioniAlContorno(ii).Temperatura.ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right

              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, nrigaC, 4, ponte.CondizioniAlContorno(ii).RSuperficiale.ToString("N2"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right

              nrigaC += 1
            Next

          Case "MESH"
            ' N0 prints the triangle count with group separators and no decimals.
            fld.Text = ponte.NumTriangoli.ToString("N0")

          Case "MESH_PT"
            ' Mesh picture, handled in the same copy, insert and delete way as the bridge model
            ' image.
            fld.Text = ""

            Dim fileOrigine As String = Path.Combine(Globale.folderTemp, "png_mesh.png")
            Dim fileTemp As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & Path.GetExtension(fileOrigine))

            FileCopy(fileOrigine, fileTemp)
            If File.Exists(fileTemp) Then
              txText.Selection.Start = fld.Start
              Strumenti.GestoreTxtControl.InserisciImmagine(txText, fileTemp, True, 40, 40)

            End If
            If File.Exists(fileTemp) Then File.Delete(fileTemp)

          Case "TEMPERATURA_PT"
            ' Picture of the calculated temperature field, taken from png_calcolo.png.
            fld.Text = ""

            Dim fileOrigine As String = Path.Combine(Globale.folderTemp, "png_calcolo.png")
            Dim fileTemp As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & Path.GetExtension(fileOrigine))

            FileCopy(fileOrigine, fileTemp)
            If File.Exists(fileTemp) Then
              txText.Selection.Start = fld.Start
              Strumenti.GestoreTxtControl.InserisciImmagine(txText, fileTemp, True, 40, 40)

            End If
            If File.Exists(fileTemp) Then File.Delete(fileTemp)


          Case "TEMPERATURAMUFFA_PT"
            ' Picture taken from png_muffa.png, inserted the same way.
            fld.Text = ""

            Dim fileOrigine As String = Path.Combine(Globale.folderTemp, "png_muffa.png")
            Dim fileTemp As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & Path.GetExtension(fileOrigine))

            FileCopy(fileOrigine, fileTemp)
            If File.Exists(fileTemp) Then
              txText.Selection.Start = fld.Start
              Strumenti.GestoreTxtControl.InserisciImmagine(txText, fileTemp, True, 40, 40)

            End If
            If File.Exists(fileTemp) Then File.Delete(fileTemp)


          Case "FLUSSO"
            ' The sign of FlussoE is dropped, so the report always prints a magnitude with two
            ' decimals.
            fld.Text = (Math.Abs(ponte.CalcoloPSI.FlussoE)).ToString("N2")

          Case "PSI_I"
            ' Both linear transmittances are printed with four decimals, the finest rounding used
            ' among these plain fields.
            fld.Text = ponte.CalcoloPSI.PsiI.ToString("N4")
          Case "PSI_E"
            fld.Text = ponte.CalcoloPSI.PsiE.ToString("N4")
          Case "L2D"
            fld.Text = ponte.CalcoloPSI.L2D.ToString("N2")
          Case "L_EQUIVALENTE"
            fld.Text = ponte.LunghezzaEquivalente.ToString("N2")
          Case "T_MINIMA"
            ' One decimal, matching the temperature columns of the boundary table.
            fld.Text = ponte.VerificaSuperficiale.Tsi.ToString("N1")
          Case "PERC"

            ' This reads Globale.ilPonte rather than the ponte argument. It is the absolute heat
            ' flow per degree of inside-outside difference. For example, FlussoE = -20 with Te =
            ' -5 and Ti = 20 gives |-20 / -25| = 0.8.
            Dim flux As Double = Math.Abs(Globale.ilPonte.CalcoloPSI.FlussoE / (Globale.ilPonte.TemperaturaEsterna - Globale.ilPonte.TemperaturaInterna))

            fretemp2 = 0
            ' Keeps the largest ratio over all measurement segments, starting from 0. With flux
            ' 0.8 and U values 0.4 and 1.6, the ratios are 2.0 and 0.5, so "2.0" is printed. With
            ' no segments it prints 0.0.
            For ii As Integer = 0 To Globale.ilPonte.SegmentiDiMisura.Count - 1
              fretemp1 = flux / Globale.ilPonte.SegmentiDiMisura(ii).U
              fretemp2 = Math.Max(fretemp2, fretemp1)
            Next
            fretemp1 *= 100

            fld.Text = fretemp2.ToString("N1")

          Case "SINO"

            ' This depends on fretemp2 having been set by the PERC field earlier in the field
            ' order. If SINO comes first or PERC is absent, fretemp2 is still 0 and "Si" is
            ' written. The limit 15 is inclusive.
            If fretemp2 <= 15 Then
              fld.Text = "Si"
            Else
              fld.Text = "No"
            End If

          Case "TIPOTERMIGR"
            ' The label comes from resources, and a calculation type matched by no Case leaves the
            ' field text unchanged.
            Select Case Globale.ilPonte.VerificaSuperficiale.TipoDiCalcolo
              Case PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Classi_di_concentrazione
                fld.Text = My.Resources.Classi_di_concentrazione

              Case PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Ricambio_aria_costante_e_produzione_di_vapore_nota
                fld.Text = My.Resources.Ricambio_d_aria_costante_e_pro

              Case PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Ricambio_aria_variabile_e_produzione_di_vapore_nota
                fld.Text = My.Resources.Ricambio_d_aria_variabile_e_pr

              Case PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Umidita_relativa_interna_costante
                fld.Text = My.Resources.Umidità_relativa_interna_costa


            End Select

          Case "CLASSTERMIGR"
            ' This maps the humidity class to its resource description in the same way. Unmatched
            ' values keep the template text.
            Select Case Globale.ilPonte.VerificaSuperficiale.ClasseUmidità
              Case PonteTermicoFEM_CondensaSuperficiale.E_CLASSE_UMIDITA.Alloggi_con_alto_indice_di_affollamento
                fld.Text = My.Resources.Palestre_cucina_mense

              Case PonteTermicoFEM_CondensaSuperficiale.E_CLASSE_UMIDITA.Alloggi_con_basso_indice_di_affollamento
                fld.Text = My.Resources.Edifici_con_indice_di_affollam

              Case PonteTermicoFEM_CondensaSuperficiale.E_CLASSE_UMIDITA.Edifici_speciali_piscine_lavanderie
                fld.Text = My.Resources.Edifici_particolari_per_esempi

              Case PonteTermicoFEM_CondensaSuperficiale.E_CLASSE_UMIDITA.Magazzini
                fld.Text = My.Resources.Edifici_non_occupati_magazzini

              Case PonteTermicoFEM_CondensaSuperficiale.E_CLASSE_UMIDITA.Uffici_negozi
                fld.Text = My.Resources.Uffici_alloggi_con_indice_norm


            End Select


          Case "VOLCOND"
            ' These read the global bridge's surface check, printed with two decimals.
            fld.Text = Globale.ilPonte.VerificaSuperficiale.V.ToString("N2")

          Case "PRODVAPCOND"
            fld.Text = Globale.ilPonte.VerificaSuperficiale.G.ToString("N2")

          Case "CONDENSASUP"

            ' The cursor is placed on the field so that CompilaCondensaSup, through
            ' Tables.GetItem, gets the table that contains it.
            txText.InputPosition = New InputPosition(fld.Start)
            CompilaCondensaSup(txText, ponte, ponte.VerificaSuperficiale.Valori, numVoci, nrigaC, False)

          Case "CONDENSASUP_ZNR"

            txText.InputPosition = New InputPosition(fld.Start)
            ' Same table filled from ValoriZNR, with znr = True so the outside values come from
            ' Tznr and FieTerra.
            CompilaCondensaSup(txText, ponte, ponte.VerificaSuperficiale.ValoriZNR, numVoci, nrigaC, True)

          Case "FRSICONDCRIT"
            ' Both factors are printed with three decimals and compared below in ESITOVERCONDSTR.
            fld.Text = Globale.ilPonte.VerificaSuperficiale.frsi.ToString("N3")
          Case "FRSICONDAMM"
            fld.Text = Globale.ilPonte.VerificaSuperficiale.frsiMax.ToString("N3")
          Case "MESECRITICO"
            fld.Text = Globale.ilPonte.VerificaSuperficiale.meseCritico

          Case "ESITOVERCONDSTR"

            ' The comparison is strict, so equal values give the "possibile presenza di muffa"
            ' text.
            If Globale.ilPonte.VerificaSuperficiale.frsi > Globale.ilPonte.VerificaSuperficiale.frsiMax Then
              fld.Text = "frsi>frsi,max: assenza di muffa"
            Else
              fld.Text = "frsi<frsi,max: possibile presenza di muffa"
            End If


          Case "FOTOEDIFICIO"
            fld.Text = ""

            ' The user's building photo. Its own extension is kept on the temporary copy, so
            ' "foto.jpg" becomes temp.jpg.
            Dim fileOrigine As String = ponte.Immagine
            Dim fileTemp As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & Path.GetExtension(fileOrigine))

            FileCopy(fileOrigine, fileTemp)
            If File.Exists(fileTemp) Then
              txText.Selection.Start = fld.Start
              Strumenti.GestoreTxtControl.InserisciImmagine(txText, fileTemp, True, 40, 40)

            End If
            If File.Exists(fileTemp) Then File.Delete(fileTemp)
        End Select

      Next

    End Sub

    ''' <summary>
    ''' Fills the monthly table at the input position. The first pass counts the valid months so
    ''' that enough rows are added, the second writes a header and one row per valid month. The
    ''' column set depends on TipoDiCalcolo. valori is late-bound and indexed as (month 0..6,
    ''' column). Nrighe and riga come back holding the row count and the next free row.
    ''' </summary>
    Private Shared Sub CompilaCondensaSup(ByRef txText As TXTextControl.TextControl, ponte As PonteTermicoFEM, valori As Object, ByRef Nrighe As Integer, ByRef riga As Integer, znr As Boolean)
      On Error Resume Next

      'calcolo il numero di righe necessario
      Nrighe = 0
      ' Tables.GetItem returns the table at the input position the caller set on the field.
      Dim tabb As Table = txText.Tables.GetItem
      Dim flusso As Double
      ' Counts the seven months whose check value, from column 8, 6 or 9 according to the
      ' calculation type, is a finite number above zero. This is the same test the writing loops
      ' use, so the added rows match the written ones.
      For ii As Integer = 0 To 6
        Select Case ponte.VerificaSuperficiale.TipoDiCalcolo
          Case PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Classi_di_concentrazione
            flusso = valori(ii, 8)
          Case PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Umidita_relativa_interna_costante
            flusso = valori(ii, 6)
          Case PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Ricambio_aria_costante_e_produzione_di_vapore_nota,
               PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Ricambio_aria_variabile_e_produzione_di_vapore_nota
            flusso = valori(ii, 9)
        End Select

        ' NaN and infinite values are not counted, so those months get no row.
        If Double.IsNaN(flusso) Then
          'uno dei due mesi non è valido
        ElseIf Double.IsInfinity(flusso) Then
          'uno dei due mesi non è valido
        Else
          If flusso > 0 Then
            Nrighe += 1

          End If
        End If
      Next
      ' Rows are only added after the existing last row. With three valid months, two rows are
      ' added, and with none or one, nothing is added.
      If Nrighe > 1 Then tabb.Rows.Add(TableAddPosition.After, Nrighe - 1)

      ' Row 1 receives the header, and data starts at row 2.
      riga = 1
      ' Index 0 is left empty, so nomimesi(ii + 1) gives the name for loop step ii, from ottobre
      ' at ii = 0 to aprile at ii = 6.
      Dim nomimesi(7) As String
      nomimesi(1) = "ottobre"
      nomimesi(2) = "novembre"
      nomimesi(3) = "dicembre"
      nomimesi(4) = "gennaio"
      nomimesi(5) = "febbraio"
      nomimesi(6) = "marzo"
      nomimesi(7) = "aprile"

      ' Index into DatiClimatici for the month in step ii. It starts at 9 and wraps after 11, so
      ' the steps use 9, 10, 11, 0, 1, 2, 3. This pairs ottobre with index 9 and gennaio with 0.
      Dim nummese As Integer = 9

      Dim Te, Fie As Double

      ' The header row and the data columns differ per calculation type: 10 columns for
      ' concentration classes, 8 for constant humidity and 11 for both air-change types.
      Select Case ponte.VerificaSuperficiale.TipoDiCalcolo
        Case PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Classi_di_concentrazione
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 1, "Mese")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 2, "Te [°C]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 3, "φe [%]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 4, "Pe [Pa]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 5, "Δp [Pa]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 6, "Pi [Pa]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 7, "Psi [Pa]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 8, "Tsi [°C]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 9, "Ti [°C]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 10, "fRsi")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          riga += 1

          For ii As Integer = 0 To 6
            flusso = valori(ii, 8)

            ' NaN and infinite values are zeroed, so the flusso > 0 test below skips them, just as
            ' the counting pass did.
            If Double.IsNaN(flusso) Then flusso = 0
            If Double.IsInfinity(flusso) Then flusso = 0

            ' Wrap from dicembre, index 11, to gennaio, index 0.
            If nummese = 12 Then nummese = 0

            If flusso > 0 Then

              ' Outside temperature and humidity come from Tznr and FieTerra for the ZNR table and
              ' from Te and Fie otherwise.
              If znr Then
                Te = ponte.VerificaSuperficiale.DatiClimatici(nummese).Tznr
              Else
                Te = ponte.VerificaSuperficiale.DatiClimatici(nummese).Te
              End If
              If znr Then
                Fie = ponte.VerificaSuperficiale.DatiClimatici(nummese).FieTerra
              Else
                Fie = ponte.VerificaSuperficiale.DatiClimatici(nummese).Fie
              End If

              ' Skipped months do not advance riga, so the rows stay contiguous, while the month
              ' name still follows ii.
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 1, nomimesi(ii + 1))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 2, Te.ToString("N2"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 3, Fie.ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              ' Columns 4 to 8 take valori columns 2 to 6 in order.
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 4, CDbl(valori(ii, 2)).ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 5, CDbl(valori(ii, 3)).ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 6, CDbl(valori(ii, 4)).ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 7, CDbl(valori(ii, 5)).ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 8, CDbl(valori(ii, 6)).ToString("N2"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right

              ' The Ti column is read from the climate data of that month, not from valori.
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 9, ponte.VerificaSuperficiale.DatiClimatici(nummese).Ti.ToString("N2"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              ' The last column repeats the check value, valori column 8, with four decimals.
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 10, CDbl(valori(ii, 8)).ToString("N4"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              riga += 1
            End If

            ' Advanced on every step, including skipped months, so nummese stays aligned with ii.
            nummese += 1
          Next

        Case PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Umidita_relativa_interna_costante
          ' Constant-humidity layout: Te, Ti and φ come from the climate data, then Pi, Psi, Tsi
          ' and fRsi come from valori columns 3 to 6. Column 6 is also the validity test here.
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 1, "Mese")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 2, "Te [°C]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 3, "Ti [°C]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 4, "φ [%]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 5, "Pi [Pa]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 6, "Psi [Pa]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 7, "Tsi [°C]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 8, "fRsi")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          riga += 1

          For ii As Integer = 0 To 6
            flusso = valori(ii, 6)

            If Double.IsNaN(flusso) Then flusso = 0
            If Double.IsInfinity(flusso) Then flusso = 0

            If nummese = 12 Then nummese = 0

            If flusso > 0 Then

              If znr Then
                Te = ponte.VerificaSuperficiale.DatiClimatici(nummese).Tznr
              Else
                Te = ponte.VerificaSuperficiale.DatiClimatici(nummese).Te
              End If
              If znr Then
                Fie = ponte.VerificaSuperficiale.DatiClimatici(nummese).FieTerra
              Else
                Fie = ponte.VerificaSuperficiale.DatiClimatici(nummese).Fie
              End If

              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 1, nomimesi(ii + 1))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 2, Te.ToString("N2"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 3, ponte.VerificaSuperficiale.DatiClimatici(nummese).Ti.ToString("N2"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              ' Fii is printed without decimals, unlike the other humidity values.
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 4, ponte.VerificaSuperficiale.DatiClimatici(nummese).Fii.ToString("N0"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 5, CDbl(valori(ii, 3)).ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 6, CDbl(valori(ii, 4)).ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 7, CDbl(valori(ii, 5)).ToString("N2"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 8, CDbl(valori(ii, 6)).ToString("N4"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              riga += 1
            End If

            nummese += 1
          Next

        Case PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Ricambio_aria_costante_e_produzione_di_vapore_nota
          ' Constant air-change layout with 11 columns. Pe comes from valori column 2 and n from
          ' the climate data, then valori columns 4 to 7. Ti follows, and fRsi comes from column
          ' 9, the same column used for the validity test. valori column 3 is not printed.
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 1, "Mese")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 2, "Te [°C]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 3, "φe [%]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 4, "Pe [Pa]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 5, "n [1/h]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 6, "Δp [Pa]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center

          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 7, "Pi [Pa]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 8, "Psi [Pa]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 9, "Tsi [°C]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 10, "Ti [°C]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 11, "fRsi")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          riga += 1

          For ii As Integer = 0 To 6
            flusso = valori(ii, 9)

            If Double.IsNaN(flusso) Then flusso = 0
            If Double.IsInfinity(flusso) Then flusso = 0

            If nummese = 12 Then nummese = 0

            If flusso > 0 Then

              If znr Then
                Te = ponte.VerificaSuperficiale.DatiClimatici(nummese).Tznr
              Else
                Te = ponte.VerificaSuperficiale.DatiClimatici(nummese).Te
              End If
              If znr Then
                Fie = ponte.VerificaSuperficiale.DatiClimatici(nummese).FieTerra
              Else
                Fie = ponte.VerificaSuperficiale.DatiClimatici(nummese).Fie
              End If

              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 1, nomimesi(ii + 1))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 2, Te.ToString("N2"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 3, Fie.ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 4, CDbl(valori(ii, 2)).ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              ' n is read from the climate data of that month.
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 5, ponte.VerificaSuperficiale.DatiClimatici(nummese).n.ToString("N2"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 6, CDbl(valori(ii, 4)).ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 7, CDbl(valori(ii, 5)).ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 8, CDbl(valori(ii, 6)).ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 9, CDbl(valori(ii, 7)).ToString("N2"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right

              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 10, ponte.VerificaSuperficiale.DatiClimatici(nummese).Ti.ToString("N2"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 11, CDbl(valori(ii, 9)).ToString("N4"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              riga += 1
            End If

            nummese += 1
          Next


        Case PonteTermicoFEM_CondensaSuperficiale.E_TIPO_CALCOLO.Ricambio_aria_variabile_e_produzione_di_vapore_nota
          ' The variable air-change table has the same 11 columns and the same valori mapping as
          ' the constant case.
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 1, "Mese")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 2, "Te [°C]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 3, "φe [%]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 4, "Pe [Pa]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 5, "n [1/h]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 6, "Δp [Pa]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center

          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 7, "Pi [Pa]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 8, "Psi [Pa]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 9, "Tsi [°C]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 10, "Ti [°C]")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 11, "fRsi")
          txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
          riga += 1

          For ii As Integer = 0 To 6
            flusso = valori(ii, 9)
            If Double.IsNaN(flusso) Then flusso = 0
            If Double.IsInfinity(flusso) Then flusso = 0
            If nummese = 12 Then nummese = 0
            If flusso > 0 Then

              If znr Then
                Te = ponte.VerificaSuperficiale.DatiClimatici(nummese).Tznr
              Else
                Te = ponte.VerificaSuperficiale.DatiClimatici(nummese).Te
              End If
              If znr Then
                Fie = ponte.VerificaSuperficiale.DatiClimatici(nummese).FieTerra
              Else
                Fie = ponte.VerificaSuperficiale.DatiClimatici(nummese).Fie
              End If

              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 1, nomimesi(ii + 1))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Center
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 2, Te.ToString("N2"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 3, Fie.ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 4, CDbl(valori(ii, 2)).ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 5, ponte.VerificaSuperficiale.DatiClimatici(nummese).n.ToString("N2"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 6, CDbl(valori(ii, 4)).ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 7, CDbl(valori(ii, 5)).ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 8, CDbl(valori(ii, 6)).ToString("N1"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 9, CDbl(valori(ii, 7)).ToString("N2"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right

              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 10, ponte.VerificaSuperficiale.DatiClimatici(nummese).Ti.ToString("N2"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabb, riga, 11, CDbl(valori(ii, 9)).ToString("N4"))
              txText.Selection.ParagraphFormat.Alignment = Global.TXTextControl.HorizontalAlignment.Right
              riga += 1
            End If

            nummese += 1
          Next


      End Select

    End Sub

    ''' <summary>
    ''' Joins the cover with the stored report of every selected FEM bridge and saves the result to
    ''' documentoFinale. listaIDPonti set to Nothing means all structures. pons, when given, spares
    ''' a database load per bridge. progress is late-bound and must expose Text, Maximum, Value,
    ''' Show, BringToFront and Hide. Errors inside the loop end the whole run and are only written
    ''' to Debug.
    ''' </summary>
    Public Shared Sub StampaComplessiva(ByRef documentoFinale As String, soloIntervento As Boolean, listaIDPonti As List(Of Integer), ByRef progress As Object, pons As Elementi.clCollezionePontiTermici)

      ' This is the fixed temporary name that each bridge's report is extracted or converted to.
      ' The later File.Exists(copertina) test is checking for that file.
      Dim copertina As String = Path.Combine(Path.GetTempPath, "Relazione_Ponte_termico.docx")
      Dim doc, nomefileFEM As String
      Dim wd As WordDocument

      ' Chapter number for the next bridge, starting at 4. Each bridge gets its own chapter, and
      ' compilaIndice rebuilds the same numbers as ii + 3.
      Dim nrighe As Integer = 4
      Dim erroreFEM, decompresso As Boolean
      Dim listaNomiPonti As New List(Of String)

      ' Maximum is the number of structures, not of bridges, because Value follows the structure
      ' loop index.
      If Not IsNothing(progress) Then
        progress.Text = "Compilazione in corso..."
        progress.Maximum = ClGlobal.prog.IstanzaProprieta.gb_numStrutture
        progress.Show()
        progress.BringToFront()
      End If

      ' The cover template opens the combined document, and every bridge report is appended after
      ' it.
      GestoreSyncfusion.AccodaFile(wd, Path.Combine(Programma.Folder_Templates, "CopertinaFEM_ponte.docx"), True)

      Try
        ' Structures are read 1-based, from 1 to gb_numStrutture.
        For ii As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture

          If Not IsNothing(progress) Then progress.Value = ii

          ' A structure whose id is not in the filter list is skipped before any database work.
          If Not IsNothing(listaIDPonti) Then
            If Not listaIDPonti.Contains(ClGlobal.prog.IstanzaProprieta.gb_Strutture(ii).id) Then
              Continue For
            End If
          End If

          ' Only PONTE structures are considered. Any other type falls through without output.
          If ClGlobal.prog.IstanzaProprieta.gb_Strutture(ii).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then

            decompresso = False

            Dim pt As Elementi.PonteTermico
            ' With a preloaded collection, the bridge is matched by Id and no database load is
            ' needed.
            If Not IsNothing(pons) Then
              'estraggo il pt dalla lista già caricata per decidere se si stamperà o meno il pt
              For jj As Integer = 0 To pons.Count - 1
                If pons.Item(jj).Id = ClGlobal.prog.IstanzaProprieta.gb_Strutture(ii).id Then
                  pt = pons.Item(jj)
                  Exit For
                End If
              Next
            Else
              'carico il ponte per decidere se verrà stampato o meno
              pt = New Elementi.PonteTermico
              ' Otherwise the bridge is loaded from the project database by the structure id.
              pt.RetrieveFromId(ClGlobal.File_DB, ClGlobal.prog.IstanzaProprieta.gb_Strutture(ii).id, False, Nothing)
            End If

            ' Bridges without a FEM calculation, and, when soloIntervento is set, those not
            ' flagged as StrutturaOggettoIntervento, are left out.
            If pt.FEM = False Then Continue For

            If soloIntervento Then
              If Not pt.StrutturaOggettoIntervento Then
                Continue For
              End If
            End If

            ' The FEM archive is looked up by file name only, in ClGlobal.folderTemp, whatever
            ' folder FEM_nomeFile names.
            nomefileFEM = Path.Combine(ClGlobal.folderTemp, Path.GetFileName(pt.FEM_nomeFile))

            If File.Exists(nomefileFEM) Then

              doc = Path.Combine(Path.GetTempPath, "Relazione_Ponte_termico.doc")
              ' Any older extracted .doc is deleted first, so the File.Exists test below only sees
              ' a file taken from this archive.
              If File.Exists(doc) Then File.Delete(doc)
              ' A report stored in the older .doc name is tried first.
              Zip.DecomprimiSingoloFile(Path.GetTempPath, nomefileFEM, "Relazione_Ponte_termico.doc")

              If File.Exists(doc) Then

                erroreFEM = False
                ' A fresh hidden TextControl loads the .doc and saves it under the .docx name.
                ' That output is the temp Relazione_Ponte_termico.docx, the same path as
                ' copertina.
                Using txText As New TXTextControl.TextControl
                  txText.CreateControl()
                  Try
                    txText.Load(doc, Global.TXTextControl.StreamType.InternalUnicodeFormat)
                    txText.Save(doc.Replace(".doc", ".docx"), TXTextControl.StreamType.WordprocessingML)
                  Catch ex As Exception
                    erroreFEM = True
                  End Try
                End Using

                ' Only a successful conversion counts. Otherwise the .docx entry is extracted from
                ' the archive below.
                If erroreFEM = False Then decompresso = True

              End If

              If decompresso = False Then Zip.DecomprimiSingoloFile(Path.GetTempPath, nomefileFEM, "Relazione_Ponte_termico.docx")

              ' Proceeds only if either path produced the temporary .docx, so an archive with
              ' neither entry adds nothing.
              If File.Exists(copertina) Then

                doc = Path.Combine(Path.GetTempPath, IO.Path.GetFileNameWithoutExtension(nomefileFEM) & ".docx")
                ' File.Move fails when the target exists, so any earlier copy under the bridge's
                ' file name is removed first.
                If File.Exists(doc) Then File.Delete(doc)

                ' The move frees the fixed temporary name, so the next bridge's check cannot find
                ' this file again.
                File.Move(Path.Combine(Path.GetTempPath, "Relazione_Ponte_termico.docx"), doc)

                ' Cuts the report's leading part and rewrites its headings under chapter nrighe,
                ' for example "5.4 DETTAGLI DEL PONTE TERMICO - <FEM name>".
                rimuoviCopertinaESistemaCapitoli(doc, nrighe.ToString, IO.Path.GetFileNameWithoutExtension(nomefileFEM))

                GestoreSyncfusion.AccodaFile(wd, doc, True)

                ' The name list and nrighe advance together, only for appended reports, so the
                ' index built by compilaIndice lines up with the chapter numbers.
                listaNomiPonti.Add(pt.Nome)

                nrighe += 1

              End If '' If File.Exists(copertina) Then


            End If
          End If
        Next


        ' The index is built after the loop, when all bridge names are known.
        compilaIndice(wd, listaNomiPonti)

        GestoreSyncfusion.AggiungiNumerazionePagine(wd)

        ' Saving is skipped when the document has no sections. The format follows the target's
        ' extension, matched without case: names ending in docx get Docx, anything else gets Doc.
        If wd.Sections.Count > 0 Then
          If documentoFinale.ToLower.EndsWith("docx") Then
            wd.Save(documentoFinale, FormatType.Docx)
          Else
            wd.Save(documentoFinale, FormatType.Doc)
          End If
        End If

        wd.Close()

      Catch ex As Exception
        Debug.WriteLine(ex.Message)
      Finally
        ' Runs in Finally, so the progress form is hidden even when an error stops the loop.
        If Not IsNothing(progress) Then progress.Hide()
      End Try

    End Sub

    ''' <summary>
    ''' Runs two nested-group mail merges on the combined document. The first fills the "copertina"
    ''' group with project data, the second fills the "Indice" group with the chapter list of the
    ''' bridges.
    ''' </summary>
    Public Shared Sub compilaIndice(wd As WordDocument, nomiPonti As List(Of String))

      On Error Resume Next

      Dim items As System.Collections.ArrayList = New System.Collections.ArrayList()
      Dim itemToRepeat As System.Collections.DictionaryEntry

      Dim setdati As DataSet

      ' The table name must match the group name in the cover template, and the column names must
      ' match its merge fields.
      setdati = New DataSet
      setdati.Tables.Add("copertina")
      setdati.Tables.Item("copertina").Columns.Add("indirizzoImpianto", GetType(String))
      setdati.Tables.Item("copertina").Columns.Add("Comune", GetType(String))
      setdati.Tables.Item("copertina").Columns.Add("Provincia", GetType(String))
      setdati.Tables.Item("copertina").Columns.Add("Progettista", GetType(String))
      setdati.Tables.Item("copertina").Columns.Add("Data", GetType(String))

      items.Clear()
      ' The item names the group to repeat and carries an empty command string.
      itemToRepeat = New System.Collections.DictionaryEntry("copertina", String.Empty)
      items.Add(itemToRepeat)

      Dim progettista As New Elementi.clAnagrafica
      ' The designer shown on the cover is the project's certifying technician, loaded by
      ' IDTecnicoCertificatore.
      progettista.RetrieveFromDbSqlce(ClGlobal.prog.IDTecnicoCertificatore, False)

      ' One row holds the address and civic number joined by a space, the municipality, the
      ' province, the designer and today's date.
      setdati.Tables("copertina").Rows.Add(ClGlobal.prog.Indirizzo & " " & ClGlobal.prog.NCivico, ClGlobal.prog.istanzaComune.Nome, ClGlobal.prog.istanzaComune.Provincia, progettista.Titolo_Nome_e_Cognome, Now.ToShortDateString)
      wd.MailMerge.ExecuteNestedGroup(setdati, items)

      ' A new DataSet is made for the index group, and the item list is reset to name only
      ' "Indice".
      setdati = New DataSet
      setdati.Tables.Add("Indice")
      setdati.Tables.Item("Indice").Columns.Add("num", GetType(String))
      setdati.Tables.Item("Indice").Columns.Add("titolo", GetType(String))

      items.Clear()
      itemToRepeat = New System.Collections.DictionaryEntry("Indice", String.Empty)
      items.Add(itemToRepeat)

      For ii As Integer = 1 To nomiPonti.Count
        ' Chapter ii + 3 matches the nrighe numbering of StampaComplessiva. With two bridges, rows
        ' 4.4 to 4.9 and 5.4 to 5.9 are produced.
        setdati.Tables("Indice").Rows.Add((ii + 3).ToString & ".4", "DETTAGLI DEL PONTE TERMICO - " & nomiPonti(ii - 1))
        setdati.Tables("Indice").Rows.Add((ii + 3).ToString & ".5", "CONDIZIONI AL CONTORNO")
        setdati.Tables("Indice").Rows.Add((ii + 3).ToString & ".6", "DISCRETIZZAZIONE DEGLI ELEMENTI")
        setdati.Tables("Indice").Rows.Add((ii + 3).ToString & ".7", "CURVE DI TEMPERATURA")
        setdati.Tables("Indice").Rows.Add((ii + 3).ToString & ".8", "RISULTATI DI CALCOLO")
        setdati.Tables("Indice").Rows.Add((ii + 3).ToString & ".9", "VERIFICA DI ASSENZA DI FORMAZIONE DI MUFFA")
        ' An empty row after each bridge puts a blank line between chapters.
        setdati.Tables("Indice").Rows.Add("", "")

      Next

      wd.MailMerge.ExecuteNestedGroup(setdati, items)

    End Sub

    ''' <summary>
    ''' Rewrites the file in place so that it keeps only the content from two body items before the
    ''' "Si riporta di seguito il modello geometrico di ponte termico" paragraph up to, but not
    ''' including, the last paragraph. It then renumbers the headings with sottoCap.
    ''' </summary>
    Private Shared Sub rimuoviCopertinaESistemaCapitoli(nomefile As String, sottoCap As String, nomeFEM As String)
      On Error Resume Next

      Dim wd As New WordDocument

      If File.Exists(nomefile) Then wd.Open(nomefile)

      ' Cloning keeps the source styles and settings. The sections are then emptied, and one new
      ' section with the first section's margins receives the copied content.
      Dim wdDest As WordDocument = wd.Clone
      wdDest.Sections.Clear()
      wdDest.AddSection()
      wdDest.Sections(0).PageSetup.Margins = wd.Sections(0).PageSetup.Margins

      Dim trovato As Boolean = False
      Dim iniz, fine As Integer
      Dim tb As WTextBody


      For Each sec As WSection In wd.Sections
        For Each par As WParagraph In sec.Paragraphs
          If Not trovato Then
            ' Only the first paragraph with this opening is used, and the search stops at once
            ' through the Exit For below.
            If par.Text.StartsWith("Si riporta di seguito il modello geometrico di ponte termico") Then

              trovato = True
              tb = par.OwnerTextBody
              ' iniz is the marker's position in its own text body. tb then moves to the body of
              ' the document's last paragraph, and fine is that paragraph's position. So the copy
              ' runs from iniz - 2 through fine - 1 of that body.
              iniz = tb.ChildEntities.IndexOf(par)

              tb = wd.LastParagraph.OwnerTextBody
              fine = tb.ChildEntities.IndexOf(wd.LastParagraph)
              Exit For
            End If
          End If
        Next

        If trovato Then Exit For

      Next

      'prendo gli elementi che vanno dal capitolo a inizio del flusso termico all'ultimo elemento della collection
      For jj As Integer = iniz - 2 To fine - 1
        ' Only paragraphs and tables are cloned into the new section. Other body item types are
        ' dropped.
        Select Case True
          Case TypeOf tb.ChildEntities(jj) Is Global.Syncfusion.DocIO.DLS.IWParagraph
            wdDest.LastSection.Paragraphs.Add(tb.ChildEntities(jj).Clone)

          Case TypeOf tb.ChildEntities(jj) Is Global.Syncfusion.DocIO.DLS.IWTable
            wdDest.LastSection.Tables.Add(tb.ChildEntities(jj).Clone)

        End Select


      Next

      ' Renumbering is done on the trimmed copy, which is then saved over the original file.
      sostituisciTitoli(wdDest, sottoCap, nomeFEM)

      wdDest.Save(nomefile)

      wdDest.Close()
      wd.Close()

    End Sub

    ''' <summary>
    ''' Turns the template's chapter headings, such as "4. ", into sub-chapters of sottoCap. For
    ''' example, with sottoCap "5", "5. CONDIZIONI AL CONTORNO" becomes "5.5 CONDIZIONI AL
    ''' CONTORNO". The two False arguments make each match ignore case and allow matches inside
    ''' words. The new text has no dot after the number, so a heading already rewritten is not
    ''' matched again.
    ''' </summary>
    Private Shared Sub sostituisciTitoli(wd As WordDocument, sottoCap As String, nomeFEM As String)

      On Error Resume Next

      ' Only the details heading gets the bridge's FEM file name appended, which is the title the
      ' index also shows.
      wd.Replace("4. DETTAGLI DEL PONTE TERMICO", sottoCap & ".4 DETTAGLI DEL PONTE TERMICO - " & nomeFEM, False, False)
      wd.Replace("5. CONDIZIONI AL CONTORNO", sottoCap & ".5 CONDIZIONI AL CONTORNO", False, False)
      wd.Replace("6. DISCRETIZZAZIONE DEGLI ELEMENTI", sottoCap & ".6 DISCRETIZZAZIONE DEGLI ELEMENTI", False, False)
      wd.Replace("7. CURVE DI TEMPERATURA", sottoCap & ".7 CURVE DI TEMPERATURA", False, False)
      wd.Replace("8. RISULTATI DI CALCOLO", sottoCap & ".8 RISULTATI DI CALCOLO", False, False)
      ' Both possible chapter 9 headings are handled. When a valuation chapter takes 9, the mould
      ' check arrives as chapter 10 and is renumbered by the next line.
      wd.Replace("9. VALUTAZIONE DEL PONTE TERMICO CORRETTO", sottoCap & ".9 VALUTAZIONE DEL PONTE TERMICO CORRETTO", False, False)
      wd.Replace("9. VERIFICA DI ASSENZA DI FORMAZIONE DI MUFFA", sottoCap & ".9 VERIFICA DI ASSENZA DI FORMAZIONE DI MUFFA", False, False)
      wd.Replace("10. VERIFICA DI ASSENZA DI FORMAZIONE DI MUFFA", sottoCap & ".10 VERIFICA DI ASSENZA DI FORMAZIONE DI MUFFA", False, False)

    End Sub

  End Class

End Namespace
