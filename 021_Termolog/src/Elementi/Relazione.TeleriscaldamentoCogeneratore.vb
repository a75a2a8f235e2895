' Fills the district-heating and cogeneration sheets of a technical report held in the TX Text
' Control editor `txText`. Each sheet method records the current selection start, loads its
' template at that point and calls `SostituisciCampi_Generatore_Generico_2014` to fill the fields
' every generator shares. It then runs its own loop for its specific fields. Both loops skip
' fields that start before the recorded position, so sheets already inserted earlier in the
' document keep their values. The end marker field of each template moves the caret to the end of
' the new sheet, where the next inserted content will go.
Option Explicit On
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports LOGICAL
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.XCAD2D
Imports System.Drawing.Text
Imports System.IO
Imports System.Windows.Forms
Imports TERMOLOG.WordProcessor
Imports TERMOLOG.Archivi.clGeneratoreBase_XML
Imports TERMOLOG.Archivi.clDiagnosi_OUTPUT
Imports TERMOLOG.Servizi.FileExplorer
Imports Syncfusion.GridHelperClasses.Windows
Imports TERMOLOG.Archivi.clLocaliPreesistenti
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.Debug
Imports TERMOLOG.Archivi.clImpostazioni_RTF

#Region "PARTE 10"
Namespace Elementi
Partial Public Class Relazione

