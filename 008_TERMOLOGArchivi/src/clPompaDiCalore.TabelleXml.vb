' Builds and holds a heat pump generator's lookup tables: a grid of cold-side and hot-side
' temperatures picked from its purpose, energy source and delivery fluid, plus COP and power
' matrices sized to that grid, either left for filling or filled by a simplified linear formula.
' The constructor first sets pump type, fluid, source and purpose from the generator category and
' the served service, then builds the tables and default cooling EER points. The remaining members
' serialize the object to XML, either to a per-GUID file or through one fixed temporary file that
' GetXMLNew and FromXMLNew write, read and delete in turn.
Imports System.Security.AccessControl
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.clSistemaTerreno.E_TipoTerreno

Partial Public Class clPompaDiCalore
    Inherits clGeneratoreBase_XML

    ''' <summary>
    ''' Days per month from January to December, with February always 28.
    ''' </summary>
    Public GiorniMese() As Double = New Double() {31, 28, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}
    ''' <summary>
    ''' Heating days per month: April and October count 15, May to September count 0, for a total of
    ''' 181 in the year.
    ''' </summary>
    Public GiorniRiscMese() As Double = New Double() {31, 28, 31, 15, 0, 0, 0, 0, 0, 15, 30, 31}
    ''' <summary>
    ''' Declared with upper bound 11, so this and the next three arrays each have 12 slots, indexes
    ''' 0 to 11, matching the month arrays above.
    ''' </summary>
    Public HMese(11) As Double
    Public DeltathetaMese(11) As Double
    Public ThetaMese(11) As Double
    Public Qwdinmese(11) As Double

    '###################### LOMBARDIA #########################
    Public LOMBARDIA_boolPompaSemplificata As Boolean = False
    ''' <summary>
    ''' Twelve slots, indexes 0 to 11.
    ''' </summary>
    Public LOMBARDIA_COP(11) As Double
    '###########################################################

    Public Cc As Double = 0.9
    Public Cd As Double = 0.25
    Public ValutazioneAutomaticaCc As Boolean = True
    Public CcDichiarato As Boolean = True

    Public AEF As Double = 30
    ''' <summary>
    ''' indica l'exposed area factor espresso per metro quadrato di solaio
    ''' </summary> 




    Public CalcoloSemplificatoCopGue As Boolean = False
    Public ValutazioneAutomaticaSemplificato As Boolean = True

    Public CalcoloClimaUNI14825 As Boolean = False
    Public DatiCalcoloUNI14825 As New CalcoloUNI14825

    Public CaricoMinimoModulazione As Double = 0.5


    Public boolEndotermico As Boolean = False
    ''' <summary>
    ''' Twelve slots, indexes 0 to 11.
    ''' </summary>
    Public TemperaturaProgettoSorgenteFredda(11) As Double
    Public ConoscoTemperaturaTerreno As Boolean = True
    Public TipoMacchina As E_TipoMacchinaAssorbimento = E_TipoMacchinaAssorbimento.AcquaAmmoniaca
    Public TGen As Double = 200

    Public TipoTerreno As clProgetto.E_TIPO_TERRENO = clProgetto.E_TIPO_TERRENO.Materiale_non_consolidato_o_sabbia_umida
    Public QuotaInterramento As Double = 50

    Public rcH As New RisCalcoloPompa
    Public rcW As New RisCalcoloPompa
    Public rcC As New RisCalcoloPompa


    ''' <summary>
    ''' Rebuilds TFredda and TCalda from ScopoPompa, FonteEnergia and FluidoPompa, then resizes the
    ''' four performance matrices to match them. The three properties must be set before this is
    ''' called.
    ''' </summary>
    Public Sub CreaTabellaTemperature()
        On Error Resume Next
        ' New lists are created on each call, so no earlier grid values are carried over.
        TFredda = New List(Of Double)
        TCalda = New List(Of Double)

        ' Raffrescamento has no case here, so both lists stay empty and the ReDim calls below give
        ' matrices with no elements.
        Select Case ScopoPompa
            Case E_ScopoPompa.AcquaSanitaria
                Select Case FonteEnergia
                    Case E_FonteEnergia.AriaEsterna, E_FonteEnergia.AriaInternaDipClima, E_FonteEnergia.AriaInternaIndipClima
                        TFredda.Add(7)
                        TFredda.Add(15)
                        TFredda.Add(20)
                        TFredda.Add(35)
                        ' With air as the delivery fluid, domestic hot water adds no hot
                        ' temperature, so the second matrix dimension has no elements.
                        If FluidoPompa = E_FluidoPompa.x_acqua Then
                            TCalda.Add(55)
                        End If
                    Case E_FonteEnergia.Liquamiurbani, E_FonteEnergia.AcquaRisulta, E_FonteEnergia.AcquaFaldaFiumeMareLago
                        TFredda.Add(5)
                        TFredda.Add(10)
                        TFredda.Add(15)
                        If FluidoPompa = E_FluidoPompa.x_acqua Then
                            TCalda.Add(55)
                        End If
                    Case E_FonteEnergia.TerrenoNonPerturbato, E_FonteEnergia.TerrenoPerturbato
                        TFredda.Add(-5)
                        TFredda.Add(0)
                        TFredda.Add(5)
                        TFredda.Add(10)
                        If FluidoPompa = E_FluidoPompa.x_acqua Then
                            TCalda.Add(55)
                        End If
                End Select

            ' All heating-type purposes share one grid. Water delivery gets three hot temperatures
            ' and air delivery gets the single value 20. For example, outdoor air with water gives
            ' a 4 by 3 grid, with indexes (0..3, 0..2).
            Case E_ScopoPompa.Riscaldamento, E_ScopoPompa.Combinata, E_ScopoPompa.ibrida, E_ScopoPompa.trigenerazione
                Select Case FonteEnergia
                    Case E_FonteEnergia.AriaEsterna, E_FonteEnergia.AriaInternaDipClima, E_FonteEnergia.AriaInternaIndipClima
                        TFredda.Add(-7)
                        TFredda.Add(2)
                        TFredda.Add(7)
                        TFredda.Add(12)
                        If FluidoPompa = E_FluidoPompa.x_acqua Then
                            TCalda.Add(35)
                            TCalda.Add(45)
                            TCalda.Add(55)
                        Else
                            TCalda.Add(20)
                        End If
                    Case E_FonteEnergia.Liquamiurbani, E_FonteEnergia.AcquaRisulta, E_FonteEnergia.AcquaFaldaFiumeMareLago
                        TFredda.Add(5)
                        TFredda.Add(10)
                        TFredda.Add(15)
                        If FluidoPompa = E_FluidoPompa.x_acqua Then
                            TCalda.Add(35)
                            TCalda.Add(45)
                            TCalda.Add(55)
                        Else
                            TCalda.Add(20)
                        End If
                    Case E_FonteEnergia.TerrenoNonPerturbato, E_FonteEnergia.TerrenoPerturbato
                        TFredda.Add(-5)
                        TFredda.Add(0)
                        TFredda.Add(5)
                        TFredda.Add(10)
                        If FluidoPompa = E_FluidoPompa.x_acqua Then
                            TCalda.Add(35)
                            TCalda.Add(45)
                            TCalda.Add(55)
                        Else
                            TCalda.Add(20)
                        End If
                End Select

        End Select



        ' Row i matches TFredda(i) and column j matches TCalda(j). ReDim without Preserve clears
        ' any earlier values.
        ReDim CopGue(TFredda.Count - 1, TCalda.Count - 1)
        ReDim PUtile(TFredda.Count - 1, TCalda.Count - 1)
        ReDim PTU(TFredda.Count - 1, TCalda.Count - 1)
        ReDim PAux(TFredda.Count - 1, TCalda.Count - 1)

        ' Fixed at 4 by 5 whatever the grid size.
        ReDim aCcEndo(3, 4)

    End Sub

    ''' <summary>
    ''' Uses the stored CopGueSemplificato and PUtileSemplificato as the nominal values at 7
    ''' degrees.
    ''' </summary>
    Public Sub CreaTabellaCalcoloSemplificato()
        On Error Resume Next

        CreaTabellaCalcoloSemplificato(CopGueSemplificato, PUtileSemplificato)
    End Sub
    ''' <summary>
    ''' Always uses the outdoor-air heating grid, whatever the source or purpose. It then fills
    ''' CopGue and PUtile linearly around a cold temperature of 7. PTU and PAux are only resized
    ''' here and hold zeros.
    ''' </summary>
    Public Sub CreaTabellaCalcoloSemplificato(ByVal cop As Double, ByVal pu As Double)
        On Error Resume Next
        TFredda = New List(Of Double)
        TCalda = New List(Of Double)

        TFredda.Add(-7)
        TFredda.Add(2)
        TFredda.Add(7)
        TFredda.Add(12)
        If FluidoPompa = E_FluidoPompa.x_acqua Then
            TCalda.Add(35)
            TCalda.Add(45)
            TCalda.Add(55)
        Else
            TCalda.Add(20)
        End If

        ReDim CopGue(TFredda.Count - 1, TCalda.Count - 1)
        ReDim PUtile(TFredda.Count - 1, TCalda.Count - 1)
        ReDim PTU(TFredda.Count - 1, TCalda.Count - 1)
        ReDim PAux(TFredda.Count - 1, TCalda.Count - 1)

        ' Scales the cold-temperature slope by the design supply temperature: 55 or more gives
        ' 0.75, from 50 up to 55 gives 0.65, and below 50 leaves it at 1.
        Dim correzione As Double = 1
        If TemperaturaMandataProgetto >= 55 Then
            correzione = 0.75
        Else
            If TemperaturaMandataProgetto >= 50 Then
                correzione = 0.65
            End If
        End If

        ' Worked case: compression, cop 3, supply 45 (correction 1), TFredda -7, TCalda 35 gives 3
        ' + 0.1/1.1 × (-14) = 1.727. At TFredda 7 the slope term vanishes, leaving cop + c.
        For i As Integer = 0 To TFredda.Count - 1
            For j As Integer = 0 To TCalda.Count - 1
                Dim c As Double = 0
                ' Fixed offset per hot temperature. Any value not listed leaves c at 0.
                Select Case TCalda(j)
                    Case 20
                        c = 0.25
                    Case 35
                        c = 0
                    Case 45
                        c = -0.2
                    Case 55
                        c = -0.25
                End Select

                ' A TipoPompa other than these two leaves CopGue(i, j) at 0.
                Select Case TipoPompa
                    Case E_TipoPompa.Assorbimento
                        CopGue(i, j) = cop + 0.035 / 1.1 * (TFredda(i) - 7) * correzione + c
                    Case E_TipoPompa.Compressione
                        CopGue(i, j) = cop + 0.1 / 1.1 * (TFredda(i) - 7) * correzione + c

                End Select
                ' Power always uses the 0.1 slope, whatever the pump type, and it also adds the
                ' hot-temperature offset c.
                PUtile(i, j) = pu + 0.1 / 1.1 * (TFredda(i) - 7) * correzione + c
            Next
        Next

    End Sub

    ''' <summary>
    ''' Labels the machine as "source/delivery". Ground sources fall in the water group. Any other
    ''' combination returns "".
    ''' </summary>
    Public Function StringaTipoPDC() As String

        Select Case FonteEnergia
            Case E_FonteEnergia.AriaEsterna, E_FonteEnergia.AriaInternaDipClima, E_FonteEnergia.AriaInternaIndipClima

                Select Case FluidoPompa
                    Case E_FluidoPompa.x_acqua
                        Return "Aria/Acqua"
                    Case E_FluidoPompa.x_aria
                        Return "Aria/Aria"
                End Select
            Case E_FonteEnergia.Liquamiurbani, E_FonteEnergia.AcquaRisulta, E_FonteEnergia.AcquaFaldaFiumeMareLago, E_FonteEnergia.TerrenoNonPerturbato, E_FonteEnergia.TerrenoPerturbato
                Select Case FluidoPompa
                    Case E_FluidoPompa.x_acqua
                        Return "Acqua/Acqua"
                    Case E_FluidoPompa.x_aria
                        Return "Acqua/Aria"
                End Select
        End Select

        Return ""

    End Function

    ''' <summary>
    ''' Uses the same service-to-purpose mapping as the constructor. A service not listed updates
    ''' Servizio but leaves ScopoPompa as it was.
    ''' </summary>
    Public Sub cambiaServizio(_servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica)

        Servizio = _servizio
        Select Case _servizio
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                ScopoPompa = clPompaDiCalore.E_ScopoPompa.Raffrescamento
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                ScopoPompa = clPompaDiCalore.E_ScopoPompa.Riscaldamento
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                ScopoPompa = clPompaDiCalore.E_ScopoPompa.Combinata
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                ScopoPompa = clPompaDiCalore.E_ScopoPompa.AcquaSanitaria
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                ScopoPompa = clPompaDiCalore.E_ScopoPompa.ibrida
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                ScopoPompa = clPompaDiCalore.E_ScopoPompa.trigenerazione
        End Select

    End Sub


    ''' <summary>
    ''' The base constructor runs before error suppression starts, so only failures after it are
    ''' skipped.
    ''' </summary>
    Public Sub New(ByVal _folderTemp As String, _GUID_appartenenza As String, _categoria As E_CATEGORIA_GENERATORE, Optional _ServizioServito As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
        MyBase.New(_folderTemp, _GUID_appartenenza, _ServizioServito)

        On Error Resume Next

        categoria = _categoria
        NomeGeneratore = DaEnumAStringa_E_CATEGORIA_GENERATORE(categoria, _ServizioServito)

        ' Categories other than these two keep the default TipoPompa and RAFF_Funzionamento.
        Select Case categoria
            Case E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                TipoPompa = E_TipoPompa.Compressione
                RAFF_Funzionamento = E_RAFF_Funzionamento.A_carichi_parziali
            Case E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                TipoPompa = E_TipoPompa.Assorbimento
                RAFF_Funzionamento = E_RAFF_Funzionamento.On_off
        End Select


        ' Defaults are water delivery from outdoor air. They are overridden only in the check
        ' below.
        FluidoPompa = E_FluidoPompa.x_acqua
        FonteEnergia = E_FonteEnergia.AriaEsterna
        ' Only for H and HC services with a loaded building: when the owning plant's H system
        ' typology is Diretto, the pump switches to air delivery.
        If ClGlobal.edificio IsNot Nothing Then
            Select Case _ServizioServito
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                    Dim tipologia

                    If _GUID_appartenenza <> "" Then
                        tipologia = ClGlobal.edificio.CentraliTermiche.Find(_GUID_appartenenza).Tipologia_SI_H(ClGlobal.edificio)
                    End If
                    If tipologia = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto Then
                        FluidoPompa = E_FluidoPompa.x_aria
                        FonteEnergia = E_FonteEnergia.AriaEsterna
                    End If
            End Select
        End If
        Select Case _ServizioServito
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                ScopoPompa = E_ScopoPompa.Raffrescamento
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                ScopoPompa = E_ScopoPompa.Riscaldamento
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                ScopoPompa = E_ScopoPompa.Combinata
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                ScopoPompa = E_ScopoPompa.AcquaSanitaria
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                ScopoPompa = E_ScopoPompa.ibrida
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                ScopoPompa = E_ScopoPompa.trigenerazione
        End Select


        ' The tables are built only after purpose, source and fluid have been set, because
        ' CreaTabellaTemperature reads all three.
        CaricoMinimoModulazione = 0.5
        CreaTabellaTemperature()
        CreaTabellaCdAssorbimento()
        CreaTabellaCcCompressione()

        ' Four default EER points at 100, 75, 50 and 25 percent load, with 12 and 9 as the two
        ' temperatures for each.
        RAFF_FCEER(0) = 100
        RAFF_EER(0) = 2.5
        RAFF_T1EER(0) = 12
        RAFF_T2EER(0) = 9
        RAFF_FCEER(1) = 75
        RAFF_EER(1) = 2.7
        RAFF_T1EER(1) = 12
        RAFF_T2EER(1) = 9
        RAFF_FCEER(2) = 50
        RAFF_EER(2) = 3
        RAFF_T1EER(2) = 12
        RAFF_T2EER(2) = 9
        RAFF_FCEER(3) = 25
        RAFF_EER(3) = 2.8
        RAFF_T1EER(3) = 12
        RAFF_T2EER(3) = 9

        ' Default cut-off temperatures, -15 and 80 for the heating range.
        ThetaCutOff = -15
        ThetaHCutOffMin = -15
        ThetaHCutOffMax = 80


    End Sub


    ''' <summary>
    ''' Each HoGiaScritto flag below is paired by name with an HoErrore flag, one for each mix of
    ''' cold or hot side and ACS or RISC.
    ''' </summary>
    Public HoErroreCutOff_RISC As Boolean = False

    Public HoErroreTemperatureFREDDE_ACS As Boolean = False
    Public HoErroreTemperatureCALDE_ACS As Boolean = False
    Public HoErroreTemperatureFREDDE_RISC As Boolean = False
    Public HoErroreTemperatureCALDE_RISC As Boolean = False

    Public HoGiaScrittoErroreTemperatureFREDDE_ACS As Boolean = False
    Public HoGiaScrittoErroreTemperatureCALDE_ACS As Boolean = False
    Public HoGiaScrittoErroreTemperatureFREDDE_RISC As Boolean = False
    Public HoGiaScrittoErroreTemperatureCALDE_RISC As Boolean = False

    Public RAFF_D_1_2_L As Double = 7.5
    Public RAFF_D_1_3_Perc As Double = 100
    Public RAFF_D_1_4_Perc As Double = 100
    ''' <summary>
    ''' Four slots, indexes 0 to 3, one per load point set in the constructor.
    ''' </summary>
    Public RAFF_EER(3) As Double
    Public RAFF_FCEER(3) As Double
    Public RAFF_T1EER(3) As Double
    Public RAFF_T2EER(3) As Double
    Public RAFF_D_2_2_L As Double = 7.5
    Public RAFF_D_2_3_Perc As Double = 100
    Public RAFF_D_2_4_Perc As Double = 100
    Public RAFF_D_2_4_Fatt As Double = 0.04403
    Public RAFF_D_2_5_Perc As Double = 10
    Public RAFF_D_3_1_Fatt As Double = 0.04403
    Public RAFF_D_3_1_Teta As Double = 5
    Public RAFF_D_3_2_Perc As Double = 10
    Public RAFF_D_3_3_Perc As Double = 100
    Public RAFF_D_3_4_L As Double = 7.5
    Public RAFF_D_4_1_Teta As Double = 5
    Public RAFF_D_4_1_Fatt As Double = 0.04403
    Public RAFF_D_4_2_Perc As Double = 10
    Public RAFF_D_4_3_Teta As Double = 5
    Public RAFF_D_4_3_Fatt As Double = 0.04403
    Public RAFF_D_4_4_Perc As Double = 10
    Public RAFF_bool_Test_Fissa As Boolean = False
    Public RAFF_Imponi_Cd As Boolean = True
    Public iterazioneRISCALDAMENTO As Boolean = True

    ''' <summary>
    ''' Base data is saved first, then this object's XML is written to the file named from
    ''' folderTemp and the GUID, replacing any earlier content.
    ''' </summary>
    Public Overrides Sub SalvaXML(ByVal GUID_XML As String)

        On Error Resume Next
        MyBase.SalvaXML(GUID_XML)

        Dim NomeDelFIle As String = NomeFileXMLGeneratore(folderTemp, GUID_XML)
        Dim objWStream As New IO.StreamWriter(NomeDelFIle)
        Dim xmlstream As New Xml.XmlTextWriter(objWStream)

        Me.WriteXml(xmlstream)

        ' Closing the XML writer first flushes its buffered output into the stream before the file
        ' is closed.
        xmlstream.Close()
        objWStream.Close()

    End Sub

    ''' <summary>
    ''' Same as SalvaXML but writes to the given path and skips the base save.
    ''' </summary>
    Public Sub SalvaXMLNew(ByVal NomeDelFIle As String)
        On Error Resume Next
        Dim objWStream As New IO.StreamWriter(NomeDelFIle)
        Dim xmlstream As New Xml.XmlTextWriter(objWStream)

        Me.WriteXml(xmlstream)

        xmlstream.Close()
        objWStream.Close()

    End Sub

    ''' <summary>
    ''' Returns this object's XML as text by round-tripping it through the temporary file.
    ''' </summary>
    Public Function GetXMLNew() As String
        On Error Resume Next

        Dim nomeFilePDC As String = Me.nomeFilePDC()

        ' Deleting first means a failed write leaves no file, so the result is "" and not older
        ' content.
        If IO.File.Exists(nomeFilePDC) = True Then
            IO.File.Delete(nomeFilePDC)
        End If

        Me.SalvaXMLNew(nomeFilePDC)

        If IO.File.Exists(nomeFilePDC) Then
            GetXMLNew = IO.File.ReadAllText(nomeFilePDC)
        Else
            GetXMLNew = ""
        End If
    End Function

    ''' <summary>
    ''' Loads state from XML text by writing it to the temporary file, loading that file and then
    ''' deleting it.
    ''' </summary>
    Public Sub FromXMLNew(stringaxml As String)
        On Error Resume Next
        ' An empty string returns at once and changes nothing.
        If stringaxml = "" Then
            'L'oggetto che chiama questa funzione, è perchè si è confrontato già con Me.GetXMLNew()
            Exit Sub
        End If
        Dim nomeFilePDC As String = Me.nomeFilePDC()

        If IO.File.Exists(nomeFilePDC) = True Then
            IO.File.Delete(nomeFilePDC)
        End If
        ' The file is written only after any earlier copy is removed, so CaricaDaXMLNew reads just
        ' this text.
        System.IO.File.WriteAllText(nomeFilePDC, stringaxml)

        If IO.File.Exists(nomeFilePDC) Then
            Me.CaricaDaXMLNew(nomeFilePDC)
            IO.File.Delete(nomeFilePDC)
        End If
    End Sub

    ''' <summary>
    ''' Fixed name inside Folder_Temp2. GetXMLNew and FromXMLNew share this single path.
    ''' </summary>
    Private Function nomeFilePDC() As String
        On Error Resume Next

        nomeFilePDC = IO.Path.Combine(Programma.Folder_Temp2(), "pompacalore.xml")
    End Function


End Class
