' Works out U values from the CTIR15_bis lookup tables for the structures wizard, and fills the
' door fields when a door type is picked. Calcola reads the construction year and the
' climatic-zone index from the global project and reduces each to the two bands the tables accept.
' It then sends the thickness through three nested selections: the tipo argument, the type combo
' and the structure combo. The door handler does not use Calcola and writes fixed values straight
' into its controls.
Imports System.CodeDom.Compiler
Imports System.Data.SqlServerCe
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports TERMOLOG.ModuloParete
Imports TERMOLOG.Vettoriale
Imports TERMOLOG.ModuloRelazioneTermotecnica

Partial Public Class ctrRelazione_Wizard_Strutture
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns the table U value for the chosen combination of tipo and combo indices at thickness
    ''' Spessore. Any index combination with no matching Case leaves the function result at its
    ''' default of 0, so callers get 0 rather than an error.
    ''' </summary>
    Private Function Calcola(cmbR15_Tipo As DevComponents.DotNetBar.Controls.ComboBoxEx, cmbR15_Struttura As DevComponents.DotNetBar.Controls.ComboBoxEx, Spessore As Double, tipo As Integer) As Double
        ' When pEsci is set, no lookup runs at all.
        If pEsci Then Return 0
        ' Because errors are skipped, a failing table lookup leaves the result at its default of 0
        ' instead of raising.
        On Error Resume Next
        Dim c As Double = Spessore
        ' A zero or negative thickness returns 0 before any table is consulted.
        If c <= 0 Then Return 0
        Dim e As CTIR15_bis.E_ZONA_CLIMATICA
        Dim f As CTIR15_bis.E_ANNI
        ' Only two year bands exist here, so any year up to 1985 (1950 included) uses the
        ' 1976–1985 band, and any later year (2005 included) uses 1986–1991.
        If Not (TERMOLOG.Archivi.ClGlobal.prog.AnnoCostruzione > 1985) Then
            f = CTIR15_bis.E_ANNI.ANNI_1976_1985
        Else
            f = CTIR15_bis.E_ANNI.ANNI_1986_1991
        End If
        ' Zone indices 4 and 5 map to band EF; every other index, including unexpected ones, falls
        ' back to CD.
        Select Case TERMOLOG.Archivi.ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE
            Case 4, 5
                e = CTIR15_bis.E_ZONA_CLIMATICA.EF
            Case Else
                e = CTIR15_bis.E_ZONA_CLIMATICA.CD
        End Select
        Select Case tipo
            ' Within tipo 0, type index 0 uses Prospetto2, which takes only the thickness, while
            ' type index 1 uses Prospetto3, which also takes zone and year.
            Case 0
                Select Case cmbR15_Tipo.SelectedIndex
                    Case 0
                        Select Case cmbR15_Struttura.SelectedIndex
                            Case 0
                                Calcola = CTIR15_bis.GetU_Prospetto2(CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_PIETRAME_INTONACATA, c)
                            Case 1
                                Calcola = CTIR15_bis.GetU_Prospetto2(CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_PIENI_INTONACATI_SULLE_DUE_FACCE, c)
                            Case 2
                                Calcola = CTIR15_bis.GetU_Prospetto2(CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_SEMIPIENI_O_TUFO, c)
                            Case 3
                                Calcola = CTIR15_bis.GetU_Prospetto2(CTIR15_bis.E_TIPO_PROSPETTO2.PANNELLO_PREFABBRICATO_IN_CALCESTRUZZO_NON_ISOLATO, c)
                            Case 4
                                Calcola = CTIR15_bis.GetU_Prospetto2(CTIR15_bis.E_TIPO_PROSPETTO2.PARETE_A_CASSA_VUOTA_CON_MATTONI_FORATI_C, c)
                        End Select
                    Case 1
                        Select Case cmbR15_Struttura.SelectedIndex
                            Case 0
                                Calcola = CTIR15_bis.GetU_Prospetto3(CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE, e, f, c)
                            Case 1
                                Calcola = CTIR15_bis.GetU_Prospetto3(CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE, e, f, c)
                        End Select
                End Select
            ' Within tipo 1, only type index 0 is handled, with nine structure entries from
            ' Prospetto4; other type indices return 0.
            Case 1
                Select Case cmbR15_Tipo.SelectedIndex
                    Case 0
                        Select Case cmbR15_Struttura.SelectedIndex
                            Case 0
                                Calcola = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO, e, f, c)
                            Case 1
                                Calcola = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.SOLAIO_PREFABBRCATO_CLS_TIPO_PREDALLES, e, f, c)
                            Case 2
                                Calcola = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.SOLAI_SOTTO_AMBIENTI_NON_CLIMATIZZATI_COIBENTATI, e, f, c)
                            Case 3
                                Calcola = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_CANTINA, e, f, c)
                            Case 4
                                Calcola = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_VESPAIO_O_PILOTIS, e, f, c)
                            Case 5
                                Calcola = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_IN_CLS_SU_TERRENO, e, f, c)
                            Case 6
                                Calcola = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_VESPAIO_O_CANTINA_COIBENTATI, e, f, c)
                            Case 7
                                Calcola = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_PILOTIS_COIBENTATO, e, f, c)
                            Case 8
                                Calcola = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_TERRENO_COIBENTATO, e, f, c)
                        End Select
                End Select
            ' Within tipo 2, type index 0 reads Prospetto5 and type index 1 reads Prospetto6, both
            ' using zone and year.
            Case 2
                Select Case cmbR15_Tipo.SelectedIndex
                    Case 0
                        Select Case cmbR15_Struttura.SelectedIndex
                            Case 0
                                Calcola = CTIR15_bis.GetU_Prospetto5(CTIR15_bis.E_TIPO_PROSPETTO5.COPERTURE_PIANE_NON_COIBENTATE, e, f, c)
                            Case 1
                                Calcola = CTIR15_bis.GetU_Prospetto5(CTIR15_bis.E_TIPO_PROSPETTO5.COPERTURE_PIANE_COIBENTATE, e, f, c)
                        End Select
                    Case 1
                        Select Case cmbR15_Struttura.SelectedIndex
                            Case 0
                                Calcola = CTIR15_bis.GetU_Prospetto6(CTIR15_bis.E_TIPO_PROSPETTO6.TETTO_FALDA_IN_LATERIZIO, e, f, c)
                            Case 1
                                Calcola = CTIR15_bis.GetU_Prospetto6(CTIR15_bis.E_TIPO_PROSPETTO6.TETTO_IN_LEGNO, e, f, c)
                            Case 2
                                Calcola = CTIR15_bis.GetU_Prospetto6(CTIR15_bis.E_TIPO_PROSPETTO6.STRUTTURE_COIBENTATE, e, f, c)
                        End Select
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Sets the door's fixed values when the door type changes, instead of computing them from the
    ''' tables.
    ''' </summary>
    Private Sub cmbPorta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPorta.SelectedIndexChanged
        On Error Resume Next
        Dim b As Double
        ' Index 0 gives a U of 6, and any other selection, including none (-1), gives 1.
        If cmbPorta.SelectedIndex = 0 Then
            b = 6
        Else
            b = 1
        End If
        ' The numeric control is always reset to 5 here, whichever door type is chosen.
        NumericUpDown_Porta.Value = 5
        txtPorta_U.Text = CStr(b)
        ' The Y text is derived from the same U with a fixed second argument of 0.5. Because
        ' errors are skipped, a failure in any of these assignments does not stop the ones after
        ' it.
        txtPorta_Y.Text = CStr(CalcolaY(b, 0.5))
    End Sub
End Class
