' Stores a single choice describing how the gas-appliance room is reached from outside. The choice
' comes from TIPO_ACCESSO_ESTERNO, and the section counts 1 field, which is filled once a choice
' is made. FromJSON reloads the choice from JSON key "a".
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility.Json

Namespace Antincendio

    ''' <summary>PRESENZA DI CONDENSATORI DI VAPORE A GAS</summary>
    Public Class CompilazioneSezione74_3_2_5
        Inherits CompilazioneSezione

#Region " ENUM "

        ''' <summary>
        ''' The members take the values 0 to 4 in order. Their Description text is the label shown
        ''' for each choice, and Altro covers any access route not listed above it.
        ''' </summary>
        Public Enum TIPO_ACCESSO_ESTERNO
            <ComponentModel.Description("Da spazio scoperto")> Spazio
            <ComponentModel.Description("Da strada scoperta pubblica")> StradaPubblica
            <ComponentModel.Description("Da strada scoperta privata")> StradaPrivata
            <ComponentModel.Description("Da intercapedine anticendi di larghezza non inferiore a 0,9 m")> Intercapedine
            <ComponentModel.Description("Da spazio diverso da strada scoperta pubblica o privata, o spazio scoperto o intercapedine antincendio")> Altro
        End Enum

#End Region

        ''' <summary>Accesso all'ambiente di installazione dei componenti a gas</summary>
        <JsonMemberName("a")>
        Public Property Accesso As TIPO_ACCESSO_ESTERNO?

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                ' The section has one field, and its total does not depend on which access route
                ' is chosen.
                Return 1
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get

                Dim count As UInteger = 0

                ' Any choice, including Spazio (value 0), counts as filled, because the test is
                ' HasValue and not a non-zero value.
                If Accesso.HasValue Then
                    count += 1
                End If

                Return count

            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' The JSON is read into a separate instance, and Accesso is then copied onto Me.
            Dim d As CompilazioneSezione74_3_2_5 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_2_5)), Object)
            Me.Accesso = d.Accesso
        End Sub

    End Class

End Namespace
