' Three form sections keep their answers as nullable Booleans or strings, and Nothing or an empty
' string means a field has no answer yet. CountCampi gives how many fields a section currently
' shows, and CountCampiCompilati gives how many of those are answered. In two of the sections a
' parent answer decides whether a group of follow-up fields is shown and counted. FromJSON
' deserializes the text into a new instance of the same class and copies each property onto the
' current object, which replaces the answers but keeps the same object.
Imports LOGICAL_Strumenti.Utility
Imports LOGICAL_ArchivioBase.SQL
Imports LOGICAL_Strumenti
Imports LOGICAL_Strumenti.Enumeratori
Imports LOGICAL_Strumenti.Utility.Enumeratori

Namespace Antincendio
    Public Class CompilazioneSezione75_6_5_8
        Inherits CompilazioneSezione

        ''' <summary>
        ''' Each answer is stored in JSON under the one-letter key in its attribute, not under the
        ''' property name. The keys skip "j" and "k", so changing a key or reusing one makes
        ''' previously saved text load into a different property.
        ''' </summary>
        <Jayrock.Json.Conversion.JsonMemberName("a")>
        Public Property Montauto As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("b")>
        Public Property Allarme As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("c")>
        Public Property IRAI As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("d")>
        Public Property Alimentazione As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("e")>
        Public Property OccupantiABordo As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("f")>
        Public Property DimensioneCabina As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("g")>
        Public Property AperturaAutomatica As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("h")>
        Public Property Ascensori As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("i")>
        Public Property ComunicazioneBidireevlarix As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("l")>
        Public Property Compartimento As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("m")>
        Public Property AltezzaFumi As Boolean?


        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The two parent questions always count, and each follow-up group counts only while its
        ''' parent is True. For example, Montauto True and OccupantiABordo False gives 2 + 3 = 5,
        ''' and both True gives 2 + 3 + 6 = 11.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Dim nCampi As UInteger = 2

                ' In VB, If treats a nullable Boolean that is Nothing as False, so an unanswered
                ' parent adds no follow-up fields.
                If Montauto Then
                    nCampi += 3
                End If

                If OccupantiABordo Then
                    nCampi += 6
                End If

                Return nCampi
            End Get
        End Property

        ''' <summary>
        ''' This uses the same True-only gating as CountCampi, so the result never exceeds
        ''' CountCampi. Follow-up answers left over after a parent changes to False or Nothing are
        ''' kept but no longer counted.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim nCampiCompilati As UInteger = 0

                '[Montaauto]
                If Montauto IsNot Nothing Then
                    nCampiCompilati += 1

                    If Montauto Then

                        If Allarme IsNot Nothing Then
                            nCampiCompilati += 1
                        End If
                        If IRAI IsNot Nothing Then
                            nCampiCompilati += 1
                        End If
                        If Alimentazione IsNot Nothing Then
                            nCampiCompilati += 1
                        End If
                    End If
                End If

                'OccupantiABordo
                If OccupantiABordo IsNot Nothing Then
                    nCampiCompilati += 1


                    If OccupantiABordo Then
                        If DimensioneCabina IsNot Nothing Then
                            nCampiCompilati += 1
                        End If
                        If AperturaAutomatica IsNot Nothing Then
                            nCampiCompilati += 1
                        End If
                        If Ascensori IsNot Nothing Then
                            nCampiCompilati += 1
                        End If
                        If ComunicazioneBidireevlarix IsNot Nothing Then
                            nCampiCompilati += 1
                        End If
                        If Compartimento IsNot Nothing Then
                            nCampiCompilati += 1
                        End If
                        If AltezzaFumi IsNot Nothing Then
                            nCampiCompilati += 1
                        End If
                    End If
                End If


                Return nCampiCompilati
            End Get
        End Property

        ''' <summary>
        ''' The current format is tried first. If that throws for any reason, the text is read again
        ''' in the older format.
        ''' </summary>
        Public Overrides Sub FromJSON(json As String)
            Try
                Dim myGetterSetter As CompilazioneSezione75_6_5_8 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_5_8))

                Montauto = myGetterSetter.Montauto
                Allarme = myGetterSetter.Allarme
                IRAI = myGetterSetter.IRAI
                Alimentazione = myGetterSetter.Alimentazione
                OccupantiABordo = myGetterSetter.OccupantiABordo
                DimensioneCabina = myGetterSetter.DimensioneCabina
                AperturaAutomatica = myGetterSetter.AperturaAutomatica
                Ascensori = myGetterSetter.Ascensori
                ComunicazioneBidireevlarix = myGetterSetter.ComunicazioneBidireevlarix
                Compartimento = myGetterSetter.Compartimento
                AltezzaFumi = myGetterSetter.AltezzaFumi

                Exit Sub
            Catch ex As Exception

            End Try

            ' The older format supplies only MontaAuto, so every other answer is cleared rather
            ' than left from earlier. If this attempt also fails, the exception is swallowed and
            ' the properties keep whatever values they already had.
            Try
                Dim myGetterSetterOld As New CompilazioneSezione75_6_5_8_old

                myGetterSetterOld.FromJSON(json)

                Montauto = myGetterSetterOld.MontaAuto
                Allarme = Nothing
                IRAI = Nothing
                Alimentazione = Nothing
                OccupantiABordo = Nothing
                DimensioneCabina = Nothing
                AperturaAutomatica = Nothing
                Ascensori = Nothing
                ComunicazioneBidireevlarix = Nothing
                Compartimento = Nothing
                AltezzaFumi = Nothing

            Catch ex As Exception

            End Try
        End Sub


    End Class

    Public Class CompilazioneSezione75_6_6
        Inherits CompilazioneSezione

        <Jayrock.Json.Conversion.JsonMemberName("a")>
        Public Property ApertureSEa As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("b")>
        Public Property RoffsetSEa As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("c")>
        Public Property ApertureBox As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("d")>
        Public Property PercentualeForatura As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("e")>
        Public Property DislocazioneAperture As Boolean?


        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The three top-level questions always count, and the two follow-ups are added only when
        ''' ApertureBox is explicitly False. For example, ApertureBox False gives 5, while True or
        ''' Nothing gives 3.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Dim nCampi As UInteger = 3

                ' Comparing Nothing to False yields Nothing, and If treats that as False, so an
                ' unanswered ApertureBox does not add the follow-ups.
                If ApertureBox = False Then
                    nCampi += 2
                End If

                Return nCampi
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim nCampiCompilati As UInteger = 0

                '[ApertureSEa]
                If ApertureSEa IsNot Nothing Then
                    nCampiCompilati += 1
                End If

                '[RoffsetSEa]
                If RoffsetSEa IsNot Nothing Then
                    nCampiCompilati += 1
                End If

                '[ApertureBox]
                If ApertureBox IsNot Nothing Then
                    nCampiCompilati += 1

                    ' This gate is the reverse of the one in CompilazioneSezione75_6_5_8: here the
                    ' follow-ups apply when the parent answer is False.
                    If ApertureBox = False Then
                        If PercentualeForatura IsNot Nothing Then
                            nCampiCompilati += 1
                        End If
                        If DislocazioneAperture IsNot Nothing Then
                            nCampiCompilati += 1
                        End If
                    End If
                End If


                Return nCampiCompilati
            End Get
        End Property


        ''' <summary>
        ''' This method has no fallback and catches nothing, so a deserialization error reaches the
        ''' caller and the object is left unchanged.
        ''' </summary>
        Public Overrides Sub FromJSON(json As String)
            Dim myGetterSetter As CompilazioneSezione75_6_6 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_6))

            ApertureSEa = myGetterSetter.ApertureSEa
            RoffsetSEa = myGetterSetter.RoffsetSEa
            ApertureBox = myGetterSetter.ApertureBox
            PercentualeForatura = myGetterSetter.PercentualeForatura
            DislocazioneAperture = myGetterSetter.DislocazioneAperture
        End Sub


    End Class

    Public Class CompilazioneSezione75_6_7_1
        Inherits CompilazioneSezione

        <Jayrock.Json.Conversion.JsonMemberName("a")>
        Public Property S1 As String

        <Jayrock.Json.Conversion.JsonMemberName("b")>
        Public Property S2 As String

        <Jayrock.Json.Conversion.JsonMemberName("c")>
        Public Property S3 As String


        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' None of the three text fields depends on another, so the total is fixed at 3.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Dim nCampi As UInteger = 3

                Return nCampi
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim nCampiCompilati As UInteger = 0

                '[S1]
                If Not String.IsNullOrEmpty(S1) Then
                    nCampiCompilati += 1
                End If

                '[S2]
                If Not String.IsNullOrEmpty(S2) Then
                    nCampiCompilati += 1
                End If

                '[S3]
                If Not String.IsNullOrEmpty(S3) Then
                    nCampiCompilati += 1
                End If


                Return nCampiCompilati
            End Get
        End Property


        Public Overrides Sub FromJSON(json As String)
            Dim myGetterSetter As CompilazioneSezione75_6_7_1 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_7_1))

            S1 = myGetterSetter.S1
            S2 = myGetterSetter.S2
            S3 = myGetterSetter.S3

        End Sub


    End Class

End Namespace
