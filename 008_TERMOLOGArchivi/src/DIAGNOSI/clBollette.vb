' Keeps the bills (clBolletta items) for one energy carrier, along with that carrier's category,
' name, consumption unit and PCI, cost and rate data. It adds up their cost and consumption into
' totals, per-year sums, per-service shares and yearly averages. Bills flagged Esclusa are skipped
' by the totals and averages, and every yearly average divides by numAnni, the count of distinct
' Dal years among included bills. Setting Categoria runs SettaCategoria, which rewrites the fuel
' name, the unit and the read-only PCI, cost and rate values together. The collection saves itself
' through hand-written ReadXml/WriteXml, which must agree on element order, deep-copies itself
' through binary serialization, and fills a Word template with TX Text Control.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.Collections.Generic
Imports System.ComponentModel

Imports System.IO.Path
Imports TERMOLOG.Strumenti
Imports TERMOLOG.WordProcessor
Imports TXTextControl

Imports TERMOLOG.Archivi.clCombustibile

Namespace DIAGNOSI
''' <summary>
''' Clone uses BinaryFormatter, which needs this attribute. Because the class inherits List, it is
''' itself the list of bills, and the header fields are stored alongside the items.
''' </summary>
<Serializable>
Public Class clBollette
    Inherits List(Of clBolletta)
    Implements IXmlSerializable
    Implements ICloneable


    ''' <summary>
    ''' Each instance starts with a fresh random GUID. ReadXml replaces it with the stored one, and
    ''' Clone copies it, so a clone has the same GUID as its source.
    ''' </summary>
    Private pGUID As String = System.Guid.NewGuid.ToString
    Public Property GUID As String
        Get
            Return pGUID
        End Get
        Set(ByVal value As String)
            pGUID = value
        End Set
    End Property

    ''' <summary>
    ''' No schema is supplied; the XML layout is defined only by ReadXml and WriteXml below.
    ''' </summary>
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' Display names of the carriers. NomeCombustibile maps each E_CATEGORIA to one of them, and
    ''' SettaCategoria copies the result into Combustibile.
    ''' </summary>
    Public Const Combustibile_OLIO_COMBUSTIBILE As String = "Olio combustibile"
    Public Const Combustibile_TELERISCALDAMENTO As String = "Teleriscaldamento"
    Public Const Combustibile_GPL As String = "GPL"
    Public Const Combustibile_BIOMASSA_SOLIDA As String = "Biomassa"
    Public Const Combustibile_GAS_NATURALE As String = "Metano"
    Public Const Combustibile_GASOLIO As String = "Gasolio"
    Public Const Combustibile_ENERGIA_ELETTRICA As String = "Energia elettrica"
    Public Const Combustibile_CARBONE As String = "Carbone"

    Public Const Combustibile_BIOMASSA_LIQUIDA_GASSOSA As String = "Biomassa liquida o gassosa"
    Public Const Combustibile_RIFIUTI_SOLIDI_URBANI As String = "Rifiuti solidi urbani"
    Public Const Combustibile_TELERAFFRESCAMENTO As String = "Teleraffrescamento"

    Public ReadOnly Property NomeCombustibile As String
        Get
            ' A category not listed falls to Case Else and gives an empty name, which
            ' SettaCategoria would then store as Combustibile.
            Select Case Categoria
                Case E_CATEGORIA.Biomassa_liquida_o_gassosa : Return Combustibile_BIOMASSA_LIQUIDA_GASSOSA
                Case E_CATEGORIA.Biomassa_solida : Return Combustibile_BIOMASSA_SOLIDA
                Case E_CATEGORIA.Carbone : Return Combustibile_CARBONE
                Case E_CATEGORIA.Energia_elettrica : Return Combustibile_ENERGIA_ELETTRICA
                Case E_CATEGORIA.Gasolio : Return Combustibile_GASOLIO
                Case E_CATEGORIA.Gas_naturale : Return Combustibile_GAS_NATURALE
                Case E_CATEGORIA.GPL : Return Combustibile_GPL
                Case E_CATEGORIA.Olio_combustibile : Return Combustibile_OLIO_COMBUSTIBILE
                Case E_CATEGORIA.Rifiuti_solidi_urbani : Return Combustibile_RIFIUTI_SOLIDI_URBANI
                Case E_CATEGORIA.Teleraffrescamento : Return Combustibile_TELERAFFRESCAMENTO
                Case E_CATEGORIA.Teleriscaldamento : Return Combustibile_TELERISCALDAMENTO
                Case Else : Return String.Empty
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Read-only auto-properties whose backing fields (_PCI_Combustibile and the others) are passed
    ''' ByRef only in SettaCategoria. They can therefore change only when Categoria is set.
    ''' </summary>
    Public ReadOnly Property PCI_Combustibile As Double
    Public ReadOnly Property UMPCI_Combustibile As String
    Public ReadOnly Property COSTO_Combustibile As Double
    Public ReadOnly Property TASSO_Combustibile As Double

    Private pCombustibile As String
    Public Property Combustibile() As String
        Get
            Return pCombustibile
        End Get
        Set(ByVal value As String)
            pCombustibile = value
        End Set
    End Property

    Private pUMConsumo As String
    Public Property UMConsumo() As String
        Get
            Return pUMConsumo
        End Get
        Set(ByVal value As String)

            pUMConsumo = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 8. It is stored and round-tripped through XML, but no calculation in this class
    ''' reads it.
    ''' </summary>
    Private pMeseCalcolo As Integer = 8
    Public Property MeseCalcolo() As Integer
        Get
            Return pMeseCalcolo
        End Get
        Set(ByVal value As Integer)
            pMeseCalcolo = value
        End Set
    End Property

    Private pNote As String
    Public Property Note() As String
        Get
            Return pNote
        End Get
        Set(ByVal value As String)
            pNote = value
        End Set
    End Property

    ''' <summary>
    ''' Written to XML only when it is not empty, and reset to "" by ReadXml when the element is
    ''' absent.
    ''' </summary>
    Public Property guidUI As String

    Private pCategoria As E_CATEGORIA
    ''' <summary>
    ''' The setter does more than store the value: SettaCategoria also replaces Combustibile,
    ''' UMConsumo and the PCI, cost and rate values, so anything set on Combustibile or UMConsumo
    ''' before Categoria is lost.
    ''' </summary>
    Public Property Categoria As E_CATEGORIA
        Get
            Return pCategoria
        End Get
        Set(ByVal value As E_CATEGORIA)
            SettaCategoria(value)
        End Set
    End Property

