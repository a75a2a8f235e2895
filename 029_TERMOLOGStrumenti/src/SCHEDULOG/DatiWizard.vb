' Supplies the question set for a scheduling wizard and holds the data it collects. clDomande is a
' static lookup. DomandePerIntervento picks the ordered questions for an intervention type. For
' each question, GetTipoDomanda decides whether it is shown as a check or a combo, and
' GetOpzioniCombo supplies the combo's choices. DatiWizard is a serializable record of the
' wizard's data, built with non-null defaults so callers can append to its lists and read its
' strings without checking for Nothing.
Imports System
Imports System.Collections.Generic


Namespace SCHEDULOG

    Public Class clDomande

        ''' <summary>
        ''' Private so the class can't be instantiated; every member is Shared and is called on the
        ''' type itself.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Builds a fresh list on each call, so callers may change it freely, and questions come
        ''' back in the order they are added. Questions such as C, S and T appear under several
        ''' intervention types, so the same question value can belong to more than one flow.
        ''' </summary>
        Public Shared Function DomandePerIntervento(i As TipoIntervento) As List(Of Domande)
            Dim d As New List(Of Domande)
            ' ZZ always comes first, so a type with no Case below, such as NC, gets a list holding
            ' only ZZ. For Facciata the result is ZZ, B, A, C, D, U, which is six entries.
            d.Add(Domande.ZZ)
            Select Case i
                Case TipoIntervento.Facciata
                    d.AddRange(New Domande() {Domande.B, Domande.A, Domande.C, Domande.D, Domande.U})
                    Exit Select
                Case TipoIntervento.Copertura
                    d.AddRange(New Domande() {Domande.E, Domande.F, Domande.G, Domande.C, Domande.S, Domande.T})
                    Exit Select
                Case TipoIntervento.Solai
                    d.AddRange(New Domande() {Domande.Y, Domande.H, Domande.V, Domande.I})
                    Exit Select
                Case TipoIntervento.SostCentrale
                    d.AddRange(New Domande() {Domande.N, Domande.L, Domande.Z, Domande.S, Domande.T})
                    Exit Select
                Case TipoIntervento.Sottotetto
                    d.AddRange(New Domande() {Domande.A, Domande.P, Domande.Q, Domande.F, Domande.R, Domande.S, Domande.T})
                    Exit Select
                Case TipoIntervento.Apertura
                    d.AddRange(New Domande() {Domande.AA, Domande.AB, Domande.AC, Domande.AD})
                    Exit Select
                Case TipoIntervento.Nuovo
                    d.AddRange(New Domande() {Domande.AE, Domande.AF, Domande.AG, Domande.AH, Domande.AI})
                    Exit Select
            End Select
            Return d
        End Function

        ''' <summary>
        ''' Any question not named in either Case falls to Case Else and is treated as a check, so a
        ''' new question becomes a checkbox unless it is added to the Combo case.
        ''' </summary>
        Public Shared Function GetTipoDomanda(d As Domande) As TipoDomanda
            Select Case d
                Case Domande.B, Domande.ZZ, Domande.C, Domande.D, Domande.I, Domande.L, Domande.O, Domande.P, Domande.Q, Domande.R, Domande.S, Domande.T, Domande.U, Domande.V, Domande.Z, Domande.AA, Domande.AC
                    Return TipoDomanda.Check
                Case Domande.A, Domande.E, Domande.F, Domande.G, Domande.H, Domande.M, Domande.N, Domande.Y, Domande.AB, Domande.AD, Domande.AE, Domande.AF, Domande.AG, Domande.AH, Domande.AI
                    Return TipoDomanda.Combo
                Case Else
                    Return TipoDomanda.Check
            End Select
        End Function

        ''' <summary>
        ''' Options are returned in display order as a new array. For example, N yields five
        ''' choices, with index 0 being "Caldaia a condensazione".
        ''' </summary>
        Public Shared Function GetOpzioniCombo(d As Domande) As String()
            Select Case d
                Case Domande.A
                    Return New String() {"Interno", "Esterno"}
                Case Domande.E
                    Return New String() {"Inclinata", "Orizzontale"}
                Case Domande.F
                    Return New String() {"Legno", "CA"}
                Case Domande.G
                    Return New String() {"Tegole in laterizio", "Tegole in pietra", "Alluminio", "Acciaio", "Pavimentazione praticabile"}
                Case Domande.H
                    Return New String() {"Nessun isolamento", "Sottotetto non abitabile", "Pilotis (isolamento esterno)", "Solaio interno o su cantina (isolamento interno)"}
                Case Domande.M
                    Return New String() {"All'esterno", "All'interno", "In Centrale termica"}
                Case Domande.N
                    Return New String() {"Caldaia a condensazione", "Pompa di calore", "Pompa di calore geotermica", "Caldaia, stufa, termocamino a biomassa", "Sistemi ibridi in pompa di calore"}
                Case Domande.Y
                    Return New String() {"Solaio in legno", "Solaio in acciaio", "Solaio in laterocemento"}
                Case Domande.AB
                    Return New String() {"Piedritti e trave in acciaio", "Piedritti e trave in ca", "Piedritti in acciaio e trave in ca"}
                Case Domande.AD
                    Return New String() {"Scala in acciaio", "Scala in legno", "Scala in ca"}
                Case Domande.AE
                    Return New String() {"CA", "Acciaio", "Legno", "Misto"}
                Case Domande.AF
                    Return New String() {"Villetta", "Capannone", "Prefabbricato"}
                Case Domande.AG
                    Return New String() {"Capannone", "Palco"}
                Case Domande.AH
                    Return New String() {"Tettoia", "XLAM"}
                Case Domande.AI
                    Return New String() {"Capannone", "Rete idrico-sanitaria"}
                ' Check questions have no options. This case and any unlisted value fall through
                ' to the empty array, so callers get a zero-length array rather than Nothing.
                Case Domande.B, Domande.C, Domande.D, Domande.I, Domande.L, Domande.Z, Domande.AA, Domande.AC
            End Select
            Return New String() {}
        End Function

    End Class

    ''' <summary>
    ''' Serializable needs every stored value to be serializable too, and strings, List(Of String),
    ''' Double, Integer, Boolean, DateTime and the enum all are.
    ''' </summary>
    <Serializable>
    Public Class DatiWizard

        Public Property Intervento As TipoIntervento
        ''' <summary>
        ''' Sets every string to empty, every list to a new empty list and Intervento to NC, so no
        ''' reference property starts as Nothing. DataInizio is not assigned and keeps the default
        ''' DateTime value.
        ''' </summary>
        Public Sub New()
            Intervento = TipoIntervento.NC
            Modello = String.Empty
            Comune = String.Empty
            Indirizzo = String.Empty
            Civico = String.Empty
            Impresa = String.Empty
            Committente = String.Empty
            Progettista = String.Empty
            Coordinatore = String.Empty
            Importo = 0
            NrLavoratori = 0
            ImpreseLavoratori = New List(Of String)
            ImpresaUnica = True
            RischiEsterni = New List(Of String)
            RischiInterni = New List(Of String)
            CodificaDomande_SCH = String.Empty
        End Sub
        Public Property Modello As String
        Public Property Comune As String
        Public Property Indirizzo As String
        Public Property Civico As String
        Public Property Impresa As String

        Public Property Committente As String
        Public Property Progettista As String
        Public Property Coordinatore As String
        Public Property Importo As Double
        Public Property DataInizio As DateTime

        Public Property NrLavoratori As Integer
        Public Property ImpreseLavoratori As List(Of String)
        Public Property ImpresaUnica As Boolean

        Public Property RischiEsterni As List(Of String)
        Public Property RischiInterni As List(Of String)

        Public Property CodificaDomande_SCH As String

    End Class


End Namespace
