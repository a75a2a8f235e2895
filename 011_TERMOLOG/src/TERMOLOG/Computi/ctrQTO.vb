' Lets the user pick one take-off quantity for a row and hands it back to the caller through
' okCliccato. New_load must run after construction: it reads the saved quantities for a GUID from
' an XML file under the temp folder and fills and enables the matching options. Afterwards
' settaESeleziona or selezionaPerUM can preselect an option. The user option derives its total as
' the product of four factor boxes, recomputed as they are typed, and OK sends that breakdown as a
' pipe-separated formula.
Imports LOGICAL.Strumenti
Imports LOGICAL.Strumenti.Calcolatrice

Imports LOGICAL_ControlliBase.Controlli
Imports System.Text.RegularExpressions

Namespace TERMOLOG.Computi
Public Class ctrQTO
    ''' <summary>
    ''' formula is empty for every type except Utente, where it has the form
    ''' "simili|larghezza|altezza|lunghezza".
    ''' </summary>
    Public Event okCliccato(valore As Double, tipo As Computi.clQTO.E_QTO, rigaDaModificare As Integer, formula As String)

    Private pGUID As String
    Private pFolderTemp As String
    ''' <summary>
    ''' Not used by this control; it is passed back unchanged in okCliccato so the caller knows
    ''' which row to update (0 when omitted).
    ''' </summary>
    Private pRigaDaModificare As Integer

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initControlli()
    End Sub

    ''' <summary>
    ''' The fields must be assigned before caricaQTO, which builds the file path from pGUID and
    ''' pFolderTemp.
    ''' </summary>
    Public Sub New_load(guid As String, folderTemp As String, Optional rigaDaModificare As Integer = 0)
        pGUID = guid
        pFolderTemp = folderTemp
        pRigaDaModificare = rigaDaModificare
        caricaQTO()
    End Sub

    Private Sub initControlli()
        Me.Panel1.BackColor = Color.FromArgb(192, 231, 245)
        Me.Panel2.BackColor = Color.FromArgb(222, 242, 250)
    End Sub

    Private Sub caricaQTO()
        ' With folderTemp "C:\tmp" and guid "abc" this gives C:\tmp\qto\qto_abc.xml.
        Dim fileQTO As String = IO.Path.Combine(pFolderTemp, "qto", "qto_" + pGUID + ".xml")
        'controlli disabilitati per default
        chkArea.Enabled = False
        chkNumero.Enabled = False
        chkVolume.Enabled = False
        chkPerimetro.Enabled = False
        chkBase.Enabled = False
        chkAltezza.Enabled = False

        'se il file xml esiste carico le qto
        If IO.File.Exists(fileQTO) Then
            Dim qtO As New Computi.clQTOs
            qtO.Carica(fileQTO)
            For Each q As Computi.clQTO In qtO
                ' Entries are applied in file order, so a later entry of the same type overwrites
                ' the earlier value.
                settaQuantità(q.Tipo, q.Quantita)
            Next

        Else 'pannello utente attivo di default
            chkUtente.Checked = True

        End If
    End Sub

    ''' <summary>
    ''' Area is the only type that is also checked on load, which makes it the default choice
    ''' whenever the file has an area.
    ''' </summary>
    Private Sub settaQuantità(tipo As Computi.clQTO.E_QTO, valore As Double)
        Select Case tipo
            Case Computi.clQTO.E_QTO.Area
                txtArea.Value = valore
                chkArea.Enabled = True
                chkArea.Checked = True

            Case Computi.clQTO.E_QTO.Numero
                txtNumero.Value = valore
                chkNumero.Enabled = True

            Case Computi.clQTO.E_QTO.Volume
                txtVolume.Value = valore
                chkVolume.Enabled = True

            Case Computi.clQTO.E_QTO.Perimetro
                txtPerimetro.Value = valore
                chkPerimetro.Enabled = True

            Case Computi.clQTO.E_QTO.Base
                txtBase.Value = valore
                chkBase.Enabled = True

            Case Computi.clQTO.E_QTO.Altezza
                txtAltezza.Value = valore
                chkAltezza.Enabled = True

            Case Computi.clQTO.E_QTO.Utente
                chkUtente.Enabled = True

        End Select
    End Sub

    ''' <summary>
    ''' For the measured types only the box is checked; their value comes from the file, and valore
    ''' is used only by Utente and NonAssegnato.
    ''' </summary>
    Public Sub settaESeleziona(tipo As Computi.clQTO.E_QTO, valore As Double, Optional simili As Double = 0, Optional larghezza As Double = 0, Optional altezza As Double = 0, Optional lunghezza As Double = 0)
        Select Case tipo
            Case Computi.clQTO.E_QTO.Area
                chkArea.Checked = True

            Case Computi.clQTO.E_QTO.Numero
                chkNumero.Checked = True

            Case Computi.clQTO.E_QTO.Volume
                chkVolume.Checked = True

            Case Computi.clQTO.E_QTO.Perimetro
                chkPerimetro.Checked = True

            Case Computi.clQTO.E_QTO.Base
                chkBase.Checked = True

            Case Computi.clQTO.E_QTO.Altezza
                chkAltezza.Checked = True

            Case Computi.clQTO.E_QTO.Utente
                ' With no breakdown (all four factors 0) the whole value goes into Simili and the
                ' other factors are 1, as the upload to the cloud does for a row without one; zero
                ' factors would give the row a quantity of 0 there.
                If simili = 0 AndAlso larghezza = 0 AndAlso altezza = 0 AndAlso lunghezza = 0 Then
                    simili = valore
                    larghezza = 1
                    altezza = 1
                    lunghezza = 1
                End If
                txt_Utente_Simili.Value = simili
                txt_Utente_Larghezza.Value = larghezza
                txt_Utente_Altezza.Value = altezza
                txt_Utente_Lunghezza.Value = lunghezza

                txtValoreUtente.Value = valore
                chkUtente.Checked = True

                ' The product replaces valore only when all four factors are non-zero, e.g. 2, 3,
                ' 1, 4 shows 24; with any zero factor valore stays as passed.
                If simili <> 0 AndAlso larghezza <> 0 AndAlso altezza <> 0 AndAlso lunghezza <> 0 Then

                    txtValoreUtente.Value = simili * larghezza * altezza * lunghezza

                End If

            ' The user panel receives the value, but the factor boxes are left untouched.
            Case Computi.clQTO.E_QTO.NonAssegnato
                txtValoreUtente.Value = valore
                chkUtente.Checked = True

        End Select
    End Sub

    Public Sub selezionaPerUM(unitàDiMisura As String)
        ' The unit is trimmed and upper-cased, so " mq" matches "MQ"; linear units select Base,
        ' not Perimetro, and any unknown unit falls to the user panel.
        Select Case unitàDiMisura.ToUpper.Trim
            Case "M²", "CM²", "DM²", "MM²", "KM²", "MQ", "CMQ", "DMQ", "KMQ", "ETTARO", "ARA", "CENTIARA", "CA", "A", "HA"
                chkArea.Checked = True

            Case "CAD", "CAD.", "CADAUNO", "PAIO"
                chkNumero.Checked = True

            Case "M³", "CM³", "DM³", "MM³", "KM³", "MC", "CMC", "MMC", "DMC", "KMC"
                chkVolume.Checked = True

            Case "M", "CM", "DM", "MM"
                chkBase.Checked = True

            Case Else
                chkUtente.Checked = True

        End Select
    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        Dim tipo As Computi.clQTO.E_QTO
        Dim qta As Double
        Dim formula As String = String.Empty

        ' The first checked box in this order wins; if none is checked, tipo keeps its default
        ' value and qta stays 0.
        Select Case True
            Case chkArea.Checked
                tipo = Computi.clQTO.E_QTO.Area
                qta = txtArea.Value

            Case chkNumero.Checked
                tipo = Computi.clQTO.E_QTO.Numero
                qta = txtNumero.Value

            Case chkVolume.Checked
                tipo = Computi.clQTO.E_QTO.Volume
                qta = txtVolume.Value

            Case chkPerimetro.Checked
                tipo = Computi.clQTO.E_QTO.Perimetro
                qta = txtPerimetro.Value

            Case chkBase.Checked
                tipo = Computi.clQTO.E_QTO.Base
                qta = txtBase.Value

            Case chkAltezza.Checked
                tipo = Computi.clQTO.E_QTO.Altezza
                qta = txtAltezza.Value

            Case chkUtente.Checked
                tipo = Computi.clQTO.E_QTO.Utente
                qta = txtValoreUtente.Value

                ' Blank factors become "1" so the formula always has four parts; qta was read
                ' above, so the recalculation these assignments trigger does not change the value
                ' raised.
                If txt_Utente_Simili.Text.Trim = "" Then txt_Utente_Simili.Text = "1"
                If txt_Utente_Larghezza.Text.Trim = "" Then txt_Utente_Larghezza.Text = "1"
                If txt_Utente_Altezza.Text.Trim = "" Then txt_Utente_Altezza.Text = "1"
                If txt_Utente_Lunghezza.Text.Trim = "" Then txt_Utente_Lunghezza.Text = "1"

                formula = txt_Utente_Simili.Text & "|" & txt_Utente_Larghezza.Text & "|" & txt_Utente_Altezza.Text & "|" & txt_Utente_Lunghezza.Text

        End Select
        RaiseEvent okCliccato(qta, tipo, pRigaDaModificare, formula)
    End Sub

    Private Sub chkUtente_CheckedChanged(sender As Object, e As EventArgs) Handles chkUtente.CheckedChanged
        ' The total box stays read-only in both states because it is derived from the factors;
        ' only the factor boxes and their labels follow the checkbox.
        txtValoreUtente.Enabled = False
        txt_Utente_Simili.Enabled = sender.Checked
        txt_Utente_Larghezza.Enabled = sender.Checked
        txt_Utente_Altezza.Enabled = sender.Checked
        txt_Utente_Lunghezza.Enabled = sender.Checked
        lblSimili.Enabled = sender.Checked
        lblLArghezza.Enabled = sender.Checked
        lblAltezza.Enabled = sender.Checked
        lblLunghezza.Enabled = sender.Checked
    End Sub

    Private Sub txtArea_KeyDown(sender As Object, e As KeyEventArgs) Handles txtArea.KeyDown, txtBase.KeyDown, txtAltezza.KeyDown, txtNumero.KeyDown, txtValoreUtente.KeyDown
        ' Enter in any of the listed boxes acts as clicking OK.
        If e.KeyCode = Keys.Enter Then ButtonX1.PerformClick()
    End Sub

    Private Sub txtValoreUtente_TextChanged(sender As Object, e As EventArgs) Handles txtValoreUtente.TextChanged
        ' Any change to the total, including one made by the factor recalculation, selects the
        ' user option.
        chkUtente.Checked = True
    End Sub

    Private Sub txt_Utente_Simili_TextChanged(sender As Object, e As EventArgs) Handles txt_Utente_Simili.TextChanged, txt_Utente_Larghezza.TextChanged, txt_Utente_Altezza.TextChanged, txt_Utente_Lunghezza.TextChanged
        Try
            ' Keeps only digits, commas and dots, then turns dots into commas, so the boxes always
            ' show a comma as the decimal mark.
            Dim PcntRgx As New Regex("[^\d,.]")
            sender.Text = PcntRgx.Replace(sender.Text, "")
            sender.text = sender.text.replace(".", ",")

            Dim sim As Double = 1

            Dim VolumeCalcolato As Boolean = False

            ' Commas go back to dots because Val reads only a dot as the decimal point. Empty
            ' factors count as 1, so "2,5" with only "2" elsewhere gives 5.
            If txt_Utente_Simili.Text.Trim <> "" Then sim *= Val(txt_Utente_Simili.Text.Replace(",", ".").Trim) : VolumeCalcolato = True
            If txt_Utente_Larghezza.Text.Trim <> "" Then sim *= Val(txt_Utente_Larghezza.Text.Replace(",", ".").Trim) : VolumeCalcolato = True
            If txt_Utente_Altezza.Text.Trim <> "" Then sim *= Val(txt_Utente_Altezza.Text.Replace(",", ".").Trim) : VolumeCalcolato = True
            If txt_Utente_Lunghezza.Text.Trim <> "" Then sim *= Val(txt_Utente_Lunghezza.Text.Replace(",", ".").Trim) : VolumeCalcolato = True

            ' When all four boxes are empty the total is left as it was instead of being set to 1.
            If VolumeCalcolato Then
                txtValoreUtente.Value = sim
            End If

        Catch ex As Exception
            ' The warning names the factor box whose change raised the error; any other sender
            ' shows nothing.
            Dim msg As String = String.Empty
            Select Case True
                Case sender Is txt_Utente_Simili : msg = "Verifica il dato inserito nel campo: Simili"
                Case sender Is txt_Utente_Altezza : msg = "Verifica il dato inserito nel campo: Altezza"
                Case sender Is txt_Utente_Larghezza : msg = "Verifica il dato inserito nel campo: Larghezza"
                Case sender Is txt_Utente_Lunghezza : msg = "Verifica il dato inserito nel campo: Lunghezza"
            End Select

            If msg <> String.Empty Then MsgBox(msg, MsgBoxStyle.Exclamation, "Attenzione")
        End Try

    End Sub

    Private Sub txt_Utente_Simili_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Utente_Altezza.KeyPress, txt_Utente_Larghezza.KeyPress, txt_Utente_Lunghezza.KeyPress, txt_Utente_Simili.KeyPress
        ' Any runtime error in this handler is skipped and the key passes through unchanged.
        On Error Resume Next
        ' Backspace (8), dot (46), comma (44) and the digits 48 to 57 pass; every other key is
        ' swallowed by setting Handled.
        If Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 46 And Not Asc(e.KeyChar) = 44 Then
            If Not Asc(e.KeyChar) >= 48 Or Not Asc(e.KeyChar) <= 57 Then
                e.Handled = True
            End If
        End If
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            ' Whichever of dot or comma was typed is swapped for the program's decimal separator
            ' before it reaches the box.
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub

End Class
End Namespace
