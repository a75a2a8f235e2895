' Holds the inputs and results of a power calculation for a flue, plus address and ID details for
' printing. clCamino hands out one shared instance of each class, created on first access. Callers
' set the input properties, call Calcola, then read H, S and the power values. The results keep
' their old values until Calcola runs again.
Namespace LogicalTool.Camino
    Public Class clCamino
        Private Shared Potenza As clCalcoloPotenza
        Public Shared ReadOnly Property CalcoloPotenza() As clCalcoloPotenza
            Get
                ' The instance is created once, so every caller reads and writes the same inputs
                ' and results.
                If Potenza Is Nothing Then Potenza = New Camino.clCalcoloPotenza
                Return Potenza
            End Get
        End Property

        Private Shared InfoStampa As clInfoStampa
        Public Shared ReadOnly Property InfoAggiuntiveStampa() As clInfoStampa
            Get
                If InfoStampa Is Nothing Then InfoStampa = New Camino.clInfoStampa
                Return InfoStampa
            End Get
        End Property
    End Class

    Public Class clCalcoloPotenza
        Property AltitudineSlm As Integer
        Property AreaCanna As Single
        Property Curve As Integer

        Property Lunghezza As Single
        Property Altezza As Single

        Property Combustibile As TipoCombustibile
        Enum TipoCombustibile
            Solido
            Liquido
        End Enum


        Property Caminetto As TipoCaminetto
        Enum TipoCaminetto
            Aperto
            Chiuso
        End Enum

        ''' <summary>
        ''' K is the divisor in the power formula. Any value outside the enum returns Nothing, which
        ''' becomes 0.
        ''' </summary>
        ReadOnly Property K As Single
            Get
                Select Case Combustibile
                    Case TipoCombustibile.Solido
                        Return 0.03
                    Case TipoCombustibile.Liquido
                        Return 0.024
                    Case Else : Return Nothing
                End Select
            End Get
        End Property
        ReadOnly Property N As Single
            Get
                Select Case Caminetto
                    Case TipoCaminetto.Aperto
                        Return 0.2
                    Case TipoCaminetto.Chiuso
                        Return 0.5
                    Case Else : Return Nothing
                End Select
            End Get
        End Property


        ''' <summary>
        ''' These are read-only auto properties, so only Calcola sets them, through their backing
        ''' fields.
        ''' </summary>
        ReadOnly Property H As Single
        ReadOnly Property S As Single
        ReadOnly Property PotenzaFocolare As Single
        ''' <summary>
        ''' This is a plain scaling of the last computed value. For example, 21333.3 gives about
        ''' 24.81.
        ''' </summary>
        ReadOnly Property PotenzaFocolarekW As Single
            Get
                Return PotenzaFocolare * 0.001163
            End Get
        End Property
        ReadOnly Property PotenzaUtileFocolare As Single

        Sub Calcola()
            ' If a step fails, it is skipped and that field keeps its previous value.
            On Error Resume Next
            ' Floor(Lunghezza + 0.99999) rounds the length up. For example, Altezza 8, Curve 2 and
            ' Lunghezza 1.2 give 8 - 1 - 1 - 2 = 4.
            _H = Altezza - 1 - (0.5 * Curve) - System.Math.Floor(Lunghezza + 0.99999)
            ' The area drops by 10% for each full 500 of altitude. For example, 1200 / 500 = 2.4
            ' floors to 2, so an area of 400 becomes 320.
            _S = AreaCanna - (AreaCanna * System.Math.Floor(AltitudineSlm / 500) / 10)
            ' With S 320, H 4 and K 0.03, this gives 320 × 2 / 0.03 ≈ 21333.3.
            _PotenzaFocolare = S * System.Math.Sqrt(H) / K
            ' This must come after the line above, because PotenzaFocolarekW reads the new
            ' _PotenzaFocolare.
            _PotenzaUtileFocolare = PotenzaFocolarekW * N

        End Sub
        ''' <summary>
        ''' Any value other than Aperto gives "Chiuso".
        ''' </summary>
        Public Function tipoCaminettoString()
            Select Case Caminetto
                Case TipoCaminetto.Aperto
                    Return "Aperto"
                Case Else
                    Return "Chiuso"
            End Select
        End Function
        Public Function tipoCombustibileString()
            Select Case Combustibile
                Case TipoCombustibile.Liquido
                    Return "Liquido"
                Case Else
                    Return "Solido"
            End Select
        End Function


    End Class

    ''' <summary>
    ''' Plain data for printing, with no logic.
    ''' </summary>
    Public Class clInfoStampa
        Property Comune As String
        Property Provincia As String
        Property CAP As String
        Property Indirizzo As String
        Property NrCivico As String

        Property IDTecnico As Integer
        Property IDProprietario As Integer
        Property Descrizione As String
    End Class

End Namespace