#Region "TOTALI"

    ''' <summary>
    ''' Sum of Costo over non-excluded bills. An empty list gives 0, because the loop from 0 to -1
    ''' never runs.
    ''' </summary>
    Public ReadOnly Property CostoTotale As Double
        Get
            Dim Costo As Double
            Dim Count As Integer = Me.Count - 1
            For I As Integer = 0 To Count
                If Item(I).Esclusa Then Continue For
                Costo += Item(I).Costo
            Next
            Return Costo
        End Get
    End Property

    ''' <summary>
    ''' anno = 0 sums every year. A bill counts wholly in the year of its Dal date,
    ''' even if it runs into the next year. Excluded bills are added only when AncheEscluse is True.
    ''' </summary>
    Public ReadOnly Property Costo(anno As Integer, Optional AncheEscluse As Boolean = False) As Double
        Get
            Dim _Costo As Double = 0
            Dim Count As Integer = Me.Count - 1
            For I As Integer = 0 To Count
                If Not AncheEscluse AndAlso Item(I).Esclusa Then Continue For
                ' Or evaluates both sides, and anno = 0 matches every bill. Example: a bill
                ' starting 2021-03 costing 200 and one starting 2022-01 costing 150 give
                ' Costo(2021) = 200 and Costo(0) = 350.
                If Item(I).Dal.Year = anno Or anno = 0 Then _Costo += Item(I).Costo
            Next
            Return _Costo
        End Get
    End Property

    ''' <summary>
    ''' Same pattern as CostoTotale, applied to Consumo.
    ''' </summary>
    Public ReadOnly Property ConsumoTotale As Double
        Get
            Dim Consumo As Double
            Dim Count As Integer = Me.Count - 1
            For I As Integer = 0 To Count
                If Item(I).Esclusa Then Continue For
                Consumo += Item(I).Consumo
            Next
            Return Consumo
        End Get
    End Property

    ''' <summary>
    ''' Consumption counterpart of Costo(anno): anno = 0 sums all years, and a bill counts in the
    ''' year of its Dal date.
    ''' </summary>
    Public ReadOnly Property Consumo(anno As Integer, Optional AncheEscluse As Boolean = False) As Double
        Get
            Dim _Consumo As Double = 0
            Dim Count As Integer = Me.Count - 1
            For I As Integer = 0 To Count
                If Not AncheEscluse AndAlso Item(I).Esclusa Then Continue For
                If Item(I).Dal.Year = anno Or anno = 0 Then _Consumo += Item(I).Consumo
            Next
            Return _Consumo
        End Get
    End Property

    ''' <summary>
    ''' Averages over the distinct years of included bills, not over elapsed time. Example: a total
    ''' cost of 3000 on bills starting in 2020, 2020 and 2021 gives numAnni 2 and an average of
    ''' 1500. With no included bills it returns 0 instead of dividing by zero.
    ''' </summary>
    Public ReadOnly Property CostoMedioAnnuo As Double
        Get
            Dim Costo As Double = CostoTotale
            If numAnni > 0 Then
                Return Costo / numAnni
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Subtracts from the total the cost share of each service that the diagnosis flags as having
    ''' no system, then averages the rest. Example: total 3000, heating share 1200, heating flag
    ''' set, 2 years → (3000 − 1200) / 2 = 900.
    ''' </summary>
    Public ReadOnly Property CostoMedioAnnuo(diagnosi As clDiagnosi) As Double
        Get
            Dim Costo As Double = CostoTotale
            If diagnosi.EdificioNonDotatoDiImpianto_RISC_2013 Then Costo -= Me.CostoServizio(clDati.E_SINGOLO_SERVIZIO.H)
            If diagnosi.EdificioNonDotatoDiImpianto_ACS_2013 Then Costo -= Me.CostoServizio(clDati.E_SINGOLO_SERVIZIO.W)
            If diagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 Then Costo -= Me.CostoServizio(clDati.E_SINGOLO_SERVIZIO.C)
            If diagnosi.EdificioNonDotatoDiImpianto_VENT_2013 Then Costo -= Me.CostoServizio(clDati.E_SINGOLO_SERVIZIO.V)
            If diagnosi.EdificioNonDotatoDiImpianto_ILL_2013 Then Costo -= Me.CostoServizio(clDati.E_SINGOLO_SERVIZIO.L)
            If diagnosi.EdificioNonDotatoDiImpianto_TRA_2013 Then Costo -= Me.CostoServizio(clDati.E_SINGOLO_SERVIZIO.T)
            If numAnni > 0 Then
                Return Costo / numAnni
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same deduction as the clDiagnosi overload, driven by the flags of a clProgetto.
    ''' </summary>
    Public ReadOnly Property CostoMedioAnnuo(progetto As clProgetto) As Double
        Get
            Dim Costo As Double = CostoTotale
            If progetto.EdificioNonDotatoDiImpianto_RISC_2013 Then Costo -= Me.CostoServizio(clDati.E_SINGOLO_SERVIZIO.H)
            If progetto.EdificioNonDotatoDiImpianto_ACS_2013 Then Costo -= Me.CostoServizio(clDati.E_SINGOLO_SERVIZIO.W)
            If progetto.EdificioNonDotatoDiImpianto_RAFF_2013 Then Costo -= Me.CostoServizio(clDati.E_SINGOLO_SERVIZIO.C)
            If progetto.EdificioNonDotatoDiImpianto_VENT_2013 Then Costo -= Me.CostoServizio(clDati.E_SINGOLO_SERVIZIO.V)
            If progetto.EdificioNonDotatoDiImpianto_ILL_2013 Then Costo -= Me.CostoServizio(clDati.E_SINGOLO_SERVIZIO.L)
            If progetto.EdificioNonDotatoDiImpianto_TRA_2013 Then Costo -= Me.CostoServizio(clDati.E_SINGOLO_SERVIZIO.T)
            If numAnni > 0 Then
                Return Costo / numAnni
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Consumption counterpart of the parameterless CostoMedioAnnuo, with the same divisor and the
    ''' same 0 when no year is included.
    ''' </summary>
    Public ReadOnly Property consumoMedioAnnuo As Double
        Get
            Dim consumo As Double = ConsumoTotale
            If numAnni > 0 Then
                Return consumo / numAnni
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Here Costo accumulates consumption, not cost. The deductions use ConsumoServizio, so the
    ''' shares subtracted match the consumption total.
    ''' </summary>
    Public ReadOnly Property consumoMedioAnnuo(diagnosi As clDiagnosi) As Double
        Get
            Dim Costo As Double = ConsumoTotale
            If diagnosi.EdificioNonDotatoDiImpianto_RISC_2013 Then Costo -= Me.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.H)
            If diagnosi.EdificioNonDotatoDiImpianto_ACS_2013 Then Costo -= Me.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.W)
            If diagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 Then Costo -= Me.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.C)
            If diagnosi.EdificioNonDotatoDiImpianto_VENT_2013 Then Costo -= Me.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.V)
            If diagnosi.EdificioNonDotatoDiImpianto_ILL_2013 Then Costo -= Me.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.L)
            If diagnosi.EdificioNonDotatoDiImpianto_TRA_2013 Then Costo -= Me.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.T)
            If numAnni > 0 Then
                Return Costo / numAnni
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same consumption deduction as the clDiagnosi overload, driven by the flags of a clProgetto.
    ''' </summary>
    Public ReadOnly Property consumoMedioAnnuo(progetto As clProgetto) As Double
        Get
            Dim consumo As Double = ConsumoTotale
            If progetto.EdificioNonDotatoDiImpianto_RISC_2013 Then consumo -= Me.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.H)
            If progetto.EdificioNonDotatoDiImpianto_ACS_2013 Then consumo -= Me.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.W)
            If progetto.EdificioNonDotatoDiImpianto_RAFF_2013 Then consumo -= Me.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.C)
            If progetto.EdificioNonDotatoDiImpianto_VENT_2013 Then consumo -= Me.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.V)
            If progetto.EdificioNonDotatoDiImpianto_ILL_2013 Then consumo -= Me.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.L)
            If progetto.EdificioNonDotatoDiImpianto_TRA_2013 Then consumo -= Me.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.T)
            If numAnni > 0 Then
                Return consumo / numAnni
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Share of included consumption assigned to one service: each bill's Consumo times its
    ''' percentage for that service, divided by 100. Example: Consumo 1000 with PercRISC 60 → 600. A
    ''' service value not listed adds nothing, so the result is 0.
    ''' </summary>
    Public ReadOnly Property ConsumoServizio(singoloServizio As clDati.E_SINGOLO_SERVIZIO) As Double
        Get

            Dim _ConsumoServizio As Double
            Dim Count As Integer = Me.Count - 1
            For I As Integer = 0 To Count
                If Item(I).Esclusa Then Continue For
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H : _ConsumoServizio += Item(I).Consumo * Item(I).PercRISC / 100
                    Case clDati.E_SINGOLO_SERVIZIO.W : _ConsumoServizio += Item(I).Consumo * Item(I).PercACS / 100
                    Case clDati.E_SINGOLO_SERVIZIO.C : _ConsumoServizio += Item(I).Consumo * Item(I).PercRAFF / 100
                    Case clDati.E_SINGOLO_SERVIZIO.L : _ConsumoServizio += Item(I).Consumo * Item(I).PercILL / 100
                    Case clDati.E_SINGOLO_SERVIZIO.V : _ConsumoServizio += Item(I).Consumo * Item(I).PercVENT / 100
                    Case clDati.E_SINGOLO_SERVIZIO.T : _ConsumoServizio += Item(I).Consumo * Item(I).PercTRA / 100
                End Select
            Next
            ' A negative sum is clamped to 0, so the deductions in the average properties can
            ' never raise the total.
            If _ConsumoServizio <= 0 Then Return 0 Else Return _ConsumoServizio
        End Get
    End Property

    ''' <summary>
    ''' Cost counterpart of ConsumoServizio, with the same percentage split and the same clamp at 0.
    ''' </summary>
    Public ReadOnly Property CostoServizio(singoloServizio As clDati.E_SINGOLO_SERVIZIO) As Double
        Get

            Dim _CostoServizio As Double
            Dim Count As Integer = Me.Count - 1
            For I As Integer = 0 To Count
                If Item(I).Esclusa Then Continue For
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H : _CostoServizio += Item(I).Costo * Item(I).PercRISC / 100
                    Case clDati.E_SINGOLO_SERVIZIO.W : _CostoServizio += Item(I).Costo * Item(I).PercACS / 100
                    Case clDati.E_SINGOLO_SERVIZIO.C : _CostoServizio += Item(I).Costo * Item(I).PercRAFF / 100
                    Case clDati.E_SINGOLO_SERVIZIO.L : _CostoServizio += Item(I).Costo * Item(I).PercILL / 100
                    Case clDati.E_SINGOLO_SERVIZIO.V : _CostoServizio += Item(I).Costo * Item(I).PercVENT / 100
                    Case clDati.E_SINGOLO_SERVIZIO.T : _CostoServizio += Item(I).Costo * Item(I).PercTRA / 100
                End Select
            Next
            If _CostoServizio <= 0 Then Return 0 Else Return _CostoServizio
        End Get
    End Property

    ''' <summary>
    ''' Consumption assigned to PercALTRO, the share outside the six named services, clamped at 0.
    ''' </summary>
    Public ReadOnly Property ConsumoAltro As Double
        Get

            Dim _ConsumoAltro As Double
            Dim Count As Integer = Me.Count - 1
            For I As Integer = 0 To Count
                If Item(I).Esclusa Then Continue For
                _ConsumoAltro += Item(I).Consumo * Item(I).PercALTRO / 100
            Next
            If _ConsumoAltro <= 0 Then Return 0 Else Return _ConsumoAltro
        End Get
    End Property

    ''' <summary>
    ''' Cost assigned to PercALTRO, computed the same way as ConsumoAltro and clamped at 0.
    ''' </summary>
    Public ReadOnly Property CostoAltro As Double
        Get

            Dim _CostoAltro As Double
            Dim Count As Integer = Me.Count - 1
            For I As Integer = 0 To Count
                If Item(I).Esclusa Then Continue For
                _CostoAltro += Item(I).Costo * Item(I).PercALTRO / 100
            Next
            If _CostoAltro <= 0 Then Return 0 Else Return _CostoAltro
        End Get
    End Property

    ''' <summary>
    ''' Earliest Dal among included bills, with the time part dropped. With no included bills the
    ''' start value Date.MaxValue survives and its date is returned.
    ''' </summary>
    Public ReadOnly Property DataPartenza As Date
        Get
            Dim Data As Date = Date.MaxValue
            Dim Count As Integer = Me.Count - 1
            For I As Integer = 0 To Count
                If Item(I).Esclusa Then Continue For
                If Item(I).Dal < Data Then
                    Data = Item(I).Dal
                End If
            Next
            Return New Date(Data.Year, Data.Month, Data.Day)
        End Get
    End Property

    ''' <summary>
    ''' Latest Al among included bills, with the time part dropped. With none included it returns
    ''' the date of Date.MinValue.
    ''' </summary>
    Public ReadOnly Property DataFinale As Date
        Get
            Dim Data As Date = Date.MinValue
            Dim Count As Integer = Me.Count - 1
            For I As Integer = 0 To Count
                If Item(I).Esclusa Then Continue For
                If Item(I).Al > Data Then
                    Data = Item(I).Al
                End If
            Next
            Return New Date(Data.Year, Data.Month, Data.Day)
        End Get
    End Property

    Private ReadOnly Property Giorni As Long
        Get
            Return DateDiff(DateInterval.DayOfYear, DataPartenza, DataFinale) + 1
        End Get
    End Property

    ''' <summary>
    ''' Distinct Dal years in ascending order, taken from the SortedList keys. escludi = True skips
    ''' excluded bills; False counts every bill.
    ''' </summary>
    Public ReadOnly Property Anni(escludi As Boolean) As List(Of Integer)
        Get
            Dim L As New SortedList(Of Integer, Integer)
            Dim Count As Integer = Me.Count - 1
            For I As Integer = 0 To Count
                If escludi AndAlso Item(I).Esclusa Then Continue For
                If Not L.ContainsKey(Item(I).Dal.Year) Then L.Add(Item(I).Dal.Year, Item(I).Dal.Year)
            Next
            Dim R As New List(Of Integer)
            For Each Y As KeyValuePair(Of Integer, Integer) In L
                R.Add(Y.Value)
            Next
            Return R
        End Get
    End Property

    ''' <summary>
    ''' Divisor of every yearly average. Only included bills count, so excluding all bills of one
    ''' year lowers it by one.
    ''' </summary>
    Public ReadOnly Property numAnni As Integer
        Get
            Return Anni(True).Count
        End Get
    End Property
    ''' <summary>
    ''' Year-level view of Esclusa. The getter answers from the first bill, in list order, whose Dal
    ''' falls in that year, and returns False when no bill does. The setter flags every bill of that
    ''' year and leaves other years untouched.
    ''' </summary>
    Public Property Incluso(anno As Integer) As Boolean
        Get
            Dim Count As Integer = Me.Count - 1
            For I As Integer = 0 To Count
                If Item(I).Dal.Year = anno Then Return Not Item(I).Esclusa
            Next
            Return False
        End Get
        Set(value As Boolean)
            Dim e As Boolean = Not value
            Dim Count As Integer = Me.Count - 1
            For I As Integer = 0 To Count
                If Item(I).Dal.Year = anno Then
                    Item(I).Esclusa = e
                End If
            Next
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Same sum as ConsumoServizio, divided by numAnni. It returns 0 when the sum is not positive
    ''' or no year is included.
    ''' </summary>
    Public ReadOnly Property ConsumoMedioAnnuoServizio(singoloServizio As clDati.E_SINGOLO_SERVIZIO) As Double
        Get

            Dim _ConsumoServizio As Double
            Dim Count As Integer = Me.Count - 1
            For I As Integer = 0 To Count
                If Item(I).Esclusa Then Continue For
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H : _ConsumoServizio += Item(I).Consumo * Item(I).PercRISC / 100
                    Case clDati.E_SINGOLO_SERVIZIO.W : _ConsumoServizio += Item(I).Consumo * Item(I).PercACS / 100
                    Case clDati.E_SINGOLO_SERVIZIO.C : _ConsumoServizio += Item(I).Consumo * Item(I).PercRAFF / 100
                    Case clDati.E_SINGOLO_SERVIZIO.L : _ConsumoServizio += Item(I).Consumo * Item(I).PercILL / 100
                    Case clDati.E_SINGOLO_SERVIZIO.V : _ConsumoServizio += Item(I).Consumo * Item(I).PercVENT / 100
                    Case clDati.E_SINGOLO_SERVIZIO.T : _ConsumoServizio += Item(I).Consumo * Item(I).PercTRA / 100
                End Select
            Next
            If _ConsumoServizio <= 0 Then
                Return 0
            Else
                If numAnni > 0 Then
                    Return _ConsumoServizio / numAnni
                Else
                    Return 0
                End If
            End If
        End Get
    End Property


    ''' <summary>
    ''' Reads the layout that WriteXml produces. The reader must sit on the Bollette start element,
    ''' otherwise nothing is read. Each optional element is checked once, in fixed order, and never
    ''' revisited, so an element out of order is passed over by the checks that follow. On Error
    ''' Resume Next makes any failing step continue with the next one.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "Bollette" Then
            reader.ReadStartElement("Bollette")
            If reader.Name = "GUID" Then
                GUID = reader.ReadElementString("GUID")
            End If
            If reader.Name = "UM" Then
                Me.pUMConsumo = reader.ReadElementString("UM")
            End If
            If reader.Name = "Combustibile" Then
                Me.pCombustibile = reader.ReadElementString("Combustibile")
            End If

            If reader.Name = "MeseCalcolo" Then
                ' Val parses the leading-space text that Str writes, e.g. " 8" → 8.
                Me.pMeseCalcolo = CInt(Val(reader.ReadElementString("MeseCalcolo")))
            End If
            If reader.Name = "Categoria" Then
                ' This goes through the Categoria setter, so the Combustibile and UM values read
                ' above are replaced by those SettaCategoria derives from the category.
                Me.Categoria = CType(CInt(Val(reader.ReadElementString("Categoria"))), E_CATEGORIA)
            End If


            If reader.Name = "Note" Then
                Me.pNote = reader.ReadElementString("Note")
            End If
            ' A missing guidunita element clears guidUI rather than keeping whatever value it had.
            If reader.Name = "guidunita" Then
                guidUI = reader.ReadElementString("guidunita")
            Else
                guidUI = ""
            End If
            ' Each clBolletta.ReadXml must consume its own Bolletta element, so that the reader
            ' moves on to the next bill or to the closing tag.
            While reader.Name = "Bolletta"
                Dim B As New clBolletta
                B.ReadXml(reader)
                Me.Add(B)
            End While
            ' The closing tag is consumed only when the reader actually sits on it.
            If reader.Name = "Bollette" And reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' The element order here must match the order of the checks in ReadXml. Note and guidunita are
    ''' left out when empty, and every bill is written, excluded ones included.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("Bollette")
        writer.WriteElementString("GUID", pGUID)

        writer.WriteElementString("UM", Me.pUMConsumo)
        writer.WriteElementString("Combustibile", Me.pCombustibile)
        ' Str puts a leading space before non-negative numbers; Val in ReadXml accepts it.
        writer.WriteElementString("MeseCalcolo", Str(Me.pMeseCalcolo))
        ' Stored as the enum's integer value, which ReadXml casts back to E_CATEGORIA.
        writer.WriteElementString("Categoria", CStr(CInt(pCategoria)))
        If Not String.IsNullOrEmpty(pNote) Then
            writer.WriteElementString("Note", pNote)
        End If
        If guidUI <> "" Then writer.WriteElementString("guidunita", guidUI)
        Dim Count As Integer = Me.Count - 1
        For I As Integer = 0 To Count
            Item(I).WriteXml(writer)
        Next
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Stores the category and takes Combustibile from NomeCombustibile. The read-only PCI, PCI
    ''' unit, cost and rate properties get values only through the backing fields passed here to
    ''' clCombustibile.informazioniCategoria. On Error Resume Next lets the later steps run even if
    ''' one of them fails.
    ''' </summary>
    Private Sub SettaCategoria(categoria As E_CATEGORIA)
        On Error Resume Next
        Me.pCategoria = categoria
        pCombustibile = NomeCombustibile
        clCombustibile.informazioniCategoria(categoria, _PCI_Combustibile, _UMPCI_Combustibile, _COSTO_Combustibile,
                                        UMConsumo, _TASSO_Combustibile, False, 0)
        ' This runs after the call, so the consumption unit ends up as the one from
        ' UM_Consumo_PerCategoria, whatever was written back into UMConsumo through the ByRef
        ' argument.
        pUMConsumo = clCombustibile.UM_Consumo_PerCategoria(categoria)
    End Sub


    ''' <summary>
    ''' Fills the four outputs in one pass over included bills. The figures match CostoTotale,
    ''' ConsumoTotale and the parameterless averages, but are accumulated in Single precision. The
    ''' averages stay 0 when numAnni is 0.
    ''' </summary>
    Public Sub Calcola(ByRef costoTotale As Single, _
                       ByRef consumoTotale As Single, _
                       ByRef costoMedioAnnuale As Single, _
                       ByRef consumoMedioAnnuale As Single)
        costoTotale = 0
        consumoTotale = 0
        costoMedioAnnuale = 0
        consumoMedioAnnuale = 0
        Dim Count As Integer = Me.Count - 1
        For I As Integer = 0 To Count
            If Item(I).Esclusa Then Continue For
            consumoTotale += Item(I).Consumo
            costoTotale += Item(I).Costo
        Next
        If numAnni > 0 Then
            costoMedioAnnuale = CSng(costoTotale / numAnni)
            consumoMedioAnnuale = CSng(consumoTotale / numAnni)
        End If
    End Sub

#Region "IClonable"
    ''' <summary>
    ''' Deep copy made by serializing to a memory stream and reading it back, which needs every
    ''' referenced object to be serializable. The copy keeps the same GUID. If any step fails, On
    ''' Error Resume Next skips the assignment of T and Nothing is returned.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim myStream As New System.IO.MemoryStream()
        Dim myND As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        myND.Serialize(myStream, Me)
        myStream.Seek(0, System.IO.SeekOrigin.Begin)
        Dim T As clBollette = CType(myND.Deserialize(myStream), clBollette)
        myStream.Close()
        Return T
    End Function

#End Region

    ''' <summary>
    ''' Setting Categoria first runs SettaCategoria. The two lines after it then fix the unit and
    ''' name to the natural-gas defaults, regardless of what SettaCategoria derived.
    ''' </summary>
    Public Sub New()
        Categoria = E_CATEGORIA.Gas_naturale
        UMConsumo = "m³"
        Combustibile = Combustibile_GAS_NATURALE
    End Sub

#Region "WORD PROCESSOR"

    ''' <summary>
    ''' Loads the template into a TextControl, fills its fields, saves the result in the temp folder
    ''' and returns the path. The carrier name is part of the file name, so reports for different
    ''' carriers do not overwrite each other, while an older report for the same carrier is deleted
    ''' first. Because of On Error Resume Next, the path is returned even when loading or saving
    ''' fails.
    ''' </summary>
    Public Function Stampa() As String

        On Error Resume Next

        Dim pathModello As String = Combine(Strumenti.Programma.Folder_Templates, "diagnosi_bollette.doc")
        Dim pathFileFinale As String = Combine(ClGlobal.folderTemp, "diagnosi_bollette_" & Me.NomeCombustibile & ".doc")

        If IO.File.Exists(pathFileFinale) Then
            IO.File.Delete(pathFileFinale)
        End If

        Using txText As New TextControl

            txText.CreateControl()
            Dim LS As New LoadSettings
            ' Word fields are loaded as ApplicationFields, so the loop below can read each field's
            ' name from Parameters(0).
            LS.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord
            txText.Selection.Load(pathModello, TXTextControl.StreamType.MSWord, LS)


            ' Each COMBUSTIBILE field marks where filling starts: the selection is moved to it,
            ' and SostituisciCampi_Stampa fills every field from that position on.
            For Each F As TXTextControl.ApplicationField In txText.ApplicationFields
                Dim N As String = F.Parameters(0).ToUpper
                Select Case N
                    Case "COMBUSTIBILE"
                        txText.Selection.Start = F.Start
                        SostituisciCampi_Stampa(txText)
                End Select
            Next

            GestoreTxtControl.SalvaFile(txText, pathFileFinale)
        End Using
        Return pathFileFinale
    End Function

    ''' <summary>
    ''' Fills every field that starts at or after the current selection start, choosing the content
    ''' by the field's first parameter compared in upper case. The content is the carrier name, unit
    ''' labels in brackets, the PCI, or the table of bills.
    ''' </summary>
    Public Sub SostituisciCampi_Stampa(ByRef txText As TXTextControl.TextControl)
        On Error Resume Next
        Dim Start As Integer = txText.Selection.Start

        For Each F As ApplicationField In txText.ApplicationFields
            If F.Start >= Start Then
                Select Case F.Parameters(0).ToUpper
                    Case "COMBUSTIBILE" : F.Text = Combustibile
                    Case "CONSUMO" : F.Text = "[" & UMConsumo & "]"
                    Case "UNITARIO" : F.Text = "[€/" & UMConsumo & "]"
                    ' Electricity, district heating and district cooling get "-". Every other
                    ' category shows PCI_Combustibile with two decimals, followed by its unit.
                    Case "PCI"
                        Select Case Categoria
                            Case E_CATEGORIA.Energia_elettrica,
                            E_CATEGORIA.Teleriscaldamento,
                            E_CATEGORIA.Teleraffrescamento
                                F.Text = "-"
                            Case Else
                                F.Text = PCI_Combustibile.ToString("N2") & " " & UMPCI_Combustibile

                        End Select

                    ' Clears the field, moves the input position onto it and takes the table found
                    ' there. Bills are written from row 3 on, and Count − 1 rows are added after
                    ' it so every bill gets a row. Example: 4 bills → 3 new rows, filling rows 3
                    ' to 6.
                    Case "BOLLETTE".ToUpper
                        F.Text = ""
                        txText.InputPosition = New InputPosition(F.Start)
                        Dim Tabella As Table = txText.Tables.GetItem

                        Dim Riga As Integer = 3
                        If Me.Count > 1 Then
                            Tabella.Rows.Add(TableAddPosition.After, Me.Count - 1)
                        End If

                        ' Every bill is printed in list order, excluded ones included. Columns 1
                        ' to 7 hold Dal, Al, Costo, Consumo, CostoUnitario, PercRISC and PercACS,
                        ' with numbers shown to two decimals. Each alignment line acts on the
                        ' selection left by the cell write before it.
                        For I As Integer = 0 To Me.Count - 1
                            With Item(I)
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, Tabella, Riga, 1, .Dal.ToShortDateString)
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, Tabella, Riga, 2, .Al.ToShortDateString)
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, Tabella, Riga, 3, .Costo.ToString("N2"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, Tabella, Riga, 4, .Consumo.ToString("N2"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, Tabella, Riga, 5, .CostoUnitario.ToString("N2"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, Tabella, Riga, 6, .PercRISC.ToString("N2"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, Tabella, Riga, 7, .PercACS.ToString("N2"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End With
                            Riga += 1
                        Next


                End Select


            End If
        Next

    End Sub
#End Region

End Class
End Namespace
