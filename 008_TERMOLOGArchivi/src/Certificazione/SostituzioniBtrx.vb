' Holds the replacement settings that a certification scenario applies to windows: movable solar
' shading, shutters, glazing film, and per-zone Btr,x values. Each settings class copies its
' values into an Archivi.Elementi.Finestra through ApplicaSostituzione and offers a field-by-field
' Clone. For shading, ApplicaSostituzione must run before ApplicaSchedule, because the schedule
' reads the shading factors that were written onto the window. Shading settings also round-trip
' through a semicolon-separated text via testoSchermatureMobili and CaricaTesto, and
' SostituzioniBtrx is a list searched by zone ID.
Namespace Certificazione

    ''' <summary>
    ''' Rappresenta la sostituzione delle schermature solari
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class SostituzioneSchermatura
        Implements ICloneable

#Region "Proprità"
        Public Property TipoSchermatura As Integer = 0 ' 0: tenda , 1: imposta valore center glazing
        Public Property TipoTenda As Integer = 0 '0: media,  1: chiara,   2: scura
        Public Property PosizioneTenda As Integer = 0 ' 0: interna   1: esterna
        Public Property CoefficienteTrasmissione As Integer = 0 ' 0: basso    1: alto
        Public Property PosizioneSchermatura As Integer = 0 ' 0: interna  1:Media 2:Esterna  3:Esterna in contatto 4:esterna ventilata
        Public Property Colore As Integer = 0 'tenda in vetro 0: chiara,  1: scura
        Public Property Trasparenza As Integer = 0 ' tenda in vetro R%   0: 6    4
        Public Property ControlloSchermatura As DIAGNOSI.clSchedulingCalcolo.E_TIPO_CONTROLLO = DIAGNOSI.clSchedulingCalcolo.E_TIPO_CONTROLLO.Manuale

        ''' <summary>
        ''' Builds a 13-field text in which every field ends with a semicolon. Fields 0-3 and 11-12
        ''' carry settings, and fields 4-10 are fixed placeholders. TipoSchermatura and
        ''' ControlloSchermatura are not written, so CaricaTesto cannot restore them.
        ''' </summary>
        Public ReadOnly Property testoSchermatureMobili As String
            Get
                Dim t As String = ""
                t &= Me.TipoTenda.ToString & ";"              '0
                t &= Me.PosizioneTenda.ToString & ";"
                t &= Me.CoefficienteTrasmissione.ToString & ";"
                t &= Me.PosizioneSchermatura.ToString & ";"   '3
                t &= "false" & ";"
                t &= "0" & ";"
                t &= "0" & ";"
                t &= "0" & ";"        '7
                t &= "0" & ";"
                t &= "0" & ";"
                t &= "0" & ";"
                t &= Me.Colore.ToString & ";" 'NC    '11
                t &= Me.Trasparenza.ToString & ";" 'NC
                Return t
            End Get
        End Property

#End Region

#Region "Metodi"

        ''' <summary>
        ''' True only when TipoSchermatura is 0. ApplicaSostituzione and ApplicaSchedule make the
        ''' same split by testing TipoSchermatura directly.
        ''' </summary>
        Public ReadOnly Property SchermatureMobili_Tenda As Boolean
            Get
                If TipoSchermatura = 0 Then
                    Return True
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' True for a curtain with PosizioneTenda 0, or for non-curtain shading only when
        ''' PosizioneSchermatura is 1. Every other value gives False, including out-of-range ones.
        ''' </summary>
        Public ReadOnly Property SchermatureMobili_Interna As Boolean
            Get
                If Me.SchermatureMobili_Tenda Then
                    Select Case Me.PosizioneTenda
                        Case 0 : Return True
                        Case 1 : Return False
                    End Select
                Else
                    Select Case Me.PosizioneSchermatura
                        Case 0 : Return False
                        Case 1 : Return True
                        Case 2 : Return False
                        Case 3 : Return False
                        Case 4 : Return False
                    End Select
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Copies all eight settings into a new instance, so the copy can be changed without
        ''' affecting this one.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim s As New SostituzioneSchermatura
            s.TipoSchermatura = Me.TipoSchermatura
            s.TipoTenda = Me.TipoTenda
            s.PosizioneTenda = Me.PosizioneTenda
            s.CoefficienteTrasmissione = Me.CoefficienteTrasmissione
            s.PosizioneSchermatura = Me.PosizioneSchermatura
            s.Colore = Me.Colore
            s.Trasparenza = Me.Trasparenza
            s.ControlloSchermatura = Me.ControlloSchermatura
            Return s
        End Function

        Public Sub ApplicaSostituzione(ByRef finestra As Archivi.Elementi.Finestra)
            ' With On Error Resume Next, a failing step is skipped and the following assignments
            ' still run, so the window can be left partly updated.
            On Error Resume Next
            With finestra
                .boolNessunaSchermaturaMobile = False
                .cmbTipoSchermaturaSolare = TipoSchermatura
                If TipoSchermatura = 0 Then  'tenda 
                    ' For a curtain, a single ratio is computed from curtain type, transmission
                    ' coefficient and curtain position.
                    .ggl_sh_su_ggl = Elementi.Finestra.Calcola_ggl_sh_su_ggl(TipoTenda, CoefficienteTrasmissione, PosizioneTenda)
                Else ' center glazing
                    ' Non-curtain shading: the flag argument is true only for TipoSchermatura 1.
                    ' The window's ggl_sh_b and ggl_sh_d are passed into the call and then rounded
                    ' below to two decimals, e.g. 0.4567 becomes 0.46.
                    Elementi.Finestra.Calcola_ggl_sh_Ricavati(PosizioneSchermatura, Trasparenza, Colore, TipoSchermatura = 1,
                                          .primoVetro.Ug, .primoCoeffTrasmSolare.g_gl_n, .ggl_sh_b, .ggl_sh_d)
                    .ggl_sh_b = System.Math.Round(.ggl_sh_b, 2)
                    .ggl_sh_d = System.Math.Round(.ggl_sh_d, 2)
                End If
                .testoSchermatureMobili = Me.testoSchermatureMobili
            End With
        End Sub

        Public Sub ApplicaSchedule(ByRef struttura As EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Structure, ByVal finestra As Archivi.Elementi.Finestra)
            On Error Resume Next
            With struttura
                ' Automatic control is always switched on. A control type not matched below leaves
                ' the thresholds the structure already holds unchanged.
                .IAuto = True
                Select Case Me.ControlloSchermatura
                    Case DIAGNOSI.clSchedulingCalcolo.E_TIPO_CONTROLLO.Automatico_methodA1A2_400_300_1h
                        .IThreshold_min = 200
                        .IThreshold_max = 300
                        .IThreshold_Timeshift = 1

                    Case DIAGNOSI.clSchedulingCalcolo.E_TIPO_CONTROLLO.Automatico_methodC_200_2h
                        .IThreshold_min = 200
                        .IThreshold_max = 200
                        .IThreshold_Timeshift = 2
                End Select

                ' Shaded transmittance: for a curtain, the ratio is scaled by the window's g_gl_n,
                ' e.g. 0.5 × 0.6 = 0.3; otherwise ggl_sh_b is used as is. Both branches read
                ' values written by ApplicaSostituzione, so that call must come first.
                If TipoSchermatura = 0 Then 'TENDA
                    .tsol_eli_schermato = finestra.ggl_sh_su_ggl * finestra.primoCoeffTrasmSolare.g_gl_n
                Else ' center glazing
                    .tsol_eli_schermato = finestra.ggl_sh_b
                End If
                ' The unshaded value is always the bare glazing g_gl_n, whatever the shading type.
                .tsol_eli_nonschermato = finestra.primoCoeffTrasmSolare.g_gl_n

            End With
        End Sub

        ''' <summary>
        ''' Reads back the text produced by testoSchermatureMobili by position, and each string is
        ''' converted to Integer on assignment. If the text has too few fields or a non-numeric
        ''' field, On Error Resume Next skips that assignment and the property keeps its previous
        ''' value.
        ''' </summary>
        Public Sub CaricaTesto(ByVal SchermatureMobili As String)
            On Error Resume Next
            Dim ss() As String = Split(SchermatureMobili, ";")
            TipoTenda = ss(0)
            PosizioneTenda = ss(1)
            CoefficienteTrasmissione = ss(2)
            PosizioneSchermatura = ss(3)
            Colore = ss(11)
            Trasparenza = ss(12)
        End Sub

