' Describes one electrical load of a photovoltaic plant and either derives its energy from power,
' duration, count and days of use or keeps a given value. The weekly use pattern is a list of
' per-day arrays of 24 hourly flags, turned into text by getUso and back by setUso. Clone relies
' on that round trip to copy the pattern. Linked units are held as one semicolon-separated GUID
' string that UnitaCollegate splits on every read.
Namespace Solare
    Public Class clUtenzaPhv
        Implements ICloneable

#Region "Enumerazioni e strutture"
        Public Enum ETIPOCARICO
            Generico
            ServizioH
            ServizioW
            ServizioC
            ServizioT
            ServizioV
            ServizioL
        End Enum

#End Region

#Region "Proprietà"
        Public Property CaricoPartiComuni As Boolean
        Public Property TipoCarico As ETIPOCARICO

        Public Property Numero As Integer
        Public Property Descrizione As String
        ''' <summary>
        ''' Potenza utenza
        ''' </summary>
        ''' <returns></returns>
        Public Property Potenza As Double
        ''' <summary>
        ''' Durata utenza
        ''' </summary>
        ''' <returns></returns>
        Public Property Durata As Double
        Public Property NggUtilizzo As Integer
        Public Enum ETIPOUTENZA
            Analitico
            Diretto
            ' named by part 028: the loads of the plant (Carico) and the measured electric use (CONSUMO_ELETTRICO), which keep the energy they are given
            Carico = 2
            CONSUMO_ELETTRICO = 3
        End Enum
        Public Property Tipo As ETIPOUTENZA
        Public Property Protetto As Boolean
        ''' <summary>
        ''' Energia giornaliera
        ''' </summary>
        ''' <returns></returns>
        Public Property Energia As Double

        Public Property UsoSettimanale As List(Of Boolean())

        Public Property GUIDUnita As String
        ''' <summary>
        ''' Splits GUIDUnita on semicolons and drops empty pieces, so "a;;b;" gives a and b; a new
        ''' list is built on each access, so changing it does not alter GUIDUnita.
        ''' </summary>
        Public ReadOnly Property UnitaCollegate As List(Of String)
            Get
                Dim ret As New List(Of String)
                If Not String.IsNullOrEmpty(GUIDUnita) Then
                    Dim g = GUIDUnita.Split(";")
                    For Each s In g
                        If Not String.IsNullOrEmpty(s) Then
                            ret.Add(s)
                        End If
                    Next
                End If
                Return ret
            End Get
        End Property

        Public ReadOnly Property NumUnitaCollegate As Integer
            Get
                Return UnitaCollegate.Count
            End Get
        End Property

        ''' <summary>
        ''' Counts the linked units that appear in uis; a GUID repeated in GUIDUnita is counted once
        ''' per occurrence, and uis must not be Nothing when at least one unit is linked.
        ''' </summary>
        Default Public ReadOnly Property NumUnitaCollegateComprese(uis As List(Of String)) As Integer
            Get
                Dim ret As Integer = 0

                For Each uicol In UnitaCollegate
                    If uis.Contains(uicol) Then
                        ret += 1
                    End If
                Next

                Return ret
            End Get
        End Property

#End Region

