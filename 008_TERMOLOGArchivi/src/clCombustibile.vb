' Holds one fuel record of the archive and moves it between the SQL Server Compact table
' Combustibili, XML and WinForms combo boxes, with shared lookups keyed by the E_CATEGORIA enum.
' Data comes in through readFromDB, by id or by name, which resets Id to 0, runs the query and
' hands the first row to readDataFromRecord. It goes out through writeOnDB, which picks UPDATE or
' INSERT, fills 33 parameters through saveDataOnRecord and, on insert, reads the new identity back
' into Id. Id is the shared success signal: 0 means nothing was loaded or written. WriteXml and
' ReadXml must keep the same element order, because reading is strictly sequential.
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization
Imports System.Xml
Imports TERMOLOG.Strumenti.LogWriter
Imports System.Text
Imports TERMOLOG.Strumenti

Namespace Global.TERMOLOG.Archivi
''' <summary>
''' Because the class implements IXmlSerializable, XmlSerializer calls WriteXml and ReadXml rather
''' than walking the public properties, so a new property reaches XML only if it is added to both
''' methods.
''' </summary>
<Serializable()> _
Public Class clCombustibile
    Implements IXmlSerializable
    Implements ICloneable
    ''' <summary>
    ''' Persisted in the sync column and in XML. In XML the element is written only when the value
    ''' is True and read only when present, so an absent element leaves the value False.
    ''' </summary>
    Public Property Sync As Boolean

    ''' <summary>
    ''' categorie di combustibile
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum E_CATEGORIA
        ''' <summary>
        ''' The numeric values are what gets stored: saveDataOnRecord writes Categoria as an Int,
        ''' readDataFromRecord casts the column back, and the XML holds CStr of the enum, which is
        ''' its number. Renumbering a member would therefore change the meaning of every saved
        ''' record. Values 11 to 16 have no case in any Select of this class, so they fall through
        ''' to each method's default.
        ''' </summary>
        Gas_naturale = 0
        Gasolio = 1
        GPL = 2
        Olio_combustibile = 3
        Biomassa_solida = 4
        Energia_elettrica = 5
        Teleriscaldamento = 6
        Carbone = 7
        Biomassa_liquida_o_gassosa = 8
        Rifiuti_solidi_urbani = 9
        Teleraffrescamento = 10
        ' named by 021's energy-gap report (bill sections): fuels with no category above
        Benzina = 11
        GasDiCitta = 12
        Pellets = 13
        ' named by 021 (SACE codes, diagnosis tree): a fuel of no category above; the ambient air of heat pumps
        Altro = 14
        Aria_ambiente = 15
        ' used by 021 Elementi/Attestato.Raccomandazioni.vb (no fuel)
        ASSENTE = 16
    End Enum

    ''' <summary>
    ''' identificativo di questo combustibile
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Id As Integer

    ''' <summary>
    ''' nome del combustibile
    ''' </summary>
    ''' <remarks></remarks>
    Public Property NomeCombustibile As String = ""
    ''' <summary>
    ''' unità di misura del costo
    ''' </summary>
    ''' <remarks></remarks>
    Public Property UM_Costo As String = ""
    ''' <summary>
    ''' tipoogia -- enum classificazione combustibile
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Categoria As E_CATEGORIA
    ''' <summary>
    ''' Tasso di costo articolato del combustibile
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TassoCosto As Double
    ''' <summary>
    ''' Potere calorifico inferiore PCI
    ''' </summary>
    ''' <remarks></remarks>
    Public Property PotereCalorificoInf As Double
    ''' <summary>
    ''' Potere calorifico superiore PCS
    ''' </summary>
    ''' <remarks></remarks>
    Public Property PotereCalorificoSup As Double
    ''' <summary>
    ''' costo del combustibile
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo As Double
    ''' <summary>
    ''' unità di misura del potere calorifico
    ''' </summary>
    ''' <remarks></remarks>
    Public Property UM_PotereCalorifico As String = ""
    ''' <summary>
    ''' contenuto di acquqa allo stato secco
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MH20_st As Double
    ''' <summary>
    ''' unità di misura del contenuto di acqua allo stato secco
    ''' </summary>
    ''' <remarks></remarks>
    Public Property UM_MH20_st As String = ""
    ''' <summary>
    ''' fabbisogno di aria allo stato secco
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Vair_st As Double

    ''' <summary>
    ''' volume stechiometrico dei fumi secchi
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Vfl_st_dry As Double

    ''' <summary>
    ''' parametro CO2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CO2 As Double
    ''' <summary>
    ''' unità di misura del parametro CO2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property UM_CO2 As String = ""
    ''' <summary>
    ''' questo indica se il combustibile è modificabile dall'utente o meno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Modificabile As Boolean = False
    ''' <summary>
    ''' indica se questo combustible è fossile
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Gas_CombustibileFossile As Boolean = False
    ''' <summary>
    ''' indica se questo combustibile è o no biomassa
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Biomassa As Boolean = False
    ''' <summary>
    ''' indica se questo combustibile viene utilizzato dalle pompe di calore a compressione di vapore
    ''' </summary>
    ''' <remarks></remarks>
    Public Property PompaCalore_Compressione As Boolean = False
    ''' <summary>
    ''' indica se questo combustibile viene utilizzato dalle pompe di calore ad assorbimento
    ''' </summary>
    ''' <remarks></remarks>
    Public Property PompaCalore_Assorbimento As Boolean = False
    ''' <summary>
    ''' indica se questo combustibile è utilizzato per una cogenerazione o trigenerazione
    ''' in questo caso viene preso il valore del rendimento medio stagionale
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Cogenerazione As Boolean = False
    ''' <summary>
    ''' indica se questo combustibile viene utilizzato con sistemi di teleriscaldamento
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Teleriscaldamento As Boolean = False
    ''' <summary>
    ''' il combustibile è energia elettrica
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EnergiaElettrica As Boolean = False
    ''' <summary>
    ''' nome del file della sua immagine associata
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Immagine As String = ""
    ''' <summary>
    ''' data modifica
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DataModifica As Date
    ''' <summary>
    ''' note
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Note As String
    ''' <summary>
    ''' codice personalizzato
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Codice As String
    ''' <summary>
    ''' codice univoco GUID
    ''' </summary>
    ''' <remarks></remarks>
    Public Property GUID As String
    ''' <summary>
    ''' visibilità di questo combustibile
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Visibile As Boolean
    ''' <summary>
    ''' nome programma
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Programma As String
    ''' <summary>
    ''' nome corrente codice cliente
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Autore As String
    ''' <summary>
    ''' codice interno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property RicavatoDa As String
    ''' <summary>
    ''' indica se il combustibile è bloccato in modifica anche all'utente
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Bloccato As Boolean

    ''' <summary>
    ''' Persisted in the Cloud column and always written to XML. A null column resets it to False
    ''' rather than keeping the earlier value, and an absent XML element leaves it unchanged.
    ''' </summary>
    Public Property Cloud As Boolean

    ''' <summary>
    ''' Read-only alias of NomeCombustibile with no setter, so renaming has to go through
    ''' NomeCombustibile.
    ''' </summary>
    Public ReadOnly Property Text As String
        Get
            Return NomeCombustibile
        End Get
    End Property

    ''' <summary>
    ''' Second read-only alias of NomeCombustibile, with the same behaviour as Text.
    ''' </summary>
    Public ReadOnly Property Nome As String
        Get
            Return NomeCombustibile
        End Get
    End Property


    ''' <summary>
    ''' Only Gasolio, Olio_combustibile and Biomassa_liquida_o_gassosa count as liquid, so GPL is
    ''' not liquid here and the mixed biomass category is liquid rather than gaseous. Electricity,
    ''' district heating and cooling, and values 11 to 16 are in none of the three state groups.
    ''' </summary>
    Public Shared Function E_Combustibile_Liquido(ByVal E As E_CATEGORIA) As Boolean
        On Error Resume Next

        Select Case E
            Case E_CATEGORIA.Gasolio
                Return True
            Case E_CATEGORIA.Olio_combustibile
                Return True
            Case E_CATEGORIA.Biomassa_liquida_o_gassosa
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Solid means Biomassa_solida, Carbone or Rifiuti_solidi_urbani. Every other value, including
    ''' Pellets (13), returns False because only these three cases are listed.
    ''' </summary>
    Public Shared Function E_Combustibile_Solido(ByVal E As E_CATEGORIA) As Boolean
        On Error Resume Next

        Select Case E
            Case E_CATEGORIA.Biomassa_solida
                Return True
            Case E_CATEGORIA.Carbone
                Return True
            Case E_CATEGORIA.Rifiuti_solidi_urbani
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Gaseous covers only Gas_naturale and GPL. GasDiCitta (12) and Biomassa_liquida_o_gassosa
    ''' return False.
    ''' </summary>
    Public Shared Function E_Combustibile_Gassoso(ByVal E As E_CATEGORIA) As Boolean
        On Error Resume Next

        Select Case E
            Case E_CATEGORIA.Gas_naturale
                Return True
            Case E_CATEGORIA.GPL
                Return True
            Case Else
                Return False
        End Select
    End Function


    ''' <summary>
    ''' The match is exact and case-sensitive against the labels from E_CATEGORIA_DaEnum_AString. An
    ''' empty, unknown or differently cased string falls through to Gas_naturale. NomeCategoria
    ''' produces different labels for three categories, so "Biomassa liquida o gassosa" passed here
    ''' returns Gas_naturale, not Biomassa_liquida_o_gassosa.
    ''' </summary>
    Public Shared Function E_CATEGORIA_DaString_AEnum(ByVal E As String) As E_CATEGORIA
        On Error Resume Next

        Select Case E
            Case "Gas naturale"
                Return E_CATEGORIA.Gas_naturale
            Case "Gasolio"
                Return E_CATEGORIA.Gasolio
            Case "GPL"
                Return E_CATEGORIA.GPL
            Case "Olio combustibile"
                Return E_CATEGORIA.Olio_combustibile
            Case "Biomasse solide"
                Return E_CATEGORIA.Biomassa_solida
            Case "Energia elettrica da rete"
                Return E_CATEGORIA.Energia_elettrica
            Case "Energia termica da rete (Teleriscaldamento)"
                Return E_CATEGORIA.Teleriscaldamento
            Case "Carbone"
                Return E_CATEGORIA.Carbone
            Case "Biomasse liquide e gassose"
                Return E_CATEGORIA.Biomassa_liquida_o_gassosa
            Case "Rifiuti solidi urbani"
                Return E_CATEGORIA.Rifiuti_solidi_urbani
            Case "Energia termica da rete (Teleraffrescamento)"
                Return E_CATEGORIA.Teleraffrescamento
        End Select
        ' Default for any string with no case, so callers cannot tell a real Gas_naturale from an
        ' unrecognised label.
        Return E_CATEGORIA.Gas_naturale
    End Function

    ''' <summary>
    ''' Inverse of E_CATEGORIA_DaString_AEnum for values 0 to 10, so each label returned here maps
    ''' back to the same value. Values 11 to 16 return "", which E_CATEGORIA_DaString_AEnum would
    ''' turn into Gas_naturale.
    ''' </summary>
    Public Shared Function E_CATEGORIA_DaEnum_AString(ByVal E As E_CATEGORIA) As String
        On Error Resume Next

        Select Case E
            Case E_CATEGORIA.Gas_naturale
                Return "Gas naturale"
            Case E_CATEGORIA.Gasolio
                Return "Gasolio"
            Case E_CATEGORIA.GPL
                Return "GPL"
            Case E_CATEGORIA.Olio_combustibile
                Return "Olio combustibile"
            Case E_CATEGORIA.Biomassa_solida
                Return "Biomasse solide"
            Case E_CATEGORIA.Energia_elettrica
                Return "Energia elettrica da rete"
            Case E_CATEGORIA.Teleriscaldamento
                Return "Energia termica da rete (Teleriscaldamento)"
            Case E_CATEGORIA.Carbone
                Return "Carbone"
            Case E_CATEGORIA.Biomassa_liquida_o_gassosa
                Return "Biomasse liquide e gassose"
            Case E_CATEGORIA.Rifiuti_solidi_urbani
                Return "Rifiuti solidi urbani"
            Case E_CATEGORIA.Teleraffrescamento
                Return "Energia termica da rete (Teleraffrescamento)"
        End Select
        Return ""
    End Function


    ''' <summary>
    ''' Fattore di conversione per tipo
    ''' </summary>
    ''' <param name="progettoCorrente"></param>
    ''' <param name="categoria"></param>
    ''' <param name="REN"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function FattoreConversione_per_Categoria(ByVal progettoCorrente As clProgetto, ByVal categoria As clCombustibile.E_CATEGORIA, ByVal REN As Boolean) As Double
        ' REN True selects the fpren_..._Off field of the project for the category and False
        ' selects the fpnren_..._Off field. The result goes into the function's own return
        ' variable, so a category with no case (11 to 16) returns 0. If progettoCorrente is
        ' Nothing, the member access raises, the error is skipped, and the result is also 0.
        On Error Resume Next

        Select Case categoria
            Case clCombustibile.E_CATEGORIA.Gas_naturale
                If REN Then
                    FattoreConversione_per_Categoria = progettoCorrente.fpren_Gas_Off
                Else
                    FattoreConversione_per_Categoria = progettoCorrente.fpnren_Gas_Off
                End If
            Case clCombustibile.E_CATEGORIA.Gasolio
                If REN Then
                    FattoreConversione_per_Categoria = progettoCorrente.fpren_Gasolio_Off
                Else
                    FattoreConversione_per_Categoria = progettoCorrente.fpnren_Gasolio_Off
                End If
            Case clCombustibile.E_CATEGORIA.GPL
                If REN Then
                    FattoreConversione_per_Categoria = progettoCorrente.fpren_GPL_Off
                Else
                    FattoreConversione_per_Categoria = progettoCorrente.fpnren_GPL_Off
                End If
            Case clCombustibile.E_CATEGORIA.Olio_combustibile
                If REN Then
                    FattoreConversione_per_Categoria = progettoCorrente.fpren_OlioComb_Off
                Else
                    FattoreConversione_per_Categoria = progettoCorrente.fpnren_OlioComb_Off
                End If
            Case clCombustibile.E_CATEGORIA.Biomassa_solida
                If REN Then
                    FattoreConversione_per_Categoria = progettoCorrente.fpren_Bio_Solide_Off
                Else
                    FattoreConversione_per_Categoria = progettoCorrente.fpnren_Bio_Solide_Off
                End If
            Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                If REN Then
                    FattoreConversione_per_Categoria = progettoCorrente.fpren_TeleRisc_Off
                Else
                    FattoreConversione_per_Categoria = progettoCorrente.fpnren_TeleRisc_Off
                End If
            Case clCombustibile.E_CATEGORIA.Energia_elettrica
                If REN Then
                    FattoreConversione_per_Categoria = progettoCorrente.fpren_EnEl_Off
                Else
                    FattoreConversione_per_Categoria = progettoCorrente.fpnren_EnEl_Off
                End If
            Case clCombustibile.E_CATEGORIA.Carbone
                If REN Then
                    FattoreConversione_per_Categoria = progettoCorrente.fpren_Carbone_Off
                Else
                    FattoreConversione_per_Categoria = progettoCorrente.fpnren_Carbone_Off
                End If
            Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                If REN Then
                    FattoreConversione_per_Categoria = progettoCorrente.fpren_Bio_LiquideGassose_Off
                Else
                    FattoreConversione_per_Categoria = progettoCorrente.fpnren_Bio_LiquideGassose_Off
                End If
            Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                If REN Then
                    FattoreConversione_per_Categoria = progettoCorrente.fpren_RifiutiSolidiUrbani_Off
                Else
                    FattoreConversione_per_Categoria = progettoCorrente.fpnren_RifiutiSolidiUrbani_Off
                End If
            Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                If REN Then
                    FattoreConversione_per_Categoria = progettoCorrente.fpren_TeleRaff_Off
                Else
                    FattoreConversione_per_Categoria = progettoCorrente.fpnren_TeleRaff_Off
                End If
        End Select
    End Function

    ''' <summary>
    ''' The unit is chosen by category: volume (m plus ChrW(179), superscript three) for natural
    ''' gas, kg for liquids, GPL and solids, and kWh for electricity and district heating or
    ''' cooling. Categories with no case leave the return variable unset, so the caller gets Nothing
    ''' rather than "".
    ''' </summary>
    Public Shared Function UM_Consumo_PerCategoria(ByVal categoria As clCombustibile.E_CATEGORIA) As String
        On Error Resume Next

        Select Case categoria
            Case clCombustibile.E_CATEGORIA.Gas_naturale
                UM_Consumo_PerCategoria = "m" & ChrW(179)
            Case clCombustibile.E_CATEGORIA.Gasolio
                UM_Consumo_PerCategoria = "kg"
            Case clCombustibile.E_CATEGORIA.GPL
                UM_Consumo_PerCategoria = "kg"
            Case clCombustibile.E_CATEGORIA.Olio_combustibile
                UM_Consumo_PerCategoria = "kg"
            Case clCombustibile.E_CATEGORIA.Biomassa_solida
                UM_Consumo_PerCategoria = "kg"
            Case clCombustibile.E_CATEGORIA.Energia_elettrica
                UM_Consumo_PerCategoria = "kWh"
            Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                UM_Consumo_PerCategoria = "kWh"
            Case clCombustibile.E_CATEGORIA.Carbone
                UM_Consumo_PerCategoria = "kg"
            Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                UM_Consumo_PerCategoria = "kg"
            Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                UM_Consumo_PerCategoria = "kg"
            Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                UM_Consumo_PerCategoria = "kWh"
        End Select
    End Function

    ''' <summary>
    ''' Names a fixed archive record for the category, optionally renames it through a swap file,
    ''' loads that record by name and copies its unit, heating value, cost and cost rate into the
    ''' ByRef outputs. If no record is found, Id stays 0 and every output keeps the value the caller
    ''' passed in. A category with no case leaves nome empty, so readFromDB returns 0 at once
    ''' without a query.
    ''' </summary>
    Public Shared Sub informazioniCategoria(ByVal categoria As clCombustibile.E_CATEGORIA, Optional ByRef PCI As Double = 0, Optional ByRef UM_PCI As String = "", Optional ByRef COSTO As Double = 0, Optional ByRef UM As String = "", Optional ByRef TassoCosto As Double = 0, Optional ByVal swapCombustibiliDiagnosi As Boolean = False, Optional ByVal CENED As Double = 0)
        On Error Resume Next

        Dim nome As String = ""
        Select Case categoria
            Case clCombustibile.E_CATEGORIA.Gas_naturale
                nome = "Metano"
            Case clCombustibile.E_CATEGORIA.Gasolio
                nome = "Gasolio"
            Case clCombustibile.E_CATEGORIA.GPL
                nome = "GPL"
            Case clCombustibile.E_CATEGORIA.Olio_combustibile
                nome = "Olio combustibile"
            Case clCombustibile.E_CATEGORIA.Biomassa_solida
                nome = "Biomasse-Pellet"
            Case clCombustibile.E_CATEGORIA.Energia_elettrica
                nome = "Energia elettrica"
            Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                nome = "Combustibile per Teleriscaldamento"
            Case clCombustibile.E_CATEGORIA.Carbone
                nome = "Carbone"
            Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                nome = "Biomassa liquida o gassosa"
            Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                nome = "Rifiuti solidi urbani"
            Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                nome = "Combustibile per Teleraffrescamento"
        End Select
        Dim c_combustibile As New clCombustibile
        ' The swap file is read only when the caller asks. Its text is split on ';' into "old|new"
        ' pairs, and the first pair whose left side equals the current name replaces it. For
        ' example, "Metano|Metano rete;" with Gas_naturale loads "Metano rete". One pass only, so
        ' pairs do not chain.
        If swapCombustibiliDiagnosi Then
            'debbo controllare se c'è un file di richiesta swap combustibile
            Dim f_swap As String = System.IO.Path.Combine(ClGlobal.folderTemp, "swapcombustibili.txt")
            If System.IO.File.Exists(f_swap) Then
                Dim combustibili_swap As New Dictionary(Of String, String)
                Dim l_linee() As String = System.IO.File.ReadAllText(f_swap).Split(";"c)
                If Not IsNothing(l_linee) Then
                    Dim a As String
                    Dim b As String
                    For index = 0 To l_linee.Count - 1
                        ' Empty pieces, such as the one after a trailing ';', are skipped before
                        ' splitting on '|'.
                        If l_linee(index) <> "" Then
                            a = l_linee(index).Split("|"c)(0)
                            b = l_linee(index).Split("|"c)(1)
                            If a = nome Then
                                nome = b
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If
        End If


        ' Passing Nothing makes readFromDB open and close its own connection.
        c_combustibile.readFromDB(nome, Nothing)
        If c_combustibile.Id > 0 Then
            UM_PCI = c_combustibile.UM_PotereCalorifico
            ' Drops the first two characters of the stored cost unit. If the string is shorter
            ' than two characters, Substring raises, the error is skipped, and UM keeps the
            ' caller's value while the remaining outputs are still filled.
            UM = c_combustibile.UM_Costo.Substring(2)
            ' Only whether CENED is zero matters: any nonzero value takes the heating value from
            ' the fixed table in GetPCICombustibileCENED2 instead of the loaded record.
            If CENED <> 0 Then
                PCI = GetPCICombustibileCENED2(categoria)
            Else
                PCI = c_combustibile.PotereCalorificoInf
            End If
            COSTO = c_combustibile.Costo
            TassoCosto = c_combustibile.TassoCosto
        End If
        c_combustibile = Nothing
    End Sub

    ''' <summary>
    ''' Returns fixed constants per category, independent of the archive. Electricity, district
    ''' heating and cooling, and municipal waste give 1, and any category without a case gives 0.
    ''' </summary>
    Private Shared Function GetPCICombustibileCENED2(categoria As clCombustibile.E_CATEGORIA) As Double

        Select Case categoria
            Case clCombustibile.E_CATEGORIA.Gas_naturale
                Return 9.94
            Case clCombustibile.E_CATEGORIA.Gasolio
                Return 11.87
            Case clCombustibile.E_CATEGORIA.GPL
                Return 12.806
            Case clCombustibile.E_CATEGORIA.Olio_combustibile
                Return 11.41
            Case clCombustibile.E_CATEGORIA.Biomassa_solida
                Return 4.9
            Case clCombustibile.E_CATEGORIA.Energia_elettrica
                Return 1
            Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                Return 1
            Case clCombustibile.E_CATEGORIA.Carbone
                Return 9.306
            Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                Return 4.9
            Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                Return 1
            Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                Return 1
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Same copy as the end of informazioniCategoria, but from an instance the caller already
    ''' holds: no swap file, no database read and no CENED override. An instance with Id of 0 or
    ''' less leaves all outputs unchanged.
    ''' </summary>
    Public Shared Sub informazioniCategoriaNew(ByVal Combustibile As clCombustibile, Optional ByRef PCI As Double = 0, Optional ByRef UM_PCI As String = "", Optional ByRef COSTO As Double = 0, Optional ByRef UM As String = "", Optional ByRef TassoCosto As Double = 0)
        On Error Resume Next


        If Combustibile.Id > 0 Then
            UM_PCI = Combustibile.UM_PotereCalorifico
            ' The same two-character trim of the cost unit as in informazioniCategoria, so both
            ' paths return the unit in the same form.
            UM = Combustibile.UM_Costo.Substring(2)
            PCI = Combustibile.PotereCalorificoInf
            COSTO = Combustibile.Costo
            TassoCosto = Combustibile.TassoCosto
        End If
    End Sub

    ''' <summary>
    ''' Display labels. These differ from E_CATEGORIA_DaEnum_AString for district heating (lower
    ''' case "teleriscaldamento"), liquid or gaseous biomass and district cooling, so they do not
    ''' map back through E_CATEGORIA_DaString_AEnum. Values 11 to 16 return "".
    ''' </summary>
    Public Shared Function NomeCategoria(ByVal categoria As clCombustibile.E_CATEGORIA) As String
        Select Case categoria
            Case clCombustibile.E_CATEGORIA.Gas_naturale
                Return "Gas naturale"
            Case clCombustibile.E_CATEGORIA.Gasolio
                Return "Gasolio"
            Case clCombustibile.E_CATEGORIA.GPL
                Return "GPL"
            Case clCombustibile.E_CATEGORIA.Olio_combustibile
                Return "Olio combustibile"
            Case clCombustibile.E_CATEGORIA.Biomassa_solida
                Return "Biomasse solide"
            Case clCombustibile.E_CATEGORIA.Energia_elettrica
                Return "Energia elettrica da rete"
            Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                Return "Energia termica da rete (teleriscaldamento)"
            Case clCombustibile.E_CATEGORIA.Carbone
                Return "Carbone"
            Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                Return "Biomassa liquida o gassosa"
            Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                Return "Rifiuti solidi urbani"
            Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                Return "Combustibile per Teleraffrescamento"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Returns the raw Categoria integer of the first row whose nome matches. It returns -1 when
    ''' the name is empty, no usable connection is available, no row matches, or the query fails.
    ''' </summary>
    Public Shared Function GetCategoria(ByVal nome As String, ByVal connection As SqlCeConnection) As Integer
        Dim risultato As Integer = -1

        ' The short name is widened first because readDataFromRecord and saveDataOnRecord keep
        ' only the long form, so the short form would match no stored row.
        If nome = "Teleriscaldamento" Then
            nome = "Combustibile per Teleriscaldamento"
        End If


        Dim correctlyOpened As Boolean
        If nome = "" Then Return -1
        ' When the caller passes no connection, one is opened here and closed in Finally. A
        ' connection supplied by the caller is left open for the caller to close.
        If connection Is Nothing Then connection = clHelperDBSqlCE.getConnection : correctlyOpened = True

        If connection Is Nothing Then Return -1
        ' State 0 is ConnectionState.Closed, so a closed or broken connection gives -1 without a
        ' query.
        If connection.State = 0 Then Return -1
        If connection.State = ConnectionState.Broken Then Return -1

        Using cmd = connection.CreateCommand
            Try
                cmd.CommandText = "SELECT categoria FROM Combustibili WHERE nome=@_c1"
                ' The name goes through the same controlloStringaDaRegistrare conversion that
                ' saveDataOnRecord applies before storing nome, so the lookup compares like with
                ' like.
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(nome, False)


                Dim tabella As SqlCeDataReader
                tabella = cmd.ExecuteReader()

                If tabella.Read() = True Then
                    ' A null Categoria makes the Integer conversion throw. The exception is logged
                    ' and risultato stays -1.
                    risultato = CType(tabella.GetValue(0), Integer)
                End If
                tabella.Close()

            Catch ex As Exception
                Log.WriteException(ex)
            Finally
                If correctlyOpened Then connection.Close()
            End Try
        End Using
        Return risultato
    End Function

    ''' <summary>
    ''' carica i combustibili disponibili caricandoli per and specializzazione
    ''' </summary>
    ''' <param name="cmb"></param>
    ''' <param name="qualiCombustibili">indica la tipologia di combustibili disponibili</param>
    ''' <remarks></remarks>
    Public Shared Sub CaricaCombustibiliNellaCombo(ByRef cmb As ComboBox, ByVal qualiCombustibili As clCollezioneCombustibili.E_QUALI_COMBUSTIBILI)
        ' Fills the combo with wrapper items whose Text is the display form of the name and whose
        ' InfoAggiuntiva holds the lower heating value as a string. The string comes from CStr, so
        ' its decimal separator follows the current culture. Any error stops nothing: the
        ' remaining items are still added.
        On Error Resume Next


        Dim listaComb As New clCollezioneCombustibili
        listaComb.CaricaCombustibiliDaDB(qualiCombustibili, "")

        ' BeginUpdate and EndUpdate hold back redrawing while the list is cleared and refilled.
        cmb.BeginUpdate()
        cmb.Items.Clear()
        Dim elemento As clElementoComboInfoAggiuntiva
        For Each comb In listaComb
            elemento = New clElementoComboInfoAggiuntiva

            elemento.Text = ControlliStringhe.controlloStringaDaVisualizzare(comb.NomeCombustibile)
            elemento.InfoAggiuntiva = CStr(comb.PotereCalorificoInf)

            cmb.Items.Add(elemento)
            cmb.DisplayMember = "Text"
            elemento = Nothing
        Next

        ' Selects the first item only when something was loaded. This raises the combo's
        ' selection-change event before EndUpdate runs.
        If cmb.Items.Count > 0 Then
            cmb.SelectedIndex = 0
        End If
        cmb.EndUpdate()
    End Sub
    ''' <summary>
    ''' legge il combustibile associato all'ID e ne ritorna l'id, 0 in caso di fallimento
    ''' </summary>
    ''' <param name="_id">id del combustibile</param>
    ''' <param name="connection">connessione al database di partenza</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function readFromDB(ByVal _id As Integer, Optional ByVal connection As SqlCeConnection = Nothing) As Integer

        ' Resetting Id before any check makes the return value reliable: when no row is found or
        ' the query fails, the method returns 0 even if the object had an Id before. The other
        ' properties keep their earlier values in that case.
        Me.Id = 0
        Dim correctlyOpened As Boolean
        ' An id of 0 means no record, so no connection is opened.
        If _id = 0 Then Return 0
        ' Same ownership rule as GetCategoria: only a connection opened here is closed in Finally.
        If connection Is Nothing Then connection = clHelperDBSqlCE.getConnection : correctlyOpened = True

        If connection Is Nothing Then Return 0
        If connection.State = 0 Then Return 0
        If connection.State = ConnectionState.Broken Then Return 0

        Using cmd = connection.CreateCommand
            Try
                cmd.CommandText = "SELECT * FROM [Combustibili] WHERE [id]=@_c1"
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id


                Dim tabella As SqlCeDataReader

                tabella = cmd.ExecuteReader()

                ' Only the first row is read, and readDataFromRecord sets Id from it, which
                ' becomes the return value.
                If tabella.Read() = True Then
                    Me.readDataFromRecord(tabella)
                End If
                tabella.Close()

            Catch ex As Exception
                Log.WriteException(ex)
            Finally
                If correctlyOpened Then connection.Close()
            End Try
        End Using
        Return Me.Id
    End Function

    ''' <summary>
    ''' legge il combustibile associato al nome e ne ritorna l'id, 0 in caso di fallimento
    ''' </summary>
    ''' <param name="_nome">nome del combustibile</param>
    ''' <param name="connection">connessione al database di partenza</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function readFromDB(ByVal _nome As String, Optional ByVal connection As SqlCeConnection = Nothing) As Integer

        ' Same reset, so a failed lookup by name also returns 0.
        Me.Id = 0
        Dim correctlyOpened As Boolean
        If _nome = "" Then Return 0
        If connection Is Nothing Then connection = clHelperDBSqlCE.getConnection : correctlyOpened = True

        If connection Is Nothing Then Return 0
        If connection.State = 0 Then Return 0
        If connection.State = ConnectionState.Broken Then Return 0

        Using cmd = connection.CreateCommand
            Try
                ' The match is exact on the nome column. If several rows share a name, only the
                ' first row returned is loaded, and the query sets no order.
                cmd.CommandText = "SELECT * FROM [Combustibili] WHERE [nome]=@_c1"
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = _nome


                Dim tabella As SqlCeDataReader

                tabella = cmd.ExecuteReader()

                If tabella.Read() = True Then
                    Me.readDataFromRecord(tabella)
                End If
                tabella.Close()

            Catch ex As Exception
                Log.WriteException(ex)
            Finally
                If correctlyOpened Then connection.Close()
            End Try
        End Using
        Return Me.Id
    End Function

    ''' <summary>
    ''' Copies each column into its property. A null column leaves the property unchanged, except
    ''' Cloud and Sync, which fall back to False. An error on any line does not stop the rest of the
    ''' copy. The reader must be positioned on a row, which both readFromDB overloads ensure by
    ''' calling Read first.
    ''' </summary>
    Public Sub readDataFromRecord(ByVal tabella As SqlCeDataReader)
        On Error Resume Next

        If Not IsDBNull(tabella.Item("Id")) Then Me.Id = CType(tabella.Item("Id"), Integer)

        If Not IsDBNull(tabella.Item("nome")) Then Me.NomeCombustibile = CType(tabella.Item("nome"), String)
        ' The short name is always shown in its long form. saveDataOnRecord applies the same rule,
        ' so the short form is never written back.
        If Me.NomeCombustibile = "Teleriscaldamento" Then
            Me.NomeCombustibile = "Combustibile per Teleriscaldamento"
        End If

        ' The integer is cast without a range check, so a stored number outside the enum stays in
        ' Categoria as that raw value.
        If Not IsDBNull(tabella.Item("Categoria")) Then Me.Categoria = CType(tabella.Item("Categoria"), E_CATEGORIA)
        If Not IsDBNull(tabella.Item("UM")) Then Me.UM_Costo = CType(tabella.Item("UM"), String)

        If Not IsDBNull(tabella.Item("TassoCosto")) Then Me.TassoCosto = CType(tabella.Item("TassoCosto"), Double)
        If Not IsDBNull(tabella.Item("PotereCalorifico")) Then Me.PotereCalorificoInf = CType(tabella.Item("PotereCalorifico"), Double)
        If Not IsDBNull(tabella.Item("PotereCalorificoSup")) Then Me.PotereCalorificoSup = CType(tabella.Item("PotereCalorificoSup"), Double)
        If Not IsDBNull(tabella.Item("Costo")) Then Me.Costo = CType(tabella.Item("Costo"), Double)
        If Not IsDBNull(tabella.Item("UM_PotereCalorifico")) Then Me.UM_PotereCalorifico = CType(tabella.Item("UM_PotereCalorifico"), String)
        If Not IsDBNull(tabella.Item("MH20_st")) Then Me.MH20_st = CType(tabella.Item("MH20_st"), Double)
        If Not IsDBNull(tabella.Item("UM_MH20_st")) Then Me.UM_MH20_st = CType(tabella.Item("UM_MH20_st"), String)
        If Not IsDBNull(tabella.Item("Vair_st")) Then Me.Vair_st = CType(tabella.Item("Vair_st"), Double)
        If Not IsDBNull(tabella.Item("Vfl_st_dry")) Then Me.Vfl_st_dry = CType(tabella.Item("Vfl_st_dry"), Double)
        If Not IsDBNull(tabella.Item("CO2")) Then Me.CO2 = CType(tabella.Item("CO2"), Double)
        If Not IsDBNull(tabella.Item("UM_CO2")) Then Me.UM_CO2 = CType(tabella.Item("UM_CO2"), String)
        If Not IsDBNull(tabella.Item("Modificabile")) Then Me.Modificabile = CType(tabella.Item("Modificabile"), Boolean)
        If Not IsDBNull(tabella.Item("CombustibileFossile")) Then Me.Gas_CombustibileFossile = CType(tabella.Item("CombustibileFossile"), Boolean)
        If Not IsDBNull(tabella.Item("Biomassa")) Then Me.Biomassa = CType(tabella.Item("Biomassa"), Boolean)
        If Not IsDBNull(tabella.Item("PompaCalore_Compressione")) Then Me.PompaCalore_Compressione = CType(tabella.Item("PompaCalore_Compressione"), Boolean)
        If Not IsDBNull(tabella.Item("PompaCalore_Assorbimento")) Then Me.PompaCalore_Assorbimento = CType(tabella.Item("PompaCalore_Assorbimento"), Boolean)
        If Not IsDBNull(tabella.Item("Cogenerazione")) Then Me.Cogenerazione = CType(tabella.Item("Cogenerazione"), Boolean)
        If Not IsDBNull(tabella.Item("Teleriscaldamento")) Then Me.Teleriscaldamento = CType(tabella.Item("Teleriscaldamento"), Boolean)
        If Not IsDBNull(tabella.Item("EnergiaElettrica")) Then Me.EnergiaElettrica = CType(tabella.Item("EnergiaElettrica"), Boolean)
        If Not IsDBNull(tabella.Item("DataModifica")) Then Me.DataModifica = CType(tabella.Item("DataModifica"), Date)

        If Not IsDBNull(tabella.Item("note")) Then Me.Note = CType(tabella.Item("note"), String)
        If Not IsDBNull(tabella.Item("codice")) Then Me.Codice = CType(tabella.Item("codice"), String)
        If Not IsDBNull(tabella.Item("GUID")) Then Me.GUID = CType(tabella.Item("GUID"), String)
        If Not IsDBNull(tabella.Item("visibile")) Then Me.Visibile = CType(tabella.Item("visibile"), Boolean)
        If Not IsDBNull(tabella.Item("programma")) Then Me.Programma = CType(tabella.Item("programma"), String)
        If Not IsDBNull(tabella.Item("Autore")) Then Me.Autore = CType(tabella.Item("Autore"), String)
        If Not IsDBNull(tabella.Item("RicavatoDa")) Then Me.RicavatoDa = CType(tabella.Item("RicavatoDa"), String)
        If Not IsDBNull(tabella.Item("Bloccato")) Then Me.Bloccato = CType(tabella.Item("Bloccato"), Boolean)
        ' Unlike most columns, a null here overwrites the earlier value with False instead of
        ' keeping it.
        If Not IsDBNull(tabella.Item("Cloud")) Then Me.Cloud = CType(tabella.Item("Cloud"), Boolean) Else Me.Cloud = False
        If Not IsDBNull(tabella.Item("sync")) Then Me.Sync = CType(tabella.Item("sync"), Boolean) Else Me.Sync = False

        ' The image name is not stored in the table, so every object loaded from the database has
        ' it cleared.
        Me.Immagine = ""
    End Sub

    ''' <summary>
    ''' scrive questa combustibile su database ritornando l'ID del record relativo ad esso
    ''' e scrivendolo nelle proprietà di questa combustibile
    ''' </summary>
    ''' <param name="connection">connessione al database</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function writeOnDB(ByVal connection As SqlCeConnection, Optional ByVal CercaConGUID As Boolean = False, Optional ByVal nonModificareData As Boolean = False) As Integer

        ' Stays 0 on every failure path, including an exception, which is logged.
        Dim result As Integer
        Dim correctlyOpened As Boolean
        ' A connection opened here comes from getConnectionWrite, not getConnection, and is closed
        ' in Finally. A connection supplied by the caller stays open.
        If connection Is Nothing Then connection = clHelperDBSqlCE.getConnectionWrite : correctlyOpened = True

        If connection Is Nothing Then Return 0
        If connection.State = 0 Then Return 0
        If connection.State = ConnectionState.Broken Then Return 0

        Using cmd = connection.CreateCommand
            Try
                Dim sqlText As New StringBuilder

                ' With CercaConGUID the row is matched by GUID even when Id is 0, so an object
                ' read from XML can update the row that shares its GUID. Otherwise Id greater than
                ' 0 means update and anything else means insert.
                If Id > 0 OrElse CercaConGUID Then
                    'id>0, update
                    sqlText.Append("UPDATE [Combustibili] SET ")
                    sqlText.Append("nome=@_c1,")
                    sqlText.Append("Categoria=@_c2,")
                    sqlText.Append("um=@_c3,")
                    sqlText.Append("TassoCosto=@_c4,")
                    sqlText.Append("PotereCalorifico=@_c5,")
                    sqlText.Append("PotereCalorificoSup=@_c6,")
                    sqlText.Append("Costo=@_c7,")
                    sqlText.Append("UM_PotereCalorifico=@_c8,")
                    sqlText.Append("MH20_st=@_c9,")
                    sqlText.Append("UM_MH20_st=@_c10,")
                    sqlText.Append("Vair_st=@_c11,")
                    sqlText.Append("Vfl_st_dry=@_c12,")
                    sqlText.Append("CO2=@_c13,")
                    sqlText.Append("UM_CO2=@_c14,")
                    sqlText.Append("Modificabile=@_c15,")
                    sqlText.Append("CombustibileFossile=@_c16,")
                    sqlText.Append("Biomassa=@_c17,")
                    sqlText.Append("PompaCalore_Compressione=@_c18,")
                    sqlText.Append("PompaCalore_Assorbimento=@_c19,")
                    sqlText.Append("Cogenerazione=@_c20,")
                    sqlText.Append("Teleriscaldamento=@_c21,")
                    sqlText.Append("EnergiaElettrica=@_c22,")
                    sqlText.Append("dataModifica=@_c23,")
                    sqlText.Append("Note=@_c24,")
                    sqlText.Append("Codice=@_c25,")
                    sqlText.Append("GUID=@_c26,")
                    sqlText.Append("Visibile=@_c27,")
                    sqlText.Append("Programma=@_c28,")
                    sqlText.Append("Autore=@_c29,")
                    sqlText.Append("RicavatoDa=@_c30,")
                    sqlText.Append("Bloccato=@_c31,")
                    sqlText.Append("Cloud=@_c32,")
                    sqlText.Append("Sync=@_c33 WHERE ")
                    If CercaConGUID Then
                        sqlText.Append("[GUID]=@_c0")
                        cmd.CommandText = sqlText.ToString
                        ' The GUID goes in raw, matching saveDataOnRecord, which also writes GUID
                        ' without string conversion, so the compared values have the same form.
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = Me.GUID
                    Else
                        sqlText.Append("[id]=@_c0")
                        cmd.CommandText = sqlText.ToString
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = Me.Id
                    End If

                Else
                    'insert
                    sqlText.Append("INSERT INTO [Combustibili] ")
                    sqlText.Append("(nome,")
                    sqlText.Append("Categoria,")
                    sqlText.Append("um,")
                    sqlText.Append("TassoCosto,")
                    sqlText.Append("PotereCalorifico,")
                    sqlText.Append("PotereCalorificoSup,")
                    sqlText.Append("Costo,")
                    sqlText.Append("UM_PotereCalorifico,")
                    sqlText.Append("MH20_st,")
                    sqlText.Append("UM_MH20_st,")
                    sqlText.Append("Vair_st,")
                    sqlText.Append("Vfl_st_dry,")
                    sqlText.Append("CO2,")
                    sqlText.Append("UM_CO2,")
                    sqlText.Append("Modificabile,")
                    sqlText.Append("CombustibileFossile,")
                    sqlText.Append("Biomassa,")
                    sqlText.Append("PompaCalore_Compressione,")
                    sqlText.Append("PompaCalore_Assorbimento,")
                    sqlText.Append("Cogenerazione,")
                    sqlText.Append("Teleriscaldamento,")
                    sqlText.Append("EnergiaElettrica,")
                    sqlText.Append("dataModifica,")
                    sqlText.Append("Note,")
                    sqlText.Append("Codice,")
                    sqlText.Append("GUID,")
                    sqlText.Append("Visibile,")
                    sqlText.Append("Programma,")
                    sqlText.Append("Autore,")
                    sqlText.Append("RicavatoDa,")
                    sqlText.Append("Bloccato,")
                    sqlText.Append("Cloud,")
                    sqlText.Append("Sync)")
                    ' The placeholders @_c1 to @_c33 line up one to one with the column list, and
                    ' saveDataOnRecord adds them under the same names for both statements.
                    sqlText.Append(" VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28,@_c29,@_c30,@_c31,@_c32,@_c33)")
                    cmd.CommandText = sqlText.ToString
                End If

                Dim numRowAggiornate As Integer

                ' Parameters are added after the statement is built. @_c0 exists only for UPDATE.
                ' The date is stamped unless the caller sets nonModificareData.
                Me.saveDataOnRecord(cmd, Not nonModificareData)
                numRowAggiornate = cmd.ExecuteNonQuery()


                ' For an update the result is the Id already on the object. The GUID path does not
                ' read back the row's id, so it returns Me.Id even when that is 0.
                If Id > 0 OrElse CercaConGUID Then
                    result = Me.Id
                    ' On the id path the row count is not checked, so an update that hits no row
                    ' still returns Me.Id.
                    If CercaConGUID AndAlso numRowAggiornate = 0 Then result = 0 'sicuramente è stato cambiato
                Else

                    ' Runs on the same command and connection right after the insert, before
                    ' Finally closes it, so @@IDENTITY returns this insert's generated key. The
                    ' leftover parameters are ignored by this query.
                    cmd.CommandText = "SELECT @@IDENTITY"
                    result = CInt(cmd.ExecuteScalar())
                    ' Storing the new key makes a later writeOnDB on this object update the same
                    ' row instead of inserting a duplicate.
                    Me.Id = result

                End If

            Catch ex As Exception
                Log.WriteException(ex)
            Finally
                If correctlyOpened Then connection.Close()
            End Try
        End Using
        Return result

    End Function

    ''' <summary>
    ''' Adds the 33 parameters shared by the INSERT and UPDATE built in writeOnDB. Names and order
    ''' must match those statements. The name rewrite changes the object itself, not only the value
    ''' sent.
    ''' </summary>
    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand, ByVal aggiornaData As Boolean)
        On Error Resume Next
        If Me.NomeCombustibile = "Teleriscaldamento" Then
            Me.NomeCombustibile = "Combustibile per Teleriscaldamento"
        End If
        cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.NomeCombustibile, False)
        ' The enum goes out as its integer, which readDataFromRecord casts back.
        cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.Int)).Value = Me.Categoria
        cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.UM_Costo, False)
        ' The Double properties are sent as Decimal parameters, so the column's decimal precision
        ' limits what comes back on the next read.
        cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.Decimal)).Value = Me.TassoCosto
        cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.Decimal)).Value = Me.PotereCalorificoInf
        cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = Me.PotereCalorificoSup
        cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.Decimal)).Value = Me.Costo
        cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.UM_PotereCalorifico, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.Decimal)).Value = Me.MH20_st
        cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.UM_MH20_st, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.Decimal)).Value = Me.Vair_st
        cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.Decimal)).Value = Me.Vfl_st_dry
        cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.Decimal)).Value = Me.CO2
        cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.UM_CO2, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.Bit)).Value = Me.Modificabile
        cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.Bit)).Value = Me.Gas_CombustibileFossile
        cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.Bit)).Value = Me.Biomassa
        cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.Bit)).Value = Me.PompaCalore_Compressione
        cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.Bit)).Value = Me.PompaCalore_Assorbimento
        cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.Bit)).Value = Me.Cogenerazione
        cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.Bit)).Value = Me.Teleriscaldamento
        cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.Bit)).Value = Me.EnergiaElettrica
        ' When aggiornaData is True the row gets the current time, but Me.DataModifica is not
        ' updated, so the object keeps its old date until it is read again.
        cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.DateTime)).Value = IIf(aggiornaData, Now, Me.DataModifica)
        ' A null or empty note is stored as "", not as a database null.
        cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.NVarChar)).Value = IIf(String.IsNullOrEmpty(Me.Note), "", ControlliStringhe.controlloStringaDaRegistrare(Me.Note, False))
        cmd.Parameters.Add(New SqlCeParameter("@_c25", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Codice, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c26", SqlDbType.NVarChar)).Value = Me.GUID
        cmd.Parameters.Add(New SqlCeParameter("@_c27", SqlDbType.Bit)).Value = Me.Visibile
        cmd.Parameters.Add(New SqlCeParameter("@_c28", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Programma, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c29", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Autore, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c30", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.RicavatoDa, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c31", SqlDbType.Bit)).Value = Me.Bloccato
        cmd.Parameters.Add(New SqlCeParameter("@_c32", SqlDbType.Bit)).Value = Me.Cloud
        cmd.Parameters.Add(New SqlCeParameter("@_c33", SqlDbType.Bit)).Value = Me.Sync
    End Sub


    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes one ArchivioCombustibili element inside the element that XmlSerializer opens. Numbers
    ''' go through Str, which always uses a period as the decimal separator and adds a leading space
    ''' for non-negative values, so Trim removes it: 9.94 becomes " 9.94" and then "9.94". Val reads
    ''' the same form back in ReadXml.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("ArchivioCombustibili")

        writer.WriteElementString("ID", CStr(Me.Id))

        writer.WriteElementString("NomeCombustibile", Me.NomeCombustibile)
        writer.WriteElementString("UM", Me.UM_Costo)
        writer.WriteElementString("PotereCalorifico", Str(Me.PotereCalorificoInf).Trim)
        writer.WriteElementString("Costo", Str(Me.Costo).Trim)
        writer.WriteElementString("PotereCalorificoSup", Str(Me.PotereCalorificoSup).Trim)
        writer.WriteElementString("UM_PotereCalorifico", Me.UM_PotereCalorifico)
        writer.WriteElementString("MH20_st", Str(Me.MH20_st).Trim)
        writer.WriteElementString("UM_MH20_st", Me.UM_MH20_st)
        writer.WriteElementString("Vair_st", Str(Me.Vair_st).Trim)
        writer.WriteElementString("Vfl_st_dry", Str(Me.Vfl_st_dry).Trim)
        writer.WriteElementString("CO2", Str(Me.CO2).Trim)
        writer.WriteElementString("UM_CO2", Me.UM_CO2)
        ' CStr of a Boolean gives "True" or "False", which the conversions in ReadXml accept.
        writer.WriteElementString("Modificabile", CStr(Me.Modificabile))
        writer.WriteElementString("CombustibileFossile", CStr(Me.Gas_CombustibileFossile))
        writer.WriteElementString("Biomassa", CStr(Me.Biomassa))
        writer.WriteElementString("PompaCalore_Compressione", CStr(Me.PompaCalore_Compressione))
        writer.WriteElementString("PompaCalore_Assorbimento", CStr(Me.PompaCalore_Assorbimento))
        writer.WriteElementString("Cogenerazione", CStr(Me.Cogenerazione))
        writer.WriteElementString("Teleriscaldamento", CStr(Me.Teleriscaldamento))
        writer.WriteElementString("EnergiaElettrica", CStr(Me.EnergiaElettrica))
        ' CStr of an enum gives its number, for example "3" for Olio_combustibile, which ReadXml
        ' converts back with CInt.
        writer.WriteElementString("Categoria", CStr(Me.Categoria))
        writer.WriteElementString("TassoCosto", Str(Me.TassoCosto).Trim)
        writer.WriteElementString("GUID", Me.GUID)
        writer.WriteElementString("Note", Me.Note)
        writer.WriteElementString("RicavatoDa", Me.RicavatoDa)
        writer.WriteElementString("Autore", Me.Autore)
        writer.WriteElementString("Codice", Me.Codice)
        writer.WriteElementString("Visibile", CStr(Me.Visibile))
        writer.WriteElementString("Programma", Me.Programma)
        ' The date is written with CStr, so its format follows the current culture. ReadXml parses
        ' it with the same kind of conversion.
        writer.WriteElementString("DataModifica", CStr(Me.DataModifica))
        writer.WriteElementString("Bloccato", CStr(Me.Bloccato))
        writer.WriteElementString("Cloud", CStr(Me.Cloud))
        ' Omitted when False. ReadXml then leaves Sync as it was, which is False on a new
        ' instance.
        If Me.Sync = True Then writer.WriteElementString("sync", CStr(Me.Sync))
        writer.WriteEndElement()

    End Sub

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        ' A reader that has not moved yet has an empty Name, so it is first moved to the first
        ' content element.
        If reader.Name = "" Then reader.MoveToContent()
        ' Anything other than ArchivioCombustibili leaves the object untouched and the reader
        ' where it was.
        If reader.Name = "ArchivioCombustibili" Then

            reader.ReadStartElement("ArchivioCombustibili")

            ' Each ReadElementString expects the named element next, in the order WriteXml wrote
            ' them. A missing or reordered element raises, the error is skipped, and that property
            ' keeps its earlier value.
            Me.Id = CInt(reader.ReadElementString("ID"))
            Me.NomeCombustibile = reader.ReadElementString("NomeCombustibile")
            Me.UM_Costo = reader.ReadElementString("UM")
            ' Val parses the period-separated text produced by Str, regardless of the current
            ' culture.
            Me.PotereCalorificoInf = Val(reader.ReadElementString("PotereCalorifico"))
            Me.Costo = Val(reader.ReadElementString("Costo"))
            Me.PotereCalorificoSup = Val(reader.ReadElementString("PotereCalorificoSup"))
            Me.UM_PotereCalorifico = reader.ReadElementString("UM_PotereCalorifico")
            Me.MH20_st = Val(reader.ReadElementString("MH20_st"))
            Me.UM_MH20_st = reader.ReadElementString("UM_MH20_st")
            Me.Vair_st = Val(reader.ReadElementString("Vair_st"))
            Me.Vfl_st_dry = Val(reader.ReadElementString("Vfl_st_dry"))
            Me.CO2 = Val(reader.ReadElementString("CO2"))
            Me.UM_CO2 = reader.ReadElementString("UM_CO2")
            Me.Modificabile = CType(reader.ReadElementString("Modificabile"), Boolean)
            Me.Gas_CombustibileFossile = CType(reader.ReadElementString("CombustibileFossile"), Boolean)
            Me.Biomassa = CType(reader.ReadElementString("Biomassa"), Boolean)
            Me.PompaCalore_Compressione = CType(reader.ReadElementString("PompaCalore_Compressione"), Boolean)
            Me.PompaCalore_Assorbimento = CType(reader.ReadElementString("PompaCalore_Assorbimento"), Boolean)
            Me.Cogenerazione = CType(reader.ReadElementString("Cogenerazione"), Boolean)
            Me.Teleriscaldamento = CType(reader.ReadElementString("Teleriscaldamento"), Boolean)
            Me.EnergiaElettrica = CType(reader.ReadElementString("EnergiaElettrica"), Boolean)
            ' The stored number is converted to Integer and then to the enum, with no range check.
            Me.Categoria = CType(CInt(reader.ReadElementString("Categoria")), E_CATEGORIA)
            Me.TassoCosto = Val(reader.ReadElementString("TassoCosto"))
            Me.GUID = reader.ReadElementString("GUID")
            Me.Note = reader.ReadElementString("Note")
            Me.RicavatoDa = reader.ReadElementString("RicavatoDa")
            Me.Autore = reader.ReadElementString("Autore")
            Me.Codice = reader.ReadElementString("Codice")
            Me.Visibile = CBool(reader.ReadElementString("Visibile"))
            Me.Programma = reader.ReadElementString("Programma")
            Me.DataModifica = CType(reader.ReadElementString("DataModifica"), Date)
            ' The last three elements are optional, so each is read only when the reader is on it,
            ' checked in the same order WriteXml writes them.
            If reader.Name = "Bloccato" Then Me.Bloccato = CBool(reader.ReadElementString("Bloccato"))
            If reader.Name = "Cloud" Then Me.Cloud = CBool(reader.ReadElementString("Cloud"))
            If reader.Name = "sync" Then Me.Sync = CBool(reader.ReadElementString("sync"))

            ' Consumes the closing ArchivioCombustibili tag so the caller's reader is left after
            ' this object.
            reader.ReadEndElement()
        End If

    End Sub

    ''' <summary>
    ''' A member-wise copy is enough, because every property is a value type, an enum, a Date or an
    ''' immutable String, so the copy shares no mutable state. The copy keeps the same Id and GUID,
    ''' so writeOnDB on it updates the same row.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim result As clCombustibile = CType(Me.MemberwiseClone(), clCombustibile)

        Return result
    End Function


    ''' <summary>
    ''' Every new instance gets a fresh GUID and a Codice built from it. readDataFromRecord and
    ''' ReadXml overwrite these defaults when the source carries values.
    ''' </summary>
    Public Sub New()
        'codice e guidDocumento unici
        Me.GUID = System.Guid.NewGuid().ToString()
        Me.Autore = CStr(Abilitazione.CodiceCliente())
        Me.Codice = "Comb_" & Me.GUID
        Me.RicavatoDa = ""
        Me.Programma = "EpiX6"
        Me.Visibile = True
        Me.Bloccato = False
        ' A new object starts dated now. writeOnDB stamps the stored row again unless
        ' nonModificareData is set.
        Me.DataModifica = Now
    End Sub
End Class
End Namespace
