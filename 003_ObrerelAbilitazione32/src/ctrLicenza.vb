' Shows the license state of one product. New_Load reads the stored license data from the current
' user's registry under a key named after prodottoSoft and validates it through Soft_Activate. It
' then fills the labels and two list boxes: ListBox2 gets the holder lines, and ListBox1 gets the
' purchased modules, decoded bit by bit from ris.moduliBin by product name. prodottoSoft must be
' set before New_Load is called, since it builds the registry path and picks the module table, and
' the constructor only prepares the controls and creates p32.
Imports Soft_Activate
Imports Microsoft.Win32

Public Class ctrLicenza

#Region " Dichiarazioni "
    ''' <summary>
    ''' Set by the caller; it must exactly match one of the Select Case strings in New_Load for any
    ''' module to be listed.
    ''' </summary>
    Public prodottoSoft As String
    ''' <summary>
    ''' Fingerprint stored in the registry; this, not the one computed on this machine, is what
    ''' New_Load passes to Valida.
    ''' </summary>
    Private fingerPrintSoft As String
    Public abbonato As String
	Public p32 As ClAbilitazione32
#End Region

    Public Sub New()
        Me.InitializeComponent()
        ' From here a failing statement is skipped and the next one runs, so a failure creating
        ' p32 or touching a control does not stop construction.
        On Error Resume Next
        p32 = New ClAbilitazione32(True, True)
        lblAbbonamento.Text = ""
        lblNome.Text = ""
        lblCodiceCliente.Text = ""
        lblNumSerie.Text = ""
        lblFingerprint.Text = ""
        Me.ListBox1.Items.Clear()
        Me.ListBox1.BorderStyle = BorderStyle.None
        Me.ListBox2.BorderStyle = BorderStyle.None
    End Sub

    Public Sub New_Load()
        Dim fingerPrint As String

        Dim ris As cl_Record

        Dim licenza As String = ""
        Dim nome As String = ""
        Dim indirizzo As String = ""
        Dim cap As String = ""
        Dim citta As String = ""
        Dim provincia As String = ""
        Dim password As String = ""

        'Siamo in accesso esteso e quindi bisogna riprendere tutti i dati memorizzati e fare la verifica
        Dim regKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\RalvaLin\SoftActivate_" & prodottoSoft, False)
        'Verifichiamo le chiavi di registro per il cliente
        Dim codiceCliente As Integer
        Dim trial As Boolean

        ' OpenSubKey returns Nothing when the key is absent, so every GetValue below throws and
        ' the empty Catch blocks keep the defaults ("" and 0), which ends in the not-found
        ' message.
        Try
            ' A missing value converts to 0, which later selects the awaiting-activation text.
            codiceCliente = CType(regKey.GetValue("codiceCliente"), Integer)
			p32.istanzaAbi.Abilitato(ClGestioneAbi32.e_Moduli.m_PontiFEM, 12)
        Catch
        End Try
        Try
            ' Trim turns a missing value into an empty string, so an absent license takes the
            ' not-found branch.
            licenza = Trim(CType(regKey.GetValue("licenza"), String))
        Catch
        End Try
        Try
            password = Trim(CType(regKey.GetValue("Password"), String))
        Catch

        End Try
        ' The five fields share one Try, so a failure on one leaves the fields after it unread.
        Try
            nome = CType(regKey.GetValue("Nome"), String)
            indirizzo = CType(regKey.GetValue("Indirizzo"), String)
            cap = CType(regKey.GetValue("Cap"), String)
            citta = CType(regKey.GetValue("Citta"), String)
            provincia = CType(regKey.GetValue("Provincia"), String)
        Catch
        End Try
        Try
            fingerPrintSoft = Trim(CType(regKey.GetValue("fingerPrint"), String))
        Catch
        End Try

        '----------------------------------------------------------------------------------
        Try
            ' On failure the exception message takes the fingerprint's place and is displayed as
            ' is.
            fingerPrint = Soft_Activate.getFingerPrint()
        Catch ex As Exception
            fingerPrint = ex.Message
        End Try

        lblNome.Text = ""
        lblCodiceCliente.Text = ""
        lblNumSerie.Text = ""
        lblFingerprint.Text = ""
        lblAbbonamento.Text = ""

        Dim elencoModuli As List(Of String) = New List(Of String)
        Dim elencoIntestatario As List(Of String) = New List(Of String)

        ' Three outcomes: no license gives the not-found line, a license with customer code 0
        ' gives only the pending text, and otherwise the holder data and modules are shown.
        If licenza <> "" Then

            ris = Soft_Activate.Valida(fingerPrintSoft, licenza, True)
            If codiceCliente = 0 Then
                lblNome.Text = My.Resources.Licenza_in_attesa_di_attivazio0
                elencoIntestatario.Add(My.Resources.Licenza_in_attesa_di_attivazio0)
            Else
                lblNome.Text = nome & vbCrLf
                lblIndirizzo.Text = String.Format("{0} - {1} {2} ({3})", indirizzo, cap, citta, provincia) & vbCrLf & vbCrLf
                lblCodiceCliente.Text = My.Resources.Codice_cliente0 & codiceCliente.ToString & vbCrLf
                lblNumSerie.Text = My.Resources.Numero_di_serie0 & password & vbCrLf
                lblFingerprint.Text = "Fingerprint: " & fingerPrint

                If IsNothing(ris) = False Then

                    ' The expiry line appears only when the expiry is not later than this fixed
                    ' cutoff; later expiries leave the label empty.
                    If ris.scadenza <= New Date(2041, 1, 1) Then
                        lblAbbonamento.Text = "Abbonamento valido fino al " & ris.scadenza.ToShortDateString
                    End If

                    ' mask(0) tests moduliBin(0) and mask(1) tests moduliBin(1); a module is
                    ' present when its single bit ANDed with the byte is non-zero.
                    Dim mask() As Byte = New Byte(1) {}
                    Label5.Text = "Elenco dei moduli acquistati di " & prodottoSoft.ToUpper
                    Select Case prodottoSoft
                        Case "Termolog"
                            ' A trial record adds exactly one bonus entry: the longer label when
                            ' bit 1 is set, the shorter one otherwise.
                            If ris.trial Then trial = True
                            'Prima Progettista
                            mask(0) = 2
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then
                                elencoModuli.Add("● Progettista")

                            End If
                            mask(0) = 1
                            Dim NumModuliCert As Integer
                            Dim isCond As Boolean
                            ' Bits 1, 4 and 8 are counted in NumModuliCert and their labels carry
                            ' a {0} placeholder filled in after all bits are read.
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then
                                NumModuliCert += 1 : elencoModuli.Add("● Certificatore{0}")
                                If trial = True Then
                                    elencoModuli.Add("● Bonus fiscali (Superbonus 110)")
                                    isCond = True
                                End If

                            End If
                            If trial = True And isCond = False Then
                                elencoModuli.Add("● Bonus fiscali")
                                trial = True
                            End If
                            mask(0) = 4
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then NumModuliCert += 1 : elencoModuli.Add("● Ponti termici{0}")
                            mask(0) = 8
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then NumModuliCert += 1 : elencoModuli.Add("● Solare{0}")

                            mask(0) = 16
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● Diagnosi")

                            mask(0) = 32
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● Contabilizzazione")

                            mask(0) = 64
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● Carichi estivi")
                            mask(0) = 128
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● Impianti")

                            ' The second byte carries eight more modules, tested from bit 1 to bit
                            ' 128 in the same way.
                            mask(0) = 0
                            mask(1) = 1
                            If (mask(1) And ris.moduliBin(1)) <> 0 Then elencoModuli.Add("● Libretto")

                            mask(0) = 0
                            mask(1) = 2
                            If (mask(1) And ris.moduliBin(1)) <> 0 Then elencoModuli.Add("● Lombardia")

                            mask(0) = 0
                            mask(1) = 4
                            If (mask(1) And ris.moduliBin(1)) <> 0 Then elencoModuli.Add("● Inail")

                            mask(0) = 0
                            mask(1) = 8
                            If (mask(1) And ris.moduliBin(1)) <> 0 Then elencoModuli.Add("● Reti Gas")

                            mask(0) = 0
                            mask(1) = 16
                            If (mask(1) And ris.moduliBin(1)) <> 0 Then elencoModuli.Add("● Camini")

                            mask(0) = 0
                            mask(1) = 32
                            If (mask(1) And ris.moduliBin(1)) <> 0 Then elencoModuli.Add("● CAM")

                            mask(0) = 0
                            mask(1) = 64
                            If (mask(1) And ris.moduliBin(1)) <> 0 Then elencoModuli.Add("● Dinamico orario")

                            mask(0) = 0
                            mask(1) = 128
                            If (mask(1) And ris.moduliBin(1)) <> 0 Then elencoModuli.Add("● Ponti Termici FEM")

                            Dim AddModuloProf As String
                            ' Example: moduliBin(0) = 13 (1+4+8) gives count 3, so all three
                            ' placeholder labels end with " (APE+)"; with 5 the count is 2 and the
                            ' placeholder becomes empty.
                            If NumModuliCert = 3 Then AddModuloProf = " (APE+)" Else AddModuloProf = ""
                            For i As Integer = 0 To elencoModuli.Count - 1
                                ' Only entries still holding "{" are formatted, so labels without
                                ' a placeholder are left untouched.
                                If elencoModuli(i).Contains("{") Then elencoModuli(i) = String.Format(elencoModuli(i), AddModuloProf)
                            Next
                        ' The remaining products use only moduliBin(0); a product name not listed
                        ' here adds no modules.
                        Case "Travilog"
                            mask(0) = 1
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● Cemento armato")

                            mask(0) = 2
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● Murature")

                            mask(0) = 4
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● Acciaio")

                            mask(0) = 8
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● Legno")

                            mask(0) = 16
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● Elements")

                            mask(0) = 32
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● Fuoco")

                        Case "Compulog"
                            mask(0) = 1
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● Computi")

                            mask(0) = 2
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● Contabilità")

                            mask(0) = 4
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● Analisi")
                        Case "Acustilog"
                            mask(0) = 1
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● Acustilog")
                        Case "Schedulog"
                            mask(0) = 1
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● POS")

                            mask(0) = 2
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● PSC")

                            mask(0) = 4
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● CSE")

                            mask(0) = 8
                            If (mask(0) And ris.moduliBin(0)) <> 0 Then elencoModuli.Add("● PIMUS")
                    End Select

                End If

            End If
            ' Added in both the pending and the full case, so in the pending case the cleared
            ' labels add empty lines and lblIndirizzo, which this method does not clear, adds its
            ' current text.
            elencoIntestatario.Add(lblNome.Text)
            elencoIntestatario.Add(lblIndirizzo.Text)
            elencoIntestatario.Add(lblCodiceCliente.Text)
            elencoIntestatario.Add(lblNumSerie.Text)
            elencoIntestatario.Add(lblFingerprint.Text)
        Else
            elencoModuli.Add(My.Resources.Licenza_non_trovata_Riavvia_il0)
        End If
        ' Entries are appended, so each call adds after whatever the list boxes already hold.
        ListBox2.Items.AddRange(elencoIntestatario.ToArray)
        Me.ListBox1.Items.AddRange(elencoModuli.ToArray)

    End Sub


End Class