#Region "Metodi"
        ''' <summary>
        ''' Returns the share of the week in which the given hour is used: the number of day arrays
        ''' with that hour set, divided by 7, so an hour used on 5 days gives 5/7, about 0.714.
        ''' </summary>
        Public Function getUsoOra(ora As Integer) As Double

            On Error Resume Next

            Dim ret As Double

            For g As Integer = 0 To UsoSettimanale.Count - 1
                If UsoSettimanale(g)(ora) Then
                    ret += 1
                End If
            Next

            ret /= 7

            Return ret

        End Function

        ''' <summary>
        ''' Each day becomes a string of 1 and 0 characters, one per hour, and days are joined by |,
        ''' so a full week of 24-hour days gives 7 × 24 characters plus 6 separators, 174 in all.
        ''' </summary>
        Public Function getUso() As String

            Dim ret As String = ""
            For n As Integer = 0 To UsoSettimanale.Count - 1
                For c As Integer = 0 To UsoSettimanale(n).Length - 1
                    ret &= IIf(UsoSettimanale(n)(c) = True, "1", "0")
                Next
                If n <> UsoSettimanale.Count - 1 Then
                    ret &= "|"
                End If
            Next
            Return ret

        End Function

        ''' <summary>
        ''' Rebuilds UsoSettimanale from the getUso format, one day per |-separated segment; any
        ''' character other than 1 means unused, and if a segment is shorter than 24 characters the
        ''' failing reads are skipped by On Error Resume Next, leaving those hours False.
        ''' </summary>
        Public Sub setUso(leOre As String)

            On Error Resume Next

            UsoSettimanale = New List(Of Boolean())
            Dim ora As Boolean()
            Dim giorni As String() = leOre.Split("|")

            For g As Integer = 0 To giorni.Length - 1

                ora = New Boolean(23) {}
                For c As Integer = 0 To 23
                    ora(c) = (giorni(g)(c) = "1")
                Next
                UsoSettimanale.Add(ora)
            Next

        End Sub

        ''' <summary>
        ''' Counts every used hour across all days and divides by 7 to get average daily hours; for
        ''' example 8 hours on each of 5 days gives 40/7, about 5.71.
        ''' </summary>
        Public Function getDurataDaUso() As Double

            On Error Resume Next


            Dim ret As Double = 0.0

            For g As Integer = 0 To UsoSettimanale.Count - 1
                For c As Integer = 0 To UsoSettimanale(g).Length - 1
                    If UsoSettimanale(g)(c) = True Then
                        ret += 1.0
                    End If
                Next
            Next
            ret /= 7.0

            Return ret

        End Function

        ''' <summary>
        ''' Calcola l'energia dell'utenza
        ''' </summary>
        ''' <remarks></remarks>
        Public Function calcola() As Double

            On Error Resume Next


            ' Only analytic loads are recomputed: for Durata 2, Numero 3, Potenza 100 and
            ' NggUtilizzo 365 the energy is 2 × 3 × 100 × 365 / 1000 = 219; other types return the
            ' Energia they already hold.
            If Me.Tipo = ETIPOUTENZA.Analitico Then
                Dim esi As Double = Me.Durata * Me.Numero * Me.Potenza * Me.NggUtilizzo / 1000.0
                Me.Energia = esi

            End If

            Return Me.Energia

        End Function

        ''' <summary>
        ''' A new load counts one unit and is computed analytically; UsoSettimanale stays Nothing
        ''' until setUso is called.
        ''' </summary>
        Sub New()
            Me.Numero = 1
            Me.Tipo = ETIPOUTENZA.Analitico

            Me.TipoCarico = ETIPOCARICO.Generico
        End Sub


        ''' <summary>
        ''' Builds a Diretto load whose energy is fixed to valore, so calcola returns it unchanged;
        ''' duration, power and count are set to 1.
        ''' </summary>
        Sub New(valore As Double, _descrizione As String)

            Me.Numero = 1
            Me.Durata = 1
            Me.Potenza = 1
            Me.Energia = valore
            Me.Descrizione = _descrizione
            Me.Tipo = ETIPOUTENZA.Diretto
            Me.TipoCarico = ETIPOCARICO.Generico
            Me.GUIDUnita = ""
        End Sub


        ''' <summary>
        ''' Tipo and GUIDUnita are copied too, so the clone keeps its kind and its linked units.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone

            On Error Resume Next

            Dim el As New clUtenzaPhv

            With el
                .Descrizione = Me.Descrizione
                .Durata = Me.Durata
                .Energia = Me.Energia
                .NggUtilizzo = Me.NggUtilizzo
                .Numero = Me.Numero
                .Potenza = Me.Potenza
                .Protetto = Me.Protetto
                .TipoCarico = Me.TipoCarico
                .CaricoPartiComuni = Me.CaricoPartiComuni
                .Tipo = Me.Tipo
                .GUIDUnita = Me.GUIDUnita

                ' The use pattern is copied through its text form, so the clone gets new arrays
                ' not shared with the original.
                .setUso(Me.getUso)
            End With
            Return el

        End Function

#End Region


    End Class

End Namespace