#End Region
    End Class

    ''' <summary>
    ''' Rappresenta la sostituzione dello schema di chiusura selezionato 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class SostituzioneChiusura
        Implements ICloneable

#Region "Proprità"
        Public Property TipoTapparella As Integer = 0
        Public Property Permeabilita As Integer = 0 ' 0: Esterna   1:Interna
        Public Property Fshut As Single = 0.6
        Public Property DR As Single = 0

#End Region

#Region "Metodi"

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim s As New SostituzioneChiusura
            s.TipoTapparella = Me.TipoTapparella
            s.Permeabilita = Me.Permeabilita
            s.Fshut = Me.Fshut
            s.DR = Me.DR
            Return s
        End Function

        Public Sub ApplicaSostituzione(ByRef finestra As Archivi.Elementi.Finestra)
            ' Shutter values are copied first so that the two recalculations that follow work from
            ' them. A failing step is skipped without stopping the rest.
            On Error Resume Next
            With finestra
                .SenzaTapparelle = False
                .TipoTapparella = TipoTapparella
                .Permeabilita = Permeabilita
                .Fshut = Fshut
                .DR = DR
                .Calcola_UprimoW()
                .Calcola_Trasmittanza_Uw_corretta()

            End With
        End Sub

#End Region
    End Class

    ''' <summary>
    ''' Rappresenta la pellicola su vetro se selezionata e il relativo valore se non fisso
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ApplicazionePellicola
        Implements ICloneable

