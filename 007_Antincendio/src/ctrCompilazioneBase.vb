' Base for the scrollable forms that fill in one fire-safety section: controls added through
' Aggiungi are stacked in the middle column of a three-column table. Each control can have
' optional deroga panels on the rows after it. New_Load hands the section data to the concrete
' subclass through SettaSezione, then shows and loads every CompilaBase child. Controlla and
' Registra then walk the same table children, treating ctrDeroga rows by their visibility. The
' shared GetCtrCompilazioneSezione functions pick the concrete subclass from the activity type and
' the section code.
Option Infer On

Imports Strumenti
Imports LOGICAL_Archivio.Base
Imports LOGICAL_ControlliBase.Controlli
Imports Strumenti.ColorsUtility
Imports LOGICAL_Strumenti
Imports LOGICAL_Strumenti.Strumenti
Imports TERMOLOG.Archivi.Antincendio


Public MustInherit Class ctrCompilazioneBase
    Inherits LogicalUserControl


#Region " Eventi "

    ''' <summary>
    ''' Raised only through RaiseModificaImportante, so it is not fired while the listener is
    ''' missing or suspended.
    ''' </summary>
    Public Event ModificaImportante As EventHandler

#End Region

#Region " Proprietà "

    ''' <summary>
    ''' Set only by the New_Load overload that receives a whole Sezione; the CompilazioneSezione
    ''' overload leaves it Nothing, and Registra writes it to the database only when it is set.
    ''' </summary>
    Private Sezione As TERMOLOG.Archivi.Antincendio.Sezione

    ''' <summary>
    ''' Hides the base property and looks only at the LogicalUserControl children of tbl: true as
    ''' soon as one of them reports changes, false for an empty table or when none does.
    ''' </summary>
    Overloads ReadOnly Property HaModifiche() As Boolean
        Get
            If tbl.Controls.Count = 0 Then Return False

            For Each ctr As Control In tbl.Controls
                If TypeOf ctr Is LogicalUserControl Then
                    If CType(ctr, LogicalUserControl).HaModifiche Then Return True
                End If
            Next

            Return False
        End Get
    End Property

#End Region

#Region " Costruttore "

    ''' <summary>
    ''' Base change registration is switched off for this container; change detection comes from the
    ''' children through HaModifiche. AutoScroll lets long sections scroll inside the host.
    ''' </summary>
    Public Sub New()
        MyBase.New
        InitializeComponent()


        Me.RegistraModifiche = False
        Me.AutoScroll = True
    End Sub

#End Region

