' Holds a serializable three-level breakdown of units, zones and heat-loss entries, used to check
' an H'T value against a limit. Each entry wraps a clDispersione_11300, and every net-area and H
' total rolls up from entries through zones and units to the top object. The XmlIgnore properties
' are recalculated on each read and are never saved. HprimoT and H_Limite are stored values and
' are compared as they are, not derived from these sums.
Imports System
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti
Imports RensaTra
Imports TERMOLOG.Archivi
#Region "VerificaHprimoT"
<Serializable> _
<XmlRoot("VerificaHprimoT")>
Public Class VerificaHprimoT

    ''' <summary>
    ''' May be Nothing; every aggregate below treats Nothing as an empty list and yields 0.
    ''' </summary>
    <XmlElement("x1")> Public Verifica_UI As List(Of UI_VerificaHprimoT)
    <XmlAttribute("x2")> Public H_Limite As Double = 0
    <XmlAttribute("x3")> Public HprimoT As Double = 0


    <XmlIgnore> Public ReadOnly Property Verifica As Boolean
        Get
            ' Strict comparison, so a value equal to the limit fails the check.
            Return HprimoT < H_Limite
        End Get
    End Property

    ''' <summary>
    ''' Adds up zone counts across all units, skipping units whose Zone is Nothing; units with 2 and
    ''' 3 zones give 5.
    ''' </summary>
    <XmlIgnore> Public ReadOnly Property CountZone As Integer
        Get
            Dim Conta As Integer = 0
            If Verifica_UI IsNot Nothing Then
                For i As Integer = 0 To Verifica_UI.Count - 1
                    With Verifica_UI(i)
                        If .Zone IsNot Nothing Then Conta += .Zone.Count
                    End With
                Next
            End If
            Return Conta
        End Get
    End Property

    <XmlIgnore> Public ReadOnly Property A_Netta As Single
        Get
            ' Accumulated in Single, so the total carries Single rounding, unlike the Double sum
            ' in H.
            Dim Somma As Single = 0
            If Verifica_UI IsNot Nothing Then
                For i As Integer = 0 To Verifica_UI.Count - 1
                    With Verifica_UI(i)
                        Somma += .A_Netta_UI
                    End With
                Next
            End If
            Return Somma
        End Get
    End Property
    <XmlIgnore> Public ReadOnly Property H As Double
        Get
            ' Each unit's H_UI is itself a sum over its zones, so this is the sum of every entry's
            ' H.
            Dim Somma As Double = 0
            If Verifica_UI IsNot Nothing Then
                For i As Integer = 0 To Verifica_UI.Count - 1
                    With Verifica_UI(i)
                        Somma += .H_UI
                    End With
                Next
            End If
            Return Somma
        End Get
    End Property


    <Serializable> _
    <XmlRoot("UI_VerificaHprimoT")>
    Public Class UI_VerificaHprimoT

        <XmlAttribute("x1")> Public Descrizione As String
        <XmlAttribute("x2")> Public GUID As String
        <XmlElement("x3")> Public Zone As List(Of ZR_VerificaHprimoT)
        <XmlAttribute("x4")> Public H_Limite As Double = 0
        <XmlAttribute("x5")> Public HprimoT As Double = 0

        <XmlIgnore> Public ReadOnly Property Verifica As Boolean
            Get
                ' Checks the unit's own stored values, independently of the outer object's HprimoT
                ' and H_Limite.
                Return HprimoT < H_Limite
            End Get
        End Property

        <XmlIgnore> Public ReadOnly Property A_Netta_UI As Single
            Get
                Dim Somma As Single = 0
                ' A Nothing Zone list contributes 0 to this unit's area.
                If Zone IsNot Nothing Then
                    For i As Integer = 0 To Zone.Count - 1
                        With Zone(i)
                            Somma += .A_Netta_Zona
                        End With
                    Next
                End If
                Return Somma
            End Get
        End Property
        <XmlIgnore> Public ReadOnly Property H_UI As Double
            Get
                Dim Somma As Double = 0
                ' A Nothing Zone list contributes 0 to this unit's H.
                If Zone IsNot Nothing Then
                    For i As Integer = 0 To Zone.Count - 1
                        With Zone(i)
                            Somma += .H_Zona
                        End With
                    Next
                End If
                Return Somma
            End Get
        End Property

    End Class

    <Serializable> _
    <XmlRoot("ZR_VerificaHprimoT")>
    Public Class ZR_VerificaHprimoT

        <XmlAttribute("x1")> Public Descrizione As String
        <XmlAttribute("x2")> Public GUID As String
        <XmlElement("x3")> Public Dispersioni As List(Of Disp_VerificaHprimoT)

        <XmlIgnore> Public ReadOnly Property A_Netta_Zona As Single
            Get
                Dim Somma As Single = 0
                If Dispersioni IsNot Nothing Then
                    For i As Integer = 0 To Dispersioni.Count - 1
                        With Dispersioni(i)
                            ' Entries of type NC are left out of the area, while H_Zona still adds
                            ' their H, so the area and H totals can cover different sets of
                            ' entries.
                            If Not .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.NC Then Somma += .AreaNetta
                        End With
                    Next
                End If
                Return Somma
            End Get
        End Property
        <XmlIgnore> Public ReadOnly Property H_Zona As Double
            Get
                Dim Somma As Double = 0
                If Dispersioni IsNot Nothing Then
                    For i As Integer = 0 To Dispersioni.Count - 1
                        With Dispersioni(i)
                            ' Adds each entry's H with no filter on Tipo, including any multiplier
                            ' the entry applies.
                            Somma += .H
                        End With
                    Next
                End If
                Return Somma
            End Get
        End Property


    End Class

    <Serializable> _
    <XmlRoot("Disp_VerificaHprimoT")>
    Public Class Disp_VerificaHprimoT

        ''' <summary>
        ''' Most read-only properties below dereference this field, so it must be set before they
        ''' are read.
        ''' </summary>
        <XmlElement("x1")> Public Dispersione As Archivi.Edificio.clDispersione_11300
        <XmlAttribute("x2")> Public CondizioneAsterisco As Boolean = False
        <XmlAttribute("x3")> Public Tipo As Archivi.clProprietaProgetto.E_TIPO_STRUTTURA
        <XmlAttribute("x4")> Public Tipologia As String


        ''' <summary>
        ''' Parameterless constructor needed by XmlSerializer to rebuild the object.
        ''' </summary>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Tipo and the tipology text are copied from the structure here, so they are stored with
        ''' the entry instead of being looked up later.
        ''' </summary>
        Public Sub New(disp As Archivi.Edificio.clDispersione_11300, struAttuale As clProprietaProgetto.STRUTTURA_STRUTTURE)
            Dispersione = disp
            Tipo = struAttuale.Tipo
            Tipologia = clProprietaProgetto.Stringa_TipologiaStruttura(struAttuale)
        End Sub

        <XmlIgnore> Public ReadOnly Property Condizione As Boolean
            Get
                ' True when the multiplier differs from 1 by more than 0.0001; 0.5 gives True,
                ' while 1.00005 gives False and the multiplier is then ignored.
                Return Math.Abs(Dispersione.moltiplicaHprimoT - 1) > 0.0001
            End Get
        End Property

        <XmlIgnore> Public ReadOnly Property Codice As String
            Get
                Return Dispersione.Codice
            End Get
        End Property
        <XmlIgnore> Public ReadOnly Property Elemento_Disperdente As String
            Get
                Return Dispersione.Elemento_Disperdente
            End Get
        End Property
        <XmlIgnore> Public ReadOnly Property Verso As String
            Get
                Return Dispersione.Verso
            End Get
        End Property
        <XmlIgnore> Public ReadOnly Property Direzione As String
            Get
                Return Dispersione.Direzione
            End Get
        End Property
        <XmlIgnore> Public ReadOnly Property AreaLorda As Single
            Get
                If Condizione Then
                    ' With AreaLorda 10 and a multiplier of 0.5, this returns 5.
                    Return Dispersione.AreaLorda * Dispersione.moltiplicaHprimoT
                End If
                Return Dispersione.AreaLorda
            End Get
        End Property
        <XmlIgnore> Public ReadOnly Property AreaNetta As Single
            Get
                If Condizione Then
                    ' Scaled the same way as AreaLorda; this is the value that A_Netta_Zona sums.
                    Return Dispersione.AreaNetta * Dispersione.moltiplicaHprimoT
                End If
                Return Dispersione.AreaNetta
            End Get
        End Property
        <XmlIgnore> Public ReadOnly Property U As Single
            Get
                Return Dispersione.U
            End Get
        End Property
        <XmlIgnore> Public ReadOnly Property U_ToString As String
            Get
                ' Rounded to three decimals and then formatted with N3, which uses the current
                ' culture's decimal and group separators.
                Return Math.Round(CDbl(U), 3).ToString("N3")
            End Get
        End Property
        <XmlIgnore> Public ReadOnly Property Hix As Double
            Get
                ' Hix is computed by the dispersion itself, with its own U passed in as a Double.
                Return Dispersione.Hix(CDbl(Dispersione.U))
            End Get
        End Property
        <XmlIgnore> Public ReadOnly Property Hix_ToString As String
            Get
                ' Rounded to four decimals and formatted with N4, which follows the current
                ' culture's separators.
                Return Math.Round(Hix, 4).ToString("N4")
            End Get
        End Property
        <XmlIgnore> Public ReadOnly Property Btrx As Single
            Get
                ' Takes the btrx factor from the dispersion's OutINV heating result.
                Return Dispersione.OutINV.btrx_Risc_2013
            End Get
        End Property
        <XmlIgnore> Public ReadOnly Property Hprovisorio As Double
            Get
                ' With Hix 2.0 and Btrx 0.8, this gives 1.6.
                Return Hix * Btrx
            End Get
        End Property
        <XmlIgnore> Public ReadOnly Property H As Double
            Get
                ' Scales the provisional value by the same multiplier as the areas, so 1.6 with
                ' 0.5 gives 0.8; a multiplier within tolerance of 1 leaves it unscaled.
                If Condizione Then
                    Return Hprovisorio * Dispersione.moltiplicaHprimoT
                End If
                Return Hprovisorio
            End Get
        End Property

    End Class


End Class
#End Region
