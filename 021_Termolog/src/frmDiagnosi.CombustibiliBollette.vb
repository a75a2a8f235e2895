' Manages the fuel-bill part of the diagnosis form, keeping one bill control per fuel type
' alongside the bill collections held by Diagnosi. A text file named swapcombustibili.txt in
' ClGlobal.folderTemp stores "name|replacement;" pairs. Combustibili_CreaCoppie writes it from the
' fuels the building uses, and sostituisciParametriCombustibile reads it to copy another fuel's
' parameters onto a fuel. The selected tree node's Tag picks the bill control, and the dictionary
' builders gather the Diagnosi collections whose controls exist. Bollette_Bulk fills a control
' with a run of consecutive billing periods and then refreshes the tab.
Imports System.IO
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.EVIDENZIA
Imports TERMOLOG.Archivi.RETROFIT
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Computi
Imports TERMOLOG.Stampe
Imports TERMOLOG.Strumenti.FASTReports

Imports Syncfusion.Grid
Imports DevComponents.AdvTree
Imports System.ComponentModel

Imports System.Xml.XPath
Imports TERMOLOG.Computi.PontiTermici

Partial Public Class frmDiagnosi
    Inherits DevComponents.DotNetBar.RibbonForm

    Public Property Disegno3D As List(Of devDept.Eyeshot.Entities.Entity)

    Public Property Diagnosi() As Archivi.DIAGNOSI.clDiagnosi
        Get
            Return pDiagnosi
        End Get
        Set(value As Archivi.DIAGNOSI.clDiagnosi)
            pDiagnosi = value
        End Set
    End Property

    Public Property ProgettoCorrente() As Archivi.clProgetto
        Get
            Return pProgettoCorrente
        End Get
        Set(value As Archivi.clProgetto)
            pProgettoCorrente = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only: callers can set pVaiA15459, but this property gives no way to read it back.
    ''' </summary>
    Public WriteOnly Property VaiA15459() As Boolean
        Set(value As Boolean)
            pVaiA15459 = value
        End Set
    End Property

    ''' <summary>
    ''' Returns "0" only when there is no control; a control with no bills gives an empty string,
    ''' and three bills give "3".
    ''' </summary>
    Private ReadOnly Property Bollette_Conta(ByVal ctr As ctrBollette) As String
        Get
            If ctr Is Nothing Then Return "0"
            Dim ris As String = ""
            If ctr.Bollette.Count > 0 Then ris = String.Format("{0}", ctr.Bollette.Count.ToString)
            Return ris
        End Get
    End Property

    ''' <summary>
    ''' Same empty and null rules as Bollette_Conta; otherwise the total cost is formatted with two
    ''' decimals in the current culture and followed by the euro sign.
    ''' </summary>
    Private ReadOnly Property Bollette_Costo(ByVal ctr As ctrBollette) As String
        Get
            If ctr Is Nothing Then Return "0"
            Dim ris As String = ""
            If ctr.Bollette.Count > 0 Then ris = String.Format("{0} €", ctr.Bollette.CostoTotale.ToString("N2"))
            Return ris
        End Get
    End Property

    Private ReadOnly Property nomeDB() As String
        Get
            Return Strumenti.Programma.Nome_dbRelazioneCorrente(pFolderTemp)
        End Get
    End Property

    ''' <summary>
    ''' If Owner is not a frmTermolog, the cast error is swallowed and the function returns Nothing,
    ''' so callers must check the result.
    ''' </summary>
    Private Function formTrm() As frmTermolog
        On Error Resume Next
        Return CType(Me.Owner, frmTermolog)
    End Function

    ''' <summary>
    ''' Looks up comb's name in the swap file and, when it maps to a different name, loads that fuel
    ''' and copies its cost, calorific, CO2, unit and type fields onto comb; comb keeps its own
    ''' NomeCombustibile. A missing file, an unknown name or a name mapped to itself leaves comb
    ''' unchanged.
    ''' </summary>
    Public Shared Sub sostituisciParametriCombustibile(ByRef comb As Archivi.clCombustibile)
        On Error Resume Next

        ' Same path that Combustibili_CreaCoppie writes, so the pairs read here come from that
        ' method or from later edits to the file.
        Dim percdb As String = System.IO.Path.Combine(Archivi.ClGlobal.folderTemp, "swapcombustibili.txt")
        If System.IO.File.Exists(percdb) = False Then Exit Sub

        Dim dizcombustibili As New Dictionary(Of String, String)
        Dim str As String = System.IO.File.ReadAllText(percdb)
        Dim arr() As String = str.Split(";")
        If IsNothing(arr) = False Then
            For i As Integer = 0 To arr.Count - 1
                If arr(i) = "" OrElse arr(i).Contains("|") = False Then Continue For
                Dim a As String = arr(i).Split("|")(0)
                Dim b As String = arr(i).Split("|")(1)
                ' The file holds "name|replacement;" segments. Because of On Error Resume Next, a
                ' duplicate name fails on Add and is skipped, so the first pair wins. A segment
                ' with no "|" is skipped.
                dizcombustibili.Add(a, b)
            Next
        End If

        ' Example: with the text "A|B;C|C;", a fuel named A gets B's parameters, while a fuel
        ' named C matches itself and is left as is.
        If dizcombustibili.ContainsKey(comb.NomeCombustibile) Then
            If dizcombustibili(comb.NomeCombustibile) <> comb.NomeCombustibile Then
                Dim cnv As New Archivi.clCombustibile
                cnv.readFromDB(dizcombustibili(comb.NomeCombustibile), Nothing)
                comb.Costo = cnv.Costo
                comb.UM_Costo = cnv.UM_Costo
                comb.TassoCosto = cnv.TassoCosto
                comb.UM_PotereCalorifico = cnv.UM_PotereCalorifico
                comb.PotereCalorificoInf = cnv.PotereCalorificoInf
                comb.CO2 = cnv.CO2
                comb.UM_CO2 = cnv.UM_CO2
                comb.UM_MH20_st = cnv.UM_MH20_st

                comb.PotereCalorificoSup = cnv.PotereCalorificoSup
                comb.Vair_st = cnv.Vair_st
                comb.Vfl_st_dry = cnv.Vfl_st_dry
                comb.Teleriscaldamento = cnv.Teleriscaldamento
                comb.TassoCosto = cnv.TassoCosto
                comb.RicavatoDa = cnv.RicavatoDa

                comb.Programma = cnv.Programma
                comb.PompaCalore_Compressione = cnv.PompaCalore_Compressione
                comb.PompaCalore_Assorbimento = cnv.PompaCalore_Assorbimento
                comb.Note = cnv.Note
                comb.MH20_st = cnv.MH20_st
                comb.Gas_CombustibileFossile = cnv.Gas_CombustibileFossile
                comb.EnergiaElettrica = cnv.EnergiaElettrica
                comb.Cogenerazione = cnv.Cogenerazione
                comb.Categoria = cnv.Categoria
                comb.Cloud = cnv.Cloud
                comb.Biomassa = cnv.Biomassa
            End If
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the swap file so that it lists exactly the fuels the building currently uses. New
    ''' fuels get an identity pair "X|X;", pairs for fuels no longer used are dropped, and kept
    ''' pairs retain their chosen replacement.
    ''' </summary>
    Private Sub Combustibili_CreaCoppie()
        On Error Resume Next

        Dim coll As New clCollezioneCombustibili
        coll.CaricaCombustibiliUsati(ClGlobal.edificio, False, False, True)

        Dim sb As New Text.StringBuilder
        Dim dizcombustibili As New Dictionary(Of String, String)
        ' Collapses repeated fuel names to one entry, and at the same time builds the identity
        ' text that is used when no file exists yet.
        For i = 0 To coll.Count - 1
            If dizcombustibili.ContainsKey(coll(i).NomeCombustibile) = False Then
                dizcombustibili.Add(coll(i).NomeCombustibile, coll(i).NomeCombustibile)

                sb.Append(coll(i).NomeCombustibile)
                sb.Append("|")
                sb.Append(coll(i).NomeCombustibile)
                sb.Append(";")
            End If
        Next

        Dim percdb As String = System.IO.Path.Combine(Archivi.ClGlobal.folderTemp, "swapcombustibili.txt")
        ' First run: the file is created with identity pairs only, so no substitution happens
        ' until a replacement is written into it.
        If System.IO.File.Exists(percdb) = False Then
            System.IO.File.WriteAllText(percdb, sb.ToString)
            Exit Sub
        End If

        ' Example: used fuels {A, C} with the existing text "A|B;X|Y;" give the output "A|B;C|C;".
        ' A keeps B, X is dropped, and C is appended.
        Dim dizcombustibiliESISTENTI As New Dictionary(Of String, String)
        Dim str As String = System.IO.File.ReadAllText(percdb)
        sb = New Text.StringBuilder
        Dim arr() As String = str.Split(";")
        For i As Integer = 0 To arr.Count - 1
            If arr(i) = "" Then Continue For
            Dim a As String = arr(i).Split("|")(0)
            Dim b As String = arr(i).Split("|")(1)

            ' Every occurrence of a used name is written again, including repeats; the reader
            ' keeps the first one, because its dictionary Add fails on duplicates.
            If dizcombustibili.ContainsKey(a) Then
                sb.Append(a)
                sb.Append("|")
                ' A pair with an empty replacement, such as "A|;", is written back as "A|A;".
                If b <> "" Then
                    sb.Append(b)
                Else
                    sb.Append(a)
                End If
                sb.Append(";")

                If dizcombustibiliESISTENTI.ContainsKey(a) = False Then
                    dizcombustibiliESISTENTI.Add(a, b)
                End If
            End If
        Next

        ' Appends identity pairs for used fuels that had no entry in the old file.
        For Each kvp As KeyValuePair(Of String, String) In dizcombustibili
            If dizcombustibiliESISTENTI.ContainsKey(kvp.Key) = False Then
                sb.Append(kvp.Key)
                sb.Append("|")
                sb.Append(kvp.Key)
                sb.Append(";")
            End If
        Next

        System.IO.File.WriteAllText(percdb, sb.ToString)
    End Sub

    ''' <summary>
    ''' Maps each fuel name to its Diagnosi bill collection, for each of the eleven fuel types whose
    ''' bill control has been created. The key comes from the collection, not from the control. If
    ''' two collections share a name, the second Add fails silently and the first one stays.
    ''' </summary>
    Private Function getDizionarioCombustibili() As Dictionary(Of String, clBollette)
        On Error Resume Next

        Dim ris As New Dictionary(Of String, clBollette)
        If CtrBolletteGas IsNot Nothing Then
            ris.Add(Diagnosi.BolletteGAS.NomeCombustibile, Diagnosi.BolletteGAS)
        End If
        If CtrBolletteBiomassaSol IsNot Nothing Then
            ris.Add(Diagnosi.BolletteBIOMASSA_solida.NomeCombustibile, Diagnosi.BolletteBIOMASSA_solida)
        End If
        If CtrBolletteEl IsNot Nothing Then
            ris.Add(Diagnosi.BolletteELETTRICITA.NomeCombustibile, Diagnosi.BolletteELETTRICITA)
        End If
        If CtrBolletteGasolio IsNot Nothing Then
            ris.Add(Diagnosi.BolletteGASOLIO.NomeCombustibile, Diagnosi.BolletteGASOLIO)
        End If
        If CtrBolletteGPL IsNot Nothing Then
            ris.Add(Diagnosi.BolletteGPL.NomeCombustibile, Diagnosi.BolletteGPL)
        End If
        If CtrBolletteOlio IsNot Nothing Then
            ris.Add(Diagnosi.BolletteOLIO.NomeCombustibile, Diagnosi.BolletteOLIO)
        End If
        If CtrBolletteTelerisc IsNot Nothing Then
            ris.Add(Diagnosi.BolletteTELERISCALDAMENTO.NomeCombustibile, Diagnosi.BolletteTELERISCALDAMENTO)
        End If
        If CtrBolletteCarbone IsNot Nothing Then
            ris.Add(Diagnosi.BolletteCARBONE.NomeCombustibile, Diagnosi.BolletteCARBONE)
        End If
        If CtrBolletteBiomassaLiq IsNot Nothing Then
            ris.Add(Diagnosi.BolletteBIOMASSA_liquida_o_gassosa.NomeCombustibile, Diagnosi.BolletteBIOMASSA_liquida_o_gassosa)
        End If
        If CtrBolletteRifiuti IsNot Nothing Then
            ris.Add(Diagnosi.BolletteRIFIUTI_SOLIDI_URBANI.NomeCombustibile, Diagnosi.BolletteRIFIUTI_SOLIDI_URBANI)
        End If
        If CtrBolletteTeleraff IsNot Nothing Then
            ris.Add(Diagnosi.BolletteTELERAFFRESCAMENTO.NomeCombustibile, Diagnosi.BolletteTELERAFFRESCAMENTO)
        End If
        Return ris
    End Function
    ''' <summary>
    ''' Same selection as getDizionarioCombustibili, but keyed by Categoria; when two collections
    ''' share a category, only the first one added is kept.
    ''' </summary>
    Private Function getDizionarioCombustibiliPerCategoria() As Dictionary(Of Archivi.clCombustibile.E_CATEGORIA, clBollette)
        On Error Resume Next

        Dim ris As New Dictionary(Of Archivi.clCombustibile.E_CATEGORIA, clBollette)
        If CtrBolletteGas IsNot Nothing Then
            ris.Add(Diagnosi.BolletteGAS.Categoria, Diagnosi.BolletteGAS)
        End If
        If CtrBolletteBiomassaSol IsNot Nothing Then
            ris.Add(Diagnosi.BolletteBIOMASSA_solida.Categoria, Diagnosi.BolletteBIOMASSA_solida)
        End If
        If CtrBolletteEl IsNot Nothing Then
            ris.Add(Diagnosi.BolletteELETTRICITA.Categoria, Diagnosi.BolletteELETTRICITA)
        End If
        If CtrBolletteGasolio IsNot Nothing Then
            ris.Add(Diagnosi.BolletteGASOLIO.Categoria, Diagnosi.BolletteGASOLIO)
        End If
        If CtrBolletteGPL IsNot Nothing Then
            ris.Add(Diagnosi.BolletteGPL.Categoria, Diagnosi.BolletteGPL)
        End If
        If CtrBolletteOlio IsNot Nothing Then
            ris.Add(Diagnosi.BolletteOLIO.Categoria, Diagnosi.BolletteOLIO)
        End If
        If CtrBolletteTelerisc IsNot Nothing Then
            ris.Add(Diagnosi.BolletteTELERISCALDAMENTO.Categoria, Diagnosi.BolletteTELERISCALDAMENTO)
        End If
        If CtrBolletteCarbone IsNot Nothing Then
            ris.Add(Diagnosi.BolletteCARBONE.Categoria, Diagnosi.BolletteCARBONE)
        End If
        If CtrBolletteBiomassaLiq IsNot Nothing Then
            ris.Add(Diagnosi.BolletteBIOMASSA_liquida_o_gassosa.Categoria, Diagnosi.BolletteBIOMASSA_liquida_o_gassosa)
        End If
        If CtrBolletteRifiuti IsNot Nothing Then
            ris.Add(Diagnosi.BolletteRIFIUTI_SOLIDI_URBANI.Categoria, Diagnosi.BolletteRIFIUTI_SOLIDI_URBANI)
        End If
        If CtrBolletteTeleraff IsNot Nothing Then
            ris.Add(Diagnosi.BolletteTELERAFFRESCAMENTO.Categoria, Diagnosi.BolletteTELERAFFRESCAMENTO)
        End If
        Return ris
    End Function

    ''' <summary>
    ''' Tag codes 0 to 10 select the controls for gas, gas oil, GPL, oil, solid biomass,
    ''' electricity, district heating, coal, liquid or gaseous biomass, waste and district cooling,
    ''' and 1000 returns Nothing. If the chosen control does not exist, or the tag is unknown, a new
    ''' toolbar-less control is docked into Panel2 and returned; it is not assigned to any of the
    ''' CtrBollette fields.
    ''' </summary>
    Private Function getOggettoBollette() As ctrBollette
        On Error Resume Next

        Dim ris As ctrBollette = Nothing
        Select Case BollettaSelezionata()
            Case 0
                ris = CtrBolletteGas
            Case 4
                ris = CtrBolletteBiomassaSol
            Case 5
                ris = CtrBolletteEl
            Case 1
                ris = CtrBolletteGasolio
            Case 2
                ris = CtrBolletteGPL
            Case 3
                ris = CtrBolletteOlio
            Case 6
                ris = CtrBolletteTelerisc
            Case 7
                ris = CtrBolletteCarbone
            Case 8
                ris = CtrBolletteBiomassaLiq
            Case 9
                ris = CtrBolletteRifiuti
            Case 10
                ris = CtrBolletteTeleraff
            Case 1000
                Return Nothing
        End Select
        If ris Is Nothing Then
            ris = New ctrBollette
            ris.ShowToolbar = False
            ris.Dock = System.Windows.Forms.DockStyle.Fill
            SplitContainerBollette.Panel2.Controls.Add(ris)
            ris.BringToFront()
        End If
        Return ris
    End Function
    ''' <summary>
    ''' With no selection, or with a Tag that CInt cannot convert, the result is 0, which selects
    ''' the gas control.
    ''' </summary>
    Private Function BollettaSelezionata() As Integer
        On Error Resume Next

        If AdvTree1.SelectedNode Is Nothing Then Return 0
        Return CInt(AdvTree1.SelectedNode.Tag)
    End Function

    ''' <summary>
    ''' Opens the bulk dialog with the control's last date as the default start. On OK, it appends
    ''' frm.Numero contiguous periods at the chosen cadence, then finalizes the rows, updates the
    ''' wizard and refreshes the tab.
    ''' </summary>
    Private Sub Bollette_Bulk(oggetto As ctrBollette)
        On Error Resume Next

        Using frm As New TERMOLOG.Solare.frmDiagnosi_Bollette
            frm.DataPartenza = oggetto.dammiUltimaData
            If frm.ShowDialog = DialogResult.OK Then
                Dim dataMin As Date = frm.DataPartenza
                Dim DataMax As Date
                Dim Delta As DateInterval
                ' Monthly and annual cadences step one unit; bimonthly and quarterly step two and
                ' three months.
                Dim deltaN As Integer = 1
                Select Case frm.Cadenza
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.Mensile
                        Delta = DateInterval.Month
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.BimensilBimetrale
                        Delta = DateInterval.Month
                        deltaN = 2
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.Trimestrale
                        Delta = DateInterval.Month
                        deltaN = 3
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.Annuale
                        Delta = DateInterval.Year
                End Select
                ' Moves the control to its last row before the new periods are added.
                oggetto.VaiAUltimaRiga()

                For i = 1 To frm.Numero
                    ' A period ends one day before start plus the step. Example: starting 1 Jan
                    ' with a bimonthly cadence gives 1 Jan to the end of February, then 1 Mar to
                    ' 30 Apr, then 1 May to 30 Jun.
                    DataMax = DateAdd(Delta, deltaN, dataMin)
                    DataMax = DateAdd(DateInterval.Day, -1, DataMax)
                    oggetto.Riga_Aggiungi_Bulk(dataMin, DataMax)

                    ' The next period starts the day after the previous one ends, so the periods
                    ' neither overlap nor leave gaps.
                    dataMin = DateAdd(DateInterval.Day, 1, DataMax)
                Next
                ' Called once, after all rows have been added, and before the wizard and tab are
                ' refreshed.
                oggetto.Riga_Aggiungi_Bulk_Concludi()
                oggetto.AggiornaWizard()

                Bollette_AggiornaTab()
            End If
        End Using

    End Sub

End Class
