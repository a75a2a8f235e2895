' A WinForms user control that edits one data page of a form. The page holds a plant-type choice,
' an installation date, a vessel-type choice, two usage checkboxes, a set of DL checkboxes and
' generator values that live only in private fields. Data enters as a JSON string through new_load
' into the string dictionary dati. Mostra then copies dati into the controls and fields, and
' Registra builds a new dictionary back from them, so new_load has to come before Mostra for
' stored values to appear. Mostra also switches the layout according to modulo and numNodi, and
' the add button raises pulsanteCliccato with a code for the current mode.
Imports TERMOLOG.INAIL
Imports System.Windows.Forms
Imports System.Drawing

Namespace Global.TERMOLOG.INAIL
Public Class ctrHomeModello
    ''' <summary>
    ''' Decides which layout Mostra shows and which tag ButtonX1 raises, so the caller sets it
    ''' before calling Mostra.
    ''' </summary>
    Public modulo As E_MODULO
    ''' <summary>
    ''' Read only by Mostra outside RR mode: zero selects the message that only invites adding, and
    ''' any other value adds the option to select a model.
    ''' </summary>
    Public numNodi As Integer
    Private pathname As String
    Private guidPrj As String
    ''' <summary>
    ''' Filled by new_load and read by Mostra. If it is still Nothing, Mostra replaces it with an
    ''' empty dictionary, so every value falls back to its default.
    ''' </summary>
    Private dati As Dictionary(Of String, String)

    ''' <summary>
    ''' The generator values below have no control in this class. Mostra loads them from dati and
    ''' Registra writes them back unchanged. The two integers are zero-based here and stored
    ''' one-based.
    ''' </summary>
    Private P03_selTipoGen01 As Integer
    Private P03_selTipoFluido01 As Integer
    Private P03_Costruttore01 As String
    Private P03_Modello01 As String
    Private P03_NumeroFab01 As String
    Private P03_PresFab01 As String
    Private P03_PotFoc01 As String
    Private P03_PotUtile01 As String
    Public Enum E_MODULO
        RR = 0
        RR_GENERATORI = 1
        RR_CIRCUITI = 2
    End Enum

    ''' <summary>
    ''' Raised with 1 in RR_GENERATORI mode and 2 in RR_CIRCUITI mode; ButtonX1_Click raises nothing
    ''' in RR mode.
    ''' </summary>
    Public Event pulsanteCliccato(tag As Integer)

    Public Sub New()
        ' With On Error Resume Next, an exception in the designer setup or in inizializzaControlli
        ' skips only the failing statement, and construction carries on.
        On Error Resume Next

        ' Chiamata necessaria per la finestra di progettazione
        InitializeComponent()

        inizializzaControlli()

    End Sub

    ''' <summary>
    ''' Adds the two entries to each combo box so that indexes 0 and 1 exist. Mostra depends on
    ''' these indexes when it turns saved codes back into selections.
    ''' </summary>
    Private Sub inizializzaControlli()
        On Error Resume Next
        Me.P03_selTipo.Items.Add("Impianto nuovo")
        Me.P03_selTipo.Items.Add("Impianto modificato")
        Me.P03_selTipo.SelectedIndex = 0

        Me.P03_selVaso.Items.Add("Aperto")
        Me.P03_selVaso.Items.Add("Chiuso")
        Me.P03_selVaso.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Only replaces dati; the controls do not change until Mostra runs. This method has no error
    ''' handler, so malformed JSON or non-string values raise an exception to the caller.
    ''' </summary>
    Friend Sub new_load(json As String)
        dati = Newtonsoft.Json.JsonConvert.DeserializeObject(json, GetType(Dictionary(Of String, String)))
    End Sub
    ''' <summary>
    ''' Builds a new dictionary on every call. Combo selections are saved one-based as three digits,
    ''' so index 1 becomes "002". Booleans are converted to "True" or "False", which CBool in Mostra
    ''' reads back.
    ''' </summary>
    Public Function Registra() As Dictionary(Of String, String)
        Registra = New Dictionary(Of String, String)
        ' With no selection, SelectedIndex is -1, so the stored code is "000". Mostra would later
        ' try to set index -1 from it.
        Registra.Add("P03_selTipo", (Me.P03_selTipo.SelectedIndex + 1).ToString("000"))
        Registra.Add("P03_dat_inst", Me.P03_dat_inst.Text)

        Registra.Add("P03_selVaso", (Me.P03_selVaso.SelectedIndex + 1).ToString("000"))

        Registra.Add("P03_chk_Risc", Me.P03_chk_Risc.Checked)
        Registra.Add("P03_chk_Acs", Me.P03_chk_Acs.Checked)

        ' If Mostra has not run, the string fields are Nothing and the integers are 0, so the
        ' saved codes become "001".
        Registra.Add("P03_selTipoGen01", (Me.P03_selTipoGen01 + 1).ToString("000"))
        Registra.Add("P03_Costruttore01", Me.P03_Costruttore01)
        Registra.Add("P03_Modello01", Me.P03_Modello01)
        Registra.Add("P03_NumeroFab01", Me.P03_NumeroFab01)
        Registra.Add("P03_PresFab01", Me.P03_PresFab01)

        Registra.Add("P03_selTipoFluido01", (Me.P03_selTipoFluido01 + 1).ToString("000"))
        Registra.Add("P03_PotFoc01", Me.P03_PotFoc01)
        Registra.Add("P03_PotUtile01", Me.P03_PotUtile01)

        Registra.Add("P03_chk_DL_A", Me.P03_chk_DL_A.Checked)
        Registra.Add("P03_chk_DL_B", Me.P03_chk_DL_B.Checked)
        Registra.Add("P03_chk_DL_C", Me.P03_chk_DL_C.Checked)
        Registra.Add("P03_chk_DL_D", Me.P03_chk_DL_D.Checked)
        Registra.Add("P03_chk_DL_E", Me.P03_chk_DL_E.Checked)
        Registra.Add("P03_chk_DL_F", Me.P03_chk_DL_F.Checked)
        Registra.Add("P03_chk_DL_G", Me.P03_chk_DL_G.Checked)
        Registra.Add("P03_chk_DL_H", Me.P03_chk_DL_H.Checked)
        Registra.Add("P03_chk_DL_I", Me.P03_chk_DL_I.Checked)
        Registra.Add("P03_chk_DL_L", Me.P03_chk_DL_L.Checked)
        Registra.Add("P03_chk_DL_M", Me.P03_chk_DL_M.Checked)
        Registra.Add("P03_chk_DL_N", Me.P03_chk_DL_N.Checked)
        Registra.Add("P03_chk_DL_O", Me.P03_chk_DL_O.Checked)
        Registra.Add("P03_chk_DL_P", Me.P03_chk_DL_P.Checked)
        Registra.Add("P03_chk_DL_Q", Me.P03_chk_DL_Q.Checked)
        Registra.Add("P03_chk_DL_R", Me.P03_chk_DL_R.Checked)
        Registra.Add("P03_chk_DL_S", Me.P03_chk_DL_S.Checked)
        Registra.Add("P03_chk_DL_T", Me.P03_chk_DL_T.Checked)
        Registra.Add("P03_chk_DL_Z", Me.P03_chk_DL_Z.Checked)


        ' These two values have no control here. They pass from dati through Mostra so that the
        ' caller gets them back.
        Registra.Add("pathname", Me.pathname)
        Registra.Add("guidPrj", Me.guidPrj)

    End Function
    ''' <summary>
    ''' Sets the layout first and then restores every value from dati. A key that is missing resets
    ''' its control or field to the default, so earlier state does not carry over.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next

        ' RR mode shows the two expandable sections and hides the message, button and panel. Every
        ' other mode does the reverse.
        If Me.modulo = E_MODULO.RR Then
            Me.expCaratteristicheImp.Visible = True
            Me.expDestinazioneLocaliRisc.Visible = True
            Me.LabelMessaggio.Visible = False
            Me.ButtonX1.Visible = False
            Me.TableLayoutPanel1.Visible = False
        Else
            Me.expCaratteristicheImp.Visible = False
            Me.expDestinazioneLocaliRisc.Visible = False
            ' The button image and message text depend on the mode. When numNodi is zero the
            ' message does not mention selecting a model.
            If Me.numNodi = 0 Then
                Select Case Me.modulo
                    Case E_MODULO.RR
                        Me.ButtonX1.Image = My.Resources.generatori_plus
                        LabelMessaggio.Text = "Clicca sul tasto aggiungi RR"
                    Case E_MODULO.RR_GENERATORI
                        Me.ButtonX1.Image = My.Resources.vaso1_plus
                        LabelMessaggio.Text = "Clicca sul tasto aggiungi RR/Generatori"
                    Case E_MODULO.RR_CIRCUITI
                        Me.ButtonX1.Image = My.Resources.vaso2_plus
                        LabelMessaggio.Text = "Clicca sul tasto aggiungi RR/Circuiti"
                End Select
            Else
                Select Case Me.modulo
                    Case E_MODULO.RR
                        Me.ButtonX1.Image = My.Resources.generatori_plus
                        LabelMessaggio.Text = "Clicca sul tasto aggiungi RR o seleziona un modello"
                    Case E_MODULO.RR_GENERATORI
                        Me.ButtonX1.Image = My.Resources.vaso1_plus
                        LabelMessaggio.Text = "Clicca sul tasto aggiungi RR/Generatori o seleziona un modello"
                    Case E_MODULO.RR_CIRCUITI
                        Me.ButtonX1.Image = My.Resources.vaso2_plus
                        LabelMessaggio.Text = "Clicca sul tasto aggiungi RR/Circuiti o seleziona un modello"
                End Select
            End If
            LabelMessaggio.Visible = True
            Me.ButtonX1.Visible = True
            Me.TableLayoutPanel1.Visible = True
        End If


        ' dati is Nothing when new_load was never called. The empty dictionary then sends every
        ' branch below to its default.
        If IsNothing(dati) Then
            dati = New Dictionary(Of String, String)
        End If

        If dati.ContainsKey("P03_selTipo") Then
            ' Turns the stored code back into a zero-based index: "002" gives CInt 2, minus 1,
            ' which is index 1. If the index is out of range or the text does not parse, On Error
            ' Resume Next skips the assignment and moves on to the next key.
            Me.P03_selTipo.SelectedIndex = CInt(dati("P03_selTipo")) - 1
        Else
            Me.P03_selTipo.SelectedIndex = 0
        End If
        If dati.ContainsKey("P03_dat_inst") Then
            Me.P03_dat_inst.Text = dati("P03_dat_inst")
        Else
            Me.P03_dat_inst.Text = ""
        End If
        If dati.ContainsKey("P03_selVaso") Then
            Me.P03_selVaso.SelectedIndex = CInt(dati("P03_selVaso")) - 1
        Else
            Me.P03_selVaso.SelectedIndex = 0
        End If
        If dati.ContainsKey("P03_chk_Risc") Then
            ' Reads the "True" or "False" text that Registra writes. Other text fails CBool, and
            ' the error handler skips the line.
            Me.P03_chk_Risc.Checked = CBool(dati("P03_chk_Risc"))
        Else
            Me.P03_chk_Risc.Checked = False
        End If
        If dati.ContainsKey("P03_chk_Acs") Then
            Me.P03_chk_Acs.Checked = CBool(dati("P03_chk_Acs"))
        Else
            Me.P03_chk_Acs.Checked = False
        End If
        If dati.ContainsKey("P03_selTipoGen01") Then
            ' Uses the same one-based decoding as the combo boxes, but stores the result in a
            ' field instead of a control.
            Me.P03_selTipoGen01 = CInt(dati("P03_selTipoGen01")) - 1
        Else
            Me.P03_selTipoGen01 = 0
        End If
        If dati.ContainsKey("P03_Costruttore01") Then
            Me.P03_Costruttore01 = dati("P03_Costruttore01")
        Else
            Me.P03_Costruttore01 = ""
        End If
        If dati.ContainsKey("P03_Modello01") Then
            Me.P03_Modello01 = dati("P03_Modello01")
        Else
            Me.P03_Modello01 = ""
        End If
        If dati.ContainsKey("P03_NumeroFab01") Then
            Me.P03_NumeroFab01 = dati("P03_NumeroFab01")
        Else
            Me.P03_NumeroFab01 = ""
        End If
        If dati.ContainsKey("P03_PresFab01") Then
            Me.P03_PresFab01 = dati("P03_PresFab01")
        Else
            Me.P03_PresFab01 = ""
        End If

        If dati.ContainsKey("P03_selTipoFluido01") Then
            Me.P03_selTipoFluido01 = CInt(dati("P03_selTipoFluido01")) - 1
        Else
            Me.P03_selTipoFluido01 = 0
        End If
        If dati.ContainsKey("P03_PotFoc01") Then
            Me.P03_PotFoc01 = dati("P03_PotFoc01")
        Else
            Me.P03_PotFoc01 = ""
        End If
        If dati.ContainsKey("P03_PotUtile01") Then
            Me.P03_PotUtile01 = dati("P03_PotUtile01")
        Else
            Me.P03_PotUtile01 = ""
        End If


        ' Each DL checkbox follows the same rule: it is checked from the stored boolean text, and
        ' it is unchecked when the key is missing.
        If dati.ContainsKey("P03_chk_DL_A") Then
            Me.P03_chk_DL_A.Checked = CBool(dati("P03_chk_DL_A"))
        Else
            Me.P03_chk_DL_A.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_B") Then
            Me.P03_chk_DL_B.Checked = CBool(dati("P03_chk_DL_B"))
        Else
            Me.P03_chk_DL_B.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_C") Then
            Me.P03_chk_DL_C.Checked = CBool(dati("P03_chk_DL_C"))
        Else
            Me.P03_chk_DL_C.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_D") Then
            Me.P03_chk_DL_D.Checked = CBool(dati("P03_chk_DL_D"))
        Else
            Me.P03_chk_DL_D.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_E") Then
            Me.P03_chk_DL_E.Checked = CBool(dati("P03_chk_DL_E"))
        Else
            Me.P03_chk_DL_E.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_F") Then
            Me.P03_chk_DL_F.Checked = CBool(dati("P03_chk_DL_F"))
        Else
            Me.P03_chk_DL_F.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_G") Then
            Me.P03_chk_DL_G.Checked = CBool(dati("P03_chk_DL_G"))
        Else
            Me.P03_chk_DL_G.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_H") Then
            Me.P03_chk_DL_H.Checked = CBool(dati("P03_chk_DL_H"))
        Else
            Me.P03_chk_DL_H.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_I") Then
            Me.P03_chk_DL_I.Checked = CBool(dati("P03_chk_DL_I"))
        Else
            Me.P03_chk_DL_I.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_L") Then
            Me.P03_chk_DL_L.Checked = CBool(dati("P03_chk_DL_L"))
        Else
            Me.P03_chk_DL_L.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_M") Then
            Me.P03_chk_DL_M.Checked = CBool(dati("P03_chk_DL_M"))
        Else
            Me.P03_chk_DL_M.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_N") Then
            Me.P03_chk_DL_N.Checked = CBool(dati("P03_chk_DL_N"))
        Else
            Me.P03_chk_DL_N.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_O") Then
            Me.P03_chk_DL_O.Checked = CBool(dati("P03_chk_DL_O"))
        Else
            Me.P03_chk_DL_O.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_P") Then
            Me.P03_chk_DL_P.Checked = CBool(dati("P03_chk_DL_P"))
        Else
            Me.P03_chk_DL_P.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_Q") Then
            Me.P03_chk_DL_Q.Checked = CBool(dati("P03_chk_DL_Q"))
        Else
            Me.P03_chk_DL_Q.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_R") Then
            Me.P03_chk_DL_R.Checked = CBool(dati("P03_chk_DL_R"))
        Else
            Me.P03_chk_DL_R.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_S") Then
            Me.P03_chk_DL_S.Checked = CBool(dati("P03_chk_DL_S"))
        Else
            Me.P03_chk_DL_S.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_T") Then
            Me.P03_chk_DL_T.Checked = CBool(dati("P03_chk_DL_T"))
        Else
            Me.P03_chk_DL_T.Checked = False
        End If
        If dati.ContainsKey("P03_chk_DL_Z") Then
            Me.P03_chk_DL_Z.Checked = CBool(dati("P03_chk_DL_Z"))
        Else
            Me.P03_chk_DL_Z.Checked = False
        End If

        ' Restored so that Registra can return the same pathname and guidPrj it received.
        If dati.ContainsKey("pathname") Then
            Me.pathname = dati("pathname")
        Else
            Me.pathname = ""
        End If

        If dati.ContainsKey("guidPrj") Then
            Me.guidPrj = dati("guidPrj")
        Else
            Me.guidPrj = ""
        End If

    End Sub

    ''' <summary>
    ''' ButtonX1 is visible only outside RR mode. The mode determines the tag passed to
    ''' pulsanteCliccato, and no other mode raises the event.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click

        Select Case Me.modulo
            Case E_MODULO.RR_GENERATORI
                RaiseEvent pulsanteCliccato(1)
            Case E_MODULO.RR_CIRCUITI
                RaiseEvent pulsanteCliccato(2)
        End Select

    End Sub
End Class
End Namespace
