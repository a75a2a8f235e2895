' A user control that hosts two ctrStrutture editors: one built with False in PanelStrutture for
' opaque structures, one built with True in PanelFinestre for windows. Either navigation button
' first runs Registra, which saves both editors and then rewrites the project's opaque structures
' in the current SQL CE database. Where an intervention is set, Registra inserts an insulation
' layer into the structure. Avanti or Indietro is raised only when the connection opened. Resize
' splits the height between the two panels, and the wizard buttons copy structures picked in a
' dialog into the editors.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Data.SqlServerCe

Public Class ctrStruttureNew
    Event Avanti(ByVal sender As Object, ByVal e As EventArgs)
    Event Indietro(ByVal sender As Object, ByVal e As EventArgs)


    Public fatto As Boolean
    Private registraFallita As Boolean
    Friend WithEvents CtrStrutture1 As ctrStrutture
    Friend WithEvents CtrStrutture2 As ctrStrutture

    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call initform()
    End Sub
    ''' <summary>
    ''' Both editors are built in code. Because of On Error Resume Next, a failing property line
    ''' does not stop the remaining setup. Registra later sends U updates only to CtrStrutture1.
    ''' </summary>
    Sub initform()

        On Error Resume Next
        CtrStrutture1 = New ctrStrutture(False)
        CtrStrutture1.BackColor = Color.White
        CtrStrutture1.Dock = DockStyle.Fill
        CtrStrutture1.Font = New Font("Segoe UI", 8.25!)
        CtrStrutture1.Location = New Point(0, 28)
        CtrStrutture1.Name = "CtrStrutture1"
        CtrStrutture1.Size = New Size(954, 250)
        CtrStrutture1.TabIndex = 1
        PanelStrutture.Controls.Add(CtrStrutture1)
        CtrStrutture1.BringToFront()

        CtrStrutture2 = New ctrStrutture(True)
        CtrStrutture2.BackColor = Color.White
        CtrStrutture2.Dock = DockStyle.Fill
        CtrStrutture2.Font = New Font("Segoe UI", 8.25!)
        CtrStrutture2.Location = New Point(0, 28)
        CtrStrutture2.Name = "CtrStrutture2"
        CtrStrutture2.Size = New Size(954, 250)
        CtrStrutture2.TabIndex = 2
        PanelFinestre.Controls.Add(CtrStrutture2)
        CtrStrutture2.BringToFront()

    End Sub

    ''' <summary>
    ''' Errors are ignored line by line; a failed connection stops the save and the caller is told
    ''' through registraFallita, and a structure that cannot be read is skipped.
    ''' </summary>
    Sub Registra()
        On Error Resume Next

        Dim myStruttura As ProgettoPDC.clStruttura
        Dim myOpaca As Elementi.Opaca
        Dim VMateriale As Elementi.Materiale = Nothing
        Dim Vi As Integer
        Dim DbPDC As String
        Dim Conn As New SqlCeConnection


        ' The flag is reset on every call, so the click handler sees only this run's outcome.
        registraFallita = False

        CtrStrutture1.Registra()
        CtrStrutture2.Registra()

        DbPDC = Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp)

        If Not clHelperDBSqlCE.ApriConnessione(Conn, DbPDC, False) Then
            registraFallita = True
            clHelperDBSqlCE.ChiudiDB(Conn)
            Exit Sub
        End If

        '3) scorro tutte le strutture opache..
        For Each myStruttura In frmMAIN.ilProgetto.strutture

            ' Windows are skipped, so only opaque structures are touched in the database loop.
            Select Case myStruttura.tipo

                Case "Finestra"
                    Continue For

            End Select



            ' Structures with iddb of zero or less have no stored row and are left as they are.
            If myStruttura.iddb > 0 Then
                myOpaca = New Elementi.Opaca
                myOpaca.RetrieveFromId("", myStruttura.iddb, False, Conn)
                ' A structure that was not read (Id 0 or no layers) is not rewritten.
                If myOpaca.Id = 0 OrElse myOpaca.Materiali.Count = 0 Then Continue For


                ' The loop removes only the first layer with Tipo above zero and Id 96. This keeps
                ' a second insulation layer from stacking beside the one inserted below.
                If myStruttura.haIntervento Then

                    Dim i As Integer
                    For i = 0 To myOpaca.Materiali.Count - 1

                        If myOpaca.Materiali.Item(i).Tipo > 0 Then

                            If myOpaca.Materiali.Item(i).Id = 96 Then

                                myOpaca.Materiali.RemoveAt(i)
                                Exit For

                            End If
                        End If
                    Next

                    ' Material 96 is read from the database only when first needed. It is reused
                    ' for later structures, with only its thickness reset each time.
                    If VMateriale Is Nothing Then
                        VMateriale = New Elementi.Materiale
                        VMateriale.RetrieveFromId(DbPDC, 96, True)
                    End If

                    VMateriale.Spessore = myStruttura.Sisolante

                    ' "-" inserts nothing. "interno" inserts at index 0, or at 1 when adduttanze
                    ' are present. "esterno" inserts at the end, or one before it: with 5 layers
                    ' and adduttanze, that is index 4. "insufflaggio" inserts at Int(Count/2), so
                    ' with 5 layers Int(2.5) gives index 2.
                    Select Case myStruttura.posIsolante.ToLower

                        Case "-"

                        Case "interno"

                            Vi = 0

                            If myOpaca.haAdduttanze Then
                                Vi = 1
                            End If

                            myOpaca.Materiali.Insert(Vi, VMateriale)

                        Case "esterno"

                            Vi = myOpaca.Materiali.Count

                            If myOpaca.haAdduttanze Then
                                Vi = Vi - 1
                            End If

                            myOpaca.Materiali.Insert(Vi, VMateriale)

                        Case "insufflaggio"

                            Vi = Int(myOpaca.Materiali.Count / 2)

                            myOpaca.Materiali.Insert(Vi, VMateriale)
                    End Select

                    ' U is recomputed after the layer change and before writing, so both the
                    ' stored row and myStruttura.U reflect the new insulation.
                    myOpaca.CalcolaU()

                    myOpaca.Nome = myStruttura.nome
                    myOpaca.DisperdeVerso = myStruttura.verso

                    myOpaca.writeOnDB(DbPDC, True, False, False, Conn)

                    myStruttura.U = myOpaca.U

                    ' The new U is sent to the opaque editor by guid, and annullaIntervento is
                    ' then called for the same guid.
                    CtrStrutture1.aggiornaU(myStruttura.guid, myStruttura.U)

                    CtrStrutture1.annullaIntervento(myStruttura.guid)

                ElseIf myOpaca.Nome <> myStruttura.nome OrElse myOpaca.DisperdeVerso <> myStruttura.verso Then

                    myOpaca.Nome = myStruttura.nome
                    myOpaca.DisperdeVerso = myStruttura.verso

                    myOpaca.writeOnDB(Conn, False, False)

                End If

            End If

        Next

        ' Errors inside the loop are resumed past, so the connection is closed here even when a
        ' structure fails.
        clHelperDBSqlCE.ChiudiDB(Conn)

    End Sub

    ''' <summary>
    ''' Forwards loading to both editors, but only when both exist.
    ''' </summary>
    Sub New_Load()

        If CtrStrutture1 Is Nothing Then
            Exit Sub
        End If

        If CtrStrutture2 Is Nothing Then
            Exit Sub
        End If


        CtrStrutture1.New_Load()
        CtrStrutture2.New_Load()

    End Sub
    ''' <summary>
    ''' Navigation done in code goes through the button, so it runs the same save-then-raise path as
    ''' a click.
    ''' </summary>
    Sub GoBack()

        btnIndietro.PerformClick()

    End Sub

    Sub GoForward()

        btnAvanti.PerformClick()

    End Sub

    Sub Sistema()

        On Error Resume Next

        If CtrStrutture1 Is Nothing Then
            Exit Sub
        End If

        If CtrStrutture2 Is Nothing Then
            Exit Sub
        End If

        CtrStrutture1.sistema()
        CtrStrutture2.sistema()

    End Sub

    ''' <summary>
    ''' One handler serves both buttons. If the connection fails, no event is raised and the user
    ''' stays on this step. Select Case True picks the event by comparing sender.
    ''' </summary>
    Private Sub btnAvanti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndietro.Click, btnAvanti.Click

        Call Registra()
        If registraFallita Then
            Exit Sub
        End If

        Select Case True

            Case sender Is btnAvanti
                RaiseEvent Avanti(Me, New EventArgs)

            Case sender Is btnIndietro
                RaiseEvent Indietro(Me, New EventArgs)

            Case Else

        End Select

    End Sub

    Private Sub ctrStruttureNew_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize

        On Error Resume Next

        If CtrStrutture1 Is Nothing Then
            Exit Sub
        End If

        If CtrStrutture2 Is Nothing Then
            Exit Sub
        End If

        Dim Vh As Single


        ' The space under the top panel is split evenly: a height of 600 with a 100-high top panel
        ' gives 250 to each panel. Zero or negative results change nothing.
        Vh = Me.Height - PanelTopCrea.Height
        Vh = Vh / 2

        If Vh > 0 Then

            PanelStrutture.Height = Vh
            PanelFinestre.Height = Vh


            Sistema()
        End If


    End Sub

    ''' <summary>
    ''' No Handles clause; ButtonX10 reaches this method. Opaque and window lists left in the dialog
    ''' after it closes are copied into the matching editor, then the form is disposed.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs)

        On Error Resume Next

        frmMAIN.PreparaVariabiliGlobali()

        Dim form As New PDC.frmWizard_Strutture

        form.ShowDialog()

        If form.CtrStrutture_Wizard1.listaOpache.Count > 0 Then
            CtrStrutture1.CopiaStruttureOpache(form.CtrStrutture_Wizard1.listaOpache)
        End If
        If form.CtrStrutture_Wizard1.listaFinestre.Count > 0 Then
            CtrStrutture2.CopiaStruttureFinestre(form.CtrStrutture_Wizard1.listaFinestre)
        End If

        form.Dispose()

    End Sub
    Private Sub ButtonX10_Click(sender As Object, e As EventArgs) Handles ButtonX10.Click
        ButtonX1_Click(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Same flow as ButtonX1_Click, except that form.Finestre is called before the dialog is shown.
    ''' </summary>
    Private Sub ButtonX1_Click_1(sender As Object, e As EventArgs) Handles ButtonX1.Click

        On Error Resume Next

        frmMAIN.PreparaVariabiliGlobali()

        Dim form As New PDC.frmWizard_Strutture

        form.Finestre()

        form.ShowDialog()

        If form.CtrStrutture_Wizard1.listaOpache.Count > 0 Then
            CtrStrutture1.CopiaStruttureOpache(form.CtrStrutture_Wizard1.listaOpache)
        End If
        If form.CtrStrutture_Wizard1.listaFinestre.Count > 0 Then
            CtrStrutture2.CopiaStruttureFinestre(form.CtrStrutture_Wizard1.listaFinestre)
        End If

        form.Dispose()

    End Sub

End Class
