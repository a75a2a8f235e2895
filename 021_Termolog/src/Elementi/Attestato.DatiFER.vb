' Moves generator data between the building model and the rows of a JSON plant table.
' creaRigaImpianto turns a generator into a row with its GUIDs, category, years, cadastre code,
' fuel, formatted nominal power and selection and lock flags. aggiornaDatiFER takes an edited row
' back and uses its category to pick the kind of renewable source. It finds the generator by GUID
' and writes the installation year, maintenance year and cadastre code into it, saving file-based
' generators again. When the ER SACE 2015 input instance exists, the installation year is copied
' there too.
Imports System.Math
Imports System.Windows.Forms
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.LogicalTool
Imports TERMOLOG.Strumenti
Imports WW
Imports WW.Cad.Base
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Drawing.Printing
Imports WW.Cad.Drawing
Imports System.Drawing.Drawing2D
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Grid
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports Syncfusion.OfficeChart
Imports Syncfusion.XlsIO
Imports System.Linq
Imports WW.Math

Namespace Elementi
Partial Public Class Attestato

    ''' <summary>
    ''' Categories other than 0 to 4 fall through and change nothing. The maintenance year is only
    ''' overwritten when the row holds a non-empty value, so a blank cell keeps the stored one.
    ''' </summary>
    Private Sub aggiornaDatiFER(ByVal genTabella As TabellaImpiantiRiscJSON)
        Select Case genTabella.categoria
            'fotovoltaico
            Case 0
                ' Linear search by GUID; Exit For stops at the first match, so a later duplicate
                ' GUID is never updated, and no match changes nothing.
                For i = 0 To edificio.SolariFotovoltaici.Count - 1
                    If edificio.SolariFotovoltaici(i).GUID = genTabella.GUID_GEN Then

                        ' The object is built on the generator's file in the temp folder and
                        ' loaded before the fields are set, so the save writes the existing data
                        ' back together with the three edited values.
                        Dim solare As New Archivi.Solare.clSolarePhv(edificio.SolariFotovoltaici(i).nomeFileSlrY(ClGlobal.folderTemp), "", ClGlobal.folderTemp, False, True)
                        'carica il file vecchio
                        solare.Carica()

                        solare.AnnoInstallazione = genTabella.annoInstallazione
                        If Not String.IsNullOrEmpty(genTabella.annoManutenzione) Then solare.AnnoUltimaManutenzione = genTabella.annoManutenzione
                        solare.CodiceCatastoRegionale = genTabella.codiceCatasto

                        'salva il file nuovo
                        solare.Salva()

                        ' The SACE instance may be absent, hence the check; only the photovoltaic
                        ' case feeds AnnoInstallazioneFV.
                        If Not IsNothing(istanzaDatiInput_ER_SACE_2015) Then
                            istanzaDatiInput_ER_SACE_2015.AnnoInstallazioneFV = genTabella.annoInstallazione
                        End If


                        Exit For
                    End If
                Next
            Case 1
                For i = 0 To edificio.SolariTermici.Count - 1
                    If edificio.SolariTermici(i).GUID = genTabella.GUID_GEN Then

                        Dim solare As New Archivi.Solare.clSolare(edificio.SolariTermici(i).nomeFileSlrX(ClGlobal.folderTemp), "", ClGlobal.folderTemp, False, False, True, True)
                        'carica il file vecchio
                        solare.Carica(True)

                        solare.AnnoInstallazione = genTabella.annoInstallazione
                        If Not String.IsNullOrEmpty(genTabella.annoManutenzione) Then solare.AnnoUltimaManutenzione = genTabella.annoManutenzione
                        solare.CodiceCatastoRegionale = genTabella.codiceCatasto

                        'salva il file nuovo
                        solare.Salva()
                        ' Solar thermal always writes AnnoInstallazioneFontiRinnovabili when the
                        ' instance exists.
                        If Not IsNothing(istanzaDatiInput_ER_SACE_2015) Then
                            istanzaDatiInput_ER_SACE_2015.AnnoInstallazioneFontiRinnovabili = genTabella.annoInstallazione
                        End If

                        Exit For
                    End If
                Next
            'mini - eolico
            Case 2
                For i = 0 To edificio.MiniEolici.Count - 1
                    If edificio.MiniEolici(i).GUID = genTabella.GUID_GEN Then
                        ' Mini wind only changes the in-memory object, with no load or save, and
                        ' the row's maintenance year and cadastre code are ignored.
                        edificio.MiniEolici(i).AnnoInstallazione = genTabella.annoInstallazione
                        Exit For
                    End If
                Next
            Case 3
                ' Biomass and heat pumps are read from XML by the row's generator and plant GUIDs
                ' and written back under the generator GUID after the edits.
                Dim biomassa As New clGeneratore_Biomassa(ClGlobal.folderTemp, genTabella.GUID_CEN)
                biomassa.CaricaDaXML(genTabella.GUID_GEN, genTabella.GUID_CEN)
                biomassa.AnnoInstallazione = genTabella.annoInstallazione
                If Not String.IsNullOrEmpty(genTabella.annoManutenzione) Then biomassa.AnnoManutenzione = genTabella.annoManutenzione
                biomassa.CodiceCatastoRegionaleImpiantiTermici = genTabella.codiceCatasto
                biomassa.SalvaXML(genTabella.GUID_GEN)
            Case 4

                Dim pdc As New clPompaDiCalore(ClGlobal.folderTemp, genTabella.GUID_CEN, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE)
                pdc.CaricaDaXML(genTabella.GUID_GEN, genTabella.GUID_CEN)
                pdc.AnnoInstallazione = genTabella.annoInstallazione
                If Not String.IsNullOrEmpty(genTabella.annoManutenzione) Then pdc.AnnoManutenzione = genTabella.annoManutenzione
                pdc.CodiceCatastoRegionaleImpiantiTermici = genTabella.codiceCatasto

                ' The heat pump sets the renewable installation year only when the building has no
                ' solar thermal collectors, so with both present the solar thermal year from case
                ' 1 is kept.
                If edificio.SolariTermici.Count = 0 Then
                    If Not IsNothing(istanzaDatiInput_ER_SACE_2015) Then
                        istanzaDatiInput_ER_SACE_2015.AnnoInstallazioneFontiRinnovabili = genTabella.annoInstallazione
                    End If

                End If
                pdc.SalvaXML(genTabella.GUID_GEN)
        End Select
    End Sub

    ''' <summary>
    ''' The GUID and category fields copied here are what aggiornaDatiFER later uses to find the
    ''' same generator again.
    ''' </summary>
    Private Function creaRigaImpianto(ByVal gen As clGeneratoreBase_XML, Optional ByVal Priorita_ProduzioneIstantaneaW As Boolean = False,
                                      Optional noCodiceCatasto As Boolean = False, Optional forzaSelezione As Boolean? = Nothing, Optional bloccato As Boolean = False, Optional guidREV As String = "") As TabellaImpiantiRiscJSON
        ' With On Error Resume Next a failing property read skips just that assignment, leaving
        ' the field at its default, and the row is still returned.
        On Error Resume Next
        Dim genJSON As New TabellaImpiantiRiscJSON
        genJSON.GUID_GEN = gen.GUID_XML
        genJSON.GUID_CEN = gen.GUID_appartenenza
        genJSON.GUID_REV = guidREV
        genJSON.categoria = gen.categoria
        genJSON.tipo = gen.NomeGenerico
        genJSON.annoInstallazione = gen.AnnoInstallazione
        genJSON.annoManutenzione = gen.AnnoManutenzione
        If Not noCodiceCatasto Then
            genJSON.codiceCatasto = gen.CodiceCatastoRegionaleImpiantiTermici
        Else
            genJSON.codiceCatasto = ""
        End If
        genJSON.vettore = gen.Combustibile
        ' Nominal power is formatted with grouping and two decimals in the current culture, e.g.
        ' 12345.6 gives 12,345.60 under an English culture.
        genJSON.potenzaNom = Format(gen.Pn(, Priorita_ProduzioneIstantaneaW), "#,##0.00")

        ' A supplied forzaSelezione overrides the generator's boolUtilizzaPerAPE flag; Nothing
        ' keeps the generator's own value.
        If Not IsNothing(forzaSelezione) Then
            genJSON.checked = CBool(forzaSelezione)
        Else
            genJSON.checked = gen.boolUtilizzaPerAPE
        End If

        genJSON.bloccato = bloccato

        Return genJSON
    End Function

End Class


End Namespace