#Region " Inizializzazione "

    ''' <summary>
    ''' Builds a 5% / 90% / 5% column layout. AggiungiRiga always places controls in column 1, so
    ''' the outer columns act as side margins. The table starts with a single fixed 20-pixel row,
    ''' and the bottom padding keeps the last control off the edge.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.tbl.ColumnCount = 3
        Me.tbl.ColumnStyles.Clear()
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 90.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tbl.RowCount = 1
        Me.tbl.RowStyles.Clear()
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.Padding = New Padding(0, 0, 0, 10)
    End Sub

    ''' <summary>
    ''' Hook where each concrete section receives its compilation data; it runs before the base load
    ''' and before the children are loaded.
    ''' </summary>
    Protected MustOverride Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)

    ''' <summary>
    ''' The other overload clears Me.Sezione first, so the assignment must come after the call or
    ''' the section would be lost and never written by Registra.
    ''' </summary>
    Overloads Sub New_Load(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.Sezione)
        Me.New_Load(SezioneInCompilazione.CompilazioneSezione)

        Me.Sezione = SezioneInCompilazione
    End Sub


    ''' <summary>
    ''' Order matters: clear any previous Sezione, let the subclass bind the data, run the base
    ''' load, then show and load each CompilaBase child. Aggiungi hides every element, so this loop
    ''' is what makes the section's fields appear.
    ''' </summary>
    Overloads Sub New_Load(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Me.Sezione = Nothing

        Me.SettaSezione(SezioneInCompilazione)

        MyBase.New_Load()

        ' Layout is suspended so the many visibility changes trigger a single relayout when
        ' ResumeLayout runs.
        Me.tbl.SuspendLayout()

        For Each ctr As Control In Me.tbl.Controls
            If TypeOf ctr Is CompilaBase Then
                With CType(ctr, CompilaBase)
                    .Visible = True
                    .New_Load()
                End With
            End If
        Next

        Me.tbl.ResumeLayout()

    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

    End Sub

#End Region

#Region " Override "

    ''' <summary>
    ''' Stops at the first child that fails. A ctrDeroga is validated only while visible, so a
    ''' hidden deroga with incomplete data does not block the section. The base check runs last,
    ''' only if every child passed.
    ''' </summary>
    Overrides Function Controlla() As Boolean
        For Each ctr As Control In Me.tbl.Controls
            If TypeOf ctr Is LogicalUserControl Then
                If TypeOf ctr Is ctrDeroga Then
                    If ctr.Visible Then
                        If Not CType(ctr, ctrDeroga).Controlla() Then Return False
                    End If
                Else
                    If Not CType(ctr, LogicalUserControl).Controlla() Then Return False
                End If
            End If
        Next

        Return MyBase.Controlla()
    End Function

    ''' <summary>
    ''' The base registration runs first, then each child is registered. A visible ctrDeroga is
    ''' registered, while a hidden one has Elimina called instead. A non-deroga child is registered
    ''' regardless of visibility.
    ''' </summary>
    Overrides Sub Registra()
        MyBase.Registra()

        For Each ctr As Control In Me.tbl.Controls
            If TypeOf ctr Is LogicalUserControl Then
                If TypeOf ctr Is ctrDeroga Then
                    If ctr.Visible Then
                        CType(ctr, ctrDeroga).Registra()
                    Else
                        CType(ctr, ctrDeroga).Elimina()
                    End If

                Else
                    CType(ctr, LogicalUserControl).Registra()
                End If
            End If
        Next

        ' Only reached with a value when the control was loaded from a whole Sezione; it is
        ' written through its DBItem base after all children have registered.
        If Not Me.Sezione Is Nothing Then
            DirectCast(Me.Sezione, LOGICAL_Archivio.Base.DBItem).WriteOnDB()
        End If
    End Sub

#End Region

#Region " Standard "

    ''' <summary>
    ''' Skips the event when there is no listener or when it is suspended, as during the debug fill
    ''' below, so programmatic value changes do not look like user edits.
    ''' </summary>
    Protected Sub RaiseModificaImportante()
        If Not Me.Listener Is Nothing Then
            If Not Me.Listener.IsSospeso Then
                RaiseEvent ModificaImportante(Me, EventArgs.Empty)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only informs the user of the 4000-character limit; no length is checked here.
    ''' </summary>
    Protected Sub ShowMessageLimiteCaratteri()
        Dim msg As String = "Il limite massimo di caratteri per l'intera sezione è 4000." & vbCrLf &
                     "E' possibile riportare maggiori precisazioni allegando in fase di stampa della relazione ulteriori documenti o immagini."

        Call LOGICAL_ControlliBase.Helper.LogicalMessageBox.LogicalMessageBox.Show_Warning(msg)

    End Sub

