' Holds the data of one heat pump and the checks on it. This is a partial class derived from
' clGeneratoreBase_XML. The TFredda and TCalda lists give the cold-side and hot-side temperatures
' that index the rows and columns of the CopGue and PUtile tables. The COP/GUE verification first
' picks a pair of test temperatures from FonteEnergia, FluidoPompa and PompaElettrica. It then
' looks that pair up in the tables, or falls back to the worst COP and the largest power in the
' whole table. Other functions check that TCalda covers the required sink temperatures, return
' fixed limit and generator-inlet values, and convert enums to and from display labels.
Imports TERMOLOG.Computi

<Serializable()> _
Partial Public Class clPompaDiCalore
    Inherits clGeneratoreBase_XML

    Public progettoCorrente As clProgetto

    Public ThetaProgetto As Double, ThetaHOff As Double
    Public ZonaClimatica As C_Bin.E_ZonaClimatica
    Public mese As C_Bin.E_Mese
        'Parametri tecnici regole variabili
    Public ZR_Qhrmese(,) As Double
    Public ZR_FiZona() As Double
    Public ZR_nZona() As Double
    Public ZR_DeltaThetaEdes() As Double
    Public ZR_Theta_a() As Double
    Public ZR_cmbTipoRegolazione_11300() As Integer
    Public LOMBARDIA_cmbTipoScambio As Integer
    Public LOMBARDIA_TSorgenteFredda As Double
    Public LOMBARDIA_Pn As Double
    Public LOMBARDIA_PotenzaElettrica As Double
    Public aCc() As Double, aCd() As Double, aCcEndo(,) As Double

    Public FonteEnergia As E_FonteEnergia
    Public TipoPompa As E_TipoPompa
    Public FluidoPompa As E_FluidoPompa
    Public ScopoPompa As E_ScopoPompa
    Public FunzionamentoAlternato As Boolean
    Public TipoFunzionamento As E_TipoFunzionamento
    Public TipoPozzoCaldo_RISC As e_Tipo_PozzoCaldo
    ''' <summary>
    ''' A position in TFredda is a row index and a position in TCalda is a column index of CopGue
    ''' and PUtile, so those arrays need at least TFredda.Count rows and TCalda.Count columns for
    ''' the lookups below to read real cells.
    ''' </summary>
    Public TFredda As List(Of Double), TCalda As List(Of Double)
    Public CopGue(,) As Double, PUtile(,) As Double, PTU(,) As Double, PAux(,) As Double
    Public CopGueNominale As Double, PUtileNominale As Double
    Public CopGueSemplificato As Double
    Public PUtileSemplificato As Double



    Public ThetaWCutOffMin As Double, ThetaWCutOffMax As Double, ThetaHCutOffMin As Double, ThetaHCutOffMax As Double
    Public ThetaPozzoCaldo As Double, ThetaCutOff As Double
    Public AusiliariElettrici_W As Double
    Public AusiliariElettrici_H_C As Double
    Public Wbollaux As Double
    Public Pbollaria As Double
    Public ResElrapida As Boolean
    Public tBivalente As Double
    Public PercentualeRecuperabile As Double
    'temperature progetto per l'inserimento manuale delle caratt. termodinamiche della PdC
    Public TemperaturaMandataProgetto As Double
    Public TemperaturaRitornoProgetto As Double
    Public TemperaturaMediaProva As Double
    ''' <summary>
    ''' Used by ControllaTemperaturePCaldo when the check is not for the general archive: the
    ''' heating and ACS sink temperatures must each fall between two entries of TCalda.
    ''' </summary>
    Public TPozzoCaldo_RISC As Double
    Public TPozzoCaldo_ACS As Double

    ' 1_*_* EER e potenza 
    Public RAFF_D_1_1 As Integer
    Public RAFF_D_1_2 As Boolean
    Public RAFF_D_1_3 As Boolean
    Public RAFF_D_1_4 As Boolean
    Public RAFF_PotNom As Double
    '===
    ' 2_*_* Carico estivo
    Public RAFF_D_2_1 As Integer
    Public RAFF_D_2_2 As Boolean
    Public RAFF_D_2_3 As Boolean
    Public RAFF_D_2_4 As Boolean
    Public RAFF_D_2_5 As Boolean
    Public RAFF_D_2_6 As Boolean
    '===
    ' 3_*_*Potenza e rendimento al carico parziale
    Public RAFF_D_3_1 As Boolean
    Public RAFF_D_3_2 As Boolean
    Public RAFF_D_3_3 As Boolean
    Public RAFF_D_3_4 As Boolean
    '===
    ' 4_*_*campo di variazione temperatura terreno
    Public RAFF_D_4_1 As Boolean
    Public RAFF_D_4_2 As Boolean
    Public RAFF_D_4_3 As Boolean
    Public RAFF_D_4_4 As Boolean
    Public RAFF_D_4_5 As Boolean
    '===
    ' 5 Temperatura della cella
    Public RAFF_Test As Double
    Public RAFF_Tint As Double
    '==
    Public RAFF_Funzionamento As E_RAFF_Funzionamento
    Public RAFF_GUE As Double
    Public RAFF_Cd As Double


    Public swrScrivi As System.IO.StreamWriter

    Public Property oreInUnGiorno As Double
    Public Property CalcoloOrario As Boolean
    Public Property CalcoloOrario_TemperaturaPozzoFreddo As Double

    ''' <summary>
    ''' True only when the generator category is POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE,
    ''' boolEndotermico is false, the source is one of the three air sources and the sink fluid is
    ''' water. Every other combination falls through to False.
    ''' </summary>
    Public ReadOnly Property VERIFICA_COP_GUE_Legge90_RichiedeDato_PN As Boolean
        Get
            If categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE And Not boolEndotermico Then
                Select Case FonteEnergia
                    Case E_FonteEnergia.AriaEsterna, E_FonteEnergia.AriaInternaDipClima, E_FonteEnergia.AriaInternaIndipClima
                        Select Case FluidoPompa
                            Case E_FluidoPompa.x_acqua
                                Return True
                        End Select
                End Select
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Picks the cold (TF) and hot (TC) test temperatures from the source group and the sink fluid.
    ''' The electric branch differs from the other one only for a water sink, where TC is 35 instead
    ''' of 30, and for a water or sewage source with an air sink, where TF is 12 instead of 10.
    ''' Example: electric, AriaEsterna, x_acqua gives TF = 7 and TC = 35. When no case matches, TF
    ''' and TC keep the values the caller passed in.
    ''' </summary>
    Public Sub Get_Temperature_VERIFICA_COP_GUE_Legge90(ByRef TF As Double, ByRef TC As Double)
        ' Any runtime error here, for example while evaluating PompaElettrica, moves on to the
        ' next statement instead of propagating, so the outputs may be left unchanged.
        On Error Resume Next
        If Not PompaElettrica Then
            Select Case FonteEnergia
                Case E_FonteEnergia.AriaEsterna, E_FonteEnergia.AriaInternaDipClima, E_FonteEnergia.AriaInternaIndipClima
                    TF = 7
                    Select Case FluidoPompa
                        Case E_FluidoPompa.x_aria
                            TC = 20
                        Case E_FluidoPompa.x_acqua
                            TC = 30
                    End Select
                Case E_FonteEnergia.TerrenoPerturbato, E_FonteEnergia.TerrenoNonPerturbato
                    TF = 0
                    Select Case FluidoPompa
                        Case E_FluidoPompa.x_aria
                            TC = 20
                        Case E_FluidoPompa.x_acqua
                            TC = 30
                    End Select
                Case E_FonteEnergia.AcquaFaldaFiumeMareLago, E_FonteEnergia.AcquaRisulta, E_FonteEnergia.Liquamiurbani
                    Select Case FluidoPompa
                        Case E_FluidoPompa.x_aria
                            TF = 10
                            TC = 20
                        Case E_FluidoPompa.x_acqua
                            TF = 10
                            TC = 30
                    End Select
            End Select
        Else
            Select Case FonteEnergia
                Case E_FonteEnergia.AriaEsterna, E_FonteEnergia.AriaInternaDipClima, E_FonteEnergia.AriaInternaIndipClima
                    TF = 7
                    Select Case FluidoPompa
                        Case E_FluidoPompa.x_aria
                            TC = 20
                        Case E_FluidoPompa.x_acqua
                            TC = 35
                    End Select
                Case E_FonteEnergia.TerrenoPerturbato, E_FonteEnergia.TerrenoNonPerturbato
                    TF = 0
                    Select Case FluidoPompa
                        Case E_FluidoPompa.x_aria
                            TC = 20
                        Case E_FluidoPompa.x_acqua
                            TC = 35
                    End Select
                Case E_FonteEnergia.AcquaFaldaFiumeMareLago, E_FonteEnergia.AcquaRisulta, E_FonteEnergia.Liquamiurbani
                    Select Case FluidoPompa
                        Case E_FluidoPompa.x_aria
                            TF = 12
                            TC = 20
                        Case E_FluidoPompa.x_acqua
                            TF = 10
                            TC = 35
                    End Select
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Chains the two steps. TF and TC start at 0 as new locals, so if the temperature picker
    ''' matches no case, the lookup runs with TF = 0 and TC = 0.
    ''' </summary>
    Private Sub Get_Dati_VERIFICA_COP_GUE_Legge90(ByRef COP_GUE As Double, ByRef PN As Double)
        On Error Resume Next
        Dim TF As Double, TC As Double
        Get_Temperature_VERIFICA_COP_GUE_Legge90(TF, TC)
        Get_Dati_VERIFICA_COP_GUE_Legge90(TF, TC, COP_GUE, PN)
    End Sub

    ''' <summary>
    ''' Finds the row whose TFredda value equals TF exactly and the column whose TCalda value equals
    ''' TC exactly. When both are found, it returns that single cell of CopGue and of PUtile.
    ''' Example: TFredda {-7, 2, 7}, TCalda {35, 45}, TF = 7 and TC = 35 give indices 2 and 0, so
    ''' the result is CopGue(2, 0) and PUtile(2, 0).
    ''' </summary>
    Private Sub Get_Dati_VERIFICA_COP_GUE_Legge90(TF As Double, TC As Double, ByRef COP_GUE As Double, ByRef PN As Double)
        On Error Resume Next
        ' The indices are held as Double with -1 meaning not found, and they are turned back into
        ' Integer with CInt for the array access.
        Dim indiceFredda As Double = -1
        Dim indiceCalda As Double = -1
        Dim i As Integer
        For i = 0 To TFredda.Count - 1
            ' The comparison is exact floating-point equality, so a stored 6.9999 does not match 7
            ' and sends the code to the fallback branch.
            If TFredda(i) = TF Then
                indiceFredda = i
                Exit For
            End If
        Next
        For j As Integer = 0 To TCalda.Count - 1
            If TCalda(j) = TC Then
                indiceCalda = j
                Exit For
            End If
        Next
        ' If either temperature is missing, the whole table is scanned instead: COP_GUE becomes
        ' the smallest CopGue value and PN the largest PUtile value. This gives a conservative
        ' pair rather than no result.
        If indiceFredda = -1 OrElse indiceCalda = -1 Then
            COP_GUE = Double.MaxValue
            PN = Double.MinValue
            For k As Integer = 0 To TFredda.Count - 1
                For m As Integer = 0 To TCalda.Count - 1
                    COP_GUE = Math.Min(CopGue(k, m), COP_GUE)
                    PN = Math.Max(PN, PUtile(k, m))
                Next
            Next
            ' The sentinels survive only when the scan ran no iterations, that is when TFredda or
            ' TCalda is empty, and they are then reported as 0.
            If PN = Double.MinValue Then
                PN = 0
            End If
            If COP_GUE = Double.MaxValue Then
                COP_GUE = 0
            End If
        Else
            COP_GUE = CopGue(CInt(indiceFredda), CInt(indiceCalda))
            PN = PUtile(CInt(indiceFredda), CInt(indiceCalda))
        End If
    End Sub

    ''' <summary>
    ''' Checks that TCalda contains the reference sink temperatures for the fluid and service: 35,
    ''' 45 and 55 for water heating, 55 for water used only for ACS, and 20 for air heating. With
    ''' archivioGenerale, having those reference values is enough. Otherwise the project's sink
    ''' temperature must also be bracketed by TCalda. Any FluidoPompa value other than water or air
    ''' returns False.
    ''' </summary>
    Public Function ControllaTemperaturePCaldo(archivioGenerale As Boolean) As Boolean
        Dim trovataInferiore, trovataSuperiore As Boolean
        Dim okRiscaldamento As Boolean = False
        Dim okAcs As Boolean = False
        Dim risultato As Boolean = False
        Select Case FluidoPompa
            Case E_FluidoPompa.x_acqua
                ' A missing reference temperature leaves risultato at False, whatever
                ' archivioGenerale is.
                If Serve_H Then
                    If TCalda.Contains(35) AndAlso TCalda.Contains(45) AndAlso TCalda.Contains(55) Then
                        If archivioGenerale Then
                            risultato = True
                        Else
                            ' The heating sink temperature is only bracketed when
                            ' boolHoAccumulo_2013 is set; without it, heating counts as covered
                            ' and only ACS (if Serve_W) is still checked.
                            If boolHoAccumulo_2013 Then
                                trovataInferiore = False
                                trovataSuperiore = False
                                For Each temperatura As Double In TCalda
                                    ' A value equal to the target sets both flags. Example: TCalda
                                    ' {35, 45, 55} with TPozzoCaldo_RISC = 40 passes (35 is below,
                                    ' 45 above), while 60 fails because no value is at or above
                                    ' it.
                                    If temperatura <= TPozzoCaldo_RISC Then trovataInferiore = True
                                    If temperatura >= TPozzoCaldo_RISC Then trovataSuperiore = True
                                Next
                                okRiscaldamento = trovataInferiore AndAlso trovataSuperiore
                            Else
                                okRiscaldamento = True
                            End If
                            If Serve_W Then
                                trovataInferiore = False
                                trovataSuperiore = False
                                For Each temperatura As Double In TCalda
                                    If temperatura <= TPozzoCaldo_ACS Then trovataInferiore = True
                                    If temperatura >= TPozzoCaldo_ACS Then trovataSuperiore = True
                                Next
                                okAcs = trovataInferiore AndAlso trovataSuperiore
                            Else
                                okAcs = True
                            End If
                            risultato = okRiscaldamento AndAlso okAcs
                        End If
                    End If
                ElseIf Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                    If TCalda.Contains(55) Then
                        If archivioGenerale Then
                            risultato = True
                        Else
                            trovataInferiore = False
                            trovataSuperiore = False
                            For Each temperatura As Double In TCalda
                                If temperatura <= TPozzoCaldo_ACS Then trovataInferiore = True
                                If temperatura >= TPozzoCaldo_ACS Then trovataSuperiore = True
                            Next
                            okAcs = trovataInferiore And trovataSuperiore
                            risultato = okAcs
                        End If
                    End If
                Else
                    risultato = True
                End If
            Case E_FluidoPompa.x_aria
                If Serve_H Then
                    If TCalda.Contains(20) Then
                        If archivioGenerale Then
                            risultato = True
                        Else
                            trovataInferiore = False
                            trovataSuperiore = False
                            For Each temperatura As Double In TCalda
                                If temperatura <= TPozzoCaldo_RISC Then trovataInferiore = True
                                If temperatura >= TPozzoCaldo_RISC Then trovataSuperiore = True
                            Next
                            okRiscaldamento = trovataInferiore AndAlso trovataSuperiore
                            risultato = okRiscaldamento
                        End If
                    End If
                Else
                    risultato = True
                End If
        End Select
        Return risultato
    End Function

    ''' <summary>
    ''' Returns True when TCalda has at least one value at or below and one at or above
    ''' TemperaturaMandataProgetto. An empty list gives False, and a value equal to the target alone
    ''' is enough. There is no error trap here, so a TCalda of Nothing raises an exception from the
    ''' For Each.
    ''' </summary>
    Public Function ControllaTemperatureMedia() As Boolean
        Dim trovataInferiore, trovataSuperiore As Boolean
        Dim risultato As Boolean = False
        trovataInferiore = False
        trovataSuperiore = False
        For Each temperatura As Double In TCalda
            If temperatura <= TemperaturaMandataProgetto Then trovataInferiore = True
            If temperatura >= TemperaturaMandataProgetto Then trovataSuperiore = True
        Next
        risultato = trovataInferiore And trovataSuperiore
        Return risultato
    End Function

    ''' <summary>
    ''' True only for the two ground sources, perturbed or not.
    ''' </summary>
    Public ReadOnly Property PompaGeotermica As Boolean
        Get
            Select Case FonteEnergia
                Case E_FonteEnergia.TerrenoPerturbato, E_FonteEnergia.TerrenoNonPerturbato
                    Return True
            End Select
            Return False
        End Get
    End Property

    ''' <summary>
    ''' True only for compression pumps that are not endothermic, which decides between the electric
    ''' and non-electric temperature tables and limits.
    ''' </summary>
    Public ReadOnly Property PompaElettrica As Boolean
        Get
            If TipoPompa = E_TipoPompa.Compressione Then
                If boolEndotermico Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gives the label for each of the six source/fluid pairs. An unlisted enum value leaves the
    ''' function's return variable unset, so it returns Nothing. The strings must stay identical to
    ''' those in FonteEnergia_Fluido_Da_String_a_Enum for a round trip to work.
    ''' </summary>
    Public Shared Function FonteEnergia_Fluido_Da_Enum_a_String(e As E_FonteEnergia_Fluido) As String
        On Error Resume Next
        Select Case e
            Case E_FonteEnergia_Fluido.Aria_Aria
                FonteEnergia_Fluido_Da_Enum_a_String = "Aria/Aria"
            Case E_FonteEnergia_Fluido.Aria_Acqua
                FonteEnergia_Fluido_Da_Enum_a_String = "Aria/Acqua"
            Case E_FonteEnergia_Fluido.Acqua_Aria
                FonteEnergia_Fluido_Da_Enum_a_String = "Acqua/Aria"
            Case E_FonteEnergia_Fluido.Acqua_Acqua
                FonteEnergia_Fluido_Da_Enum_a_String = "Acqua/Acqua"
            Case E_FonteEnergia_Fluido.Terreno_Aria
                FonteEnergia_Fluido_Da_Enum_a_String = "Terreno/Aria"
            Case E_FonteEnergia_Fluido.Terreno_Acqua
                FonteEnergia_Fluido_Da_Enum_a_String = "Terreno/Acqua"
        End Select
    End Function

    ''' <summary>
    ''' Reverse of the previous function. A string that matches no label returns the enum's default
    ''' value (0), not an error.
    ''' </summary>
    Public Shared Function FonteEnergia_Fluido_Da_String_a_Enum(e As String) As E_FonteEnergia_Fluido
        On Error Resume Next
        Select Case e
            Case "Aria/Aria"
                FonteEnergia_Fluido_Da_String_a_Enum = E_FonteEnergia_Fluido.Aria_Aria
            Case "Aria/Acqua"
                FonteEnergia_Fluido_Da_String_a_Enum = E_FonteEnergia_Fluido.Aria_Acqua
            Case "Acqua/Aria"
                FonteEnergia_Fluido_Da_String_a_Enum = E_FonteEnergia_Fluido.Acqua_Aria
            Case "Acqua/Acqua"
                FonteEnergia_Fluido_Da_String_a_Enum = E_FonteEnergia_Fluido.Acqua_Acqua
            Case "Terreno/Aria"
                FonteEnergia_Fluido_Da_String_a_Enum = E_FonteEnergia_Fluido.Terreno_Aria
            Case "Terreno/Acqua"
                FonteEnergia_Fluido_Da_String_a_Enum = E_FonteEnergia_Fluido.Terreno_Acqua
        End Select
    End Function

    ''' <summary>
    ''' The labels here are the same as in Stampa_SorgenteFredda and FonteEnergia_Da_String_a_Enum,
    ''' so a change to one must be repeated in the others. An unlisted value returns Nothing.
    ''' </summary>
    Public Shared Function FonteEnergia_Da_Enum_a_String(e As E_FonteEnergia) As String
        On Error Resume Next
        Select Case e
            Case E_FonteEnergia.AriaEsterna
                FonteEnergia_Da_Enum_a_String = "Aria esterna"
            Case E_FonteEnergia.AriaInternaDipClima
                FonteEnergia_Da_Enum_a_String = "Aria interna dipendente dal clima"
            Case E_FonteEnergia.AriaInternaIndipClima
                FonteEnergia_Da_Enum_a_String = "Aria interna indipendente dal clima"
            Case E_FonteEnergia.TerrenoPerturbato
                FonteEnergia_Da_Enum_a_String = "Terreno climaticamente perturbato"
            Case E_FonteEnergia.TerrenoNonPerturbato
                FonteEnergia_Da_Enum_a_String = "Terreno climaticamente non perturbato"
            Case E_FonteEnergia.AcquaFaldaFiumeMareLago
                FonteEnergia_Da_Enum_a_String = "Acqua di falda, fiume, mare o lago"
            Case E_FonteEnergia.AcquaRisulta
                FonteEnergia_Da_Enum_a_String = "Acqua di risulta"
            Case E_FonteEnergia.Liquamiurbani
                FonteEnergia_Da_Enum_a_String = "Liquami urbani"
        End Select
    End Function

    ''' <summary>
    ''' A label with different spelling, spacing or punctuation matches no case and yields the enum
    ''' value 0.
    ''' </summary>
    Public Shared Function FonteEnergia_Da_String_a_Enum(e As String) As E_FonteEnergia
        On Error Resume Next
        Select Case e
            Case "Aria esterna"
                FonteEnergia_Da_String_a_Enum = E_FonteEnergia.AriaEsterna
            Case "Aria interna dipendente dal clima"
                FonteEnergia_Da_String_a_Enum = E_FonteEnergia.AriaInternaDipClima
            Case "Aria interna indipendente dal clima"
                FonteEnergia_Da_String_a_Enum = E_FonteEnergia.AriaInternaIndipClima
            Case "Terreno climaticamente perturbato"
                FonteEnergia_Da_String_a_Enum = E_FonteEnergia.TerrenoPerturbato
            Case "Terreno climaticamente non perturbato"
                FonteEnergia_Da_String_a_Enum = E_FonteEnergia.TerrenoNonPerturbato
            Case "Acqua di falda, fiume, mare o lago"
                FonteEnergia_Da_String_a_Enum = E_FonteEnergia.AcquaFaldaFiumeMareLago
            Case "Acqua di risulta"
                FonteEnergia_Da_String_a_Enum = E_FonteEnergia.AcquaRisulta
            Case "Liquami urbani"
                FonteEnergia_Da_String_a_Enum = E_FonteEnergia.Liquamiurbani
        End Select
    End Function

    ''' <summary>
    ''' Same label text as Stampa_PozzoCaldo; an unlisted fluid returns Nothing.
    ''' </summary>
    Public Shared Function FluidoPompa_Da_Enum_a_String(e As E_FluidoPompa) As String
        On Error Resume Next
        Select Case e
            Case E_FluidoPompa.x_aria
                FluidoPompa_Da_Enum_a_String = "Aria"
            Case E_FluidoPompa.x_acqua
                FluidoPompa_Da_Enum_a_String = "Acqua"
        End Select
    End Function

    ''' <summary>
    ''' An unmatched string yields the E_FluidoPompa value 0.
    ''' </summary>
    Public Shared Function FluidoPompa_Da_String_a_Enum(e As String) As E_FluidoPompa
        On Error Resume Next
        Select Case e
            Case "Aria"
                FluidoPompa_Da_String_a_Enum = E_FluidoPompa.x_aria
            Case "Acqua"
                FluidoPompa_Da_String_a_Enum = E_FluidoPompa.x_acqua
        End Select
    End Function

    ''' <summary>
    ''' Fixed generator inlet temperatures for the two listed absorption machine types; any other
    ''' type, including Utente, returns 0.
    ''' </summary>
    Public Shared Function GetThetaGenIn(macchina As E_TipoMacchinaAssorbimento) As Double
        Select Case macchina
            Case E_TipoMacchinaAssorbimento.AcquaAmmoniaca
                Return 200
            Case E_TipoMacchinaAssorbimento.BromuroLitioAcqua
                Return 150
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' For a user-defined machine, the value entered in TGen is used. Every other type is delegated
    ''' to the shared overload, which therefore never sees Utente from this path.
    ''' </summary>
    Public Function GetThetaGenIn() As Double
        Select Case TipoMacchina
            Case E_TipoMacchinaAssorbimento.Utente
                Return TGen
        End Select
        Return GetThetaGenIn(TipoMacchina)
    End Function

    ''' <summary>
    ''' Returns 3.2 for electric and 1.3 for non-electric pumps with an air source, and 4 or 1.3
    ''' with a ground or water source. Any other source is treated like the air group. Inside a
    ''' matched source group the fluid does not change the value, but a FluidoPompa other than water
    ''' or air leaves the return value at its default of 0.
    ''' </summary>
    Public Function function_LimiteNormativoPrestazionePompa_SICEE() As Double
        On Error Resume Next
        Dim elettrica As Boolean = PompaElettrica
        Select Case FonteEnergia
            Case E_FonteEnergia.AriaEsterna, E_FonteEnergia.AriaInternaDipClima, E_FonteEnergia.AriaInternaIndipClima
                Select Case FluidoPompa
                    Case E_FluidoPompa.x_acqua
                        If elettrica Then
                            function_LimiteNormativoPrestazionePompa_SICEE = 3.2
                        Else
                            function_LimiteNormativoPrestazionePompa_SICEE = 1.3
                        End If
                    Case E_FluidoPompa.x_aria
                        If elettrica Then
                            function_LimiteNormativoPrestazionePompa_SICEE = 3.2
                        Else
                            function_LimiteNormativoPrestazionePompa_SICEE = 1.3
                        End If
                End Select
            Case E_FonteEnergia.TerrenoPerturbato, E_FonteEnergia.TerrenoNonPerturbato, E_FonteEnergia.AcquaFaldaFiumeMareLago, E_FonteEnergia.AcquaRisulta, E_FonteEnergia.Liquamiurbani
                Select Case FluidoPompa
                    Case E_FluidoPompa.x_acqua
                        If elettrica Then
                            function_LimiteNormativoPrestazionePompa_SICEE = 4
                        Else
                            function_LimiteNormativoPrestazionePompa_SICEE = 1.3
                        End If
                    Case E_FluidoPompa.x_aria
                        If elettrica Then
                            function_LimiteNormativoPrestazionePompa_SICEE = 4
                        Else
                            function_LimiteNormativoPrestazionePompa_SICEE = 1.3
                        End If
                End Select
            Case Else
                If elettrica Then
                    function_LimiteNormativoPrestazionePompa_SICEE = 3.2
                Else
                    function_LimiteNormativoPrestazionePompa_SICEE = 1.3
                End If
        End Select
    End Function

    ''' <summary>
    ''' Display text for the operating mode; an unlisted TipoFunzionamento returns Nothing.
    ''' </summary>
    Public Function Stampa_FunzionamentoPompa() As String
        On Error Resume Next
        Select Case TipoFunzionamento
            Case E_TipoFunzionamento.Modulante
                Stampa_FunzionamentoPompa = "Modulante"
            Case E_TipoFunzionamento.Gradini
                Stampa_FunzionamentoPompa = "A gradini"
            Case E_TipoFunzionamento.OnOff
                Stampa_FunzionamentoPompa = "On Off"
        End Select
    End Function

    ''' <summary>
    ''' Same text as FluidoPompa_Da_Enum_a_String for the current FluidoPompa.
    ''' </summary>
    Public Function Stampa_PozzoCaldo() As String
        On Error Resume Next
        Select Case FluidoPompa
            Case E_FluidoPompa.x_acqua
                Stampa_PozzoCaldo = "Acqua"
            Case E_FluidoPompa.x_aria
                Stampa_PozzoCaldo = "Aria"
        End Select
    End Function

    ''' <summary>
    ''' Same text as FonteEnergia_Da_Enum_a_String for the current FonteEnergia; an unlisted source
    ''' returns Nothing.
    ''' </summary>
    Public Function Stampa_SorgenteFredda() As String
        On Error Resume Next
        Select Case FonteEnergia
            Case E_FonteEnergia.AriaEsterna
                Stampa_SorgenteFredda = "Aria esterna"
            Case E_FonteEnergia.AriaInternaDipClima
                Stampa_SorgenteFredda = "Aria interna dipendente dal clima"
            Case E_FonteEnergia.AriaInternaIndipClima
                Stampa_SorgenteFredda = "Aria interna indipendente dal clima"
            Case E_FonteEnergia.TerrenoPerturbato
                Stampa_SorgenteFredda = "Terreno climaticamente perturbato"
            Case E_FonteEnergia.TerrenoNonPerturbato
                Stampa_SorgenteFredda = "Terreno climaticamente non perturbato"
            Case E_FonteEnergia.AcquaFaldaFiumeMareLago
                Stampa_SorgenteFredda = "Acqua di falda, fiume, mare o lago"
            Case E_FonteEnergia.AcquaRisulta
                Stampa_SorgenteFredda = "Acqua di risulta"
            Case E_FonteEnergia.Liquamiurbani
                Stampa_SorgenteFredda = "Liquami urbani"
        End Select
    End Function
End Class
