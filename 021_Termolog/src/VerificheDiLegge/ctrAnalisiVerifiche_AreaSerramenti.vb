Imports System.IO
Imports System.Text
Imports Termolog.Strumenti
Imports Termolog.Archivi

Namespace VerificheDiLegge
''' <summary>
''' Checks the window replacements and shows one of three messages; the first check that fails
''' decides the message.
''' </summary>
Public Class ctrAnalisiVerifiche_AreaSerramenti
    Inherits ctrAnalisiVerifiche_Base

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Me.DesignMode = True Then Return

        ' Skipped in the designer, so label styling applies only at run time.
        init_Form()

    End Sub

    ''' <summary>
    ''' per il collettivo si lasciano delle istanze parallele di clVerifiche rette dal padre
    ''' Questa è la lista per Superbonus
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property AreaSerramenti() As Dictionary(Of String, clVerificaCheckList)

    Protected Overrides Sub init_Form()
        On Error Resume Next
        MyBase.init_Form()
        InitLabelAnalisi(lblAnalisi)
        InitLabelSoluzione(lblSoluzione)
    End Sub

    Public Overrides Sub New_Load()
        On Error Resume Next
        MyBase.New_Load()

        ' Without the dictionary no check runs and the solution text is left unchanged.
        If AreaSerramenti Is Nothing Then Exit Sub

        CercaSoluzione()

    End Sub

    ''' <summary>
    ''' The empty ante-area check runs only for the designer profile and the replacement check
    ''' for the designer and certifier profiles. Message 3 is shown when neither check stops.
    ''' </summary>
    Private Sub CercaSoluzione()
        Try
            'se sono professionista controllo la relazione
            If clGlobal.prog.SuperBonusProgettista Then
                If AreaSerramentiAnteNulla() Then
                    SetMessaggio(1)
                    Exit Sub
                End If
            End If

            'professionista e certificatore controllano la sostituzione
            If clGlobal.prog.SuperBonusProgettista OrElse clGlobal.prog.SuperBonusCertificatore Then
                If SerramentiConStessaSostituzione() Then
                    SetMessaggio(2)
                    Exit Sub
                End If
            End If

            SetMessaggio(3)


        Catch ex As Exception
            ' A failure is logged and no message is set.
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Verifica che l'aera serramenti sia diverso da zero
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AreaSerramentiAnteNulla() As Boolean
        On Error Resume Next

        ' Keyed by the current building's GUID. A missing key or an empty list makes this return
        ' False, so the area counts as filled.
        With AreaSerramenti(clGlobal.edificio.GUID)
            ' Val reads the leading number and gives 0 for blank or non-numeric text: "12.5" gives
            ' 12.5, "" gives 0.
            Return Val(.ElementiVerificati(0).Valore1) = 0
        End With

    End Function

    ''' <summary>
    ''' Verifica se stesso serramento ha sostituzioni di tipo uno
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SerramentiConStessaSostituzione() As Boolean
        On Error Resume Next

        ' With no collective scenario or no replacements there is nothing to compare.
        If ScenarioCollettivo Is Nothing Then Return False

        If ScenarioCollettivo.HaSostituzioneDiSerramenti() = False Then Return False

        ' Post IDs already used by one-to-one window replacements. For example, ante 5→post 9
        ' followed by ante 6→post 9 returns True on the second entry.
        Dim LstSerrePresenti As New List(Of Integer)
        For i = 0 To ScenarioCollettivo.Sostituzioni.Count - 1
            With ScenarioCollettivo.Sostituzioni.Item(i)
                If .Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA _
                    AndAlso .TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Serramento Then

                    'Potrei sostituire più elementi ante con un solo elemento post
                    'Questo non va bene perchè li ho modificati e che avendo un intervento su top level non posso tener conto delle modifiche avvenute sugli elementi post
                    'Ciò che bisogna fare è sostituire un solo elemento
                    If LstSerrePresenti.Contains(.IdDopo) Then Return True
                    LstSerrePresenti.Add(.IdDopo)

                End If

            End With

        Next

        Return False

    End Function

    ''' <summary>
    ''' 1 = Area totale dei serramenti ante intervento non compilata
    ''' 2 = Una stessa struttura post sostituisce più strutture dello stato di fatto
    ''' 3 = Controllo delle dimensioni dei serramenti
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetMessaggio(ByVal i As Integer)
        On Error Resume Next
        ' The code is stored first and the text cleared, so a value outside 1–3 leaves the label
        ' empty.
        CodiceRispostaAnalisi = i
        lblTestoSoluzione.Text = String.Empty

        Select Case i
            Case 1
                SetMessaggio1()

            Case 2
                SetMessaggio2()

            Case 3
                SetMessaggio3()

        End Select

    End Sub

    Private Sub SetMessaggio1()
        On Error Resume Next
        lblTestoSoluzione.Text = "Il progetto che stai calcolando non è stato creato a partire da scenari calcolati nella relazione dello stato di fatto." & ControlliStringhe.HTML_BreakLine &
            "Accedi al <b>menu Relazione</b> e compila il valore '<b>Area totale dei serramenti ante intervento</b>' nella sezione 'Dettagli e costi degli interventi'."
    End Sub

    Private Sub SetMessaggio2()
        On Error Resume Next
        lblTestoSoluzione.Text = "Nell’intervento calcolato risulta che <b>una stessa struttura migliorata va a sostituire differenti strutture dello stato di fatto</b>." & ControlliStringhe.HTML_BreakLine &
            "Rivedi gli interventi e <b>prevedi delle sostituzioni di tipo 1 a 1</b>, dove per ogni elemento dello stato di fatto corrisponde uno e un solo elemento nello stato post."
    End Sub

    Private Sub SetMessaggio3()
        On Error Resume Next
        lblTestoSoluzione.Text = "Controlla, per ciascun serramento usato nello stato post, le <b>dimensioni inserite nel menu Strutture</b> all’interno del <b>pannello Geometria del serramento</b>." & ControlliStringhe.HTML_BreakLine &
            "Le dimensioni dell'area di superficie del vetro (Ag), area del telaio (Af) e area totale del serramento post (Aw) devono corrispondere a quelle del serramento ante che vai a sostituire."
    End Sub

    Public Overrides Function GetImmagine() As String
        ' The same path is used on every call.
        Dim percorso As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "verifica_AreaSerramenti.jpg")
        FotografaSchermo(percorso)
        Return percorso
    End Function

    Public Overrides Function GetTesto() As String
        Dim sb As New StringBuilder

        ' Description, solution text and lblCalcola are joined with blank lines, then passed
        ' through PulisciTestoHtml.
        sb.AppendLine(lblDescrizione.Text)
        sb.AppendLine("") 'lascio una riga vuota

        sb.AppendLine(lblTestoSoluzione.Text)
        sb.AppendLine("") 'lascio una riga vuota

        sb.AppendLine(lblCalcola.Text)
        Return PulisciTestoHtml(sb.ToString())
    End Function
End Class
End Namespace
