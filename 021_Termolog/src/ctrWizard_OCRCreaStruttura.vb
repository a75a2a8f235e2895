' Builds an opaque structure and its layer materials from rows that another wizard step has placed
' in a grid, then saves everything to the chosen SQL CE database. The constructor picks the
' database and prepares the controls. crea reads each row through a map from column kind to grid
' column index. It turns each usable row into a Materiale, either found in the archive or newly
' written to it. It then computes and stores the Opaca and reads it back to confirm the save,
' while controlla and bonificaNome guard the structure name.
Imports TERMOLOG.Archivi.Elementi
Imports System.Text.RegularExpressions

Public Class ctrWizard_OCRCreaStruttura
    ''' <summary>
    ''' Structure kind passed by the caller; initControlli uses it only to preselect the matching
    ''' entry in cmbTipo.
    ''' </summary>
    Private pTipoStruttura As frmTermolog.E_QUALE_STRUTTURA

    ''' <summary>
    ''' Database every read and write in this control targets, fixed once in the constructor.
    ''' </summary>
    Private nomeDB As String

    Public Sub New(ByVal TipoStruttura As frmTermolog.E_QUALE_STRUTTURA, ByVal archivioGenerale As Boolean)
        InitializeComponent()

        Me.pTipoStruttura = TipoStruttura
        ' True selects the program-wide archive database, otherwise the file held in
        ' ClGlobal.File_DB; this must be set before initControlli, which queries it for the next
        ' ID.
        If archivioGenerale Then
            nomeDB = Strumenti.Programma.Nome_db
        Else
            nomeDB = Archivi.ClGlobal.File_DB
        End If
        initControlli()
    End Sub

    ''' <summary>
    ''' Reads chkDiNuovo. After a successful crea, txtNome already holds a fresh default name, so
    ''' the control can be reused for another structure.
    ''' </summary>
    Public ReadOnly Property fanneUnAltra As Boolean
        Get
            Return Me.chkDiNuovo.Checked
        End Get
    End Property

    ''' <summary>
    ''' Index order must match the items added in initControlli; no selection (-1) or any other
    ''' index falls back to PARETE.
    ''' </summary>
    Private ReadOnly Property TipoSelezionato As Opaca.E_TIPO
        Get
            Select Case Me.cmbTipo.SelectedIndex
                Case 0
                    Return Opaca.E_TIPO.PARETE
                Case 1
                    Return Opaca.E_TIPO.PAVIMENTO
                Case 2
                    Return Opaca.E_TIPO.COPERTURA
                Case 3
                    Return Opaca.E_TIPO.PORTA
                Case 4
                    Return Opaca.E_TIPO.SOFFITTO
                Case Else
                    Return Opaca.E_TIPO.PARETE
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Same index mapping as TipoSelezionato but onto the project-properties enum used to fill the
    ''' dispersion-direction combo; both Select blocks must change together.
    ''' </summary>
    Private ReadOnly Property TipoOpacaSelezionata As Archivi.clProprietaProgetto.E_TIPO_OPACA
        Get
            Select Case Me.cmbTipo.SelectedIndex
                Case 0
                    Return Archivi.clProprietaProgetto.E_TIPO_OPACA.PARETE
                Case 1
                    Return Archivi.clProprietaProgetto.E_TIPO_OPACA.PAVIMENTO
                Case 2
                    Return Archivi.clProprietaProgetto.E_TIPO_OPACA.COPERTURA
                Case 3
                    Return Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                Case 4
                    Return Archivi.clProprietaProgetto.E_TIPO_OPACA.SOFFITTO
                Case Else
                    Return Archivi.clProprietaProgetto.E_TIPO_OPACA.PARETE
            End Select
        End Get
    End Property

    Private Sub initControlli()
        ' Any error while setting up the controls is silently skipped, so a failure leaves the
        ' remaining controls partly filled.
        On Error Resume Next

        Me.cmbTipo.BeginUpdate()
        Me.cmbTipo.Items.Clear()

        Me.cmbTipo.Items.Add("Parete")
        Me.cmbTipo.Items.Add("Pavimento")
        Me.cmbTipo.Items.Add("Copertura")
        Me.cmbTipo.Items.Add("Porta")
        Me.cmbTipo.Items.Add("Soffitto")

        Me.cmbTipo.EndUpdate()


        ' Setting SelectedIndex after Items.Clear raises SelectedIndexChanged, which fills
        ' cmbDisperdeVerso; an unmatched structure kind leaves nothing selected and that combo
        ' unfilled.
        Select Case pTipoStruttura
            Case frmTermolog.E_QUALE_STRUTTURA.E_PARETE
                Me.cmbTipo.SelectedIndex = 0
            Case frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO
                Me.cmbTipo.SelectedIndex = 1
            Case frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
                Me.cmbTipo.SelectedIndex = 2
            Case frmTermolog.E_QUALE_STRUTTURA.E_PORTA
                Me.cmbTipo.SelectedIndex = 3
            Case frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                Me.cmbTipo.SelectedIndex = 4
        End Select

        Dim tipo As String = Me.cmbTipo.Text

        ' Default name is the resource text, the type label and the next free ID, e.g. last ID 41
        ' with "Pavimento" gives "… - Pavimento 42".
        Me.txtNome.Text = My.Resources.Nuova_struttura & " - " & tipo & " " & (Archivi.Elementi.clCollezioneOpache.LastID(nomeDB, Nothing, False, False) + 1).ToString


        ' The listed defaults mirror the values crea assigns to each new Materiale before reading
        ' the grid, so the two must be kept in step.
        Me.lblDefault.Text = "Utilizzerò tutti i dati raccolti nella precedente sezione per salvare i materiali della stratigrafia. Se non hai indicato tutte le caratteristiche necessarie imposterò per te questi valori di default, che puoi cambiare quando vuoi modificando il materiale creato nell’archivio:" & Strumenti.ControlliStringhe.HTML_BreakLine & _
        Strumenti.ControlliStringhe.ElencoPuntato & " Conduttività λ = 1 W/mK" & Strumenti.ControlliStringhe.HTML_BreakLine & _
        Strumenti.ControlliStringhe.ElencoPuntato & " Fattore di resistenza alla diffusione del valore μa = 0" & Strumenti.ControlliStringhe.HTML_BreakLine & _
        Strumenti.ControlliStringhe.ElencoPuntato & " Fattore di resistenza alla diffusione del valore μu = 0" & Strumenti.ControlliStringhe.HTML_BreakLine & _
        Strumenti.ControlliStringhe.ElencoPuntato & " Massa volumica del materiale secco ρ = 1000 kg/m³" & Strumenti.ControlliStringhe.HTML_BreakLine & _
        Strumenti.ControlliStringhe.ElencoPuntato & " Calore specifico Cp = 1 kJ/kgK"

    End Sub

    ''' <summary>
    ''' config maps each recognised column kind to its grid column index; returns True only when the
    ''' structure was written and read back, and False on missing input, a failed check or any
    ''' exception.
    ''' </summary>
    Public Function crea(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal config As Dictionary(Of ctrWizard_OCRColonne.E_COLONNA_OCR, Integer)) As Boolean
        If IsNothing(griglia) OrElse IsNothing(config) Then Return False

        Dim cnn As System.Data.SqlServerCe.SqlCeConnection = Nothing

        Try
            If Not controlla() Then Return False

            ' The ID is computed before the save and used only to build Codice.
            Dim ID As Integer = Archivi.Elementi.clCollezioneOpache.LastID(nomeDB, Nothing, False, False) + 1

            ' The connection stays open for the whole method and is closed in Finally on every
            ' return path.
            Archivi.clHelperDBSqlCE.ApriConnessione(cnn, nomeDB, True)

            Dim strutt As New Archivi.Elementi.Opaca(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
            strutt.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong())

            strutt.NomeDB = nomeDB

            strutt.Nome = bonificaNome(Me.txtNome.Text)
            ' Codice is the first three letters of the type label in upper case plus the ID padded
            ' to three digits, e.g. "Copertura" with ID 7 gives "COP007"; IDs of 1000 or more
            ' simply print all their digits.
            strutt.Codice = If(cmbTipo.SelectedIndex < 0, cmbTipo.Items(0).ToString, cmbTipo.Text).Substring(0, 3).ToUpper() & ID.ToString("000")
            strutt.SetTipo(Me.TipoSelezionato)

            strutt.DisperdeVerso = Me.cmbDisperdeVerso.Text


            Dim conResistenza As Boolean = False
            Dim bUtilizzaLambda As Boolean = False
            Dim spessore As Double = 0

            ' A name column and at least one thickness column are required, plus either LAMBDA or
            ' R; when both exist LAMBDA wins and conResistenza stays False.
            If config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.NOME) AndAlso
                    (config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM) OrElse config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M) OrElse config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM)) Then
                If config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.LAMBDA) Then
                ElseIf config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.R) Then
                    conResistenza = True
                Else
                    Return False
                End If
            Else
                Return False
            End If

            Dim rOrig As Integer
            Dim rDest As Integer
            Dim rIncr As Integer

            ' Rows are read from 2 up to RowCount, so row 1 is never read; chkInverti walks the
            ' same range backwards, reversing the layer order.
            If Me.chkInverti.Checked Then
                rOrig = griglia.RowCount
                rDest = 2
                rIncr = -1

            Else
                rOrig = 2
                rDest = griglia.RowCount
                rIncr = +1
            End If

            For r As Integer = rOrig To rDest Step rIncr
                Dim mat As New Materiale

                ' A new Materiale per row gets the defaults announced in lblDefault before any
                ' grid value replaces them.
                mat.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong())

                'considera default alcuni parametri che possono non essere presenti nella griglia
                mat.Capacita = 1
                mat.Lambda = 1
                mat.Ro = 1000
                mat.MuA = 0
                mat.MuU = 0
                mat.Spessore = 0

                If config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.NOME) Then mat.Nome = bonificaNome(griglia(r, config(ctrWizard_OCRColonne.E_COLONNA_OCR.NOME)).Text)

                'lo spessore è obbligatorio
                If config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM) Then
                    ' Each cell has commas turned into dots before Val, which always parses with a
                    ' dot decimal and returns 0 for text it cannot read; thickness is held in mm,
                    ' checking mm, then cm, then m.
                    spessore = Val(frmWizard_Tabula.bonificaNumero(griglia(r, config(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM)).CellValue.ToString.Replace(",", ".")))
                ElseIf config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM) Then
                    ' Centimetres become millimetres, e.g. "12,5" → 12.5 × 10 = 125 mm.
                    spessore = Val(frmWizard_Tabula.bonificaNumero(griglia(r, config(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM)).CellValue.ToString.Replace(",", "."))) * 10
                ElseIf config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M) Then
                    spessore = Val(frmWizard_Tabula.bonificaNumero(griglia(r, config(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M)).CellValue.ToString.Replace(",", "."))) * 1000
                End If


                'se non c'è lo spessore si salta la riga
                If spessore = 0 Then
                    ' spessore is not reset per row but the earlier column check guarantees one of
                    ' the three branches above reassigns it.
                    Continue For
                End If


                If config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.RO) Then
                    mat.Ro = Val(frmWizard_Tabula.bonificaNumero(griglia(r, config(ctrWizard_OCRColonne.E_COLONNA_OCR.RO)).CellValue.ToString.Replace(",", ".")))
                End If

                If config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_KJ) Then
                    mat.Capacita = Val(frmWizard_Tabula.bonificaNumero(griglia(r, config(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_KJ)).CellValue.ToString.Replace(",", ".")))
                End If

                ' Read after the kJ column, so if both capacity columns exist the J/kgK value
                ' wins, e.g. 840 → 0.84.
                If config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_J) Then
                    mat.Capacita = Val(frmWizard_Tabula.bonificaNumero(griglia(r, config(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_J)).CellValue.ToString.Replace(",", "."))) / 1000
                End If

                If config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.MU) Then
                    mat.MuA = Val(frmWizard_Tabula.bonificaNumero(griglia(r, config(ctrWizard_OCRColonne.E_COLONNA_OCR.MU)).CellValue.ToString.Replace(",", ".")))
                End If

                ' Both vapour factors take the single MU value, so without that column both stay
                ' 0.
                mat.MuU = mat.MuA


                If config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.LAMBDA) Then
                    mat.Lambda = Val(frmWizard_Tabula.bonificaNumero(griglia(r, config(ctrWizard_OCRColonne.E_COLONNA_OCR.LAMBDA)).CellValue.ToString.Replace(",", ".")))

                End If

                ' A zero lambda asks for the R fallback unless R is present and also zero; with no
                ' R column the fallback below just drops the row.
                If mat.Lambda = 0 AndAlso
                        Not (config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.R) AndAlso Val(frmWizard_Tabula.bonificaNumero(griglia(r, config(ctrWizard_OCRColonne.E_COLONNA_OCR.R)).CellValue.ToString.Replace(",", "."))) = 0) Then
                    bUtilizzaLambda = True
                End If

                ' Lambda is derived as thickness in metres over R, e.g. 200 mm with R = 0.5 gives
                ' 0.2 / 0.5 = 0.4 W/mK; rows with zero or missing R are skipped.
                If conResistenza Or bUtilizzaLambda Then
                    If Not config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.R) Then
                        bUtilizzaLambda = False
                        Continue For
                    End If


                    Dim resistenza As Double = Val(frmWizard_Tabula.bonificaNumero(griglia(r, config(ctrWizard_OCRColonne.E_COLONNA_OCR.R)).CellValue.ToString.Replace(",", ".")))

                    If resistenza = 0 Then Continue For
                    mat.Lambda = spessore / 1000 / resistenza
                End If

                mat.Tipo = Materiale.E_TIPO.DEFAULT
                mat.Categoria = "Varie"

                ' Reached when both lambda and R read as zero, and the row is dropped.
                If mat.Lambda = 0 Then
                    Continue For
                End If

                'se riconosce il materiale usa quello, se no lo crea
                ' (ConfrontaMateriale is True when the archive has no such material)
                If Not Archivi.Elementi.clCollezioneMateriali.ConfrontaMateriale(mat, nomeDB) Then
                    mat.RetrieveFromName(nomeDB, mat.Nome, "", Nothing)
                Else
                    mat.writeOnDB(nomeDB, False, False, Nothing)
                End If


                ' Thickness is applied only after the archive step, so the layer keeps the grid
                ' value regardless of what the archive lookup or write handled.
                mat.Spessore = spessore

                strutt.Materiali.Add(mat)
                bUtilizzaLambda = False
            Next
            ' Thermal values are computed only after all layers are added; if every row was
            ' skipped the structure is still saved with no materials.
            strutt.ResettaAdduttanze(Nothing)
            strutt.CalcolaC()
            strutt.CalcolaU()

            strutt.writeOnDB(nomeDB, True, False, False, Nothing)


            ' Reading the new record back through the open connection confirms the write; Id 0
            ' means it was not found.
            If Not opacaPresente(strutt.Id, cnn) Then Return False

            ' Prepares the default name for the next structure, as the ID has just advanced.
            Me.txtNome.Text = My.Resources.Nuova_struttura & " - " & cmbTipo.Text & " " & (Archivi.Elementi.clCollezioneOpache.LastID(nomeDB, Nothing, False, False) + 1).ToString


            Strumenti.Statistica.Stat_HelpSelfService(Archivi.ClGlobal.prog.moduloStat, Strumenti.Abilitazione.EmailCliente(),
                                              Strumenti.Abilitazione.CodiceClienteStrong.ToString, "OCR_Fine_1")
            Return True
        Catch ex As Exception
            ' Any failure, from the grid, the database or the statistics call, is reported only as
            ' False.
            Return False
        Finally
            Archivi.clHelperDBSqlCE.ChiudiDB(cnn)
        End Try


    End Function

    ''' <summary>
    ''' Loads the structure by ID into a fresh Opaca; a nonzero Id is taken as proof the record
    ''' exists, and any error counts as absent.
    ''' </summary>
    Private Function opacaPresente(ByVal id As Integer, ByVal cnn As System.Data.SqlServerCe.SqlCeConnection) As Boolean
        Try
            Dim strutt As New Archivi.Elementi.Opaca

            strutt.RetrieveFromId(nomeDB, id, False, cnn)

            Return strutt.Id <> 0 'questa struttura non può avere id=0
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shows the first problem in a message box and moves focus to the name; an empty name is
    ''' reported before forbidden characters are checked.
    ''' </summary>
    Private Function controlla() As Boolean
        Dim risultato As String = ""

        If Me.txtNome.Text = "" Then
            risultato = My.Resources.E_necessario_inserire_il_nome_2
            Me.txtNome.Focus()
        Else
            ' A positive return is the position of the first forbidden character and is shown to
            ' the user.
            Dim ret As Integer = Archivi.ClGlobal.controllaCaratteriVietati(Trim(Me.txtNome.Text), False)

            If ret > 0 Then
                risultato = My.Resources.Carattere_non_valido_alla_posi & CStr(ret) & My.Resources._del_nome_della_struttura
                Me.txtNome.Focus()
            End If
        End If

        If risultato = "" Then
            Return True
        Else
            MsgBox(risultato, MsgBoxStyle.Exclamation, My.Resources.Attenzione)

            Return False
        End If
    End Function

    ''' <summary>
    ''' Keeps only ASCII letters, digits and spaces, e.g. "Muro-esterno più" becomes "Muroesterno
    ''' pi"; Regex.Replace throws on a null input.
    ''' </summary>
    Public Shared Function bonificaNome(ByVal stringa As String) As String
        Return Regex.Replace(stringa, "[^a-zA-Z0-9 ]", "")
    End Function

    Private Sub ComboCategoria_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next
        ' Refills the dispersion-direction choices for the selected opaque type each time the type
        ' changes, and crea later stores the text chosen there; errors are ignored.
        Archivi.ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Me.TipoOpacaSelezionata, Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE, False, False)
    End Sub

End Class