#Region "Proprità"
        ''' <summary>
        ''' A new film defaults to a fixed g_gl_n value rather than a percentage.
        ''' </summary>
        Public Sub New()
            Ggln_Fisso = True
        End Sub
        Public Property Ggln_Fisso As Boolean
        Public Property Ggln As Double
        Public Property Ggln_Percentuale As Double

#End Region

#Region "Metodi"

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim s As New ApplicazionePellicola
            s.Ggln_Fisso = Me.Ggln_Fisso
            s.Ggln = Me.Ggln
            s.Ggln_Percentuale = Me.Ggln_Percentuale
            Return s
        End Function

        Public Sub ApplicaSostituzione(ByRef finestra As Archivi.Elementi.Finestra)
            On Error Resume Next
            If Me.Ggln_Fisso Then
                ' correzione in data 15/05/2018
                ' se fissata la pellicola, occorre mandare apposito flag per indicare la scelta 
                ' utente, in modo che al prossimo tentativo di inserimento/modifica saponetta,
                ' venga richiesta conferma runtime:
                finestra.Calcola_g_gl_n_CONFRONTA(True, Me.Ggln)
            Else
                ' When the value is not fixed, the percentage is passed instead, with the flag set
                ' to False.
                finestra.Calcola_g_gl_n_CONFRONTA(False, Me.Ggln_Percentuale)
            End If
        End Sub

#End Region
    End Class


    Public Class SostituzioniBtrx
        Inherits List(Of SostituzioneBtrx)
        Implements ICloneable

#Region "Metodi"

        ''' <summary>
        ''' Clones each entry as well, so the new list shares no SostituzioneBtrx objects with this
        ''' one.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim s As New SostituzioniBtrx
            For Each st As SostituzioneBtrx In Me
                s.Add(st.Clone)
            Next
            Return s
        End Function

        ''' <summary>
        ''' Linear search that returns the first entry whose IDZona matches. With duplicate IDs,
        ''' later entries are never returned, and Nothing means no match, so callers must check for
        ''' it.
        ''' </summary>
        Public Function GetSostituzione(ByVal idZona As Integer) As SostituzioneBtrx
            For Each sz As SostituzioneBtrx In Me
                If sz.IDZona = idZona Then
                    Return sz
                End If
            Next
            Return Nothing
        End Function

#End Region
    End Class

    Public Class SostituzioneBtrx
        Implements ICloneable

#Region "Proprità"

        ''' <summary>
        ''' Zone key matched by SostituzioniBtrx.GetSostituzione.
        ''' </summary>
        Public Property IDZona As Integer
        Public Property listindexAmbienteConfinante As Integer
        Public Property Btr_x_input As Double

#End Region

#Region "Metodi"

        ''' <summary>
        ''' Copies the three values into a new instance, so a cloned list can be edited
        ''' independently.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim s As New SostituzioneBtrx
            s.IDZona = Me.IDZona
            s.listindexAmbienteConfinante = Me.listindexAmbienteConfinante
            s.Btr_x_input = Me.Btr_x_input
            Return s
        End Function

#End Region


    End Class

End Namespace