#Region " Inserimento Controlli "
    ''' <summary>
    ''' Appends one row style (auto-sized or fixed 20 pixels), grows RowCount and puts the control
    ''' in the middle column of the new last row. Example: right after Init_Controllo RowCount is 1;
    ''' the first call makes it 2 and places the control at column 1, row 1. Any error here is
    ''' ignored and execution continues.
    ''' </summary>
    Private Sub AggiungiRiga(ByRef ctr As Control, autosize As Boolean)
        On Error Resume Next
        If autosize Then
            Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Else
            Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        End If
        tbl.RowCount += 1
        Me.tbl.Controls.Add(ctr, 1, tbl.RowCount - 1)
    End Sub

    ''' <summary>
    ''' Adds a separator row unless the last row already holds a Line, which prevents two separators
    ''' in a row. A title line is 3 pixels thick, dark and aligned near; a normal one is 1 pixel,
    ''' border colored and aligned far.
    ''' </summary>
    Private Sub AggiungiLinea(Optional titolo As Boolean = False)
        On Error Resume Next
        If Me.tbl.Controls.Count > 0 Then
            ' Reads column 1 of the current last row, the same cell AggiungiRiga filled most
            ' recently.
            Dim line As DevComponents.DotNetBar.Controls.Line = TryCast(Me.tbl.GetControlFromPosition(1, Me.tbl.RowCount - 1), DevComponents.DotNetBar.Controls.Line)
            If Not line Is Nothing Then Exit Sub
        End If
        Dim ele As New DevComponents.DotNetBar.Controls.Line()
        ele.Thickness = IIf(titolo, 3, 1)
        ele.ForeColor = IIf(titolo, clGlobal.Colori.Programma_SCURISSIMO, clGlobal.Colori.BORDER)
        ele.LineAlignment = IIf(titolo, DevComponents.DotNetBar.eItemAlignment.Near, DevComponents.DotNetBar.eItemAlignment.Far)
        ele.Dock = DockStyle.Fill
        ele.TabStop = False
        Call AggiungiRiga(ele, False)

    End Sub

    ''' <summary>
    ''' Every element after the first gets a separator above it. If a title was just added, its own
    ''' thick line is already last, so AggiungiLinea adds nothing. An element of a type not listed
    ''' below is not added at all.
    ''' </summary>
    Public Overloads Sub Aggiungi(ByRef ele As CompilaBase, ParamArray deroga() As ctrDeroga)
        On Error Resume Next
        If Me.tbl.Controls.Count > 0 Then
            AggiungiLinea()
        End If

        ' Hidden until New_Load makes each CompilaBase visible.
        ele.Visible = False
        Select Case True
            Case TypeOf ele Is CompilaTitolo : Me.AggiungiTitolo(CType(ele, CompilaTitolo))
            Case TypeOf ele Is CompilaCheckBox : Me.AggiungiCheckBox(CType(ele, CompilaCheckBox))
            Case TypeOf ele Is CompilaCombo : Me.AggiungiCombo(CType(ele, CompilaCombo))
            Case TypeOf ele Is CompilaNumero : Me.AggiungiNumero(CType(ele, CompilaNumero))
            Case TypeOf ele Is CompilaTesto : Me.AggiungiTesto(CType(ele, CompilaTesto))
            Case TypeOf ele Is CompilaScelta : Me.AggiungiScelta(CType(ele, CompilaScelta))
        End Select

        ' Without deroghe the element stands alone. Otherwise the element is told about its
        ' deroghe, and they are added as hidden rows right after it, in the order given.
        If deroga.Length = 0 Then Exit Sub

        ele.SettaDeroghe(deroga)

        For i As Integer = 0 To deroga.Length - 1
            Me.AggiungiDeroga(deroga(i))
        Next


    End Sub

    ''' <summary>
    ''' Deroga rows size to their content, indented 30 pixels on each side, and start hidden; their
    ''' visibility later decides whether Controlla and Registra treat them as active or call
    ''' Elimina.
    ''' </summary>
    Private Sub AggiungiDeroga(ByRef deroga As ctrDeroga)
        On Error Resume Next

        deroga.Dock = DockStyle.Top
        deroga.AutoSize = True
        deroga.Visible = False
        deroga.Padding = New System.Windows.Forms.Padding(30, 0, 30, 0)
        AggiungiRiga(deroga, True)
    End Sub

    ''' <summary>
    ''' The title row is followed at once by a thick separator, so the next Aggiungi finds that line
    ''' and adds no thin one. As with the other Aggiungi methods, the element is loaded right after
    ''' it is placed.
    ''' </summary>
    Public Sub AggiungiTitolo(ByRef lbl As CompilaTitolo)
        On Error Resume Next

        lbl.Dock = DockStyle.Top
        lbl.AutoSize = True
        Call AggiungiRiga(lbl, True)
        AggiungiLinea(True)
        lbl.New_Load()
    End Sub

    ''' <summary>
    ''' Same row setup as the other field types: docked to the top, auto-sized, placed in an
    ''' auto-sized row and then loaded.
    ''' </summary>
    Public Sub AggiungiCheckBox(ByRef chk As CompilaCheckBox)
        On Error Resume Next

        chk.Dock = DockStyle.Top
        chk.AutoSize = True
        Call AggiungiRiga(chk, True)
        chk.New_Load()
    End Sub

    Public Sub AggiungiCombo(ByRef cmb As CompilaCombo)
        On Error Resume Next

        cmb.Dock = DockStyle.Top
        cmb.AutoSize = True
        Call AggiungiRiga(cmb, True)
        cmb.New_Load()
    End Sub

    Public Sub AggiungiNumero(ByRef txt As CompilaNumero)
        On Error Resume Next

        txt.Dock = DockStyle.Top
        txt.AutoSize = True
        Call AggiungiRiga(txt, True)
        txt.New_Load()
    End Sub

    Public Sub AggiungiTesto(ByRef txt As CompilaTesto)
        On Error Resume Next

        txt.Dock = DockStyle.Top
        txt.AutoSize = True
        Call AggiungiRiga(txt, True)
        txt.New_Load()
    End Sub

    Public Sub AggiungiScelta(ByRef list As CompilaScelta)
        On Error Resume Next

        list.Dock = DockStyle.Top
        list.AutoSize = True
        Call AggiungiRiga(list, True)
        list.New_Load()
    End Sub

