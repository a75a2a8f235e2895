' Keeps one area value and one two-element Single array for each surface kind, where a kind is an
' element (wall, floor, ceiling, roof) combined with what it faces (outside, unheated zone,
' ground). The constructor pre-fills both dictionaries with every enum member, so reading any
' defined kind works without a prior Add. Shared helpers map a project structure to a kind, a kind
' to an Italian label, and a kind plus an outside-insulation flag to a cost per square metre. An
' unmapped structure yields the value -1, which the label and cost helpers turn into an empty
' string and 0.
Namespace Superbonus
<Serializable()> Public Class clSuperficie


    ''' <summary>
    ''' Members run from 0 to 11 in groups of three per element, each group ordered outside,
    ''' unheated zone, ground; Enum.GetValues returns them in that order.
    ''' </summary>
    Public Enum TIPO_SUP
        Parete_Esterno
        Parete_ZNR
        Parete_Terreno
        Pavimento_Esterno
        Pavimento_ZNR
        Pavimento_Terreno
        Soffitto_Esterno
        Soffitto_ZNR
        Soffitto_Terreno
        Coperture_Esterno
        Coperture_ZNR
        Coperture_Terreno
    End Enum

    ''' <summary>
    ''' Returns the Italian label for a kind. Any value outside the twelve members, such as the -1
    ''' from StrutturaToTipoSuperficie, falls through Case Else and yields String.Empty.
    ''' </summary>
    Public Shared Function TipoSuperficieToString(ByVal i As TIPO_SUP) As String
        Select Case i
            Case TIPO_SUP.Parete_Esterno
                Return "Pareti verso esterno"

            Case TIPO_SUP.Parete_ZNR
                Return "Pareti verso zone non riscaldate"

            Case TIPO_SUP.Parete_Terreno
                Return "Pareti verso terreno"

            Case TIPO_SUP.Pavimento_Esterno
                Return "Pavimenti verso esterno"

            Case TIPO_SUP.Pavimento_ZNR
                Return "Pavimenti verso zone non riscaldate"

            Case TIPO_SUP.Pavimento_Terreno
                Return "Pavimenti verso terreno"

            Case TIPO_SUP.Soffitto_Esterno
                Return "Soffitti verso esterno"

            Case TIPO_SUP.Soffitto_ZNR
                Return "Soffitti verso zone non riscaldate"

            Case TIPO_SUP.Soffitto_Terreno
                Return "Soffitti verso terreno"

            Case TIPO_SUP.Coperture_Esterno
                Return "Coperture verso esterno"

            Case TIPO_SUP.Coperture_ZNR
                Return "Coperture verso zone non riscaldate"

            Case TIPO_SUP.Coperture_Terreno
                Return "Coperture verso terreno"
            Case Else

        End Select

        Return String.Empty
    End Function

    ''' <summary>
    ''' Holds all twelve keys after construction. Callers change areas through the indexer, e.g.
    ''' Superfici(TIPO_SUP.Parete_Esterno) = 120, since the property itself cannot be reassigned.
    ''' Reading a key that is not a member, such as -1, throws KeyNotFoundException.
    ''' </summary>
    Public ReadOnly Property Superfici As Dictionary(Of TIPO_SUP, Single)

    ''' <summary>
    ''' Each kind maps to its own zero-filled two-element array (indices 0 and 1), so writing into
    ''' one kind's array leaves the others unchanged.
    ''' </summary>
    Public ReadOnly Property Htr As Dictionary(Of TIPO_SUP, Single())

    ''' <summary>
    ''' Recomputed on every read by summing all twelve areas. For example, 100 on Parete_Esterno and
    ''' 50 on Coperture_Esterno with the rest at 0 gives 150, and a fresh instance gives 0.
    ''' </summary>
    Public ReadOnly Property SuperficieTotale As Single
        Get
            SuperficieTotale = 0
            For Each v As Single In Superfici.Values
                SuperficieTotale += v
            Next
        End Get
    End Property
    Public Sub New()
        InitSuperfici()
    End Sub
    ''' <summary>
    ''' Assigns the backing fields directly because ReadOnly auto-properties can only be set from
    ''' inside the class.
    ''' </summary>
    Private Sub InitSuperfici()
        ' If any statement here fails, execution continues with the next one, so a failure does
        ' not propagate out of the constructor.
        On Error Resume Next
        ' -------------------------
        _Superfici = New Dictionary(Of TIPO_SUP, Single)
        For Each v As TIPO_SUP In [Enum].GetValues(GetType(TIPO_SUP))
            Superfici.Add(v, 0)
        Next

        _Htr = New Dictionary(Of TIPO_SUP, Single())
        For Each v As TIPO_SUP In [Enum].GetValues(GetType(TIPO_SUP))
            ' New Single(1) {} declares an upper bound of 1, which gives two elements. A fresh
            ' array is created for each key, so no two kinds share the same array.
            Htr.Add(v, New Single(1) {})
        Next
    End Sub

    ''' <summary>
    ''' Maps a project structure to a kind in two steps: the structure's category string chooses the
    ''' element, then its versoEnum chooses outside, ground or unheated zone.
    ''' </summary>
    Public Shared Function StrutturaToTipoSuperficie(ByVal strutturaAttuale As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE) As TIPO_SUP

        Dim tipoVerso As String = Archivi.clProprietaProgetto.Stringa_TipologiaStruttura(strutturaAttuale)


        ' ----------------------------------------------------------------
        ' Ottengo la superficie d'interesse
        ' ----------------------------------------------------------------
        Select Case tipoVerso
            Case "Parete"
                ' ----------------------------
                ' Mi occupo delle pareti
                ' ----------------------------
                Select Case strutturaAttuale.versoEnum
                    Case Archivi.ClGlobal.E_VERSO.ESTERNO
                        ' ----------------
                        ' pareti verso esterno
                        ' ----------------
                        Return TIPO_SUP.Parete_Esterno

                    Case Archivi.ClGlobal.E_VERSO.TERRENO
                        ' ----------------
                        ' pareti verso terreno
                        ' ----------------
                        Return TIPO_SUP.Parete_Terreno

                    Case Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                        ' -----------------------------
                        ' pareti verso ambienti non riscaldati
                        ' -----------------------------
                        Return TIPO_SUP.Parete_ZNR
                End Select

            Case "Pavimento"

                ' --------------------------
                ' Mi occupo dei pavimenti
                ' --------------------------
                Select Case strutturaAttuale.versoEnum
                    Case Archivi.ClGlobal.E_VERSO.ESTERNO
                        ' ----------------
                        ' pavimenti verso esterno
                        ' ----------------
                        Return TIPO_SUP.Pavimento_Esterno

                    Case Archivi.ClGlobal.E_VERSO.TERRENO
                        ' --------------------------------
                        ' pavimenti verso terreno
                        ' --------------------------------
                        Return TIPO_SUP.Pavimento_Terreno

                    Case Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                        ' --------------------------------
                        ' pavimenti verso ambienti non riscaldati
                        ' --------------------------------
                        Return TIPO_SUP.Pavimento_ZNR

                End Select

            Case "Soffitto"
                ' -------------------------
                ' Mi occupo dei soffitti
                ' -------------------------
                Select Case strutturaAttuale.versoEnum
                    Case Archivi.ClGlobal.E_VERSO.ESTERNO
                        ' ----------------
                        ' Soffitti verso esterno
                        ' ----------------
                        Return TIPO_SUP.Soffitto_Esterno


                    Case Archivi.ClGlobal.E_VERSO.TERRENO
                        ' ----------------
                        ' Soffitti verso terreno
                        ' ----------------
                        Return TIPO_SUP.Soffitto_Terreno

                    Case Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                        ' ----------------
                        ' Soffitti verso ambienti non riscaldati
                        ' ----------------
                        Return TIPO_SUP.Soffitto_ZNR

                End Select

            Case "Copertura"
                ' -------------------------
                ' Mi occupo delle coperture
                ' -------------------------
                Select Case strutturaAttuale.versoEnum
                    Case Archivi.ClGlobal.E_VERSO.ESTERNO
                        ' ----------------
                        ' coperture verso esterno
                        ' ----------------
                        Return TIPO_SUP.Coperture_Esterno

                    Case Archivi.ClGlobal.E_VERSO.TERRENO
                        ' ----------------
                        ' coperture verso terreno
                        ' ----------------
                        Return TIPO_SUP.Coperture_Terreno

                    Case Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                        ' ----------------
                        ' coperture verso ambienti non riscaldati
                        ' ----------------
                        Return TIPO_SUP.Coperture_ZNR
                End Select

            ' This category maps to Pavimento_Terreno whatever versoEnum holds.
            Case "Stru. vs terreno"
                Return TIPO_SUP.Pavimento_Terreno
        End Select


        ' Reached when the category string matches none of the cases or the verso is none of the
        ' three handled. Because -1 is not a defined member, callers must check the result before
        ' using it as a Superfici or Htr key.
        Return CType(-1, TIPO_SUP)

    End Function
    ''' <summary>
    ''' Returns euros per square metre for insulating a kind, choosing between two figures with
    ''' isolanteEsterno. IIf evaluates both branches and returns Object, which is why the result
    ''' goes through CSng.
    ''' </summary>
    Public Shared Function CostoStandard(ByVal i As clSuperficie.TIPO_SUP, isolanteEsterno As Boolean) As Single
        ' -------------------------------------------------------------------
        ' funzione in grado di restituire il costo standard di intervento
        ' sulla struttura. I dati sono estrapolati dalla conoscenza
        ' del mercato
        ' -------------------------------------------------------------------

        Select Case i
            ' Walls: e.g. Parete_ZNR with isolanteEsterno True gives 150, and False gives 80.
            Case TIPO_SUP.Parete_Esterno, clSuperficie.TIPO_SUP.Parete_ZNR, clSuperficie.TIPO_SUP.Parete_Terreno
                ' -------------------------------------------------------
                ' Intervento con isolamento a cappotto in pannelli 
                ' minerali che garantisce una buona valvola antincendio
                ' il prezzo è in euro a mq
                ' -------------------------------------------------------
                Return CSng(IIf(isolanteEsterno, 150, 80))

            ' Floors and the ceilings towards unheated zones or ground: True gives 120, and False
            ' gives 150.
            Case TIPO_SUP.Pavimento_Esterno, clSuperficie.TIPO_SUP.Pavimento_ZNR, clSuperficie.TIPO_SUP.Pavimento_Terreno, TIPO_SUP.Soffitto_ZNR, TIPO_SUP.Soffitto_Terreno
                ' --------------------------------------------------------
                ' Intervento all'interno dell'immobile
                ' --------------------------------------------------------
                Return CSng(IIf(isolanteEsterno, 120, 150))

            ' Roofs and the outside-facing ceiling: True gives 230, and False gives 100.
            Case TIPO_SUP.Soffitto_Esterno, TIPO_SUP.Coperture_Esterno, clSuperficie.TIPO_SUP.Coperture_ZNR, clSuperficie.TIPO_SUP.Coperture_Terreno
                ' -----------------------------------------------------
                ' Intervento dall'esterno che prevede l'utilizzo di 
                ' pannelli minerali che migliorano l'inerzia termica
                ' -----------------------------------------------------
                Return CSng(IIf(isolanteEsterno, 230, 100))
        End Select

        ' Reached only for values outside the twelve members, such as -1.
        Return 0

    End Function

End Class
End Namespace