#Region "STAMPA CENTRALE TERMICA"
    ' ++++++++++++++++++++++++++
    ' STAMPA DATI GENERATORE
    ' ++++++++++++++++++++++++++
    Private Sub SostituisciCampi_Generatore_Generico_2014(ByVal puntoInizio As Integer, ByVal singoloServizio As E_SINGOLO_SERVIZIO, ByVal risultati_2013 As clCertificazione_OUTPUT, ByVal gen_XML As clGeneratoreBase_XML, ByVal gen_CALCOLO As clGeneratore_Calcolo_2013)
        ' Any failing statement, such as an unset property on the generator or a missing field
        ' parameter, is skipped; that field keeps its template text and the loop goes on.
        On Error Resume Next

        ' The whole document's fields are enumerated, so the start check is what limits the work
        ' to the sheet just loaded. For example, with puntoInizio 1200, a field from an earlier
        ' sheet at 800 is left alone.
        For Each t As TXTextControl.ApplicationField In txText.ApplicationFields
            If t.Start < puntoInizio Then
                Continue For
            End If

            ' The field name is the first parameter, and both sides are upper-cased, so matching
            ' ignores case. Names not listed here fall through and stay unchanged, for the
            ' caller's own loop to handle.
            Select Case t.Parameters(0).ToUpper

                Case "DescrizioneGen".ToUpper
                    t.Text = gen_XML.Descrizione

                Case "CatGen".ToUpper
                    t.Text = clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(gen_XML.categoria, gen_XML.Servizio)

                Case "NomeGeneratore".ToUpper
                    t.Text = gen_XML.NomeGeneratore

                Case "tipologiaGen".ToUpper
                    t.Text = gen_XML.stringaTipoGeneratore()

                Case "combustGen".ToUpper
                    t.Text = gen_XML.Combustibile

                Case "pnGen".ToUpper
                    ' The nominal power is formatted with thousands grouping and one decimal,
                    ' using the current culture's separators.
                    t.Text = Format(gen_XML.Pn(False, False), "#,##0.0")

                Case "UtilizzoGen".ToUpper
                    ' Service values other than these four leave the field's template text in
                    ' place.
                    Select Case gen_XML.Servizio
                        Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                            t.Text = "Riscaldamento"
                        Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                            t.Text = "Riscaldamento ed acqua calda sanitaria"
                        Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                            t.Text = "Acqua calda sanitaria"
                        Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                            t.Text = "Raffrescamento"
                    End Select

                Case "MarcaCaldaia".ToUpper
                    t.Text = gen_XML.Marca

                Case "ModelloCaldaia".ToUpper
                    t.Text = gen_XML.Modello

                Case "rend100lim".ToUpper
                    ' When the efficiency check is not required, a dash is printed instead of a
                    ' limit. Otherwise the limit, computed from the nominal power, is a fraction
                    ' turned into a percentage, so 0.9 prints as 90.00.
                    If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Caldaie_Eta100 Then
                        t.Text = Format(md_VerificheDiLegge.LIMITE_Legge90_Caldaie_Eta100(gen_XML.Pn(False, False), False) * 100, "#,##0.00")
                    Else
                        t.Text = "-"
                    End If

                Case "rend30lim".ToUpper
                    If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Caldaie_Eta30 Then
                        t.Text = Format(md_VerificheDiLegge.LIMITE_Legge90_Caldaie_Eta30(gen_XML.Pn(False, False)) * 100, "#,##0.00")
                    Else
                        t.Text = "-"
                    End If

                ' The primary energy factors come from the calculation object rather than the XML
                ' data, with two decimals each.
                Case "gen_fp_ren".ToUpper
                    t.Text = Format(gen_CALCOLO.FPren, "#,##0.00")

                Case "gen_fp_nren".ToUpper
                    t.Text = Format(gen_CALCOLO.FPnren, "#,##0.00")

                Case "gen_fp_tot".ToUpper
                    t.Text = Format(gen_CALCOLO.FPtot, "#,##0.00")

            End Select
        Next
    End Sub


    ' ++++++++++++++++++++++++++
    ' STAMPA SCHEDA TELERISCALDAMENTO
    ' ++++++++++++++++++++++++++
    Private Sub SostituisciCampi_TELERISCALDAMENTO(ByVal singoloServizio As E_SINGOLO_SERVIZIO, ByVal GUID_EdificioImpianto_2012 As String, ByVal risultati_2013 As clCertificazione_OUTPUT, ByVal gen As clTeleriscaldamento, ByVal gen_CALCOLO_2013 As clGeneratore_Calcolo_2013)
        ' Errors are ignored, so a missing template or a bad field value leaves the document
        ' partially filled rather than stopping the report.
        On Error Resume Next
        Dim path As String

        ' The report setting picks between two templates that share the same field names handled
        ' below.
        If StampaGenerica.RelazioneTecnica_Legge90_Schema2 Then
            path = IO.Path.Combine(Programma.Folder_Templates, "Relazione_energetica_Teleriscaldamento_A.doc")
        Else
            path = IO.Path.Combine(Programma.Folder_Templates, "Relazione_energetica_Teleriscaldamento.doc")
        End If

        Dim startPosition As Integer
        ' The position is taken before loading, because the inserted template begins here and its
        ' fields are the only ones at or after it.
        startPosition = txText.Selection.Start
        Dim Load_Modello As TXTextControl.LoadSettings = New TXTextControl.LoadSettings
        ' Word fields in the template are read as ApplicationFields, whose first parameter carries
        ' the field name matched below.
        Load_Modello.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.NativeWordFields
        ' The stream type follows the file extension, so the .doc templates used here go through
        ' the RichTextFormat branch.
        If path.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(path, TXTextControl.StreamType.WordprocessingML, Load_Modello)
        Else
            txText.Selection.Load(path, TXTextControl.StreamType.RichTextFormat, Load_Modello)
        End If

        ' The shared generator fields are filled first, with the same start position, so both
        ' passes touch only this sheet's fields.
        SostituisciCampi_Generatore_Generico_2014(startPosition, singoloServizio, risultati_2013, gen, gen_CALCOLO_2013)

        For Each t As TXTextControl.ApplicationField In txText.ApplicationFields
            If t.Start < startPosition Then
                Continue For
            End If

            Select Case t.Parameters(0).ToUpper

                Case "TmwSottostaz".ToUpper
                    t.Text = gen.Thetass_w_AVG.ToString("0.0")

                Case "TmaSottostaz".ToUpper
                    ' For a substation located outside, the ambient temperature field shows the
                    ' text "T est." instead of a stored value.
                    If gen.UbicazioneSottostazione = clTeleriscaldamento.E_UbicazioneSottostazione.Esterno Then
                        t.Text = "T est."
                    Else
                        t.Text = gen.Theta_a_ss.ToString("0.0")
                    End If

                Case "FinSottostaz".ToUpper
                    t.Text = gen.fiss.ToString("0.0")

                Case "kssSottostaz".ToUpper
                    ' Kss is printed with four decimals, while the other substation values use
                    ' one.
                    t.Text = gen.Kss.ToString("0.0000")

                Case "TELE_CertificazioneAttaComprovare".ToUpper
                    ' The field acts as a checkbox: "X" when the certification flag is set, a
                    ' single space otherwise.
                    If gen.boolCertificazioneAttaComprovare Then
                        t.Text = "X"
                    Else
                        t.Text = " "
                    End If

                Case "TELE_NProtocollo".ToUpper
                    t.Text = gen.NProtocollo

                ' The end marker is emptied and the caret is collapsed onto it. The next
                ' Selection.Load by a caller then inserts right after this sheet. Without the
                ' marker, the selection stays wherever the template load left it.
                Case "fineTele".ToUpper
                    t.Text = ""
                    txText.Selection.Start = t.Start
                    txText.Selection.Length = 0

            End Select
        Next
    End Sub


    ' ++++++++++++++++++++++++++
    ' STAMPA SCHEDA COGENERATORE
    ' ++++++++++++++++++++++++++
    Private Sub SostituisciCampi_COGENERATORE(ByVal singoloServizio As E_SINGOLO_SERVIZIO, ByVal GUID_EdificioImpianto_2012 As String, ByVal risultati_2013 As clCertificazione_OUTPUT, ByVal gen As clSingoloCogeneratore, ByVal gen_CALCOLO_2013 As clGeneratore_Calcolo_2013)
        ' Same error policy as the district-heating sheet: failures are skipped field by field.
        On Error Resume Next
        Dim path As String
        ' x is the running index into the performance curves. It relies on the fields being
        ' enumerated in template order and is reset between curve groups.
        Dim x As Integer = 0

        ' Only one cogenerator template exists here, with no variant for the report setting.
        path = IO.Path.Combine(Programma.Folder_Templates, "Relazione_energetica_Cogeneratore.doc")

        Dim startPosition As Integer
        ' Captured before loading so that both filling passes start at the first field of this
        ' sheet.
        startPosition = txText.Selection.Start
        Dim Load_Modello As TXTextControl.LoadSettings = New TXTextControl.LoadSettings
        Load_Modello.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.NativeWordFields
        If path.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(path, TXTextControl.StreamType.WordprocessingML, Load_Modello)
        Else
            txText.Selection.Load(path, TXTextControl.StreamType.RichTextFormat, Load_Modello)
        End If

        ' The cogenerator is filled through the generic routine first, for description, power,
        ' fuel and primary energy factors.
        SostituisciCampi_Generatore_Generico_2014(startPosition, singoloServizio, risultati_2013, gen, gen_CALCOLO_2013)

        For Each t As TXTextControl.ApplicationField In txText.ApplicationFields
            If t.Start < startPosition Then
                Continue For
            End If

            Select Case t.Parameters(0).ToUpper

                Case "MotCogen".ToUpper
                    t.Text = gen.Stampa_TipoDiMotore

                Case "Funz".ToUpper
                    t.Text = gen.Stampa_Funzionamento

                Case "FC".ToUpper
                    t.Text = gen.FC_min.ToString("0.00")

                Case "PnEl".ToUpper
                    t.Text = gen.Fi_el_nom.ToString("0.00")

                Case "PnTer".ToUpper
                    t.Text = gen.Fi_CG_ter_out_nom.ToString("0.00")

                Case "RendEl".ToUpper
                    ' The efficiencies are stored as fractions and printed as percentages, so
                    ' 0.345 prints as 34.5.
                    t.Text = Format(gen.eta_el * 100, "0.0")

                Case "RendTer".ToUpper
                    t.Text = Format(gen.eta_ter * 100, "0.0")
                    ' Resetting x here makes the first curve group start at index 0. This assumes
                    ' the efficiency field comes before the curve fields.
                    x = 0

                ' Each group of ten fields takes consecutive curve entries by visit order, not by
                ' the number in the name. With fields met in order 10 to 100, 10TERBassa reads
                ' CurvaL(0) and 100TERBassa reads CurvaL(9). If a field is absent, the values
                ' after it shift down by one position.
                Case "10TERBassa".ToUpper
                    t.Text = gen.CurvaL(x).ToString("0.00")
                    x = x + 1

                Case "20TERBassa".ToUpper
                    t.Text = gen.CurvaL(x).ToString("0.00")
                    x = x + 1

                Case "30TERBassa".ToUpper
                    t.Text = gen.CurvaL(x).ToString("0.00")
                    x = x + 1

                Case "40TERBassa".ToUpper
                    t.Text = gen.CurvaL(x).ToString("0.00")
                    x = x + 1

                Case "50TERBassa".ToUpper
                    t.Text = gen.CurvaL(x).ToString("0.00")
                    x = x + 1

                Case "60TERBassa".ToUpper
                    t.Text = gen.CurvaL(x).ToString("0.00")
                    x = x + 1

                Case "70TERBassa".ToUpper
                    t.Text = gen.CurvaL(x).ToString("0.00")
                    x = x + 1

                Case "80TERBassa".ToUpper
                    t.Text = gen.CurvaL(x).ToString("0.00")
                    x = x + 1

                Case "90TERBassa".ToUpper
                    t.Text = gen.CurvaL(x).ToString("0.00")
                    x = x + 1

                Case "100TERBassa".ToUpper
                    t.Text = gen.CurvaL(x).ToString("0.00")
                    ' The tenth entry closes the group, and x goes back to 0 so the high-load
                    ' thermal curve also starts at its first entry.
                    x = 0

                ' Same counting scheme applied to CurvaH.
                Case "10TERAlta".ToUpper
                    t.Text = gen.CurvaH(x).ToString("0.00")
                    x = x + 1

                Case "20TERAlta".ToUpper
                    t.Text = gen.CurvaH(x).ToString("0.00")
                    x = x + 1

                Case "30TERAlta".ToUpper
                    t.Text = gen.CurvaH(x).ToString("0.00")
                    x = x + 1

                Case "40TERAlta".ToUpper
                    t.Text = gen.CurvaH(x).ToString("0.00")
                    x = x + 1

                Case "50TERAlta".ToUpper
                    t.Text = gen.CurvaH(x).ToString("0.00")
                    x = x + 1

                Case "60TERAlta".ToUpper
                    t.Text = gen.CurvaH(x).ToString("0.00")
                    x = x + 1

                Case "70TERAlta".ToUpper
                    t.Text = gen.CurvaH(x).ToString("0.00")
                    x = x + 1

                Case "80TERAlta".ToUpper
                    t.Text = gen.CurvaH(x).ToString("0.00")
                    x = x + 1

                Case "90TERAlta".ToUpper
                    t.Text = gen.CurvaH(x).ToString("0.00")
                    x = x + 1

                Case "100TERAlta".ToUpper
                    t.Text = gen.CurvaH(x).ToString("0.00")
                    ' Reset again so the low-load electric curve reads from index 0.
                    x = 0

                ' The low-load electric group reads CurvaElL, using the same sequential index.
                Case "10ELBassa".ToUpper
                    t.Text = gen.CurvaElL(x).ToString("0.00")
                    x = x + 1

                Case "20ELBassa".ToUpper
                    t.Text = gen.CurvaElL(x).ToString("0.00")
                    x = x + 1

                Case "30ELBassa".ToUpper
                    t.Text = gen.CurvaElL(x).ToString("0.00")
                    x = x + 1

                Case "40ELBassa".ToUpper
                    t.Text = gen.CurvaElL(x).ToString("0.00")
                    x = x + 1

                Case "50ELBassa".ToUpper
                    t.Text = gen.CurvaElL(x).ToString("0.00")
                    x = x + 1

                Case "60ELBassa".ToUpper
                    t.Text = gen.CurvaElL(x).ToString("0.00")
                    x = x + 1

                Case "70ELBassa".ToUpper
                    t.Text = gen.CurvaElL(x).ToString("0.00")
                    x = x + 1

                Case "80ELBassa".ToUpper
                    t.Text = gen.CurvaElL(x).ToString("0.00")
                    x = x + 1

                Case "90ELBassa".ToUpper
                    t.Text = gen.CurvaElL(x).ToString("0.00")
                    x = x + 1

                Case "100ELBassa".ToUpper
                    t.Text = gen.CurvaElL(x).ToString("0.00")
                    ' Reset so the last group, which reads CurvaEl, starts from 0.
                    x = 0

                Case "10ELAlta".ToUpper
                    t.Text = gen.CurvaEl(x).ToString("0.00")
                    x = x + 1

                Case "20ELAlta".ToUpper
                    t.Text = gen.CurvaEl(x).ToString("0.00")
                    x = x + 1

                Case "30ELAlta".ToUpper
                    t.Text = gen.CurvaEl(x).ToString("0.00")
                    x = x + 1

                Case "40ELAlta".ToUpper
                    t.Text = gen.CurvaEl(x).ToString("0.00")
                    x = x + 1

                Case "50ELAlta".ToUpper
                    t.Text = gen.CurvaEl(x).ToString("0.00")
                    x = x + 1

                Case "60ELAlta".ToUpper
                    t.Text = gen.CurvaEl(x).ToString("0.00")
                    x = x + 1

                Case "70ELAlta".ToUpper
                    t.Text = gen.CurvaEl(x).ToString("0.00")
                    x = x + 1

                Case "80ELAlta".ToUpper
                    t.Text = gen.CurvaEl(x).ToString("0.00")
                    x = x + 1

                Case "90ELAlta".ToUpper
                    t.Text = gen.CurvaEl(x).ToString("0.00")
                    x = x + 1

                ' x is not reset after the last group. It is a local that starts at 0 on each
                ' call, so a later cogenerator sheet is unaffected.
                Case "100ELAlta".ToUpper
                    t.Text = gen.CurvaEl(x).ToString("0.00")

                ' Same end-marker handling as the district-heating sheet: the caret is placed at
                ' the end of this sheet for the next insertion.
                Case "fineCOGE".ToUpper
                    t.Text = ""
                    txText.Selection.Start = t.Start
                    txText.Selection.Length = 0

            End Select
        Next
    End Sub


#End Region

End Class
End Namespace
#End Region