#Region " Debug "
    ''' <summary>
    ''' Fills every field with fixed sample values, and only for debug users. The listener is
    ''' suspended around the loop so the programmatic changes do not raise ModificaImportante.
    ''' </summary>
    Private Sub tbl_DoubleClick(sender As Object, e As EventArgs) Handles tbl.DoubleClick
        If Not clGlobal.DatiUtente.IsDebug Then Exit Sub

        Listener.SospendiListener()

        For Each ctr As Control In Me.tbl.Controls
            If TypeOf ctr Is LogicalUserControl Then
                Select Case True
                    Case TypeOf ctr Is CompilaCheckBox : CType(ctr, CompilaCheckBox).Checked = True
                    Case TypeOf ctr Is CompilaCombo : CType(ctr, CompilaCombo).SelectedValue = 0
                    Case TypeOf ctr Is CompilaNumero : CType(ctr, CompilaNumero).Value = 1
                    Case TypeOf ctr Is CompilaTesto : CType(ctr, CompilaTesto).Value = "debug"
                    ' A single true entry is passed as the chosen option.
                    Case TypeOf ctr Is CompilaScelta : CType(ctr, CompilaScelta).Value = New Boolean() {True}
                End Select
            End If
        Next

        Listener.AttivaListener()
    End Sub
#End Region

#End Region


#End Region

