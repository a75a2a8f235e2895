' Fills rows of a TX Text Control report table with per-energy-carrier figures for one service, H
' or W. The constructor stores the building, project, text control and temp folder, and picks an
' energy-per-area or energy-per-volume unit label depending on whether the project is residential.
' FabbCombTabella_2014 walks ten carrier categories in a fixed order and calls
' RigaQuotaRinnovabile_2014 once per table row. Each row gets six cells: carrier name, delivered
' energy, conversion factor, non-renewable primary energy, lower heating value with its unit, and
' a quantity derived from the last two. Energy values read from the results object are divided by
' 3.6 before being formatted.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TXTextControl

Namespace Elementi
Partial Public Class Relazione

    ''' <summary>
    ''' Two pairs of events with matching shapes: Massimo and Massimo2 pass an Integer, while
    ''' Avanzamento and Avanzamento2 pass a String, each through the delegate types declared below.
    ''' </summary>
    Public Event Massimo As MassimoEventHandler
    Public Event Avanzamento As AvanzamentoEventHandler

    Public Event Massimo2 As Massimo2EventHandler
    Public Event Avanzamento2 As Avanzamento2EventHandler
    Public Delegate Sub MassimoEventHandler(ByVal nummax As Integer)
    Public Delegate Sub AvanzamentoEventHandler(ByVal testo As String)
    Public Delegate Sub Massimo2EventHandler(ByVal nummax As Integer)
    Public Delegate Sub Avanzamento2EventHandler(ByVal testo As String)
    ''' <summary>
    ''' The constructor sets the four fields that follow; the row writers rely on txText and
    ''' progettoCorrente being assigned before they run.
    ''' </summary>
    Private progettoCorrente As TERMOLOG.Archivi.clProgetto
    Private txText As TXTextControl.TextControl
    Private folderTemp As String = ""
    Private Edificio As TERMOLOG.Archivi.Edificio.Edificio
    ''' <summary>
    ''' The label starts with a space so it can be appended straight after a formatted number. It
    ''' stays empty if the constructor fails before assigning it.
    ''' </summary>
    Private _UM_ As String = ""
    Private Risultati_DettagliImpianto_2013 As clSalvataggio_DettagliImpianto_2013
    ''' <summary>
    ''' Defaults to 1.0, a neutral multiplier.
    ''' </summary>
    Private coeff_Um As Double = 1.0
    Private _NomeFileFinaleDLGS28 As String = ""

    Public Sub New(ByVal _Edificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal _progettoCorrente As TERMOLOG.Archivi.clProgetto, ByVal _txText As TXTextControl.TextControl, ByVal _folderTemp As String)

        ' Any exception in the assignments or in reading E_Residenziale is skipped rather than
        ' thrown, so the caller always gets an instance, even one that is only partly set up.
        On Error Resume Next

        Edificio = _Edificio

        folderTemp = _folderTemp

        progettoCorrente = _progettoCorrente

        txText = _txText

        ' Residential projects get a per-square-metre annual label; all others get a
        ' per-cubic-metre label.
        If progettoCorrente.E_Residenziale Then
            _UM_ = " kWh/m²anno"
        Else
            _UM_ = " kWh/m³anno"
        End If

    End Sub

    'DLGS 192
    Private Sub RigaQuotaRinnovabile_2014(ByVal risultati As clCertificazione_OUTPUT, ByRef tabella As Table, ByVal riga As Integer, ByVal categoriaVettoreEnergetico As clCombustibile.E_CATEGORIA, ByVal servizio As ClGlobal.E_SERVIZIO)

        ' With errors resumed, a failure while writing one cell does not stop the rest of the row
        ' from being written.
        On Error Resume Next

        'Nominativo Vettore Energetico
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, clCombustibile.NomeCategoria(categoriaVettoreEnergetico))

        ' The alignment is applied to the text control's current selection, meaning whatever
        ' ScriviCella_TabelleVariabili left selected. Every later cell in the row gets the same
        ' treatment after its write.
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

        'Energia fornita dal vettore energetico
        Dim Qf_i As Double

        ' Each branch maps ClGlobal.E_SERVIZIO to the matching clDati.E_SINGOLO_SERVIZIO value. If
        ' the category is not one of the ten listed, or servizio is neither H nor W, Qf_i keeps
        ' its default of 0 and the cell shows 0.00.
        Select Case categoriaVettoreEnergetico
            Case clCombustibile.E_CATEGORIA.Gas_naturale
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Gas_naturale, clDati.E_SINGOLO_SERVIZIO.H)
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Gas_naturale, clDati.E_SINGOLO_SERVIZIO.W)
                End If
            Case clCombustibile.E_CATEGORIA.GASOLIO
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.GASOLIO, clDati.E_SINGOLO_SERVIZIO.H)
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.GASOLIO, clDati.E_SINGOLO_SERVIZIO.W)
                End If
            Case clCombustibile.E_CATEGORIA.GPL
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.GPL, clDati.E_SINGOLO_SERVIZIO.H)
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.GPL, clDati.E_SINGOLO_SERVIZIO.W)
                End If
            Case clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE, clDati.E_SINGOLO_SERVIZIO.H)
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE, clDati.E_SINGOLO_SERVIZIO.W)
                End If
            Case clCombustibile.E_CATEGORIA.Biomassa_solida
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_solida, clDati.E_SINGOLO_SERVIZIO.H)
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_solida, clDati.E_SINGOLO_SERVIZIO.W)
                End If
            Case clCombustibile.E_CATEGORIA.TELERISCALDAMENTO
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, clDati.E_SINGOLO_SERVIZIO.H)
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, clDati.E_SINGOLO_SERVIZIO.W)
                End If
            Case clCombustibile.E_CATEGORIA.CARBONE
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.CARBONE, clDati.E_SINGOLO_SERVIZIO.H)
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.CARBONE, clDati.E_SINGOLO_SERVIZIO.W)
                End If
            Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, clDati.E_SINGOLO_SERVIZIO.H)
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, clDati.E_SINGOLO_SERVIZIO.W)
                End If
            Case clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI, clDati.E_SINGOLO_SERVIZIO.H)
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI, clDati.E_SINGOLO_SERVIZIO.W)
                End If
            Case clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO, clDati.E_SINGOLO_SERVIZIO.H)
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qf_i = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO, clDati.E_SINGOLO_SERVIZIO.W)
                End If
        End Select
        ' For example, Qf_i = 360 gives 100 and is written as "100.00". Format uses the current
        ' culture, so the thousands and decimal separators depend on the machine's locale, for
        ' example 3,429.36 or 3.429,36.
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 2, Format(Qf_i / 3.6, "#,##0.00"))

        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

        'Nominativo fattore di conversione del vettore energetico
        Dim f_i As Double
        ' The factor depends only on the project and the category, not on servizio, so the H and W
        ' tables show the same value for a given carrier.
        f_i = clCombustibile.FattoreConversione_per_Categoria(progettoCorrente, categoriaVettoreEnergetico, False)
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 3, Format(f_i, "#,##0.00"))

        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

        Dim Qp_i_nren As Double

        ' The value comes from a separate property for each category and service pair. As with
        ' Qf_i, it stays 0 for any combination that is not listed.
        Select Case categoriaVettoreEnergetico
            Case clCombustibile.E_CATEGORIA.Gas_naturale
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qp_i_nren = risultati.Qp_i_nren_GAS_NATURALE_H
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qp_i_nren = risultati.Qp_i_nren_GAS_NATURALE_W
                End If
            Case clCombustibile.E_CATEGORIA.GASOLIO
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qp_i_nren = risultati.Qp_i_nren_GASOLIO_H
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qp_i_nren = risultati.Qp_i_nren_GASOLIO_W
                End If
            Case clCombustibile.E_CATEGORIA.GPL
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qp_i_nren = risultati.Qp_i_nren_GPL_H
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qp_i_nren = risultati.Qp_i_nren_GPL_W
                End If
            Case clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qp_i_nren = risultati.Qp_i_nren_OLIO_COMBUSTIBILE_H
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qp_i_nren = risultati.Qp_i_nren_OLIO_COMBUSTIBILE_W
                End If
            Case clCombustibile.E_CATEGORIA.Biomassa_solida
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qp_i_nren = risultati.Qp_i_nren_BIOMASSA_SOLIDA_H
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qp_i_nren = risultati.Qp_i_nren_BIOMASSA_SOLIDA_W
                End If
            Case clCombustibile.E_CATEGORIA.TELERISCALDAMENTO
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qp_i_nren = risultati.Qp_i_nren_TELERISCALDAMENTO_H
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qp_i_nren = risultati.Qp_i_nren_TELERISCALDAMENTO_W
                End If
            Case clCombustibile.E_CATEGORIA.CARBONE
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qp_i_nren = risultati.Qp_i_nren_CARBONE_H
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qp_i_nren = risultati.Qp_i_nren_CARBONE_W
                End If
            Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qp_i_nren = risultati.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qp_i_nren = risultati.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W
                End If
            Case clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qp_i_nren = risultati.Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qp_i_nren = risultati.Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W
                End If
            Case clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO
                If servizio = ClGlobal.E_SERVIZIO.H Then
                    Qp_i_nren = risultati.Qp_i_nren_TELERAFFRESCAMENTO_H
                ElseIf servizio = ClGlobal.E_SERVIZIO.W Then
                    Qp_i_nren = risultati.Qp_i_nren_TELERAFFRESCAMENTO_W
                End If
        End Select
        ' The value is scaled by the same 3.6 divisor as column 2, so the two columns are
        ' comparable; for example, Qp_i_nren = 720 is written as "200.00".
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 4, Format(Qp_i_nren / 3.6, "#,##0.00"))

        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

        'Potere calorifico inferiore del vettore energetico
        Dim UNITA_MISURA_COMBUSTIBILE As String = ""
        Dim Potere_Calorifico_Inferiore_PCI As Double
        ' The heating value and unit string are read back after this call. If the call leaves them
        ' untouched, PCI stays 0 and the unit stays empty, so the cell shows "0.00 " with nothing
        ' after it.
        Call clCombustibile.informazioniCategoria(categoriaVettoreEnergetico, Potere_Calorifico_Inferiore_PCI, UNITA_MISURA_COMBUSTIBILE, 0, "", 0, False, 0)
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 5, Format(Potere_Calorifico_Inferiore_PCI, "#,##0.00") & " " & UNITA_MISURA_COMBUSTIBILE)

        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

        'Nominativo Qp_nren
        Dim Qp_nren_usato_per_calcolo_analitico As Double
        ' The guard prevents division by zero. With PCI = 0 the derived value stays 0 and prints
        ' as 0.00. Otherwise, for example, Qp_i_nren = 720 and PCI = 10 gives 720 / 10 / 3.6 =
        ' 20.00.
        If Not Potere_Calorifico_Inferiore_PCI = 0 Then
            Qp_nren_usato_per_calcolo_analitico = Qp_i_nren / Potere_Calorifico_Inferiore_PCI / 3.6
        End If

        ' IndexOf returns -1 when there is no slash, so Substring(0) keeps the whole unit string.
        ' With a slash, only the text after it is kept: a unit of "kWh/kg" becomes "kg", which
        ' suits a quantity obtained by dividing energy by energy per unit.
        Dim i_inizioUM As Integer = UNITA_MISURA_COMBUSTIBILE.IndexOf("/")
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 6, Format(Qp_nren_usato_per_calcolo_analitico, "#,##0.00") & " " & UNITA_MISURA_COMBUSTIBILE.Substring(i_inizioUM + 1))

        ' The alignment is reset after the last cell as well, matching the pattern used after
        ' every other write in the row.
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center


    End Sub

    'DLGS 192
    Private Sub FabbCombTabella_2014(ByVal risultati As clCertificazione_OUTPUT, ByVal servizio As ClGlobal.E_SERVIZIO, ByRef tabella As Table, ByVal riga As Integer)

        'Metano: gas naturale
        RigaQuotaRinnovabile_2014(risultati, tabella, riga, clCombustibile.E_CATEGORIA.Gas_naturale, servizio)
        ' Each call writes one row, then the counter moves down by one, so the ten categories
        ' occupy ten consecutive rows starting at riga in the order shown. Reordering these calls
        ' reorders the table rows, and each carrier name still follows its data because the name
        ' is written by the same call. riga is passed ByVal, so the caller's row counter is
        ' unchanged, and the caller must supply a table with at least ten rows from riga onward.
        ' This method has no error handler of its own; each row writer resumes past its own
        ' failures, so one bad category does not stop the rows after it.
        riga += 1

        'gasolio
        RigaQuotaRinnovabile_2014(risultati, tabella, riga, clCombustibile.E_CATEGORIA.GASOLIO, servizio)
        riga += 1
        'GPL
        RigaQuotaRinnovabile_2014(risultati, tabella, riga, clCombustibile.E_CATEGORIA.GPL, servizio)
        riga += 1
        'Olio combustibile
        RigaQuotaRinnovabile_2014(risultati, tabella, riga, clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE, servizio)
        riga += 1
        'Biomasse solide
        RigaQuotaRinnovabile_2014(risultati, tabella, riga, clCombustibile.E_CATEGORIA.Biomassa_solida, servizio)
        riga += 1

        'Teleriscaldamento
        RigaQuotaRinnovabile_2014(risultati, tabella, riga, clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, servizio)
        riga += 1

        'Carbone
        RigaQuotaRinnovabile_2014(risultati, tabella, riga, clCombustibile.E_CATEGORIA.CARBONE, servizio)
        riga += 1

        'biomasse liquide e gassose
        RigaQuotaRinnovabile_2014(risultati, tabella, riga, clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, servizio)
        riga += 1

        'rifiuti solidi urbani
        RigaQuotaRinnovabile_2014(risultati, tabella, riga, clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI, servizio)
        riga += 1

        'energia da teleraffrescamento
        RigaQuotaRinnovabile_2014(risultati, tabella, riga, clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO, servizio)
        riga += 1


    End Sub

End Class
End Namespace
