' Edits whether the building has a heating, hot water and cooling plant and whether each is
' centralised, moving these flags between the checkboxes and the prog and edificio objects.
' New_Load copies the stored flags into the boxes, and Registra writes them back. Crea calls
' Registra with the check, then, if chkModello is ticked, saves prog.Wizard as XML in the archive
' folder. The CheckedChanged handlers enable each Centralizzato box only while its service is
' present and connected.
Imports TERMOLOG.Archivi.ClGlobal

Public Class ctrRelazione_Wizard_Opzioni

    Public Sub New()

        ' Chiamata richiesta dalla progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()

    End Sub

    Private Sub chkHPresente_CheckedChanged(sender As Object, e As EventArgs) Handles chkHPresente.CheckedChanged

        chkHCentralizzato.Enabled = chkHPresente.Checked

    End Sub

    Private Sub chkWPresente_CheckedChanged(sender As Object, e As EventArgs) Handles chkWPresente.CheckedChanged

        chkWCentralizzato.Enabled = chkWPresente.Checked

    End Sub


    Private Sub initForm()
        On Error Resume Next


    End Sub


    Private Function Controlla() As Boolean
        On Error Resume Next

        Return True

    End Function

    Public Function Registra(skipTest As Boolean) As Boolean
        ' With Resume Next, a failing assignment is skipped and the method still returns True.
        On Error Resume Next

        If Not skipTest Then
            ' Controlla returns True unconditionally, so this check never blocks saving.
            If Not Controlla() Then
                Return False
            End If
        End If

        ' Not binds tighter than Or, so the service counts as absent when Presente is cleared or
        ' NonCollegato is ticked; for example, Presente ticked and NonCollegato ticked gives True.
        prog.EdificioNonDotatoDiImpianto_RISC_2013 = Not chkHPresente.Checked Or chkHNonCollegato.Checked
        edificio.CENTRALIZZATO_Riscaldamento = chkHCentralizzato.Checked

        prog.EdificioNonDotatoDiImpianto_ACS_2013 = Not chkWPresente.Checked Or chkWNonCollegato.Checked
        edificio.CENTRALIZZATO_ACS = chkWCentralizzato.Checked

        prog.EdificioNonDotatoDiImpianto_RAFF_2013 = Not chkRaffPresente.Checked Or chkCNonCollegato.Checked
        edificio.CENTRALIZZATO_Raffrescamento = chkCCentralizzato.Checked

        Return True

    End Function


    Public Function Crea() As Boolean

        Dim ret As Boolean

        ret = Registra(False)
        If ret = False Then Return False

        If chkModello.Checked Then

            Dim mynomefile As String
            Dim nfile As String

            mynomefile = Strumenti.ControlliStringhe.ControlloNomeFile(prog.NomeProgetto, "_")
            ' The StreamWriter(path) constructor overwrites any existing file of that name.
            nfile = IO.Path.Combine(Strumenti.Programma.Folder_Archivi(), String.Format("{0}.wiz.mod", mynomefile))
            Dim filemod = New IO.StreamWriter(nfile)
            Dim xtw = New Xml.XmlTextWriter(filemod)

            Try
                prog.Wizard.WriteXml(xtw)
            Finally
                ' The Finally block closes the XML writer before its underlying stream, even when
                ' WriteXml throws.
                xtw.Close()
                filemod.Close()
            End Try

        End If

        Return True

    End Function

    Public Sub New_Load()
        On Error Resume Next

        ' Setting Checked raises the CheckedChanged handlers, so the Centralizzato boxes' Enabled
        ' state follows the loaded values.
        chkHPresente.Checked = Not prog.EdificioNonDotatoDiImpianto_RISC_2013
        chkHCentralizzato.Checked = edificio.CENTRALIZZATO_Riscaldamento

        chkWPresente.Checked = Not prog.EdificioNonDotatoDiImpianto_ACS_2013
        chkWCentralizzato.Checked = edificio.CENTRALIZZATO_ACS
        ' This box is ticked on every load whatever is stored, and Registra never reads it.
        chkWObbligoServ.Checked = True

        chkRaffPresente.Checked = Not prog.EdificioNonDotatoDiImpianto_RAFF_2013
        chkCCentralizzato.Checked = edificio.CENTRALIZZATO_Raffrescamento

    End Sub

    Private Sub chkRaffPresente_CheckedChanged(sender As Object, e As EventArgs) Handles chkRaffPresente.CheckedChanged

        chkCCentralizzato.Enabled = chkRaffPresente.Checked

    End Sub

    ''' <summary>
    ''' One handler serves all three NonCollegato boxes, and sender selects the branch. Unticking
    ''' re-enables Centralizzato only if Presente is checked, matching the single-box handlers.
    ''' </summary>
    Private Sub chkHNonCollegato_CheckedChanged(sender As Object, e As EventArgs) Handles chkHNonCollegato.CheckedChanged, chkWNonCollegato.CheckedChanged, chkCNonCollegato.CheckedChanged

        Select Case True

            Case sender Is chkHNonCollegato

                If chkHNonCollegato.Checked Then
                    chkHPresente.Enabled = False
                    chkHCentralizzato.Enabled = False
                Else
                    chkHPresente.Enabled = True
                    chkHCentralizzato.Enabled = chkHPresente.Checked
                End If

            Case sender Is chkWNonCollegato

                If chkWNonCollegato.Checked Then
                    chkWPresente.Enabled = False
                    chkWCentralizzato.Enabled = False
                    chkWObbligoServ.Enabled = False
                Else
                    chkWPresente.Enabled = True
                    chkWCentralizzato.Enabled = chkWPresente.Checked
                    chkWObbligoServ.Enabled = True
                End If

            Case sender Is chkCNonCollegato

                If chkCNonCollegato.Checked Then
                    chkRaffPresente.Enabled = False
                    chkCCentralizzato.Enabled = False
                Else
                    chkRaffPresente.Enabled = True
                    chkCCentralizzato.Enabled = chkRaffPresente.Checked
                End If

        End Select
    End Sub

End Class
