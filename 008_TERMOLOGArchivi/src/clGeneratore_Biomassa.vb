' Models a biomass heat generator whose powers, efficiencies and auxiliary electrical loads are
' held in three parallel field sets, one per calculation method (simplified, analytic B2, analytic
' B3). The private method field decides which set Pn, SetPn, Eta100, PotenzaAusiliariElettrici and
' the condensing flag read or write. Calcola fills the simplified set from the nominal power
' through the shared auxiliary-load and base-value helpers. RiduzioneBiomassaPolivalente derives a
' multiplier from the building's active thermal plant. The generator saves itself to its own XML
' file after the base-class data, and WriteXml and ReadXml must keep the same element order
' because reading is a single forward pass that matches one element name after another.
Imports System.Data.SqlServerCe
Imports System.Xml
Imports TERMOLOG.Archivi.clProgetto
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.cl_SistemaImpiantistico
Imports TERMOLOG.Archivi.cl_CentraleTermica


''' <summary>
''' Marked serializable so runtime serializers can copy all of its fields; the XML file format is
''' produced separately by WriteXml and ReadXml.
''' </summary>
<Serializable()> _
Public Class clGeneratore_Biomassa
    Inherits clGeneratoreBase_XML

    ''' <summary>
    ''' Selects which of the three field sets every accessor below uses; starts as the simplified
    ''' method and is saved as its numeric value under the MetodoCalcolo element.
    ''' </summary>
    Private _MetodoCalcolo As METODO_DI_CALCOLO = clProgetto.METODO_DI_CALCOLO.Semplificato

    ''' <summary>
    ''' Setting it does not copy or convert any power or efficiency between the sets, so after a
    ''' switch the accessors return whatever the newly selected set holds, which is 0 for a set that
    ''' was never filled.
    ''' </summary>
    Public Property MetodoCalcolo_GeneratoreDiRelazione As METODO_DI_CALCOLO
        Get
            Return _MetodoCalcolo
        End Get
        Set(value As METODO_DI_CALCOLO)
            _MetodoCalcolo = value
        End Set
    End Property

    ''' <summary>
    ''' Maps the type index to a condensing flag for each method: simplified index 3, B2 index 2,
    ''' and B3 indexes 2 and 3 give True. Any index or method not listed falls out of both Select
    ''' blocks and returns False, the Boolean default.
    ''' </summary>
    Public ReadOnly Property EunGeneratoreACondensazione As Boolean
        Get
            Select Case _MetodoCalcolo
                Case clProgetto.METODO_DI_CALCOLO.Semplificato
                    Select Case cmbTipoGeneratore
                        Case 0 : Return False
                        Case 1 : Return False
                        Case 2 : Return False
                        Case 3 : Return True
                        Case 4 : Return False
                        Case 5 : Return False
                    End Select
                Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
                    Select Case cmbTipoGeneratore
                        Case 0 : Return False
                        Case 1 : Return False
                        Case 2 : Return True
                    End Select
                Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                    Select Case cmbTipoGeneratore
                        Case 0 : Return False
                        Case 1 : Return False
                        Case 2 : Return True
                        Case 3 : Return True
                    End Select
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Returns a multiplier for a multi-service generator, or 1 when nothing applies. It finds the
    ''' active thermal plant that owns this generator through GUID_appartenenza, then the heating
    ''' system linked to that plant, and picks from fixed tables by system type, by Serve_H, by
    ''' cmbTipoPolivalente and by the storage flag. Example: a boiler system that serves heating,
    ''' type 1, with storage gives 0.75, and without storage 0.65. Every combination not in the
    ''' tables reaches the final Return 1.
    ''' </summary>
    Public Function RiduzioneBiomassaPolivalente(edificio As TERMOLOG.Archivi.Edificio.Edificio, progetto As clProgetto) As Double
        On Error Resume Next

        ' A generator that is not multi-service is never reduced.
        If Polivalente = False Then Return 1.0#

        ' Only plants returned as active for this project, with all three state arguments fixed to
        ' STATODIFATTO, are searched; if the owner is not among them the function ends at Return
        ' 1.
        Dim CentraleTermica As cl_CentraleTermica = edificio.Get_CentraliTermiche_Attive(progetto, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Find(GUID_appartenenza)
        If Not CentraleTermica Is Nothing Then
            ' The heating system is found by the plant's GUID_SI_H; a plant without a matching
            ' system also falls through to 1.
            If edificio.SistemiImpiantistici_H.Find(CentraleTermica.GUID_SI_H) IsNot Nothing Then
                Select Case edificio.SistemiImpiantistici_H.Find(CentraleTermica.GUID_SI_H).Tipologia
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Caldaia
                        ' Serving heating: types 0 and 1 are reduced more without storage (0.4 and
                        ' 0.65 instead of 0.55 and 0.75), and type 2 is 0.9 either way.
                        If Serve_H Then
                            Select Case cmbTipoPolivalente
                                Case 0 : Return IIf(boolHoAccumuloPolivalente, 0.55, 0.4)
                                Case 1 : Return IIf(boolHoAccumuloPolivalente, 0.75, 0.65)
                                Case 2 : Return 0.9
                            End Select
                        Else
                            ' Not serving heating: type 0 is unreduced, types 1 and 2 are reduced
                            ' only with storage (0.5 and 0.9), and type 3 gives 0.9 with storage
                            ' and 0 without, the only zero in these tables.
                            Select Case cmbTipoPolivalente
                                Case 0 : Return 1
                                Case 1 : Return IIf(boolHoAccumuloPolivalente, 0.5, 1)
                                Case 2 : Return IIf(boolHoAccumuloPolivalente, 0.9, 1)
                                Case 3 : Return IIf(boolHoAccumuloPolivalente, 0.9, 0)
                            End Select
                        End If
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.TeleriscaldamentoRaggiante, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.TeleriscaldamentoConvettivo
                        ' District-heating systems get no reduction when the project's
                        ' optimisation flag is set; otherwise type 0 gives 0.3, type 1 gives 0.5,
                        ' and other types fall through to 1.
                        If progetto.OttimizzaCalcoloPolivalenti Then
                            Return 1.0#
                        Else
                            Select Case cmbTipoPolivalente
                                Case 0 : Return 0.3
                                Case 1 : Return 0.5
                            End Select
                        End If
                End Select
            End If
        End If
        CentraleTermica = Nothing

        ' Shared result for a missing plant or system, an unlisted system type, or an unlisted
        ' type index.
        Return 1
    End Function

    ''' <summary>
    ''' Returns B3_FiRef as it is stored; because no return type is declared, callers receive it as
    ''' an Object holding the Double.
    ''' </summary>
    Public Function Pref_B3() ' 'ATTENZIONE!!!
        On Error Resume Next
        Return B3_FiRef
    End Function

    ''' <summary>
    ''' Returns the intermediate-load power of the active method: the simplified fields for
    ''' Semplificato and the B2 fields for Analitico_B2, taking the W-suffixed field when the flag
    ''' is True. For Analitico_B3 neither branch runs, so the result is the 0 assigned first.
    ''' </summary>
    Public Function Pint_Semplificato_B2(Optional PNdigenRISCperCOMB_AUT As Boolean = False) As Double
        On Error Resume Next
        Pint_Semplificato_B2 = 0.0#

        ' Example: simplified method with the flag False returns Fi_gn_Pint_Semp, which Calcola
        ' sets to 70% or 30% of the nominal power.
        If _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Semplificato Then
            If PNdigenRISCperCOMB_AUT Then
                Pint_Semplificato_B2 = Fi_gn_Pint_SempW
            Else
                Pint_Semplificato_B2 = Fi_gn_Pint_Semp
            End If
        ElseIf _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then
            If PNdigenRISCperCOMB_AUT Then
                Pint_Semplificato_B2 = Fi_gn_PintW
            Else
                Pint_Semplificato_B2 = Fi_gn_Pint
            End If
        End If

        Return Pint_Semplificato_B2
    End Function

    ''' <summary>
    ''' Full-load efficiency as a fraction. The simplified base value is kept as a percentage, so 75
    ''' becomes 0.75, while the B2 and B3 fields are returned as stored. A method value outside the
    ''' three cases returns 0.
    ''' </summary>
    Public Overrides Function Eta100() As Double
        On Error Resume Next
        Select Case _MetodoCalcolo
            Case clProgetto.METODO_DI_CALCOLO.Semplificato
                ' Example: type 2 in the simplified method has base value 75, so this returns
                ' 0.75.
                Return ValoreBase_Semp / 100.0#
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
                Return Eta_gn_Pn
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                Return B3_Eta100
        End Select
    End Function

    ''' <summary>
    ''' Total auxiliary electrical power of the active set, as the sum of its three stored loads; no
    ''' scaling is applied.
    ''' </summary>
    Public Overrides Function PotenzaAusiliariElettrici() As Double
        On Error Resume Next
        If _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Semplificato Then
            Return Waux_Pn_Semp + Waux_Pint_Semp + Waux_P0_Semp
        ElseIf _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then
            Return W_aux_P0 + W_aux_Pn + W_aux_Pint
        Else
            ' The Else branch serves Analitico_B3 and any other method value, adding the three B3
            ' auxiliary fields.
            Return B3_Wbr + B3_WbrMin + B3_Waf
        End If
    End Function

    ''' <summary>
    ''' Reads one power from the active method's set, chosen by two flags:
    ''' PNdigenRISCperCASI_ConPRIORITAacs picks the W-suffixed fields and PnMINIMO picks the
    ''' minimum. In the simplified method a separate minimum exists only for a modulating generator;
    ''' otherwise the nominal value is returned, so Pn(True) equals Pn(False). In B2 the minimum is
    ''' the intermediate-load field Fi_gn_Pint or Fi_gn_PintW, in B3 it is B3_FiCnMin or
    ''' B3_FiCnMinW. SetPn uses the same mapping, and the two must be changed together.
    ''' </summary>
    Public Overrides Function Pn(Optional PnMINIMO As Boolean = False,
                                 Optional PNdigenRISCperCASI_ConPRIORITAacs As Boolean = False
                                 ) As Double

        On Error Resume Next
        Pn = 0.0
        ' Example: simplified method, ACS flag True, PnMINIMO True, not modulating: returns
        ' Fi_gn_Pn_SempW, the same field as the nominal case.
        If _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Semplificato Then
            If PNdigenRISCperCASI_ConPRIORITAacs Then
                If PnMINIMO Then
                    If boolGeneratoreModulante Then
                        Pn = Fi_gn_Pn_SempMINW
                    Else
                        Pn = Fi_gn_Pn_SempW
                    End If
                Else
                    Pn = Fi_gn_Pn_SempW
                End If
            Else
                If PnMINIMO Then
                    If boolGeneratoreModulante Then
                        Pn = Fi_gn_Pn_SempMIN
                    Else
                        Pn = Fi_gn_Pn_Semp
                    End If
                Else
                    Pn = Fi_gn_Pn_Semp
                End If
            End If
        ElseIf _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then
            If PNdigenRISCperCASI_ConPRIORITAacs Then
                If PnMINIMO Then
                    Pn = Fi_gn_PintW
                Else
                    Pn = Fi_gn_PnW
                End If
            Else
                If PnMINIMO Then
                    Pn = Fi_gn_Pint
                Else
                    Pn = Fi_gn_Pn
                End If
            End If
        Else
            If PNdigenRISCperCASI_ConPRIORITAacs Then
                If PnMINIMO Then
                    Pn = B3_FiCnMinW
                Else
                    Pn = B3_FiCnW
                End If
            Else
                If PnMINIMO Then
                    Pn = B3_FiCnMin
                Else
                    Pn = B3_FiCn
                End If
            End If

        End If

        Return Pn
    End Function

    ''' <summary>
    ''' Mirror of Pn: stores potenza in exactly the field that Pn reads for the same flags and
    ''' method. For a non-modulating generator in the simplified method, setting the minimum
    ''' overwrites the nominal field, because Pn has no separate minimum in that case. Example:
    ''' Semplificato, ACS flag True, PnMINIMO True, not modulating writes Fi_gn_Pn_SempW, which Pn
    ''' then returns for both values of PnMINIMO. Unlike the other members there is no On Error
    ''' Resume Next here.
    ''' </summary>
    Public Overrides Sub SetPn(potenza As Double, Optional PnMINIMO As Boolean = False,
                               Optional PNdigenRISCperCASI_ConPRIORITAacs As Boolean = False)
        If (_MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Semplificato) Then
            If (PNdigenRISCperCASI_ConPRIORITAacs) Then

                If PnMINIMO Then
                    If (boolGeneratoreModulante) Then
                        Fi_gn_Pn_SempMINW = potenza
                    Else
                        Fi_gn_Pn_SempW = potenza
                    End If
                Else
                    Fi_gn_Pn_SempW = potenza
                End If
            Else
                If PnMINIMO Then
                    If (boolGeneratoreModulante) Then
                        Fi_gn_Pn_SempMIN = potenza
                    Else
                        Fi_gn_Pn_Semp = potenza
                    End If
                Else
                    Fi_gn_Pn_Semp = potenza
                End If
            End If
        ElseIf (_MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Analitico_B2) Then
            If (PNdigenRISCperCASI_ConPRIORITAacs) Then
                If (PnMINIMO) Then
                    Fi_gn_PintW = potenza
                Else
                    Fi_gn_PnW = potenza
                End If
            Else
                If (PnMINIMO) Then
                    Fi_gn_Pint = potenza
                Else
                    Fi_gn_Pn = potenza
                End If
            End If
        Else
            ' Reached for Analitico_B3 or any unlisted method value, matching the final branch of
            ' Pn.
            If (PNdigenRISCperCASI_ConPRIORITAacs) Then
                If (PnMINIMO) Then
                    B3_FiCnMinW = potenza
                Else
                    B3_FiCnW = potenza
                End If
            Else
                If (PnMINIMO) Then
                    B3_FiCnMin = potenza
                Else
                    B3_FiCn = potenza
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Type index whose meaning depends on the method: 0 to 5 in the simplified method (see the
    ''' cases in AggiornaValoreBase_Semplificato and the auxiliary-load helpers), 0 to 2 in B2 and 0
    ''' to 3 in B3. It is always written to the file.
    ''' </summary>
    Public cmbTipoGeneratore As Integer
    Public FattoreDiConversione As Double

    Public boolHoAccumuloInerziale_2013 As Boolean = False

    ''' <summary>
    ''' Together with the type index and storage flag below, selects the factor in
    ''' RiduzioneBiomassaPolivalente; when Polivalente is False the other two are ignored there.
    ''' </summary>
    Public Polivalente As Boolean = False
    Public cmbTipoPolivalente As Integer
    Public boolHoAccumuloPolivalente As Boolean = False

    ''' <summary>
    ''' Matters only in the simplified method, where it decides whether Pn and SetPn use the
    ''' separate minimum-power fields.
    ''' </summary>
    Public boolGeneratoreModulante As Boolean = False

    ''' <summary>
    ''' Simplified-method powers: nominal, minimum (used only when modulating) and intermediate,
    ''' which Calcola derives from the nominal value.
    ''' </summary>
    Public Fi_gn_Pn_Semp As Double
    Public Fi_gn_Pn_SempMIN As Double
    Public Fi_gn_Pint_Semp As Double

    ''' <summary>
    ''' The same three powers for the case chosen by the ACS-priority flag of Pn and SetPn; Calcola
    ''' derives Fi_gn_Pint_SempW from Fi_gn_Pn_SempW.
    ''' </summary>
    Public Fi_gn_Pn_SempW As Double
    Public Fi_gn_Pn_SempMINW As Double
    Public Fi_gn_Pint_SempW As Double

    ''' <summary>
    ''' Simplified auxiliary loads summed by PotenzaAusiliariElettrici; Calcola fills them from
    ''' Fi_gn_Pn_Semp through the three Calcola_Waux helpers.
    ''' </summary>
    Public Waux_Pn_Semp As Double
    Public Waux_Pint_Semp As Double
    Public Waux_P0_Semp As Double

    ''' <summary>
    ''' Simplified base efficiency in percent, from AggiornaValoreBase_Semplificato; Eta100 divides
    ''' it by 100.
    ''' </summary>
    Public ValoreBase_Semp As Double
    Public boolValoreBaseDichiarato_Semp As Boolean = False 'Rimasto "genericamente" perchè non esiste per le Biomasse, ma perchè era da far vedere memorizzato all'Utente di fare press DISCO SK651
    Public boolConVentilatore_Semp As Boolean = False

    ''' <summary>
    ''' B2 nominal-load fields: Pn and SetPn use Fi_gn_Pn and Fi_gn_PnW, Eta100 returns Eta_gn_Pn,
    ''' and this class otherwise only saves and loads them.
    ''' </summary>
    Public Fi_gn_Pn As Double
    Public Fi_gn_PnW As Double
    Public Eta_gn_Pn As Double
    Public Teta_gn_test_Pn As Double
    Public f_cor_Pn As Double
    ''' <summary>
    ''' Twelve-entry arrays (indexes 0 to 11) saved as month blocks numbered 1 to 12, so entry k
    ''' belongs to block k+1.
    ''' </summary>
    Public Eta_gn_Pn_cor(11) As Double
    Public Fi_gn_l_Pn_cor(11) As Double

    ''' <summary>
    ''' B2 intermediate-load fields; Pn and SetPn use Fi_gn_Pint and Fi_gn_PintW as the B2 minimum
    ''' power.
    ''' </summary>
    Public Fi_gn_Pint As Double
    Public Fi_gn_PintW As Double
    Public Eta_gn_Pint As Double
    Public Teta_gn_test_Pint As Double
    Public f_cor_Pint As Double
    Public Eta_gn_Pint_cor(11) As Double
    Public Fi_gn_l_Pint_cor(11) As Double
    Public Fi_gn_l_P0 As Double
    ''' <summary>
    ''' The constructor sets 1; WriteXml always writes it, so a saved 0 comes back as 0 and not as
    ''' the default.
    ''' </summary>
    Public cmbUbicazioneGeneratore As Integer
    ''' <summary>
    ''' The constructor sets 0.3; ReadXml resets it to 0 when its element is absent, matching
    ''' WriteXml, which leaves it out when it is 0.
    ''' </summary>
    Public b_gn As Double
    Public Teta_a_gn As Double

    Public boolTeta_a_gn_Imposto As Boolean = False

    Public RadioBruciatoreAtmosferico As Boolean
    ''' <summary>
    ''' B2 auxiliary loads summed by PotenzaAusiliariElettrici for the B2 method.
    ''' </summary>
    Public W_aux_P0 As Double
    Public W_aux_Pn As Double
    Public W_aux_Pint As Double
    Public Kgn As Double
    Public P_gn_env As Double
    ''' <summary>
    ''' Starts at 48 and is always written, so its saved value, including 0, is restored on load.
    ''' </summary>
    Public Teta_w_gn_w As Double = 48

    ''' <summary>
    ''' B3 powers used by Pn and SetPn: B3_FiCn for the nominal case, B3_FiCnMin for the minimum,
    ''' W-suffixed variants for the ACS-priority case; B3_FiRef is what Pref_B3 returns.
    ''' </summary>
    Public B3_FiCn As Double
    Public B3_FiCnMin As Double
    Public B3_FiRef As Double
    Public B3_FiCnW As Double
    Public B3_FiCnMinW As Double
    Public B3_FiRefW As Double
    ''' <summary>
    ''' The initial values 12, 15 and 0.2 apply to a new generator and stay in place when a loaded
    ''' file lacks these elements.
    ''' </summary>
    Public B3_PchOn As Double = 12
    Public B3_PchOnMin As Double = 15
    Public B3_PchOff As Double = 0.2
    Public B3_PgnEnv As Double
    Public B3_PgnEnvB14 As Integer
    ''' <summary>
    ''' B3 auxiliary fields; B3_Wbr, B3_WbrMin and B3_Waf are the three summed by
    ''' PotenzaAusiliariElettrici for the B3 method.
    ''' </summary>
    Public B3_Wbr As Double
    Public B3_WbrMin As Double
    Public B3_Kbr As Double
    Public B3_Waf As Double
    Public B3_Kaf As Double
    Public B3_TetaWTest As Double
    Public B3_TetagnTest As Double
    Public B3_DeltaTwfl As Double
    Public B3_O2FlDry As Double = 6
    Public B3_DeltaTwflMin As Double
    Public B3_O2FlDryMin As Double = 6

    ''' <summary>
    ''' Integer B3 selections; ReadXml assigns them straight from the element text without Val,
    ''' relying on VB's implicit conversion of the Str output, which carries a leading space such as
    ''' " 2".
    ''' </summary>
    Public B3_B12 As Integer
    Public B3_B13 As Integer
    Public B3_B15 As Integer
    Public B3_B16 As Integer
    Public B3_B17 As Integer
    Public B3_B18 As Integer
    Public B3_HUMair As Double
    Public B3_HUMfl As Double

    Public B3_RendimentoSistemaElettricoNaevlarix As Double
    Public RadioCircolazionePermanente As Boolean
    Public cmbTipoGeneratorePerPeso As Integer
    Public cmbTipoGeneratorePerditeCamino As Integer
    Public cmbInstallazioneGeneratore As Integer
    Public cmbUbicazioneCentraleTermica As Integer
    Public cmbEtaGeneratore As Integer
    Public B3_cmbWbr_min As Integer
    Public B3_cmbO2_Pm As Integer
    Public cmbF2 As Integer
    Public cmbF3_F6 As Integer
    Public cmbF4 As Integer
    Public cmbF5 As Integer
    Public cmbF7 As Integer

    ''' <summary>
    ''' B3 efficiencies; Eta100 returns B3_Eta100 when the B3 method is active.
    ''' </summary>
    Public B3_Eta30 As Double
    Public B3_Eta100 As Double

    Public TemperaturaMandataProgetto As Double
    Public TemperaturaRitornoProgetto As Double
    Public TemperaturaMediaProva As Double

    ''' <summary>
    ''' The base constructor runs first, as VB requires, and On Error Resume Next is turned on only
    ''' after it, so a failure there still reaches the caller. The rest sets the biomass defaults:
    ''' name, category, pellet fuel, type 0 and starting values for the B2 and B3 fields.
    ''' </summary>
    Public Sub New(_folderTemp As String, _GUID_appartenenza As String, Optional _ServizioServito As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
        MyBase.New(_folderTemp, _GUID_appartenenza, _ServizioServito)

        On Error Resume Next
        NomeGeneratore = "Generatore a biomassa"
        categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
        cmbTipoGeneratore = 0
        Combustibile = "Biomasse-Pellet"
        RadioBruciatoreAtmosferico = True
        Kgn = 0.75
        RadioCircolazionePermanente = True
        ' These four start at 1, but loading a file that lacks their elements sets them to 0,
        ' because WriteXml leaves them out when they are 0.
        cmbF2 = 1
        cmbF3_F6 = 1
        cmbF4 = 1
        cmbF5 = 1
        cmbF7 = 0
        f_cor_Pn = 0.0004
        Teta_gn_test_Pn = 70
        f_cor_Pint = 0.0005
        Teta_gn_test_Pint = 50
        cmbUbicazioneGeneratore = 1
        b_gn = 0.3
        B3_Kbr = 0.8
        B3_Kaf = 0.8
        B3_HUMair = 50
        B3_HUMfl = 100
        B3_O2FlDry = 6
        B3_O2FlDryMin = 6
        B3_TetagnTest = 20
        B3_TetaWTest = 70
    End Sub

    ''' <summary>
    ''' Saves the base-class data first, then writes this generator's own document to the file named
    ''' by NomeFileXMLGeneratore for the temp folder and GUID; StreamWriter replaces any file
    ''' already at that path. Closing the XmlTextWriter flushes its buffered output before the
    ''' stream is closed.
    ''' </summary>
    Public Overrides Sub SalvaXML(GUID_XML As String)
        On Error Resume Next

        MyBase.SalvaXML(GUID_XML)

        Dim path As String = clGeneratoreBase_XML.NomeFileXMLGeneratore(folderTemp, GUID_XML)
        Dim sw As New System.IO.StreamWriter(path)
        Dim writer As New XmlTextWriter(sw)
        WriteXml(writer)

        writer.Close()
        sw.Close()
    End Sub
    ''' <summary>
    ''' Writes one Generatore element: base-class content first, then this class's fields in a fixed
    ''' order that ReadXml follows one element after another. Numbers go through Str, which always
    ''' uses a period as decimal separator and puts a leading space before non-negative values. Most
    ''' fields are written only when non-zero or True, so ReadXml either keeps the current value or,
    ''' for a few fields, resets it when the element is absent.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next

        writer.WriteStartDocument()
        writer.WriteStartElement("Generatore")

        MyBase.WriteXml(writer)

        'write elements (name and val)
        writer.WriteElementString("cmbTipoGeneratore", Str(cmbTipoGeneratore))
        writer.WriteElementString("Combustibile", Combustibile)
        If PotCalInf_Combustibile <> 0.0# Then writer.WriteElementString("PotCalInf_Combustibile", Str(PotCalInf_Combustibile))
        ' Booleans are passed directly and become the text True; ReadXml turns that text back into
        ' a Boolean by implicit conversion.
        If boolHoAccumuloInerziale_2013 Then writer.WriteElementString("boolHoAccumuloInerziale_2013", boolHoAccumuloInerziale_2013)

        If Polivalente Then writer.WriteElementString("Polivalente", Polivalente)
        If cmbTipoPolivalente <> 0 Then writer.WriteElementString("cmbTipoPolivalente", Str(cmbTipoPolivalente))
        If boolHoAccumuloPolivalente Then writer.WriteElementString("boolHoAccumuloPolivalente", boolHoAccumuloPolivalente)

        If boolGeneratoreModulante Then writer.WriteElementString("boolGeneratoreModulante", boolGeneratoreModulante)

        If Fi_gn_Pn_Semp <> 0.0# Then writer.WriteElementString("Fi_gn_Pn_Semp", Str(Fi_gn_Pn_Semp))
        If Fi_gn_Pn_SempMIN <> 0.0# Then writer.WriteElementString("Fi_gn_Pn_SempMIN", Str(Fi_gn_Pn_SempMIN))
        If Fi_gn_Pint_Semp <> 0.0# Then writer.WriteElementString("Fi_gn_Pint_Semp", Str(Fi_gn_Pint_Semp))
        If Fi_gn_Pn_SempW <> 0.0# Then writer.WriteElementString("Fi_gn_Pn_SempW", Str(Fi_gn_Pn_SempW))
        If Fi_gn_Pn_SempMINW <> 0.0# Then writer.WriteElementString("Fi_gn_Pn_SempMINW", Str(Fi_gn_Pn_SempMINW))
        If Fi_gn_Pint_SempW <> 0.0# Then writer.WriteElementString("Fi_gn_Pint_SempW", Str(Fi_gn_Pint_SempW))
        If Waux_Pn_Semp <> 0.0# Then writer.WriteElementString("Waux_Pn_Semp", Str(Waux_Pn_Semp))
        If Waux_Pint_Semp <> 0.0# Then writer.WriteElementString("Waux_Pint_Semp", Str(Waux_Pint_Semp))
        If Waux_P0_Semp <> 0.0# Then writer.WriteElementString("Waux_P0_Semp", Str(Waux_P0_Semp))
        If ValoreBase_Semp <> 0.0# Then writer.WriteElementString("ValoreBase_Semp", Str(ValoreBase_Semp))
        If boolValoreBaseDichiarato_Semp Then writer.WriteElementString("boolValoreBaseDichiarato_Semp", boolValoreBaseDichiarato_Semp)
        If boolConVentilatore_Semp Then writer.WriteElementString("boolConVentilatore_Semp", boolConVentilatore_Semp)
        If cmbF2 <> 0 Then writer.WriteElementString("cmbF2", Str(cmbF2))
        If cmbF3_F6 <> 0 Then writer.WriteElementString("cmbF3_F6", Str(cmbF3_F6))
        If cmbF4 <> 0 Then writer.WriteElementString("cmbF4", Str(cmbF4))
        If cmbF5 <> 0 Then writer.WriteElementString("cmbF5", Str(cmbF5))
        If cmbF7 <> 0 Then writer.WriteElementString("cmbF7", Str(cmbF7))

        If Fi_gn_Pn <> 0.0# Then writer.WriteElementString("Fi_gn_Pn", Str(Fi_gn_Pn))
        If Fi_gn_PnW <> 0.0# Then writer.WriteElementString("Fi_gn_PnW", Str(Fi_gn_PnW))
        If Eta_gn_Pn <> 0.0# Then writer.WriteElementString("Eta_gn_Pn", Str(Eta_gn_Pn))
        If Teta_gn_test_Pn <> 0.0# Then writer.WriteElementString("Teta_gn_test_Pn", Str(Teta_gn_test_Pn))
        If (f_cor_Pn <> 0.0#) Then writer.WriteElementString("f_cor_Pn", Str(f_cor_Pn))
        If Fi_gn_Pint <> 0.0# Then writer.WriteElementString("Fi_gn_Pint", Str(Fi_gn_Pint))
        If Fi_gn_PintW <> 0.0# Then writer.WriteElementString("Fi_gn_PintW", Str(Fi_gn_PintW))
        If Eta_gn_Pint <> 0.0# Then writer.WriteElementString("Eta_gn_Pint", Str(Eta_gn_Pint))
        If Teta_gn_test_Pint <> 0.0# Then writer.WriteElementString("Teta_gn_test_Pint", Str(Teta_gn_test_Pint))
        If (f_cor_Pint <> 0.0#) Then writer.WriteElementString("f_cor_Pint", Str(f_cor_Pint))
        If Fi_gn_l_P0 <> 0 Then writer.WriteElementString("Fi_gn_l_P0", Str(Fi_gn_l_P0))
        ' Written even when 0, so the constructor default of 1 does not come back on load.
        writer.WriteElementString("cmbUbicazioneGeneratore", Str(cmbUbicazioneGeneratore))
        If b_gn <> 0 Then writer.WriteElementString("b_gn", Str(b_gn))
        If Teta_a_gn <> 0 Then writer.WriteElementString("Teta_a_gn", Str(Teta_a_gn))
        If boolTeta_a_gn_Imposto Then writer.WriteElementString("boolTeta_a_gn_Imposto", Str(boolTeta_a_gn_Imposto))
        ' Always written, True or False, so a saved False is not replaced on load by the True set
        ' in the constructor.
        writer.WriteElementString("RadioBruciatoreAtmosferico", RadioBruciatoreAtmosferico)
        If W_aux_P0 <> 0 Then writer.WriteElementString("W_aux_P0", Str(W_aux_P0))
        If W_aux_Pn <> 0 Then writer.WriteElementString("W_aux_Pn", Str(W_aux_Pn))
        If W_aux_Pint <> 0 Then writer.WriteElementString("W_aux_Pint", Str(W_aux_Pint))
        If Kgn <> 0 Then writer.WriteElementString("Kgn", Str(Kgn))
        If P_gn_env <> 0 Then writer.WriteElementString("P_gn_env", Str(P_gn_env))
        ' Twelve m blocks, one per array entry, each with its number n (Str gives " 1" to " 12")
        ' and only the non-zero entries; ReadXml uses n to put each value back at index n-1.
        For n As Short = 1 To 12
            writer.WriteStartElement("m")
            writer.WriteElementString("n", Str(n))
            If Eta_gn_Pn_cor(n - 1) <> 0 Then writer.WriteElementString("Eta_gn_Pn_cor", Str(Eta_gn_Pn_cor(n - 1)))
            If Fi_gn_l_Pn_cor(n - 1) <> 0 Then writer.WriteElementString("Fi_gn_l_Pn_cor", Str(Fi_gn_l_Pn_cor(n - 1)))
            If Eta_gn_Pint_cor(n - 1) <> 0 Then writer.WriteElementString("Eta_gn_Pint_cor", Str(Eta_gn_Pint_cor(n - 1)))
            If Fi_gn_l_Pint_cor(n - 1) <> 0 Then writer.WriteElementString("Fi_gn_l_Pint_cor", Str(Fi_gn_l_Pint_cor(n - 1)))
            writer.WriteEndElement()
        Next
        ' Always written, so a saved 0 replaces the starting value 48 on load.
        writer.WriteElementString("Teta_w_gn_w", Str(Teta_w_gn_w))
        If B3_FiCn <> 0 Then writer.WriteElementString("B3_FiCn", Str(B3_FiCn))
        If B3_FiCnMin <> 0 Then writer.WriteElementString("B3_FiCnMin", Str(B3_FiCnMin))
        If B3_FiRef <> 0 Then writer.WriteElementString("B3_FiRef", Str(B3_FiRef))
        If B3_FiCnW <> 0 Then writer.WriteElementString("B3_FiCnW", Str(B3_FiCnW))
        If B3_FiCnMinW <> 0 Then writer.WriteElementString("B3_FiCnMinW", Str(B3_FiCnMinW))
        If B3_FiRefW <> 0 Then writer.WriteElementString("B3_FiRefW", Str(B3_FiRefW))
        If B3_PchOn <> 0 Then writer.WriteElementString("B3_PchOn", Str(B3_PchOn))
        If B3_PchOnMin <> 0 Then writer.WriteElementString("B3_PchOnMin", Str(B3_PchOnMin))
        If B3_PchOff <> 0 Then writer.WriteElementString("B3_PchOff", Str(B3_PchOff))
        If B3_PgnEnv <> 0 Then writer.WriteElementString("B3_PgnEnv", Str(B3_PgnEnv))
        If B3_PgnEnvB14 <> 0 Then writer.WriteElementString("B3_PgnEnvB14", Str(B3_PgnEnvB14))
        If B3_Wbr <> 0 Then writer.WriteElementString("B3_Wbr", Str(B3_Wbr))
        If B3_WbrMin <> 0 Then writer.WriteElementString("B3_WbrMin", Str(B3_WbrMin))
        If B3_Kbr <> 0 Then writer.WriteElementString("B3_Kbr", Str(B3_Kbr))
        If B3_Waf <> 0 Then writer.WriteElementString("B3_Waf", Str(B3_Waf))
        If B3_Kaf <> 0 Then writer.WriteElementString("B3_Kaf", Str(B3_Kaf))
        If B3_TetaWTest <> 0 Then writer.WriteElementString("B3_TetaWTest", Str(B3_TetaWTest))
        If B3_TetagnTest <> 0 Then writer.WriteElementString("B3_TetagnTest", Str(B3_TetagnTest))
        If B3_DeltaTwfl <> 0 Then writer.WriteElementString("B3_DeltaTwfl", Str(B3_DeltaTwfl))
        If B3_O2FlDry <> 0 Then writer.WriteElementString("B3_O2FlDry", Str(B3_O2FlDry))
        If B3_DeltaTwflMin <> 0 Then writer.WriteElementString("B3_DeltaTwflMin", Str(B3_DeltaTwflMin))
        If B3_O2FlDryMin <> 0 Then writer.WriteElementString("B3_O2FlDryMin", Str(B3_O2FlDryMin))
        If B3_B12 <> 0 Then writer.WriteElementString("B3_B12", Str(B3_B12))
        If B3_B13 <> 0 Then writer.WriteElementString("B3_B13", Str(B3_B13))
        If B3_B15 <> 0 Then writer.WriteElementString("B3_B15", Str(B3_B15))
        If B3_B16 <> 0 Then writer.WriteElementString("B3_B16", Str(B3_B16))
        If B3_B17 <> 0 Then writer.WriteElementString("B3_B17", Str(B3_B17))
        If B3_HUMfl <> 0 Then writer.WriteElementString("B3_HUMfl", Str(B3_HUMfl))
        If B3_HUMair <> 0 Then writer.WriteElementString("B3_HUMair", Str(B3_HUMair))
        If B3_RendimentoSistemaElettricoNaevlarix <> 0 Then writer.WriteElementString("B3_RendimentoSistemaElettricoNaevlarix", Str(B3_RendimentoSistemaElettricoNaevlarix))


        ' Always written for the same reason as RadioBruciatoreAtmosferico: the constructor
        ' default is True.
        writer.WriteElementString("RadioCircolazionePermanente", RadioCircolazionePermanente)
        If cmbTipoGeneratorePerPeso <> 0 Then writer.WriteElementString("cmbTipoGeneratorePerPeso", Str(cmbTipoGeneratorePerPeso))
        If cmbTipoGeneratorePerditeCamino <> 0 Then writer.WriteElementString("cmbTipoGeneratorePerditeCamino", Str(cmbTipoGeneratorePerditeCamino))
        If cmbInstallazioneGeneratore <> 0 Then writer.WriteElementString("cmbInstallazioneGeneratore", Str(cmbInstallazioneGeneratore))
        If cmbUbicazioneCentraleTermica <> 0 Then writer.WriteElementString("cmbUbicazioneCentraleTermica", Str(cmbUbicazioneCentraleTermica))
        If cmbEtaGeneratore <> 0 Then writer.WriteElementString("cmbEtaGeneratore", Str(cmbEtaGeneratore))
        If B3_B18 <> 0 Then writer.WriteElementString("B3_B18", Str(B3_B18))
        If B3_cmbWbr_min <> 0 Then writer.WriteElementString("B3_cmbWbr_min", Str(B3_cmbWbr_min))
        If B3_cmbO2_Pm <> 0 Then writer.WriteElementString("B3_cmbO2_Pm", Str(B3_cmbO2_Pm))
        If FattoreDiConversione <> 0.0# Then writer.WriteElementString("FattoreDiConversione", Str(FattoreDiConversione))
        If B3_Eta30 <> 0.0# Then writer.WriteElementString("B3_Eta30", Str(B3_Eta30))
        If B3_Eta100 <> 0.0# Then writer.WriteElementString("B3_Eta100", Str(B3_Eta100))

        If TemperaturaMandataProgetto <> 0.0# Then writer.WriteElementString("TemperaturaMandataProgetto", Str(TemperaturaMandataProgetto))
        If TemperaturaRitornoProgetto <> 0.0# Then writer.WriteElementString("TemperaturaRitornoProgetto", Str(TemperaturaRitornoProgetto))
        If TemperaturaMediaProva <> 0.0# Then writer.WriteElementString("TemperaturaMediaProva", Str(TemperaturaMediaProva))

        ' Identity fields close the element: the owner GUID goes under the tag GUID_EI, and the
        ' method is written as its numeric text, which ReadXml reads back with CInt.
        writer.WriteElementString("NomeGeneratore", NomeGeneratore)
        writer.WriteElementString("GUID_EI", GUID_appartenenza)
        writer.WriteElementString("GUID_XML", GUID_XML)
        writer.WriteElementString("MetodoCalcolo", CStr(_MetodoCalcolo))

        writer.WriteEndElement()
    End Sub


    ''' <summary>
    ''' Loads from the file for GUID_XML in the temp folder; a missing file is not an error and
    ''' leaves every field as it was. After reading, the two GUIDs passed in overwrite whatever
    ''' ReadXml took from the file, so the caller's identifiers are the ones kept.
    ''' </summary>
    Public Overrides Sub CaricaDaXML(GUID_XML As String, GUID_Appartenenza As String)
        On Error Resume Next

        Dim path As String = clGeneratoreBase_XML.NomeFileXMLGeneratore(folderTemp, GUID_XML)

        Dim file As IO.FileInfo = New IO.FileInfo(path)
        If Not file.Exists Then Return

        Dim sr As IO.StreamReader = New IO.StreamReader(path)
        Dim reader As XmlTextReader = New XmlTextReader(sr)
        ReadXml(reader)

        reader.Close()
        sr.Close()

        Me.GUID_XML = GUID_XML
        GUID_appartenenza = GUID_Appartenenza
    End Sub
    ''' <summary>
    ''' Reads the Generatore element in one forward pass: each line compares the current element
    ''' name and consumes the element only on a match. Because of this the file's elements must
    ''' follow WriteXml's order; once the current element matches no later check, every field after
    ''' it keeps its prior value. Elements that have no field in this class are read and discarded
    ''' so the pass can move past them.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next

        'lettura dell'inizio dell'elemento "Generatore"
        reader.ReadStartElement("Generatore")

        'chiama readxml della superclasse"
        MyBase.ReadXml(reader)

        If reader.Name = "cmbTipoGeneratore" Then cmbTipoGeneratore = Val(reader.ReadElementString("cmbTipoGeneratore"))
        If reader.Name = "Combustibile" Then Combustibile = reader.ReadElementString("Combustibile")
        ' A stored fuel name equal to "Metano (Gas G20)" is normalised to "Metano".
        If Combustibile = "Metano (Gas G20)" Then Combustibile = "Metano"
        If reader.Name = "PotCalInf_Combustibile" Then PotCalInf_Combustibile = Val(reader.ReadElementString("PotCalInf_Combustibile"))

        ' These elements are consumed only to advance the reader; their values are not kept.
        If reader.Name = "boolAccumuloAssente" Then reader.ReadElementString("boolAccumuloAssente")
        If reader.Name = "boolInAmbienteRiscaldato" Then reader.ReadElementString("boolInAmbienteRiscaldato")

        If reader.Name = "Kboll" Then reader.ReadElementString("Kboll")
        If reader.Name = "Teta_avg_s" Then reader.ReadElementString("Teta_avg_s")
        If reader.Name = "Tetaa" Then reader.ReadElementString("Tetaa")
        If reader.Name = "checkRicavaKboll" Then reader.ReadElementString("checkRicavaKboll")
        If reader.Name = "Ss" Then reader.ReadElementString("Ss")
        If reader.Name = "ds" Then reader.ReadElementString("ds")
        If reader.Name = "Lambdas" Then reader.ReadElementString("Lambdas")
        ' Boolean fields take the element text through VB's implicit string-to-Boolean conversion.
        If reader.Name = "boolHoAccumuloInerziale_2013" Then boolHoAccumuloInerziale_2013 = reader.ReadElementString("boolHoAccumuloInerziale_2013")

        If reader.Name = "Polivalente" Then Polivalente = reader.ReadElementString("Polivalente")
        If reader.Name = "cmbTipoPolivalente" Then cmbTipoPolivalente = Val(reader.ReadElementString("cmbTipoPolivalente"))
        If reader.Name = "boolHoAccumuloPolivalente" Then boolHoAccumuloPolivalente = reader.ReadElementString("boolHoAccumuloPolivalente")

        If reader.Name = "boolGeneratoreModulante" Then boolGeneratoreModulante = reader.ReadElementString("boolGeneratoreModulante")

        ' Double fields go through Val, which reads the period-separated text from Str regardless
        ' of the current culture and returns 0 for text it cannot parse.
        If reader.Name = "Fi_gn_Pn_Semp" Then Fi_gn_Pn_Semp = Val(reader.ReadElementString("Fi_gn_Pn_Semp"))
        If reader.Name = "Fi_gn_Pn_SempMIN" Then Fi_gn_Pn_SempMIN = Val(reader.ReadElementString("Fi_gn_Pn_SempMIN"))
        If reader.Name = "Fi_gn_Pint_Semp" Then Fi_gn_Pint_Semp = Val(reader.ReadElementString("Fi_gn_Pint_Semp"))
        If reader.Name = "Fi_gn_P0_Semp" Then reader.ReadElementString("Fi_gn_P0_Semp")
        If reader.Name = "Fi_gn_Pn_SempW" Then Fi_gn_Pn_SempW = Val(reader.ReadElementString("Fi_gn_Pn_SempW"))
        If reader.Name = "Fi_gn_Pn_SempMINW" Then Fi_gn_Pn_SempMINW = Val(reader.ReadElementString("Fi_gn_Pn_SempMINW"))
        If reader.Name = "Fi_gn_Pint_SempW" Then Fi_gn_Pint_SempW = Val(reader.ReadElementString("Fi_gn_Pint_SempW"))
        If reader.Name = "Fi_gn_P0_SempW" Then reader.ReadElementString("Fi_gn_P0_SempW")
        If reader.Name = "Waux_Pn_Semp" Then Waux_Pn_Semp = Val(reader.ReadElementString("Waux_Pn_Semp"))
        If reader.Name = "Waux_Pint_Semp" Then Waux_Pint_Semp = Val(reader.ReadElementString("Waux_Pint_Semp"))
        If reader.Name = "Waux_P0_Semp" Then Waux_P0_Semp = Val(reader.ReadElementString("Waux_P0_Semp"))
        If reader.Name = "ValoreBase_Semp" Then ValoreBase_Semp = Val(reader.ReadElementString("ValoreBase_Semp"))
        If reader.Name = "boolValoreBaseDichiarato_Semp" Then boolValoreBaseDichiarato_Semp = reader.ReadElementString("boolValoreBaseDichiarato_Semp")
        If reader.Name = "boolConVentilatore_Semp" Then boolConVentilatore_Semp = reader.ReadElementString("boolConVentilatore_Semp")
        ' Unlike most fields, cmbF2 to cmbF7 and b_gn are set to 0 when their element is absent,
        ' because WriteXml leaves them out when they are 0 and the constructor would otherwise
        ' leave 1 (or 0.3 for b_gn).
        If reader.Name = "cmbF2" Then cmbF2 = Val(reader.ReadElementString("cmbF2")) Else cmbF2 = 0
        If reader.Name = "cmbF3_F6" Then cmbF3_F6 = Val(reader.ReadElementString("cmbF3_F6")) Else cmbF3_F6 = 0
        If reader.Name = "cmbF4" Then cmbF4 = Val(reader.ReadElementString("cmbF4")) Else cmbF4 = 0
        If reader.Name = "cmbF5" Then cmbF5 = Val(reader.ReadElementString("cmbF5")) Else cmbF5 = 0
        If reader.Name = "cmbF7" Then cmbF7 = Val(reader.ReadElementString("cmbF7")) Else cmbF7 = 0
        If reader.Name = "Fi_gn_Pn" Then Fi_gn_Pn = Val(reader.ReadElementString("Fi_gn_Pn"))
        If reader.Name = "Fi_gn_PnW" Then Fi_gn_PnW = Val(reader.ReadElementString("Fi_gn_PnW"))
        If reader.Name = "Eta_gn_Pn" Then Eta_gn_Pn = Val(reader.ReadElementString("Eta_gn_Pn"))
        If reader.Name = "Teta_gn_test_Pn" Then Teta_gn_test_Pn = Val(reader.ReadElementString("Teta_gn_test_Pn"))
        If reader.Name = "f_cor_Pn" Then f_cor_Pn = Val(reader.ReadElementString("f_cor_Pn"))

        If reader.Name = "Fi_gn_Pint" Then Fi_gn_Pint = Val(reader.ReadElementString("Fi_gn_Pint"))
        If reader.Name = "Fi_gn_PintW" Then Fi_gn_PintW = Val(reader.ReadElementString("Fi_gn_PintW"))
        If reader.Name = "Eta_gn_Pint" Then Eta_gn_Pint = Val(reader.ReadElementString("Eta_gn_Pint"))
        If reader.Name = "Teta_gn_test_Pint" Then Teta_gn_test_Pint = Val(reader.ReadElementString("Teta_gn_test_Pint"))
        If reader.Name = "f_cor_Pint" Then f_cor_Pint = Val(reader.ReadElementString("f_cor_Pint"))
        If reader.Name = "Fi_gn_l_P0" Then Fi_gn_l_P0 = Val(reader.ReadElementString("Fi_gn_l_P0"))
        If reader.Name = "cmbUbicazioneGeneratore" Then cmbUbicazioneGeneratore = Val(reader.ReadElementString("cmbUbicazioneGeneratore"))
        If reader.Name = "b_gn" Then b_gn = Val(reader.ReadElementString("b_gn")) Else b_gn = 0
        If reader.Name = "Teta_a_gn" Then Teta_a_gn = Val(reader.ReadElementString("Teta_a_gn"))
        If reader.Name = "boolTeta_a_gn_Imposto" Then boolTeta_a_gn_Imposto = reader.ReadElementString("boolTeta_a_gn_Imposto")
        If reader.Name = "RadioBruciatoreAtmosferico" Then RadioBruciatoreAtmosferico = reader.ReadElementString("RadioBruciatoreAtmosferico")
        If reader.Name = "W_aux_P0" Then W_aux_P0 = Val(reader.ReadElementString("W_aux_P0"))
        If reader.Name = "W_aux_Pn" Then W_aux_Pn = Val(reader.ReadElementString("W_aux_Pn"))
        If reader.Name = "W_aux_Pint" Then W_aux_Pint = Val(reader.ReadElementString("W_aux_Pint"))
        If reader.Name = "Kgn" Then Kgn = Val(reader.ReadElementString("Kgn"))
        If reader.Name = "RendSistElNaz" Then reader.ReadElementString("RendSistElNaz")
        If reader.Name = "P_gn_env" Then P_gn_env = Val(reader.ReadElementString("P_gn_env"))
        Dim n As Integer
        ' Month blocks may be named Mese or m, with their number in NumeroMese or n; n is
        ' converted implicitly from text such as " 3" and picks index n-1 in the twelve-entry
        ' arrays. The other per-month elements are skipped.
        While reader.Name = "Mese" Or reader.Name = "m"
            reader.ReadStartElement(reader.Name)
            If reader.Name = "NomeMese" Then reader.ReadElementString("NomeMese")
            If reader.Name = "NumeroMese" Or reader.Name = "n" Then n = reader.ReadElementString(reader.Name)
            If reader.Name = "ggMese" Then reader.ReadElementString("ggMese")

            If reader.Name = "Eta_gn_Pn_cor" Then Eta_gn_Pn_cor(n - 1) = Val(reader.ReadElementString("Eta_gn_Pn_cor"))
            If reader.Name = "Fi_gn_l_Pn_cor" Then Fi_gn_l_Pn_cor(n - 1) = Val(reader.ReadElementString("Fi_gn_l_Pn_cor"))
            If reader.Name = "Eta_gn_Pint_cor" Then Eta_gn_Pint_cor(n - 1) = Val(reader.ReadElementString("Eta_gn_Pint_cor"))
            If reader.Name = "Fi_gn_l_Pint_cor" Then Fi_gn_l_Pint_cor(n - 1) = Val(reader.ReadElementString("Fi_gn_l_Pint_cor"))
            If reader.Name = "Fi_gn_l_P0_cor" Then reader.ReadElementString("Fi_gn_l_P0_cor")
            reader.ReadEndElement()
        End While
        If reader.Name = "Eta_gn_Pn_cor_ACS" Then reader.ReadElementString("Eta_gn_Pn_cor_ACS")
        If reader.Name = "Fi_gn_l_Pn_cor_ACS" Then reader.ReadElementString("Fi_gn_l_Pn_cor_ACS")
        If reader.Name = "Eta_gn_Pint_cor_ACS" Then reader.ReadElementString("Eta_gn_Pint_cor_ACS")
        If reader.Name = "Fi_gn_l_Pint_cor_ACS" Then reader.ReadElementString("Fi_gn_l_Pint_cor_ACS")
        If reader.Name = "Fi_gn_l_P0_cor_ACS" Then reader.ReadElementString("Fi_gn_l_P0_cor_ACS")
        ' Read after the month blocks and the skipped ACS elements, the same position WriteXml
        ' gives it.
        If reader.Name = "Teta_w_gn_w" Then Teta_w_gn_w = Val(reader.ReadElementString("Teta_w_gn_w"))

        If reader.Name = "B3_FiCn" Then B3_FiCn = Val(reader.ReadElementString("B3_FiCn"))
        If reader.Name = "B3_FiCnMin" Then B3_FiCnMin = Val(reader.ReadElementString("B3_FiCnMin"))
        If reader.Name = "B3_FiRef" Then B3_FiRef = Val(reader.ReadElementString("B3_FiRef"))
        If reader.Name = "B3_FiCnW" Then B3_FiCnW = Val(reader.ReadElementString("B3_FiCnW"))
        If reader.Name = "B3_FiCnMinW" Then B3_FiCnMinW = Val(reader.ReadElementString("B3_FiCnMinW"))
        If reader.Name = "B3_FiRefW" Then B3_FiRefW = Val(reader.ReadElementString("B3_FiRefW"))
        If reader.Name = "B3_PchOn" Then B3_PchOn = Val(reader.ReadElementString("B3_PchOn"))
        If reader.Name = "B3_PchOnMin" Then B3_PchOnMin = Val(reader.ReadElementString("B3_PchOnMin"))
        If reader.Name = "B3_PchOff" Then B3_PchOff = Val(reader.ReadElementString("B3_PchOff"))
        If reader.Name = "B3_PgnEnv" Then B3_PgnEnv = Val(reader.ReadElementString("B3_PgnEnv"))
        If reader.Name = "B3_PgnEnvNoto" Then reader.ReadElementString("B3_PgnEnvNoto") 'TERMOLOG3.0 [FUNCTION 44]
        If reader.Name = "B3_PgnEnvB14" Then B3_PgnEnvB14 = Val(reader.ReadElementString("B3_PgnEnvB14"))
        If reader.Name = "B3_Wbr" Then B3_Wbr = Val(reader.ReadElementString("B3_Wbr"))
        If reader.Name = "B3_WbrMin" Then B3_WbrMin = Val(reader.ReadElementString("B3_WbrMin"))
        If reader.Name = "B3_Kbr" Then B3_Kbr = Val(reader.ReadElementString("B3_Kbr"))
        If reader.Name = "B3_Waf" Then B3_Waf = Val(reader.ReadElementString("B3_Waf"))
        If reader.Name = "B3_Kaf" Then B3_Kaf = Val(reader.ReadElementString("B3_Kaf"))
        If reader.Name = "B3_TetaWTest" Then B3_TetaWTest = Val(reader.ReadElementString("B3_TetaWTest"))
        If reader.Name = "B3_TetagnTest" Then B3_TetagnTest = Val(reader.ReadElementString("B3_TetagnTest"))
        If reader.Name = "B3_TetaCh" Then reader.ReadElementString("B3_TetaCh")
        If reader.Name = "B3_DeltaTwfl" Then B3_DeltaTwfl = Val(reader.ReadElementString("B3_DeltaTwfl"))
        If reader.Name = "B3_O2FlDry" Then B3_O2FlDry = Val(reader.ReadElementString("B3_O2FlDry"))
        If reader.Name = "B3_DeltaTwflMin" Then B3_DeltaTwflMin = Val(reader.ReadElementString("B3_DeltaTwflMin"))
        If reader.Name = "B3_O2FlDryMin" Then B3_O2FlDryMin = Val(reader.ReadElementString("B3_O2FlDryMin"))
        If reader.Name = "B3_B12" Then B3_B12 = reader.ReadElementString("B3_B12")
        If reader.Name = "B3_B13" Then B3_B13 = reader.ReadElementString("B3_B13")
        If reader.Name = "B3_B15" Then B3_B15 = reader.ReadElementString("B3_B15")
        If reader.Name = "B3_B16" Then B3_B16 = reader.ReadElementString("B3_B16")
        If reader.Name = "B3_B17" Then B3_B17 = reader.ReadElementString("B3_B17")
        If reader.Name = "B3_HUMfl" Then B3_HUMfl = Val(reader.ReadElementString("B3_HUMfl"))
        If reader.Name = "B3_HUMair" Then B3_HUMair = Val(reader.ReadElementString("B3_HUMair"))
        If reader.Name = "B3_RendimentoSistemaElettricoNaevlarix" Then B3_RendimentoSistemaElettricoNaevlarix = Val(reader.ReadElementString("B3_RendimentoSistemaElettricoNaevlarix"))

        ' A second run of month blocks holds B3 per-month results that are read and discarded;
        ' ReadElementString with no name consumes whichever element is current, and nothing is
        ' stored.
        While reader.Name = "Mese" Or reader.Name = "m"
            reader.ReadStartElement(reader.Name)
            If reader.Name = "NomeMese" Then reader.ReadElementString()
            If reader.Name = "NumeroMese" Or reader.Name = "n" Then reader.ReadElementString()
            If reader.Name = "ggMese" Then reader.ReadElementString()
            If reader.Name = "B3_FC" Then reader.ReadElementString()
            If reader.Name = "B3_PchOn_calcolato" Then reader.ReadElementString()
            If reader.Name = "B3_PchOnMin_calcolato" Then reader.ReadElementString()
            If reader.Name = "B3_PchOff_calcolato" Then reader.ReadElementString()
            If reader.Name = "B3_PgnEnv_calcolato" Then reader.ReadElementString()
            If reader.Name = "B3_Ton_calcolato" Then reader.ReadElementString()
            If reader.Name = "B3_FC_Comb" Then reader.ReadElementString()
            If reader.Name = "B3_PchOn_calcolato_Comb" Then reader.ReadElementString()
            If reader.Name = "B3_PchOff_calcolato_Comb" Then reader.ReadElementString()
            If reader.Name = "B3_PgnEnv_calcolato_Comb" Then reader.ReadElementString()
            If reader.Name = "B3_Ton_calcolato_Comb" Then reader.ReadElementString()
            If reader.Name = "B3_R" Then reader.ReadElementString()
            If reader.Name = "B3_Rmin" Then reader.ReadElementString()
            If reader.Name = "B3_Tetafl" Then reader.ReadElementString()
            If reader.Name = "B3_VflDry" Then reader.ReadElementString()
            If reader.Name = "B3_VAirDry" Then reader.ReadElementString()
            If reader.Name = "B3_MH2OAir" Then reader.ReadElementString()
            If reader.Name = "B3_MH2OFl" Then reader.ReadElementString()
            If reader.Name = "B3_MH2OCond" Then reader.ReadElementString()
            If reader.Name = "B3_teta_agn" Then reader.ReadElementString()
            If reader.Name = "B3_Ficn_avg" Then reader.ReadElementString()
            If reader.Name = "B3_Fibr_avg" Then reader.ReadElementString()
            If reader.Name = "B3_Tetafl_avg" Then reader.ReadElementString()
            If reader.Name = "B3_deltaTeta_Fl_Avg" Then reader.ReadElementString()
            If reader.Name = "B3_O2_Fl_Avg" Then reader.ReadElementString()
            If reader.Name = "B3_teta_air" Then reader.ReadElementString()
            If reader.Name = "B3_MH2OAirSat" Then reader.ReadElementString()
            If reader.Name = "B3_MH2OFlSat" Then reader.ReadElementString()
            If reader.Name = "B3_HCond_fl" Then reader.ReadElementString()
            If reader.Name = "B3_Qcond" Then reader.ReadElementString()

            If reader.Name = "B3_R_Comb" Then reader.ReadElementString()
            If reader.Name = "B3_Tetafl_Comb" Then reader.ReadElementString()
            If reader.Name = "B3_VflDry_Comb" Then reader.ReadElementString()
            If reader.Name = "B3_VAirDry_Comb" Then reader.ReadElementString()
            If reader.Name = "B3_MH2OAir_Comb" Then reader.ReadElementString()
            If reader.Name = "B3_MH2OFl_Comb" Then reader.ReadElementString()
            If reader.Name = "B3_MH2OCond_Comb" Then reader.ReadElementString()
            reader.ReadEndElement()
        End While
        ' Further result elements after the month blocks are skipped the same way before the
        ' remaining stored fields.
        If reader.Name = "B3_FC_ACS" Then reader.ReadElementString("B3_FC_ACS")
        If reader.Name = "B3_PchOn_calcolato_ACS" Then reader.ReadElementString("B3_PchOn_calcolato_ACS")
        If reader.Name = "B3_PchOff_calcolato_ACS" Then reader.ReadElementString("B3_PchOff_calcolato_ACS")
        If reader.Name = "B3_PgnEnv_calcolato_ACS" Then reader.ReadElementString("B3_PgnEnv_calcolato_ACS")
        If reader.Name = "B3_Ton_calcolato_ACS" Then reader.ReadElementString("B3_Ton_calcolato_ACS")
        If reader.Name = "B3_R_ACS" Then reader.ReadElementString("B3_R_ACS")
        If reader.Name = "B3_Tetafl_ACS" Then reader.ReadElementString("B3_Tetafl_ACS")
        If reader.Name = "B3_VflDry_ACS" Then reader.ReadElementString("B3_VflDry_ACS")
        If reader.Name = "B3_VAirDry_ACS" Then reader.ReadElementString("B3_VAirDry_ACS")
        If reader.Name = "B3_MH2OAir_ACS" Then reader.ReadElementString("B3_MH2OAir_ACS")
        If reader.Name = "B3_MH2OFl_ACS" Then reader.ReadElementString("B3_MH2OFl_ACS")
        If reader.Name = "B3_MH2OCond_ACS" Then reader.ReadElementString("B3_MH2OCond_ACS")
        If reader.Name = "B3_VflDry" Then reader.ReadElementString()
        If reader.Name = "B3_VAirDry" Then reader.ReadElementString()
        If reader.Name = "B3_m" Then reader.ReadElementString()
        If reader.Name = "B3_n" Then reader.ReadElementString()
        If reader.Name = "B3_p" Then reader.ReadElementString()
        If reader.Name = "B3_Kgn_env" Then reader.ReadElementString()
        If reader.Name = "B3_Combustibile_VairstDry" Then reader.ReadElementString()
        If reader.Name = "B3_Combustibile_VflstDry" Then reader.ReadElementString()
        If reader.Name = "B3_Combustibile_MH2Ost" Then reader.ReadElementString()


        If reader.Name = "RadioCircolazionePermanente" Then RadioCircolazionePermanente = reader.ReadElementString("RadioCircolazionePermanente")
        If reader.Name = "cmbTipoGeneratorePerPeso" Then cmbTipoGeneratorePerPeso = Val(reader.ReadElementString("cmbTipoGeneratorePerPeso"))
        If reader.Name = "cmbTipoGeneratorePerditeCamino" Then cmbTipoGeneratorePerditeCamino = Val(reader.ReadElementString("cmbTipoGeneratorePerditeCamino"))
        If reader.Name = "cmbInstallazioneGeneratore" Then cmbInstallazioneGeneratore = Val(reader.ReadElementString("cmbInstallazioneGeneratore"))
        If reader.Name = "cmbUbicazioneCentraleTermica" Then cmbUbicazioneCentraleTermica = Val(reader.ReadElementString("cmbUbicazioneCentraleTermica"))
        If reader.Name = "cmbEtaGeneratore" Then cmbEtaGeneratore = Val(reader.ReadElementString("cmbEtaGeneratore"))
        If reader.Name = "B3_B18" Then B3_B18 = reader.ReadElementString("B3_B18")
        If reader.Name = "B3_cmbWbr_min" Then B3_cmbWbr_min = reader.ReadElementString("B3_cmbWbr_min")
        If reader.Name = "B3_cmbO2_Pm" Then B3_cmbO2_Pm = reader.ReadElementString("B3_cmbO2_Pm") 'TERMOLOG3.0 [FUNCTION 44]
        If reader.Name = "FattoreDiConversione" Then FattoreDiConversione = Val(reader.ReadElementString("FattoreDiConversione"))

        If reader.Name = "B3_Eta30" Then B3_Eta30 = Val(reader.ReadElementString("B3_Eta30"))
        If reader.Name = "B3_Eta100" Then B3_Eta100 = Val(reader.ReadElementString("B3_Eta100"))

        If reader.Name = "TemperaturaMandataProgetto" Then TemperaturaMandataProgetto = Val(reader.ReadElementString("TemperaturaMandataProgetto"))
        If reader.Name = "TemperaturaRitornoProgetto" Then TemperaturaRitornoProgetto = Val(reader.ReadElementString("TemperaturaRitornoProgetto"))
        If reader.Name = "TemperaturaMediaProva" Then TemperaturaMediaProva = Val(reader.ReadElementString("TemperaturaMediaProva"))

        If reader.Name = "NomeGeneratore" Then NomeGeneratore = reader.ReadElementString("NomeGeneratore")
        If reader.Name = "Marca" Then reader.ReadElementString("Marca")
        If reader.Name = "Modello" Then reader.ReadElementString("Modello")
        If reader.Name = "Peso" Then reader.ReadElementString("Peso")
        If reader.Name = "Materiale" Then reader.ReadElementString("Materiale")
        If reader.Name = "Descrizione" Then reader.ReadElementString("Descrizione")
        If reader.Name = "Immagine" Then reader.ReadElementString("Immagine")
        ' A file without GUID_EI leaves the owner GUID empty; CaricaDaXML then replaces it with
        ' its own parameter.
        If reader.Name = "GUID_EI" Then GUID_appartenenza = reader.ReadElementString("GUID_EI") Else GUID_appartenenza = ""
        If reader.Name = "Aux_FluidoTermovettoreAria" Then reader.ReadElementString("Aux_FluidoTermovettoreAria")
        If reader.Name = "Aux_Tipo" Then reader.ReadElementString("Aux_Tipo")
        If reader.Name = "Aux_Tempo" Then reader.ReadElementString("Aux_Tempo")
        If reader.Name = "Aux_Wauxd" Then reader.ReadElementString("Aux_Wauxd")
        If reader.Name = "GUID_XML" Then GUID_XML = reader.ReadElementString("GUID_XML")
        ' Converted with CInt from the numeric text WriteXml wrote; if the element is absent the
        ' current method is kept.
        If reader.Name = "MetodoCalcolo" Then _MetodoCalcolo = CInt(reader.ReadElementString("MetodoCalcolo"))

        reader.ReadEndElement()
    End Sub

    ''' <summary>
    ''' Returns a localized label from the resources for the type index under the active method;
    ''' combinations not listed return Nothing.
    ''' </summary>
    Public Overrides Function stringaTipoGeneratore() As String
        On Error Resume Next
        Select Case _MetodoCalcolo
            Case clProgetto.METODO_DI_CALCOLO.Semplificato
                Select Case cmbTipoGeneratore
                    Case 0 : Return My.Resources.Termocamini_termostufe_e_termo
                    Case 1 : Return My.Resources.Generatori_di_calore_a_biomass
                    Case 2 : Return My.Resources.Generatori_di_calore_a_biomass0
                    Case 3 : Return My.Resources.Generatori_di_calore_a_biomass1
                    Case 4 : Return My.Resources.Caminetti_inserti_a_focolare_c
                    Case 5 : Return My.Resources.Generatori_di_calore_a_biomass0
                End Select
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
                Select Case cmbTipoGeneratore
                    Case 0 : Return My.Resources.Generatore_standard
                    Case 1 : Return My.Resources.Generatore_a_bassa_temperatura
                    Case 2 : Return My.Resources.Generatore_a_condensazione
                End Select
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                Select Case cmbTipoGeneratore
                    Case 0 : Return My.Resources.Generatore_standard_monostadio
                    Case 1 : Return My.Resources.Generatore_standard_multistadi
                    Case 2 : Return My.Resources.Generatore_a_condensazione_mon
                    Case 3 : Return My.Resources.Generatore_a_condensazione_mul
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Derives the simplified-method values from the nominal powers. With sovrascrivi True every
    ''' value is recomputed; with False only values that are zero or negative are filled, so
    ''' positive values already present are kept. The intermediate power is 70% of nominal for types
    ''' 0, 1 and 4 and 30% for the others, rounded to one decimal; for example Fi_gn_Pn_Semp 24
    ''' gives 16.8 or 7.2. The auxiliary loads and base value come from Fi_gn_Pn_Semp only, never
    ''' from the W variant.
    ''' </summary>
    Public Sub Calcola(sovrascrivi As Boolean)
        On Error Resume Next
        Select Case _MetodoCalcolo
            Case clProgetto.METODO_DI_CALCOLO.Semplificato
                If sovrascrivi Or Fi_gn_Pint_Semp <= 0 Then
                    If cmbTipoGeneratore = 0 Or cmbTipoGeneratore = 1 Or cmbTipoGeneratore = 4 Then 'SOLO BIOMASSA [TERMOLOG 2.0]
                        ' Format returns text with one decimal, which is converted back to Double
                        ' on assignment; this is how the result is rounded.
                        Fi_gn_Pint_Semp = Format(0.7 * Fi_gn_Pn_Semp, "0.0")
                    Else
                        Fi_gn_Pint_Semp = Format(0.3 * Fi_gn_Pn_Semp, "0.0")
                    End If
                End If

                If sovrascrivi Or Fi_gn_Pint_SempW <= 0 Then
                    If cmbTipoGeneratore = 0 Or cmbTipoGeneratore = 1 Or cmbTipoGeneratore = 4 Then 'SOLO BIOMASSA [TERMOLOG 2.0]
                        Fi_gn_Pint_SempW = Format(0.7 * Fi_gn_Pn_SempW, "0.0")
                    Else
                        Fi_gn_Pint_SempW = Format(0.3 * Fi_gn_Pn_SempW, "0.0")
                    End If
                End If

                ' The nominal power is multiplied by 1000 for the three auxiliary helpers, which
                ' divide by 1000 again, so their formulas work on the value as stored;
                ' AggiornaValoreBase_Semplificato receives it unscaled.
                Dim potenza_gen As Double = Fi_gn_Pn_Semp
                ' boolGeneratoreACQUA chooses the water or air branch inside each helper: types 0
                ' to 3 are water, 4 and 5 air.
                If sovrascrivi Or Waux_Pn_Semp <= 0.0# Then Waux_Pn_Semp = Calcola_Waux_Pn_Semplificato(potenza_gen * 1000.0#, boolGeneratoreACQUA(cmbTipoGeneratore), cmbTipoGeneratore, boolConVentilatore_Semp)
                If sovrascrivi Or Waux_Pint_Semp <= 0.0# Then Waux_Pint_Semp = Calcola_Waux_Pint_Semplificato(potenza_gen * 1000.0#, boolGeneratoreACQUA(cmbTipoGeneratore), cmbTipoGeneratore, boolConVentilatore_Semp)
                If sovrascrivi Or Waux_P0_Semp <= 0.0# Then Waux_P0_Semp = Calcola_Waux_P0_Semplificato(potenza_gen * 1000.0#, boolGeneratoreACQUA(cmbTipoGeneratore), cmbTipoGeneratore, boolConVentilatore_Semp)
                If sovrascrivi Or ValoreBase_Semp <= 0.0# Then ValoreBase_Semp = AggiornaValoreBase_Semplificato(cmbTipoGeneratore, potenza_gen)

            Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
                Select Case cmbTipoGeneratore
                    Case 0
                    Case 1
                    Case 2
                End Select

            Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                Select Case cmbTipoGeneratore
                    Case 0
                    Case 1
                    Case 2
                    Case 3
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Simplified base efficiency in percent per type index: a constant for each type except 1,
    ''' where it grows with the natural logarithm of the power and is rounded to a whole number. For
    ''' type 1 with power 0, and for indexes outside 0 to 5, nothing is returned and the result is
    ''' 0, which Calcola fills again on its next run because it keeps only positive values.
    ''' </summary>
    Public Shared Function AggiornaValoreBase_Semplificato(cmbTipoGeneratore As Integer,
                                                         txtFi_gn_Pn_Semp As Double
                                                                ) As Double
        On Error Resume Next
        Select Case cmbTipoGeneratore
            Case 0 'termocamini, termostufe e termo-cucine
                Return 50.0
            Case 1 'generatori di calore aria calda atmosferici o a ventilazione forzata (tradizionali max 32kWp)
                If (txtFi_gn_Pn_Semp <> 0) Then
                    ' Example: power 20 gives 47 + 6 × ln 20 = 47 + 17.97 = 64.97, returned as 65.
                    Return Format(47 + 6 * Math.Log(txtFi_gn_Pn_Semp), "0")
                End If
            Case 2 'generatori di calore ad acqua tradizionali atmosferici
                Return 75.0
            Case 3 'generatori di calore ad acqua tradizionali a ventilazione forzata
                Return 75.0
            Case 4 'caminetti
                Return 50.0
            Case 5 'stufe
                Return 50.0
        End Select
    End Function


    ''' <summary>
    ''' Auxiliary load at nominal power as a + b × (Pn/1000)^c, with coefficients chosen by the
    ''' water or air branch and the two type tests. Example with Pn 20000: a forced-draft water
    ''' generator gives 45 × 20^0.48 ≈ 45 × 4.21 ≈ 189.5, while type 0 without fan gives 40 + 0.35 ×
    ''' 20 = 47.
    ''' </summary>
    Public Shared Function Calcola_Waux_Pn_Semplificato(Pn As Double, boolGenAcqua As Boolean, cmbTipoGeneratore As Integer, ConVentilatore As Boolean) As Double
        On Error Resume Next
        Dim Waux_a, Waux_b, Waux_c As Double
        If boolGenAcqua Then
            If boolGeneratoreACQUA_ATMOSFERICO(cmbTipoGeneratore, ConVentilatore) Then
                Waux_a = 40.0
                Waux_b = 0.35
                Waux_c = 1.0
            Else
                Waux_a = 0.0
                Waux_b = 45.0
                Waux_c = 0.48
            End If
        Else
            If boolGeneratoreARIA_PRIVI_AUSILIARI(cmbTipoGeneratore, ConVentilatore) Then
                Waux_a = 0.0
                Waux_b = 0.0
                Waux_c = 0.0
            Else
                Waux_a = 0.0
                Waux_b = 45.0
                Waux_c = 0.48
            End If
        End If
        ' A type-4 air generator without fan has all coefficients zero and returns 0 here, before
        ' the power formula.
        If Waux_a = 0 And Waux_b = 0 And Waux_c = 0 Then Return 0.0
        Calcola_Waux_Pn_Semplificato = Waux_a + Waux_b * ((Pn / 1000) ^ Waux_c)
        ' A negative Pn raised to a fractional power gives NaN, which is turned into 0.
        If Double.IsNaN(Calcola_Waux_Pn_Semplificato) Then Calcola_Waux_Pn_Semplificato = 0
        Return Calcola_Waux_Pn_Semplificato
    End Function
    ''' <summary>
    ''' Same scheme at intermediate load with smaller coefficients: Pn 20000 gives 15 × 4.21 ≈ 63.2
    ''' for forced-draft water and 20 + 0.1 × 20 = 22 for type 0 without fan. Being Private, it is
    ''' reachable only from this class, where Calcola calls it.
    ''' </summary>
    Private Function Calcola_Waux_Pint_Semplificato(Pn As Double, boolGenAcqua As Boolean, cmbTipoGeneratore As Integer, ConVentilatore As Boolean) As Double
        On Error Resume Next
        Dim Waux_a, Waux_b, Waux_c As Double
        If boolGenAcqua Then
            If boolGeneratoreACQUA_ATMOSFERICO(cmbTipoGeneratore, ConVentilatore) Then
                Waux_a = 20.0
                Waux_b = 0.1
                Waux_c = 1.0
            Else
                Waux_a = 0.0
                Waux_b = 15.0
                Waux_c = 0.48
            End If
        Else 'ARIA
            If boolGeneratoreARIA_PRIVI_AUSILIARI(cmbTipoGeneratore, ConVentilatore) Then
                Waux_a = 0.0
                Waux_b = 0.0
                Waux_c = 0.0
            Else
                Waux_a = 0.0
                Waux_b = 15.0
                Waux_c = 0.48
            End If
        End If
        If Waux_a = 0 And Waux_b = 0 And Waux_c = 0 Then Return 0.0
        Calcola_Waux_Pint_Semplificato = Waux_a + Waux_b * ((Pn / 1000) ^ Waux_c)
        If Double.IsNaN(Calcola_Waux_Pint_Semplificato) Then Calcola_Waux_Pint_Semplificato = 0
        Return Calcola_Waux_Pint_Semplificato
    End Function
    ''' <summary>
    ''' Standby load: 15 whenever the coefficients are not all zero, because with b = 0 the power
    ''' term adds nothing; the only 0 result is a type-4 air generator without fan.
    ''' </summary>
    Private Function Calcola_Waux_P0_Semplificato(Pn As Double, boolGenAcqua As Boolean, cmbTipoGeneratore As Integer, ConVentilatore As Boolean) As Double
        On Error Resume Next
        Dim Waux_a, Waux_b, Waux_c As Double
        If boolGenAcqua Then
            If boolGeneratoreACQUA_ATMOSFERICO(cmbTipoGeneratore, ConVentilatore) Then
                Waux_a = 15.0
                Waux_b = 0.0
                Waux_c = 0.0
            Else
                Waux_a = 15.0
                Waux_b = 0.0
                Waux_c = 0.0
            End If
        Else
            If boolGeneratoreARIA_PRIVI_AUSILIARI(cmbTipoGeneratore, ConVentilatore) Then
                Waux_a = 0.0
                Waux_b = 0.0
                Waux_c = 0.0
            Else
                Waux_a = 15.0
                Waux_b = 0.0
                Waux_c = 0.0
            End If
        End If
        If Waux_a = 0 And Waux_b = 0 And Waux_c = 0 Then Return 0.0
        Calcola_Waux_P0_Semplificato = Waux_a + Waux_b * ((Pn / 1000) ^ Waux_c)
        If Double.IsNaN(Calcola_Waux_P0_Semplificato) Then Calcola_Waux_P0_Semplificato = 0
        Return Calcola_Waux_P0_Semplificato
    End Function

    ''' <summary>
    ''' True only for type 0 without a fan; types 1 to 3, and any other index through the Boolean
    ''' default, give False.
    ''' </summary>
    Public Shared Function boolGeneratoreACQUA_ATMOSFERICO(cmbTipoGeneratore As Integer, ConVentilatore As Boolean) As Boolean
        Select Case cmbTipoGeneratore
            Case 0 : Return (ConVentilatore = False) 'TERMOCAMINO // NOTO NON è NECESSARIO IL TIPO PER IL CALCOLO DEI Waux (è sufficiente l'informazione se è per ARIA o ACQUA, e se è a VENTILATORE o NATURALE)
            Case 1 : Return False 'aria calda
            Case 2 : Return False 'acqua calda
            Case 3 : Return False 'acqua calda condensazione
        End Select
    End Function
    ''' <summary>
    ''' True only for type 4 without a fan; on the air branch this sets every auxiliary coefficient
    ''' to zero.
    ''' </summary>
    Public Shared Function boolGeneratoreARIA_PRIVI_AUSILIARI(cmbTipoGeneratore As Integer, ConVentilatore As Boolean) As Boolean
        On Error Resume Next
        Select Case cmbTipoGeneratore
            Case 4 : Return (ConVentilatore = False) 'CAMINETTO
            Case 5 : Return False 'ALTRI
        End Select
    End Function
    ''' <summary>
    ''' Water or air classification by type index: 0 to 3 are water, 4 and 5 air, and any other
    ''' index returns False, so it takes the air branch in the auxiliary-load helpers.
    ''' </summary>
    Public Shared Function boolGeneratoreACQUA(cmbTipoGeneratore As Integer) As Boolean
        On Error Resume Next
        Select Case cmbTipoGeneratore
            Case 0 : Return True
            Case 1 : Return True
            Case 2 : Return True
            Case 3 : Return True
            Case 4 : Return False
            Case 5 : Return False
        End Select
    End Function

End Class
