' Shows the license held in the current user's registry for the product named in prodottoSoft,
' checks it with Soft_Activate.Valida, and writes customer data into txtLicenza and the enabled
' modules into txtModuli. The caller must set prodottoSoft, and optionally abbonato, ModuliLicenza
' and TryAndBuy, before the form loads, because Load reads them only once. LeggiModuli turns the
' record's two-byte module bitmask into lines of text, using different bits for each product. The
' Ignore, OK and Retry buttons close the form with different DialogResult values so that the
' caller can choose what to do next, and one more button runs an installer found next to the
' executable.
Imports Microsoft.Win32

Public Class frmLicenza

    ''' <summary>
    ''' Used in three ways: it completes the registry subkey name, it picks the decoding branch in
    ''' LeggiModuli, and it is shown in lblPacchetto.
    ''' </summary>
    Public prodottoSoft As String
    ''' <summary>
    ''' Read from the registry in Load and passed to Valida together with the license string.
    ''' </summary>
    Private fingerPrintSoft As String
    Public abbonato As String
    ''' <summary>
    ''' When this is non-empty its text is shown as it stands and no bitmask decoding is done.
    ''' </summary>
    Public ModuliLicenza As String
    ''' <summary>
    ''' Appended after the module list whenever it is non-empty.
    ''' </summary>
    Public TryAndBuy As String

    Private Sub frmLicenza_Load( sender As Object,  e As EventArgs) Handles MyBase.Load
        Dim codiceClienteSoft As Integer
        Dim licenzaSoft As String = ""
        Dim nomeSoft As String = ""
        Dim indirizzoSoft As String = ""
        Dim capSoft As String = ""
        Dim cittaSoft As String = ""
        Dim proviciaSoft As String = ""
        Dim passwordSoft As String = ""

        ' The key is opened read-only, and OpenSubKey returns Nothing when the key is missing.
        ' Every GetValue below then throws, the empty Catch blocks swallow it, and the locals keep
        ' their defaults of 0 and "", which leads to the not-found message.
        Dim keySoft As RegistryKey =
        Registry.CurrentUser.OpenSubKey("Software\RalvaLin\SoftActivate_" & prodottoSoft, False)

        Try
            ' A missing or non-numeric value leaves the code at 0, and 0 is read later as
            ' "awaiting activation".
            codiceClienteSoft = CInt(keySoft.GetValue("codiceCliente"))
        Catch

        End Try

        Try
            licenzaSoft = Trim(CStr(keySoft.GetValue("licenza")))
        Catch

        End Try

        Try
            passwordSoft = Trim(CStr(keySoft.GetValue("Password")))
        Catch

        End Try

        ' All five address values share one Try, so a failure on one of them leaves the values
        ' after it as "".
        Try
            nomeSoft = CStr(keySoft.GetValue("Nome"))
            indirizzoSoft = CStr(keySoft.GetValue("Indirizzo"))
            capSoft = CStr(keySoft.GetValue("Cap"))
            cittaSoft = CStr(keySoft.GetValue("Citta"))
            proviciaSoft = CStr(keySoft.GetValue("Provincia"))
        Catch

        End Try

        Try
            ' fingerPrintSoft is a field with no initializer, so it stays Nothing if this read
            ' fails.
            fingerPrintSoft = Trim(CStr(keySoft.GetValue("fingerPrint")))
        Catch

        End Try

        ' There are three outcomes: no license string gives the not-found message, a license with
        ' customer code 0 gives the pending message, and otherwise the full details are shown.
        If licenzaSoft <> "" Then
            '** ricava la versione di TERMOLOG

            Dim record As cl_Record = Soft_Activate.Valida(fingerPrintSoft, licenzaSoft, True)

            '** stampa i dati
            If codiceClienteSoft = 0 Then
                txtLicenza.Text = My.Resources.Resources.Licenza_in_attesa_di_attivazio0
            Else
                txtLicenza.Text = ""
                txtLicenza.Text &= My.Resources.Resources.Codice_cliente0 & codiceClienteSoft.ToString() & vbCrLf
                txtLicenza.Text &= My.Resources.Resources.Numero_di_serie0 & passwordSoft & vbCrLf
                If Not String.IsNullOrEmpty(abbonato) Then
                    txtLicenza.Text &= My.Resources.Resources.Abbonato & abbonato & vbCrLf
                End If
                txtLicenza.Text &= My.Resources.Resources.Nome0 & nomeSoft & vbCrLf
                txtLicenza.Text &= My.Resources.Resources.Indirizzo0 & indirizzoSoft & vbCrLf
                txtLicenza.Text &= My.Resources.Resources.c_a_p0 & capSoft & vbCrLf
                txtLicenza.Text &= My.Resources.Resources.Città0 & cittaSoft & vbCrLf
                txtLicenza.Text &= My.Resources.Resources.Provincia0 & proviciaSoft & vbCrLf
                ' The expiry, version and module lines depend on Valida returning a record;
                ' without one, only the customer block is shown.
                If record IsNot Nothing Then
                    ' An expiry is printed only when it falls before 1 Jan 2040; a later date
                    ' prints no expiry line.
                    If record.scadenza < New Date(2040, 1, 1) Then
                        txtLicenza.Text &= My.Resources.Resources.Scadenza_licenza0 & record.scadenza.ToShortDateString()
                    End If

                    ' The stored version is shown plus one, so versione = 5 displays "(v6)".
                    lblPacchetto.Text = prodottoSoft & String.Format(" (v{0})", (record.versione + 1).ToString())

                    txtModuli.Text = ModuliLicenza
                    If String.IsNullOrEmpty(ModuliLicenza) Then
                        ' LeggiModuli appends straight to txtModuli.Text, which already holds the
                        ' empty ModuliLicenza, so its return value is not needed.
                        LeggiModuli(record, prodottoSoft)
                    End If

                    If Not String.IsNullOrEmpty(TryAndBuy) Then
                        txtModuli.Text &= TryAndBuy
                    End If

                End If
            End If
        Else
            txtLicenza.Text = My.Resources.Resources.Licenza_non_trovata_Riavvia_il0
        End If

        ' Puts the caret at the start with nothing selected, so the box opens scrolled to the top.
        txtLicenza.SelectionStart = 0
        txtLicenza.SelectionLength = 0
        txtModuli.SelectionLength = 0
        txtModuli.ReadOnly = True

        btnChiudi.Focus()

    End Sub
    ''' <summary>
    ''' For the given product, tests bits of record.moduliBin against single-bit masks and appends
    ''' one "- name" line per set bit, in a fixed order. On Error Resume Next lets any failing
    ''' statement be skipped and the decoding go on; one example is a moduliBin with fewer than two
    ''' bytes.
    ''' </summary>
    Private Function LeggiModuli(ByVal record As cl_Record, prodotto As String) As String
        '** prepara la bitmask
        Dim isBonus As Boolean
        Dim bonusStampa As Boolean
        Dim cnt As Integer

        On Error Resume Next

        Dim bitMask(1) As Byte

        Select Case prodotto
            Case "Termolog"
                ' A trial record decides whether a bonus line is added further down.
                If record.trial Then
                    isBonus = True
                End If
                '*** primo byte

                '* 00000010b 2= Progettista
                bitMask(0) = CByte(2)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- Progettista" & vbCrLf
                End If

                '* 00000001b 1= Certificatore
                bitMask(0) = CByte(1)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    cnt += 1
                    ' Three of the module lines carry a {0} placeholder, which String.Format fills
                    ' in after all bits have been tested.
                    txtModuli.Text &= "- Certificatore{0}" & vbCrLf
                    If isBonus Then
                        ' When the record is a trial and this bit is set, the bonus line goes at
                        ' the top and bonusStampa stops it from being added a second time.
                        txtModuli.Text = "- Bonus fiscali (Superbonus 110)" & vbCrLf & txtModuli.Text
                        bonusStampa = True
                    End If
                End If

                ' When the record is a trial but this bit is not set, the shorter bonus line is
                ' appended at the end instead.
                If isBonus And Not bonusStampa Then
                    txtModuli.Text &= "- Bonus fiscali" & vbCrLf
                    isBonus = True
                End If

                '* 00000100b 4= Ponti termici semplificati
                bitMask(0) = CByte(4)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    cnt += 1
                    txtModuli.Text &= "- Ponti termici{0}" & vbCrLf
                End If
                '* 00001000b 8= Solare
                bitMask(0) = CByte(8)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    cnt += 1
                    txtModuli.Text &= "- Solare{0}" & vbCrLf
                End If

                '*00010000b 16= Diagnosi
                bitMask(0) = CByte(16)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- Diagnosi" & vbCrLf
                End If

                '* 00100000b 32= Contabilizzazione
                bitMask(0) = CByte(32)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- Contabilizzazione" & vbCrLf
                End If

                '* 01000000b 64 = carichi estivi
                bitMask(0) = CByte(64)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- Carichi estivi" & vbCrLf
                End If

                '* 10000000b 128 = Impianti
                bitMask(0) = CByte(128)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- Impianti" & vbCrLf
                End If

                '*** secondo byte

                '* 00000000b 0 = Nessun modulo
                bitMask(0) = CByte(0)
                bitMask(1) = CByte(1)
                If ((bitMask(1) And record.moduliBin(1)) <> 0) Then
                    txtModuli.Text &= "- Libretto" & vbCrLf
                End If

                bitMask(0) = CByte(0)
                bitMask(1) = CByte(2)
                If ((bitMask(1) And record.moduliBin(1)) <> 0) Then
                    txtModuli.Text &= "- Lombardia" & vbCrLf
                End If

                bitMask(0) = CByte(0)
                bitMask(1) = CByte(4)
                If ((bitMask(1) And record.moduliBin(1)) <> 0) Then
                    txtModuli.Text &= "- Inail" & vbCrLf
                End If

                bitMask(0) = CByte(0)
                bitMask(1) = CByte(8)
                If ((bitMask(1) And record.moduliBin(1)) <> 0) Then
                    txtModuli.Text &= "- Reti Gas" & vbCrLf
                End If

                bitMask(0) = CByte(0)
                bitMask(1) = CByte(16)
                If ((bitMask(1) And record.moduliBin(1)) <> 0) Then
                    txtModuli.Text &= "- Camini" & vbCrLf
                End If

                bitMask(0) = CByte(0)
                bitMask(1) = CByte(32)
                If ((bitMask(1) And record.moduliBin(1)) <> 0) Then
                    txtModuli.Text &= "- CAM" & vbCrLf
                End If

                bitMask(0) = CByte(0)
                bitMask(1) = CByte(64)
                If ((bitMask(1) And record.moduliBin(1)) <> 0) Then
                    txtModuli.Text &= "- Dinamico orario" & vbCrLf
                End If

                bitMask(0) = CByte(0)
                bitMask(1) = CByte(128)
                If ((bitMask(1) And record.moduliBin(1)) <> 0) Then
                    txtModuli.Text &= "- Ponti Termici FEM" & vbCrLf
                End If

                ' cnt counts the bits 1, 4 and 8 of the first byte. Only when all three are set
                ' does each placeholder become " (APE+)"; otherwise they are removed. For example,
                ' moduliBin(0) = 13 (1+4+8) gives cnt = 3, while 5 gives cnt = 2 and no suffix.
                If cnt = 3 Then
                    txtModuli.Text = String.Format(txtModuli.Text, " (APE+)")
                Else
                    txtModuli.Text = String.Format(txtModuli.Text, "")
                End If

                ' This line depends on element 10 of record.scorta converting to the string "1",
                ' not on the bitmask.
                If CStr(record.scorta(10)) = "1" Then
                    txtModuli.Text &= "- GREEN" & vbCrLf
                End If

            ' This product, and the three cases after it, decode only the first byte of moduliBin.
            Case "Travilog"
                '*** primo byte

                '* 00000001b 1= Cemento armato
                bitMask(0) = CByte(1)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- Cemento armato" & vbCrLf
                End If

                '* 00000010b 2= Murature
                bitMask(0) = CByte(2)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- Murature" & vbCrLf
                End If

                '* 00000100b 4= Acciaio
                bitMask(0) = CByte(4)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- Acciaio" & vbCrLf
                End If

                '* 00001000b 8= Legno
                bitMask(0) = CByte(8)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- Legno" & vbCrLf
                End If

                '* 00010000b 16= Elements
                bitMask(0) = CByte(16)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- Elements" & vbCrLf
                End If

                '* 00100000b 32= Fuoco
                bitMask(0) = CByte(32)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- Fuoco" & vbCrLf
                End If

            Case "Compulog"
                '*** primo byte

                '* 00000001b 1= Computi
                bitMask(0) = CByte(1)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- Computi" & vbCrLf
                End If

                '* 00000010b 2= Contabilità
                bitMask(0) = CByte(2)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- Contabilità" & vbCrLf
                End If

                '* 00000100b 4= Analisi
                bitMask(0) = CByte(4)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- Analisi" & vbCrLf
                End If

            Case "Acustilog"
                '*** primo byte

                '* 00000001b 1= Acustilog
                bitMask(0) = CByte(1)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- Acustilog" & vbCrLf
                End If

            Case "Schedulog"
                '*** primo byte

                '* 00000001b 1= POS
                bitMask(0) = CByte(1)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- POS" & vbCrLf
                End If

                '* 00000010b 2= PSC
                bitMask(0) = CByte(2)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- PSC" & vbCrLf
                End If

                '* 00000100b 4= CSE
                bitMask(0) = CByte(4)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- CSE" & vbCrLf
                End If

                '* 00001000b 8= Pimus
                bitMask(0) = CByte(8)
                If ((bitMask(0) And record.moduliBin(0)) <> 0) Then
                    txtModuli.Text &= "- PIMUS" & vbCrLf
                End If

            ' A product name that matches no case adds nothing to txtModuli.
            Case Else

        End Select

    End Function

    Private Sub btnTrasferisciLicenza_Click( sender As Object,  e As EventArgs) Handles btnTrasferisciLicenza.Click
        ' The caller reads DialogResult after the form closes; this button returns Ignore.
        DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.Close()
    End Sub

    Private Sub btnChiudi_Click_1( sender As Object,  e As EventArgs) Handles btnChiudi.Click
        ' Returns OK to the caller.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnAggiorna_Click( sender As Object,  e As EventArgs) Handles btnAggiorna.Click
        ' Returns Retry to the caller.
        DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.Close()
    End Sub

    Private Sub Button1_Click( sender As Object,  e As EventArgs) Handles Button1.Click
        On Error Resume Next
        ' The installer is looked for in the application's own folder; if the file is not there,
        ' the click does nothing.
        Dim fileInstallazione As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "INSTALLAZIONE.exe")
        If IO.File.Exists(fileInstallazione) Then
            Dim proc As Process = Process.Start(fileInstallazione)
            ' WaitForExit blocks this form until the installer ends, and only then is the message
            ' shown. Under On Error Resume Next, a failure here is skipped and the message still
            ' appears.
            proc.WaitForExit()
            MsgBox(My.Resources.Resources.Eventuali_modifiche_saranno_at, MsgBoxStyle.Information, "TERMOLOG")
        End If
    End Sub

End Class
