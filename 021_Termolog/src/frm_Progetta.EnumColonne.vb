' Defines the column layouts for the material grids and wires three handlers of the form. When
' either drawing control reports a changed material, that material's fill type, fill colour, line
' colour and symbol are copied into the matching row of foglio, with E_COLONNA locating the
' columns. Clicking the lock button flips its checked state. The resulting CheckedChanged event
' then swaps its icon, may show a warning, and enables or disables cmbDisperdeVerso.
Imports System.Math
Imports Syncfusion.Grid
Imports System.Windows.Forms
Imports Termolog.RensaTra
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.Archivi

Imports Syncfusion.Diagram
Imports TERMOLOG.Strumenti

Imports System.Data.DataRowView

Imports System.Data.OleDb
Imports DevComponents.DotNetBar

Imports Syncfusion.Windows.Forms.Grid
Imports DevComponents.Editors
Imports Syncfusion.Tools.Windows

Imports Syncfusion.Windows.Forms

Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting.ChartArea
Imports Syncfusion.Windows.Forms.Tools

Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Computi
Imports Syncfusion.Windows.Forms.Grid.Grouping


Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

    ' Vecchio tab struttura
#Region "Struttura"

    ''' <summary>
    ''' Column indexes of foglio. The values are not contiguous (0–11, then 19–35), so a new member
    ''' needs an unused index rather than the next number in order.
    ''' </summary>
    Private Enum E_COLONNA
        Lettera = 0
        Materiale = 1
        Spessore = 2
        R_formattato = 3
        Resistenza_specifica = 4
        DeltaA = 5
        Spessore_taroccato = 6
        IDMateriale = 7
        Lambda = 8
        Tipo = 9
        EpsilonI = 10
        EpsilonE = 11


        'nuovo
        I_riciclo = 29
        I_riciclabilità = 30
        Rinnovabile = 31
        Rivestimento = 32
        DistanzaProduzione = 33

        TipoFill = 19
        ColoreFill = 20
        ColoreLinea = 34
        Simbolo = 21
        Categoria = 22
        Ro = 23
        R = 24
        Capacita = 25
        ' cap termica specifica [kJ/m2K]
        MuA = 26
        MuU = 27

        ViscositaDinamica = 28
        RigiditaDinamica = 35
    End Enum
    ''' <summary>
    ''' A separate, contiguous layout (0–7) whose indexes overlap those of E_COLONNA, so values from
    ''' the two enums are not interchangeable.
    ''' </summary>
    Private Enum E_COLONNA_CAM
        Lettera = 0
        IDMateriale = 1
        Materiale = 2
        Categoria = 3
        Verifica = 4
        I_riciclo = 5
        I_riciclabile = 6
        Strutturale = 7

    End Enum
    Private Sub ctrDisegnoOpaca1_AggiornatoMateriale(ByVal sender As Object, ByVal e As TERMOLOG.Strumenti.EventArgsElementoSelezionato) Handles ctrDisegnoOpaca3D1.AggiornatoMateriale, ctrDisegnoOpaca1.AggiornatoMateriale

        ' Under On Error Resume Next, a failing assignment is skipped and the following ones still
        ' run. A bad row or material index can therefore leave some cells unchanged without any
        ' error being raised.
        On Error Resume Next
        'materiale ha cambiato colori e coordinate

        If sender Is ctrDisegnoOpaca1 Then
            foglio.Item(e.id, E_COLONNA.TipoFill).Text = ctrDisegnoOpaca1.StrutturaInDisegno.Struttura.Materiali(e.Cosa).TipoFill
            foglio.Item(e.id, E_COLONNA.ColoreFill).Text = ctrDisegnoOpaca1.StrutturaInDisegno.Struttura.Materiali(e.Cosa).ColoreFill
            foglio.Item(e.id, E_COLONNA.ColoreLinea).Text = ctrDisegnoOpaca1.StrutturaInDisegno.Struttura.Materiali(e.Cosa).ColoreLinea
            foglio.Item(e.id, E_COLONNA.Simbolo).Text = ctrDisegnoOpaca1.StrutturaInDisegno.Struttura.Materiali(e.Cosa).Simbolo
        Else
            foglio.Item(e.id, E_COLONNA.TipoFill).Text = ctrDisegnoOpaca3D1.Struttura.Materiali(e.Cosa).TipoFill
            foglio.Item(e.id, E_COLONNA.ColoreFill).Text = ctrDisegnoOpaca3D1.Struttura.Materiali(e.Cosa).ColoreFill
            foglio.Item(e.id, E_COLONNA.ColoreLinea).Text = ctrDisegnoOpaca3D1.Struttura.Materiali(e.Cosa).ColoreLinea
            foglio.Item(e.id, E_COLONNA.Simbolo).Text = ctrDisegnoOpaca3D1.Struttura.Materiali(e.Cosa).Simbolo
        End If

    End Sub


#End Region





#Region "Bottoni Uguale"

    ''' <summary>
    ''' Members take the implicit values 0 to 3 in declaration order.
    ''' </summary>
    Enum enum_OrdinaMateriale
        Descrizione
        Lambda
        Ro
        Capacita
    End Enum


    Private Sub ButLucchetto_Click(sender As Object, e As EventArgs) Handles ButLucchetto.Click
        ' Flipping Checked here raises CheckedChanged, which does the locking work; sender is
        ' late-bound.
        sender.checked = Not sender.checked
    End Sub

    Private Sub ButLucchetto_CheckedChanged(sender As Object, e As EventArgs) Handles ButLucchetto.CheckedChanged

        ' Checked means unlocked. The combo becomes editable only after the user is warned that
        ' changing the dispersion direction alters adductances, transmittance and related checks.
        If sender.Checked Then
            sender.Image = My.Resources.unlock_16
            MsgBox("Attenzione! La modifica del verso di dispersione provoca la modifica delle adduttanze e della trasmittanza termica dell’elemento, delle eventuali verifiche di legge e delle condizioni al contorno. Si consiglia di ricontrollare la correttezza dell’intero involucro.", vbOKOnly + vbInformation, My.Resources.Attenzione)


            cmbDisperdeVerso.Enabled = True
        Else
            sender.Image = My.Resources.lock_16
            cmbDisperdeVerso.Enabled = False
        End If

    End Sub

#End Region



End Class