#Region " Funzioni "

    ''' <summary>
    ''' Dispatches on the activity type; any type other than Att_74 and Att_75 yields Nothing, as
    ''' does an error, since errors resume.
    ''' </summary>
    Public Shared Function GetCtrCompilazioneSezione(ByVal attivita As Pratica.TIPO_ATTIVITA, codice As String) As ctrCompilazioneBase
        On Error Resume Next

        Select Case attivita
            Case Pratica.TIPO_ATTIVITA.Att_74 : Return GetCtrCompilazioneSezione74(codice)
            Case Pratica.TIPO_ATTIVITA.Att_75 : Return GetCtrCompilazioneSezione75(codice)
            Case Else : Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' Exact string match on the section code, dots included; an unknown code returns Nothing, so
    ''' callers must check the result before using it.
    ''' </summary>
    Public Shared Function GetCtrCompilazioneSezione74(ByVal codice As String) As ctrCompilazioneBase
        Select Case codice
            Case "0" : Return New ctr74_Sezione_0
            Case "2.1" : Return New ctr74_Sezione_2_1
            Case "2.1.1" : Return New ctr74_Sezione_2_1_1
            Case "2.1.1.1" : Return New ctr74_Sezione_2_1_1_1
            Case "2.1.2" : Return New ctr74_Sezione_2_1_2
            Case "2.1.2.1" : Return New ctr74_Sezione_2_1_2_1
            Case "2.2.1" : Return New ctr74_Sezione_2_2_1
            Case "2.2.2" : Return New ctr74_Sezione_2_2_2
            Case "2.3.1" : Return New ctr74_Sezione_2_3_1
            Case "2.3.2" : Return New ctr74_Sezione_2_3_2
            Case "2.3.3" : Return New ctr74_Sezione_2_3_3
            Case "2.3.3.1" : Return New ctr74_Sezione_2_3_3_1
            Case "2.3.3.2" : Return New ctr74_Sezione_2_3_3_2
            Case "2.3.4" : Return New ctr74_Sezione_2_3_4
            Case "2.3.5" : Return New ctr74_Sezione_2_3_5
            Case "2.3.6" : Return New ctr74_Sezione_2_3_6
            Case "2.3.7" : Return New ctr74_Sezione_2_3_7
            Case "2.3.8" : Return New ctr74_Sezione_2_3_8
            Case "3.1.1" : Return New ctr74_Sezione_3_1_1
            Case "3.2.1" : Return New ctr74_Sezione_3_2_1
            Case "3.2.2" : Return New ctr74_Sezione_3_2_2
            Case "3.2.3" : Return New ctr74_Sezione_3_2_3
            Case "3.2.3.1" : Return New ctr74_Sezione_3_2_3_1
            Case "3.2.4" : Return New ctr74_Sezione_3_2_4
            Case "3.2.5" : Return New ctr74_Sezione_3_2_5
            Case "3.2.5.1" : Return New ctr74_Sezione_3_2_5_1
            Case "3.3.1" : Return New ctr74_Sezione_3_3_1
            Case "3.3.2" : Return New ctr74_Sezione_3_3_2
            Case "3.3.2.1" : Return New ctr74_Sezione_3_3_2_1
            Case "3.3.2.2" : Return New ctr74_Sezione_3_3_2_2
            Case "3.3.2.3" : Return New ctr74_Sezione_3_3_2_3
            Case "3.3.3" : Return New ctr74_Sezione_3_3_3
            Case "3.3.4" : Return New ctr74_Sezione_3_3_4
            Case "3.3.4.1" : Return New ctr74_Sezione_3_3_4_1
            Case "3.3.5" : Return New ctr74_Sezione_3_3_5
            Case "3.3.5.1" : Return New ctr74_Sezione_3_3_5_1
            Case "3.3.5.2" : Return New ctr74_Sezione_3_3_5_2
            Case "4.1.1" : Return New ctr74_Sezione_4_1_1
            Case "4.1.2" : Return New ctr74_Sezione_4_1_2
            Case "4.2.1" : Return New ctr74_Sezione_4_2_1
            Case "4.2.2" : Return New ctr74_Sezione_4_2_2
            Case "4.2.3" : Return New ctr74_Sezione_4_2_3
            Case "4.2.3.1" : Return New ctr74_Sezione_4_2_3_1
            Case "4.2.4" : Return New ctr74_Sezione_4_2_4
            Case "4.2.5" : Return New ctr74_Sezione_4_2_5
            Case "4.2.5.1" : Return New ctr74_Sezione_4_2_5_1
            Case "4.2.6" : Return New ctr74_Sezione_4_2_6
            Case "4.3.1" : Return New ctr74_Sezione_4_3_1
            Case "4.3.2" : Return New ctr74_Sezione_4_3_2
            Case "4.3.2.1" : Return New ctr74_Sezione_4_3_2_1
            Case "4.3.2.2" : Return New ctr74_Sezione_4_3_2_2
            Case "4.3.3" : Return New ctr74_Sezione_4_3_3
            Case "4.3.4" : Return New ctr74_Sezione_4_3_4
            Case "4.3.4.1" : Return New ctr74_Sezione_4_3_4_1
            Case "4.3.5" : Return New ctr74_Sezione_4_3_5
            Case "4.3.5.1" : Return New ctr74_Sezione_4_3_5_1
            Case "4.3.5.2" : Return New ctr74_Sezione_4_3_5_2
            Case "4.3.6" : Return New ctr74_Sezione_4_3_6
            Case "4.4.1" : Return New ctr74_Sezione_4_4_1
            Case "4.4.2" : Return New ctr74_Sezione_4_4_2
            Case "4.4.3" : Return New ctr74_Sezione_4_4_3
            Case "4.4.4" : Return New ctr74_Sezione_4_4_4
            Case "4.4.5" : Return New ctr74_Sezione_4_4_5
            Case "5.1.1" : Return New ctr74_Sezione_5_1_1
            Case "5.1.2" : Return New ctr74_Sezione_5_1_2
            Case "5.1.3" : Return New ctr74_Sezione_5_1_3
            Case "5.1.4.1" : Return New ctr74_Sezione_5_1_4_1
            Case "5.1.4.2" : Return New ctr74_Sezione_5_1_4_2
            Case "5.2.1" : Return New ctr74_Sezione_5_2_1
            Case "5.2.2" : Return New ctr74_Sezione_5_2_2
            Case "5.2.3" : Return New ctr74_Sezione_5_2_3
            Case "5.2.4" : Return New ctr74_Sezione_5_2_4
            Case "5.2.5.1" : Return New ctr74_Sezione_5_2_5_1
            Case "5.2.5.2" : Return New ctr74_Sezione_5_2_5_2
            Case "6.1.1" : Return New ctr74_Sezione_6_1_1
            Case "6.1.2" : Return New ctr74_Sezione_6_1_2
            Case "6.1.3" : Return New ctr74_Sezione_6_1_3
            Case "6.1.4" : Return New ctr74_Sezione_6_1_4
            Case "6.1.5" : Return New ctr74_Sezione_6_1_5
            Case "6.1.6" : Return New ctr74_Sezione_6_1_6
            Case "7.1.1" : Return New ctr74_Sezione_7_1_1
            Case "7.1.2" : Return New ctr74_Sezione_7_1_2
            Case "7.1.3" : Return New ctr74_Sezione_7_1_3
            Case "7.1.3.1" : Return New ctr74_Sezione_7_1_3_1
            Case "7.1.4" : Return New ctr74_Sezione_7_1_4
            Case "7.1.5" : Return New ctr74_Sezione_7_1_5
            Case "7.1.6" : Return New ctr74_Sezione_7_1_6
            Case "7.2.1" : Return New ctr74_Sezione_7_2_1
            Case "7.2.2" : Return New ctr74_Sezione_7_2_2
            Case "7.2.3" : Return New ctr74_Sezione_7_2_3
            Case "7.2.4" : Return New ctr74_Sezione_7_2_4
            Case "7.2.5" : Return New ctr74_Sezione_7_2_5
            Case "7.2.6" : Return New ctr74_Sezione_7_2_6
            Case "7.2.7" : Return New ctr74_Sezione_7_2_7
            Case "7.3.1" : Return New ctr74_Sezione_7_3_1
            Case "7.3.2" : Return New ctr74_Sezione_7_3_2
            Case "7.3.3" : Return New ctr74_Sezione_7_3_3
            Case "7.3.4" : Return New ctr74_Sezione_7_3_4
            Case "7.3.5" : Return New ctr74_Sezione_7_3_5
            Case "7.3.6" : Return New ctr74_Sezione_7_3_6
            Case "7.3.6.1" : Return New ctr74_Sezione_7_3_6_1
            Case "7.3.7" : Return New ctr74_Sezione_7_3_7
            Case "8.1.1" : Return New ctr74_Sezione_8_1_1
            Case "8.1.2" : Return New ctr74_Sezione_8_1_2
            Case "8.1.3" : Return New ctr74_Sezione_8_1_3
            Case "8.1.4" : Return New ctr74_Sezione_8_1_4
            Case "8.1.5" : Return New ctr74_Sezione_8_1_5
            Case "8.1.6" : Return New ctr74_Sezione_8_1_6
            Case Else : Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' Code "0" returns Nothing just like an unknown code. Codes starting with "G." map to the 6_4
    ''' classes: "G.2.5" gives ctr75_Sezione_6_4_2_5.
    ''' </summary>
    Public Shared Function GetCtrCompilazioneSezione75(ByVal codice As String) As ctrCompilazioneBase
        Select Case codice
            Case "0" : Return Nothing
            Case "V.6.3" : Return New ctr75_Sezione_6_3
            Case "G.2.5" : Return New ctr75_Sezione_6_4_2_5
            Case "G.2.6" : Return New ctr75_Sezione_6_4_2_6
            Case "G.2.6.1" : Return New ctr75_Sezione_6_4_2_6_1
            Case "G.3.2" : Return New ctr75_Sezione_6_4_3_2
            Case "G.3.3" : Return New ctr75_Sezione_6_4_3_3
            Case "G.3.4" : Return New ctr75_Sezione_6_4_3_4
            Case "V.6.5.1" : Return New ctr75_Sezione_6_5_1
            Case "V.6.5.2" : Return New ctr75_Sezione_6_5_2
            Case "V.6.5.3" : Return New ctr75_Sezione_6_5_3
            Case "V.6.5.4" : Return New ctr75_Sezione_6_5_4
            Case "V.6.5.5" : Return New ctr75_Sezione_6_5_5
            Case "V.6.5.6" : Return New ctr75_Sezione_6_5_6
            Case "V.6.5.7" : Return New ctr75_Sezione_6_5_7
            Case "V.6.5.8" : Return New ctr75_Sezione_6_5_8
            Case "V.6.6" : Return New ctr75_Sezione_6_6
            Case "V.6.7.1" : Return New ctr75_Sezione_6_7_1
            Case Else : Return Nothing

        End Select

    End Function


#End Region

End Class
