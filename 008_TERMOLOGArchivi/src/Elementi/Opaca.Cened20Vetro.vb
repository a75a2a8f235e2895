' Extends the Opaca structure class with export to the CENED+2.0 XML service format, and adds
' CalcoloUg, which calculates the thermal transmittance Ug of a glazing unit. ToXML_Cened20 writes
' one argument per property. It maps the structure's type, heat-loss direction and insulation
' position to integer codes through the CENED20_ functions. It then writes one strato block per
' material, plus a ground layer for structures facing the ground; the From_ methods map codes back
' onto the object's fields. CalcoloUg works on its own VETRO record: the caller fills in panes,
' gas gaps, glass conductivity and surface resistances, then VETRO_calcolaUg derives each gap's
' radiative and convective coefficients, iterates the temperature split across the gaps and
' returns Ug.
Imports TERMOLOG.Archivi.Elementi


Imports LOGICAL.ArchivioBase.ArchivioBase
Imports LOGICAL.ArchivioBase.DataBase

Imports TERMOLOG.Computi._15825

Namespace Elementi

    Partial Public Class Opaca
        Inherits TERMOLOG.Archivi.Elementi.Base


        ''' <summary>
        ''' Overloads hides the base ToString only for calls made through an Opaca reference. It
        ''' shows the name, the U value formatted with the shared U format, and the thickness
        ''' rounded to whole millimetres.
        ''' </summary>
        Public Overloads Function ToString() As String
            Return Me.Nome + " λ=" + Me.U.ToString(Strumenti.Formattazione.FormatU) + " s=" + Me.Spessore.ToString("N0") + " mm"
        End Function


        ''' <summary>
        ''' Values are distinct powers of two from 1 upward, apart from QUALSIASI = 0 and the two
        ''' shared values noted below, so kinds can be combined bitwise. A combined value matches
        ''' none of the single-value cases in CENED20_TipoStruttura and is exported as code 1.
        ''' </summary>
        Public Enum E_TIPO As Long
            QUALSIASI = 0
            PARETE = 1
            PORTA = 4
            PAVIMENTO = 8
            COPERTURA = 16
            VETRO = 32
            CASSONETTO = 64
            SERRASOLARE = 128
            SOFFITTO = 256
            PRECALCOLATA = 512
            ' kinds of floors and of thermal-bridge elements the plant program reads
            BASESP1 = 1024
            BASESP2 = 2048
            SPALLASP1 = 4096
            elemPONTI = 8192
            ' named by part 016 (IG)
            UNI6946r2008_solaio = 32768
            uParetePrima = 65536
            uParetePrimaScala = 131072
            uPavimento = 262144
            ' named by part 024 (PDC)
            CONTROTERRA = 524288
            ' named by the gbXML importer (016)
            Opaca = 1048576
            ' named by the thermal-bridge program's archetype wizard
            Balcone = 2097152
            Mensola = 4194304
            Solaio = 8388608
            Solaio_Industrializzato = 16777216
            PannelloSandwich = 33554432
            ' named by the Glaser panel (021): ground and abstract layers are listed from the last material back
            SuoloSemplice = 67108864
            Astratta = 134217728
            ' named by the Swiss thermal-bridge catalogue (021): structures offered beside each bridge
            Muro_interno = 268435456
            Solaio_interno = 536870912
            Solaio_area_ristretta = 1073741824
            ' named by the structure window (021): beams and pillars list their layers from the last one back
            Pilastro = 536870912
            Trave = 1073741824
            ' used by 021 EstesoV5.DispersioniAC.vb, EstesoV5.DispersioniANonC.vb (APE export); 2^31 and up need the Long base type
            Spnt_Cpt = 2147483648L
            C_PARETI_CON_INTERCAPEDINE = 4294967296L
            ' used by 021 CASACLIMA_PRO (structure types of the CasaClima sheet)
            partizzaninternanonriscaldata = 8589934592L
            _CasaClimaPRO_Ignora = 17179869184L
            Cassonetto_solare = 34359738368L
            Collettore_solare = 68719476736L
            TorreRaffredd = 137438953472L
            Accumulo_solare = 274877906944L
            ParOrizOrVerso = 549755813888L
            TettoFaldaNoVent = 1099511627776L
        End Enum

        Public Enum E_GAS
            aria
            argon
            SF6
            XENO
            kripton
        End Enum

        Public Enum E_DIREZIONE_FLUSSO
            ORIZZONTALE
            ASCENDENTE
            DISCENDENTE
        End Enum

        ''' <summary>
        ''' Members start at 1, so an E_TERRENO field left at its default of 0 equals no named soil.
        ''' </summary>
        Public Enum E_TERRENO
            Argilla = 1
            Sabbia = 2
            Roccia = 3
        End Enum

        Public Enum E_POSIZIONE_ISOLANTE
            ESTERNO
            INTERNO
            CENTRALE
            NONISOLATA
            INDETERMINATO
            IE 'INTERNO ed ESTERNO
        End Enum

        Public Enum E_ORIENTAMENTO_OPACA
            E_ORIZZONTALE
            E_VERTICALE
            E_INCLINATA
        End Enum

        Public Enum e_GAMMA_Prospetto20
            _0
            _90
            _180
            _ORIZZONTALE
        End Enum

        Public Enum e_VETRO_Prospetto20
            Singolo
            Doppio
            Triplo
        End Enum

#Region "XML.Cened"

        ''' <summary>
        ''' Builds the whole document in memory and writes it in one call, replacing any existing
        ''' file at nomefilexmlIN. Under On Error Resume Next a statement that fails is skipped and
        ''' the rest of the document is still written, so a property that throws simply leaves its
        ''' argument out.
        ''' </summary>
        Public Sub ToXML_Cened20(ByVal nomefilexmlIN As String)
            On Error Resume Next
            Dim f20 As New System.Text.StringBuilder
            f20.AppendLine("<?xml version=" + Chr(34) + "1.0" + Chr(34) + " encoding=" + Chr(34) + "UTF-8" + Chr(34) + "?>")

            f20.AppendLine("<s:servizio xmlns:s=" + Chr(34) + "http://www.cened.it/cenedplus2/servizi" + Chr(34) + " nome=" + Chr(34) + "Opache" + Chr(34) + ">")
            'nome
            f20.AppendLine("<s:input>")

            ' Nome passes through Apostrofo, so only printable ASCII reaches the file; the
            ' escaping in ToXML_Cened20_Argomento then handles the XML special characters.
            ToXML_Cened20_Argomento(f20, "nome", Apostrofo(Me.Nome))
            ToXML_Cened20_Argomento(f20, "codice", Codice)
            'codice
            ToXML_Cened20_Argomento(f20, "tipoStruttura", Me.CENED20_TipoStruttura)
            ToXML_Cened20_Argomento(f20, "versoDispersione", Me.CENED20_VersoDispersione)

            ' Thermal bridges and intended use are written as the fixed values false and 1 for
            ' every structure.
            ToXML_Cened20_Argomento(f20, "pontiTermici", "false")
            ' Only positive codes are written; CENED20_PosIsolante returns 0 only for a position
            ' value outside its cases.
            If Me.CENED20_PosIsolante > 0 Then
                ToXML_Cened20_Argomento(f20, "tipoPosIsolante", Me.CENED20_PosIsolante)
            End If

            ToXML_Cened20_Argomento(f20, "destinazioneUso", "1")

            ' For structure code 8 the four solar-transmission arguments are written as constants,
            ' and the False reaches the file as the text "False" through the String parameter.
            If Me.CENED20_TipoStruttura = 8 Then
                'CENED+2.0: i dati digitalizzabili sono solo quelli relativi alla finestra
                ToXML_Cened20_Argomento(f20, "trasmSolareElevata", False)
                ToXML_Cened20_Argomento(f20, "g_t_hem", 0)
                ToXML_Cened20_Argomento(f20, "g_t_n", 0)
                ToXML_Cened20_Argomento(f20, "a_t", 0)
            End If

            ' Layers are numbered strato[0], strato[1] and so on, in the order of Materiali. Each
            ' block holds type and category codes, then either a resistance or the four physical
            ' properties.
            For i = 0 To Me.Materiali.Count - 1
                f20.AppendLine("<s:argomento nome=" + Chr(34) + "strato[" + i.ToString + "]" + Chr(34) + ">")
                ToXML_Cened20_Argomento(f20, "tipoStrato", Me.Materiali.Item(i).CENED20_Tipo)
                ToXML_Cened20_Argomento(f20, "categoriaStrato", Me.Materiali.Item(i).CENED20_Categoria)
                ' A RESISTENZA layer is described by its r_i with a fixed density of 1.2. Str
                ' writes numbers with a period as decimal separator and a leading space for
                ' positive values, hence the Trim on every value.
                If Me.Materiali.Item(i).Tipo = Archivi.Elementi.Materiale.E_TIPO_MATERIALE.RESISTENZA Then
                    ToXML_Cened20_Argomento(f20, "r_i", Str(Me.Materiali.Item(i).R).Trim)
                    ToXML_Cened20_Argomento(f20, "rho_i", Str(1.2).Trim)
                Else
                    ' Thickness is rounded to one decimal by formatting it with N1 and converting
                    ' it back, so 12.345 is exported as 12.3.
                    Dim SP As Single
                    SP = Me.Materiali.Item(i).Spessore
                    SP = CSng(SP.ToString("N1"))
                    ToXML_Cened20_Argomento(f20, "d_i", Str(SP).Trim)
                    ToXML_Cened20_Argomento(f20, "lambda_i", Str(Me.Materiali.Item(i).Lambda).Trim)
                    ToXML_Cened20_Argomento(f20, "rho_i", Str(CDbl(Me.Materiali.Item(i).Ro)).Trim)
                    ToXML_Cened20_Argomento(f20, "c_i", Str(Me.Materiali.Item(i).Capacita).Trim)
                End If

                f20.AppendLine("</s:argomento>")
            Next

            ' Ground-facing structures (code 2, DisperdeVerso "Terreno") get one more layer after
            ' the materials. It is numbered Materiali.Count so it follows the last strato index,
            ' and it uses the soil density and heat capacity with a thickness of 200.
            If Me.CENED20_VersoDispersione = 2 Then
                f20.AppendLine("<s:argomento nome=" + Chr(34) + "strato[" + (Me.Materiali.Count).ToString + "]" + Chr(34) + ">")
                ToXML_Cened20_Argomento(f20, "tipoStrato", 4)
                ToXML_Cened20_Argomento(f20, "categoriaStrato", 17)
                ToXML_Cened20_Argomento(f20, "d_i", Str(200).Trim)
                ToXML_Cened20_Argomento(f20, "rho_i", Str(Me.Terreno_Ro).Trim)
                ToXML_Cened20_Argomento(f20, "c_i", Str(Me.Terreno_Ci).Trim)
                ' r_i = 200 / (Terreno_Lambda × 1000), rounded to 4 decimals; for Terreno_Lambda
                ' 2.0 this gives 200 / 2000 = 0.1.
                ToXML_Cened20_Argomento(f20, "r_i", Str(Math.Round(200 / (Me.Terreno_Lambda * 1000), 4)).Trim)


                f20.AppendLine("</s:argomento>")
            End If

            f20.AppendLine("</s:input>")
            f20.AppendLine("</s:servizio>")

            System.IO.File.WriteAllText(nomefilexmlIN, f20.ToString)
        End Sub


        ''' <summary>
        ''' Turns each character below space or above tilde into a space and each backtick into an
        ''' apostrophe, keeping the length; e.g. "Parete `B` più" becomes "Parete 'B' pi ".
        ''' </summary>
        Public Shared Function Apostrofo(ByVal stringa As String) As String
            On Error Resume Next
            Dim ch() As Char
            ch = stringa.ToCharArray
            Dim max = ch.Length - 1
            For I = 0 To max
                If ch(I) < " "c OrElse ch(I) > "~"c Then
                    ch(I) = " "c
                ElseIf ch(I) = "`"c Then
                    ch(I) = "'"c
                End If
            Next
            stringa = New String(ch)
            stringa = Replace(stringa, "`", "'")
            Return stringa
        End Function

        ''' <summary>
        ''' Numbers and booleans passed by callers reach here by implicit conversion to String; the
        ''' value is inserted between the quotes with XML special characters escaped.
        ''' </summary>
        Private Sub ToXML_Cened20_Argomento(ByRef sb As System.Text.StringBuilder, ByVal nome As String, ByVal valore As String)
            On Error Resume Next
            sb.AppendLine("<s:argomento nome=" + Chr(34) + nome + Chr(34) + " " + "valore=" + Chr(34) + System.Security.SecurityElement.Escape(valore) + Chr(34) + "/>")
        End Sub

        ''' <summary>
        ''' A Trombe wall takes code 7 whatever its type. Otherwise TipoOpaca is compared with
        ''' single E_TIPO values, so a glass element, an unlisted kind or a combined flag value are
        ''' all exported as code 1.
        ''' </summary>
        Public Function CENED20_TipoStruttura() As Int32
            On Error Resume Next
            If Me.boolMuroTrombe Then
                Return 7
            End If
            Select Case Me.TipoOpaca
                Case Archivi.Elementi.Opaca.E_TIPO.SOFFITTO
                    Return 3
                Case Archivi.Elementi.Opaca.E_TIPO.COPERTURA
                    Return 4
                Case Archivi.Elementi.Opaca.E_TIPO.PORTA
                    Return 5
                Case Archivi.Elementi.Opaca.E_TIPO.PARETE
                    Return 1
                Case Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO
                    Return 2
                Case Archivi.Elementi.Opaca.E_TIPO.VETRO
                    Return 1
                Case Archivi.Elementi.Opaca.E_TIPO.CASSONETTO
                    Return 6
                Case Else
                    Return 1
            End Select
        End Function

        ''' <summary>
        ''' Inverse of CENED20_TipoStruttura: it sets Tipo through the TIPO_FRM_DB_ constants and
        ''' sets the disposition text. Codes 6 and 8 also become vertical walls, only code 7 sets
        ''' boolMuroTrombe, and any other value leaves the object unchanged. boolMuroTrombe is never
        ''' cleared here.
        ''' </summary>
        Public Sub From_CENED20_TipoStruttura(ByVal valore As Int32)
            On Error Resume Next
            Select Case valore
                Case 1
                    Me.Tipo = Opaca.TIPO_FRM_DB_PARETE
                    pDisposizione = "Verticale"
                Case 2
                    Me.Tipo = Opaca.TIPO_FRM_DB_PAVIMENTO
                    Me.pDisposizione = "Orizzontale"
                Case 3
                    Me.Tipo = Opaca.TIPO_FRM_DB_SOFFITTO
                    Me.pDisposizione = "Orizzontale"
                Case 4
                    Me.Tipo = Opaca.TIPO_FRM_DB_COPERTURA
                    Me.pDisposizione = "Orizzontale"
                Case 5
                    Me.Tipo = Opaca.TIPO_FRM_DB_PORTA
                    Me.pDisposizione = "Verticale"
                Case 6
                    Me.Tipo = Opaca.TIPO_FRM_DB_PARETE
                    Me.pDisposizione = "Verticale"
                Case 7 ' muro TROMBE: la sua dispersione è di tipo verticale
                    Me.boolMuroTrombe = True
                    Me.Tipo = Opaca.TIPO_FRM_DB_PARETE
                    Me.pDisposizione = "Verticale"
                Case 8
                    Me.Tipo = Opaca.TIPO_FRM_DB_PARETE
                    Me.pDisposizione = "Verticale" ' Nel DB Caratteristiche avrà come tipologia orientamento la voce "Serra solare"
            End Select
        End Sub

        ''' <summary>
        ''' Both spellings of the case from an unheated zone to outside map to 1 like "Esterno". Any
        ''' unlisted text also yields 1, as does Nothing.
        ''' </summary>
        Public Function CENED20_VersoDispersione() As Int32
            Select Case Me.DisperdeVerso
                Case "Esterno"
                    Return 1
                Case "Terreno"
                    Return 2
                Case "Zona non riscaldata"
                    Return 3
                Case "Da ZNR verso esterno"
                    Return 1
                Case "Serra solare"
                    Return 4
                Case "Edificio confinante riscaldato"
                    Return 5
                Case "Locale interno alla zona"
                    Return 6
                Case "Da zona non riscaldata verso esterno"
                    Return 1
            End Select
            Return 1
        End Function

        ''' <summary>
        ''' Code 4 and any other unlisted value leave DisperdeVerso unchanged, so code 1 round-trips
        ''' to "Esterno" but "Serra solare" does not come back from 4.
        ''' </summary>
        Public Sub From_CENED20_VersoDispersione(ByVal valore As Int32)
            Select Case valore
                Case 1
                    Me.DisperdeVerso = "Esterno"
                Case 2
                    Me.DisperdeVerso = "Terreno"
                Case 3
                    Me.DisperdeVerso = "Zona non riscaldata"
                Case 5
                    Me.DisperdeVerso = "Edificio confinante riscaldato"
                Case 6
                    Me.DisperdeVerso = "Locale interno alla zona"
            End Select
        End Sub

        ''' <summary>
        ''' Only the text "Da ZNR verso esterno" gives zone 2. The longer "Da zona non riscaldata
        ''' verso esterno", which CENED20_VersoDispersione also accepts, gives 1.
        ''' </summary>
        Public Function CENED20_ZonaAppartenenza() As Int32
            Select Case Me.DisperdeVerso
                Case "Da ZNR verso esterno"
                    Return 2
            End Select
            Return 1
        End Function

        ''' <summary>
        ''' Calls PosizioneIsolante with 0.07 as first argument and ignores epintopt and epextopt
        ''' afterwards. It maps the position to codes 1 to 4: INDETERMINATO shares code 3 with
        ''' CENTRALE, and IE shares code 1 with ESTERNO.
        ''' </summary>
        Public Function CENED20_PosIsolante() As Int32
            On Error Resume Next
            Dim TI As Double = 0.07
            Dim epintopt As Double
            Dim epextopt As Double
            Dim ei As Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE = Me.PosizioneIsolante(TI, epintopt, epextopt)
            Select Case ei
                Case Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                    Return 3
                Case Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                    Return 1
                Case Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                    Return 2
                Case Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.NONISOLATA
                    Return 4
                Case Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INDETERMINATO
                    Return 3
                Case Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.IE
                    Return 1
            End Select

        End Function

#End Region

    End Class

#Region "GESTIONE VETRI"

    ''' <summary>
    ''' New only creates the two empty lists. Lastre and Intercapedini must be filled before
    ''' calculating, each item carrying the nMat_da0 key used by CercaLastra and CercaIntercapedine.
    ''' VETRO, A and n are public and are overwritten by each VETRO_calcolaUg call.
    ''' </summary>
    Public Class CalcoloUg

        ''' <summary>
        ''' Lastre, Intercapedini, Lambda (the conductivity used for every pane), Rse and Rsi are
        ''' inputs; Rs_tot, Rg_tot, R_tot and Ug are written by VETRO_calcolaUg.
        ''' </summary>
        Class structVETRO
            Public Intercapedini As List(Of structINTERCAPEDINE)
            Public Lastre As List(Of structLASTRA)
            Public Lambda As Double
            Public Rse As Double
            Public Rsi As Double
            Public Rs_tot As Double
            Public Rg_tot As Double
            Public R_tot As Double
            Public Ug As Double
        End Class

        Class structLASTRA
            Public nMat_da0 As Int32
            ''' <summary>
            ''' Pane thickness is in millimetres, whereas gaps store their width in metres.
            ''' </summary>
            Public spessoreLastra_mm As Double
            Public Rg As Double
        End Class

        Class structINTERCAPEDINE
            Public nMat_da0 As Int32
            Public spessoreIntercapedine_m As Double
            Public Gas As String
            '''''Prospetto 7.1 della norma uni en673
            Public E_n_Interna_input As Double ' prospetto 7.1
            Public E_n_Esterna_input As Double ' prospetto 7.1

            '''''Prospetto 7.2 della norma uni en673
            Public MassaVolumica_Rho As Double '[kg/mc] Prospetto 7.2
            Public ViscositaDinamica_Mu As Double ' Prospetto 7.2
            Public Conduttivita_Lambda As Double ' Prospetto 7.2
            Public CapacitaTermicaSpecifica_c As Double ' Prospetto 7.2

            'ES.E.1.4 calcolo dell'emissività calcolata
            Public RapportoE_n_Interna As Double ' da tabella 7.3 
            Public RapportoE_n_Esterna As Double
            Public E_Interna As Double ' eq. C.5  
            Public E_Esterna As Double

            'ES.E.1.5
            Public DeltaT As Double

            'ES.E.1.6
            Public hr As Double '[W/(mqK)]

            'ES.E.1.7
            Public Gr As Double

            'ES.E.1.8
            Public Pr As Double

            'ES.E.1.9
            Public Nu As Double

            'ES.E.1.10
            Public hg As Double

            'ES.E.1.11
            Public hs As Double

            'ES.E.1.12
            Public Rs As Double
        End Class

        ''' <summary>
        ''' Working copies of the first gap's gas properties after scaling, filled by
        ''' VETRO_ProprietaDeiGas and read by every gap's iteration step.
        ''' </summary>
        Private MassaVolumica_Rho As Double '[kg/mc] Prospetto 7.2
        Private ViscositaDinamica_Mu As Double ' Prospetto 7.2
        Private Conduttivita_Lambda As Double ' Prospetto 7.2
        Private CapacitaTermicaSpecifica_c As Double ' Prospetto 7.2

        ''' <summary>
        ''' Stefan–Boltzmann constant.
        ''' </summary>
        Private Sigma As Double = 0.0000000567 '[W/mqK^4]

        ''' <summary>
        ''' Mean temperature of 10 °C in kelvin, used both as Tm³ in hr and in the Grashof number.
        ''' </summary>
        Private Tm As Double = 10 + 273.15 '[K]

        ''' <summary>
        ''' Coefficients of Nu = A·(Gr·Pr)^n, set from the orientation at the start of each
        ''' VETRO_calcolaUg.
        ''' </summary>
        Public A As Double
        Public n As Double

        Public VETRO As New structVETRO

        Public Sub New()
            VETRO.Intercapedini = New List(Of structINTERCAPEDINE)
            VETRO.Lastre = New List(Of structLASTRA)
        End Sub

        ''' <summary>
        ''' Interpolates linearly between the band ends of a table of corrected-to-normal emissivity
        ''' ratios. Select Case takes the first matching band, so a boundary value such as 0.05 uses
        ''' the lower band. Values below 0.03 or above 0.89 are extrapolated from the end bands.
        ''' Example 0.837: Case Else gives (0.837−0.8)/0.09 × (0.94−0.95) + 0.95 ≈ 0.9459.
        ''' </summary>
        Private Function VETRO_RapportoEpsilon_Epsilon_n(ByVal Epsilon_n As Double) As Double
            On Error Resume Next
            'definisco i due valori tra i quali mi trovo, e il loro corrispondente valore di dell'Epsilon/[Epsilon]_0
            Dim Eps_n_min As Double 'Epsilon_n minimo
            Dim Eps_n_max As Double 'Epsilon_n max
            Dim RapportoEps_a As Double
            Dim RapportoEps_b As Double
            Select Case Epsilon_n
                Case 0 To 0.05
                    Eps_n_min = 0.03
                    Eps_n_max = 0.05
                    RapportoEps_a = 1.22
                    RapportoEps_b = 1.18

                Case 0.05 To 0.1
                    Eps_n_min = 0.05
                    Eps_n_max = 0.1
                    RapportoEps_a = 1.18
                    RapportoEps_b = 1.14

                Case 0.1 To 0.2
                    Eps_n_min = 0.1
                    Eps_n_max = 0.2
                    RapportoEps_a = 1.14
                    RapportoEps_b = 1.1

                Case 0.2 To 0.3
                    Eps_n_min = 0.2
                    Eps_n_max = 0.3
                    RapportoEps_a = 1.1
                    RapportoEps_b = 1.06

                Case 0.3 To 0.4
                    Eps_n_min = 0.3
                    Eps_n_max = 0.4
                    RapportoEps_a = 1.06
                    RapportoEps_b = 1.03

                Case 0.4 To 0.5
                    Eps_n_min = 0.4
                    Eps_n_max = 0.5
                    RapportoEps_a = 1.03
                    RapportoEps_b = 1

                Case 0.5 To 0.6
                    Eps_n_min = 0.5
                    Eps_n_max = 0.6
                    RapportoEps_a = 1
                    RapportoEps_b = 0.98

                Case 0.6 To 0.7
                    Eps_n_min = 0.6
                    Eps_n_max = 0.7
                    RapportoEps_a = 0.98
                    RapportoEps_b = 0.96

                Case 0.7 To 0.8
                    Eps_n_min = 0.7
                    Eps_n_max = 0.8
                    RapportoEps_a = 0.96
                    RapportoEps_b = 0.95

                Case Else '(0.8 OPPURE >)
                    Eps_n_min = 0.8
                    Eps_n_max = 0.89
                    RapportoEps_a = 0.95
                    RapportoEps_b = 0.94
            End Select

            Return ((((Epsilon_n - Eps_n_min) / (Eps_n_max - Eps_n_min)) * (RapportoEps_b - RapportoEps_a)) + RapportoEps_a)

        End Function

        ''' <summary>
        ''' Copies the gas data of Intercapedini(0) only; VETRO_calcolaUg calls it only when at
        ''' least one gap exists.
        ''' </summary>
        Private Sub VETRO_ProprietaDeiGas()
            On Error Resume Next
            Me.MassaVolumica_Rho = VETRO.Intercapedini(0).MassaVolumica_Rho '[kg/mc] Prospetto 7.2
            Me.ViscositaDinamica_Mu = VETRO.Intercapedini(0).ViscositaDinamica_Mu * 0.00001  ' Prospetto 7.2
            Me.Conduttivita_Lambda = VETRO.Intercapedini(0).Conduttivita_Lambda  ' Prospetto 7.2
            Me.CapacitaTermicaSpecifica_c = VETRO.Intercapedini(0).CapacitaTermicaSpecifica_c * 1000 ' Prospetto 7.2
        End Sub

        ''' <summary>
        ''' Interpolates A and n linearly from the angle between anchor points −90, 0, 45 and 90
        ''' degrees. A takes 1, 0.035, 0.1 and 0.16 there, and n takes 0, 0.38, 0.31 and 0.28. At 90
        ''' this gives A = 0.16 and n = 0.28; at 0 it gives A = 0.035 and n = 0.38. At −90 it gives
        ''' A = 1 and n = 0, so Nu = 1. Angles are whole degrees within −90..90.
        ''' </summary>
        Private Sub VETRO_A_n_RispettoOrientamento(ByVal orientamento As Double, ByRef A As Double, ByRef n As Double)
            On Error Resume Next
            'definisco i due valori tra i quali mi trovo, e il loro corrispondente valore di n\A
            Dim angoloMaggiore As Double, angoloMinore As Double
            Dim nA_min As Double, nA_max As Double

            Select Case orientamento
                Case -90 To 0
                    angoloMinore = -90
                    angoloMaggiore = 0
                    nA_min = 1
                    nA_max = 0.035

                Case 1 To 45
                    angoloMinore = 0
                    angoloMaggiore = 45
                    nA_min = 0.035
                    nA_max = 0.1

                Case 46 To 90
                    angoloMinore = 45
                    angoloMaggiore = 90
                    nA_min = 0.1
                    nA_max = 0.16
            End Select

            A = ((((orientamento - angoloMinore) / (angoloMaggiore - angoloMinore)) * (nA_max - nA_min)) + nA_min)

            Select Case orientamento
                Case -90 To 0
                    angoloMinore = -90
                    angoloMaggiore = 0
                    nA_min = 0
                    nA_max = 0.38


                Case 1 To 45
                    angoloMinore = 0
                    angoloMaggiore = 45
                    nA_min = 0.38
                    nA_max = 0.31


                Case 46 To 90
                    angoloMinore = 45
                    angoloMaggiore = 90
                    nA_min = 0.31
                    nA_max = 0.28

            End Select
            n = ((((orientamento - angoloMinore) / (angoloMaggiore - angoloMinore)) * (nA_max - nA_min)) + nA_min)

        End Sub

        ''' <summary>
        ''' Returns the first pane whose nMat_da0 matches, or Nothing when none does.
        ''' </summary>
        Public Function CercaLastra(ByVal nMat_da0 As Int32) As structLASTRA
            On Error Resume Next
            Dim L As New structLASTRA
            For Each L In VETRO.Lastre
                If L.nMat_da0 = nMat_da0 Then
                    Return L
                End If
            Next
        End Function

        ''' <summary>
        ''' Returns the first gap whose nMat_da0 matches, or Nothing when none does.
        ''' </summary>
        Public Function CercaIntercapedine(ByVal nMat_da0 As Int32) As structINTERCAPEDINE
            On Error Resume Next
            Dim I As New structINTERCAPEDINE
            For Each I In VETRO.Intercapedini
                If I.nMat_da0 = nMat_da0 Then
                    Return I
                End If
            Next
        End Function

        ''' <summary>
        ''' Radiative part of a gap: the corrected emissivity of each face is ratio × normal, then
        ''' hr = 4σ(1/ε1 + 1/ε2 − 1)^−1·Tm³. With both faces at 0.837 each corrected value is about
        ''' 0.792 and hr ≈ 3.37 W/(m²K). It does not depend on DeltaT, so it is computed once before
        ''' the iteration.
        ''' </summary>
        Private Sub VETRO_calcoloIntercapedine(ByRef inter As structINTERCAPEDINE)
            On Error Resume Next
            'ES.E.1.4 calcolo dell'emissività calcolata
            inter.RapportoE_n_Esterna = VETRO_RapportoEpsilon_Epsilon_n(inter.E_n_Esterna_input)
            inter.E_Esterna = inter.RapportoE_n_Esterna * inter.E_n_Esterna_input
            inter.RapportoE_n_Interna = VETRO_RapportoEpsilon_Epsilon_n(inter.E_n_Interna_input)
            inter.E_Interna = inter.RapportoE_n_Interna * inter.E_n_Interna_input
            'ES.E.1.6
            inter.hr = 4 * Sigma * ((1 / inter.E_Interna) + (1 / inter.E_Esterna) - 1) ^ -1 * (Tm ^ 3) '[W/(mqK)]
        End Sub

        ''' <summary>
        ''' Convective part for the gap's current DeltaT: Gr from gap width, DeltaT and the shared
        ''' gas properties, then Pr, Nu, hg, hs = hg + hr and Rs = 1/hs. It needs
        ''' VETRO_calcoloIntercapedine first, since hs uses hr.
        ''' </summary>
        Private Sub VETRO_calcoloIntercapedine_Iterazione(ByRef inter As structINTERCAPEDINE)
            On Error Resume Next
            'ES.E.1.7
            inter.Gr = (9.81 * inter.spessoreIntercapedine_m ^ 3 * inter.DeltaT * Me.MassaVolumica_Rho ^ 2) / (Tm * Me.ViscositaDinamica_Mu ^ 2)
            'ES.E.1.8
            inter.Pr = Me.ViscositaDinamica_Mu * Me.CapacitaTermicaSpecifica_c / Me.Conduttivita_Lambda
            'ES.E.1.9
            inter.Nu = Me.A * (inter.Gr * inter.Pr) ^ Me.n
            ' Nu is floored at 1, the pure-conduction case where hg equals gas conductivity
            ' divided by gap width.
            If inter.Nu < 1 Then inter.Nu = 1
            'ES.E.1.10
            inter.hg = inter.Nu * Me.Conduttivita_Lambda / inter.spessoreIntercapedine_m
            'ES.E.1.11
            inter.hs = inter.hg + inter.hr
            'ES.E.1.12
            inter.Rs = 1 / inter.hs
        End Sub


        ''' <summary>
        ''' With no gaps the result is just the panes plus the surface resistances; with one gap
        ''' that gap keeps the whole 15 K. With several gaps the 15 K is split in proportion to each
        ''' gap's Rs, pass after pass, until the sum of Rs changes by at most 0.001.
        ''' </summary>
        Function VETRO_calcolaUg(ByVal orientamento As Int32) As Double
            On Error Resume Next
            If VETRO.Intercapedini.Count > 0 Then VETRO_ProprietaDeiGas()
            VETRO_A_n_RispettoOrientamento(orientamento, Me.A, Me.n)

            ' ########################################################################################################
            ' In caso di vetro_mutliplo la resistenza termica totale dello spessore di gas è calcolata iterativamente
            ' ########################################################################################################

            'CALCOLO ITERAZIONE 0
            Dim result As Double
            ' Starting guess spreads the 15 K evenly, e.g. 7.5 K per gap for two gaps. With no
            ' gaps the division gives infinity, but the loop body never runs.
            Dim DeltaT_0 As Double = 15 / VETRO.Intercapedini.Count
            Dim Sommatoria_interc_i_Rsi As Double
            For Each I In VETRO.Intercapedini
                VETRO_calcoloIntercapedine(I)
                I.DeltaT = DeltaT_0
                VETRO_calcoloIntercapedine_Iterazione(I)
                Sommatoria_interc_i_Rsi += I.Rs
            Next

            'ITERAZIONE N
            Dim ERRORE_QuantoTempo As Boolean = False
            Dim Sommatoria_interc_i_Rsi_precedente As Double

            If VETRO.Intercapedini.Count > 1 Then

                ' At most 50 passes; going past that sets ERRORE_QuantoTempo, which makes the
                ' function return 0.
                Dim maxIter As Int32 = 50
                Dim IterNumero As Int32 = 0
                Do
                    IterNumero += 1
                    If IterNumero > maxIter Then
                        ' non converge: esco
                        ERRORE_QuantoTempo = True
                        Exit Do
                    End If

                    Sommatoria_interc_i_Rsi_precedente = Sommatoria_interc_i_Rsi
                    Sommatoria_interc_i_Rsi = 0
                    'precedente=(Sommatoria delle Rs nella precedente iterazione i) x Delta T 
                    For Each I In VETRO.Intercapedini
                        ' Each gap's share of the 15 K follows its share of the previous total
                        ' resistance: Rs of 0.2 and 0.1 with a total of 0.3 give 10 K and 5 K.
                        I.DeltaT = 15 * I.Rs / Sommatoria_interc_i_Rsi_precedente
                        VETRO_calcoloIntercapedine_Iterazione(I)
                        Sommatoria_interc_i_Rsi += I.Rs
                    Next
                Loop While Math.Abs(Sommatoria_interc_i_Rsi - Sommatoria_interc_i_Rsi_precedente) > 0.001

            End If

            VETRO.Rs_tot = 0
            For Each I In VETRO.Intercapedini
                VETRO.Rs_tot += I.Rs
            Next

            'capitolo 8 norma UNI-EN 673
            'calcolo della trasmittanza Ug 
            'Rg 
            For i = 0 To VETRO.Lastre.Count - 1 ' lastra singola 
                ' Pane resistance = thickness in metres / glass conductivity; 4 mm with Lambda 1.0
                ' gives 0.004 m²K/W.
                VETRO.Lastre(i).Rg = (VETRO.Lastre(i).spessoreLastra_mm / 1000) / VETRO.Lambda
            Next

            VETRO.Rg_tot = 0
            For Each L In VETRO.Lastre
                VETRO.Rg_tot += L.Rg
            Next

            'rT=rsi+rsH+rsE+???rgi,i+1
            VETRO.R_tot = (VETRO.Rs_tot + VETRO.Rg_tot + VETRO.Rse + VETRO.Rsi)

            '"u" coefficiente totale di trasmissione del pacchetto
            VETRO.Ug = 1 / VETRO.R_tot
            ' When the iteration did not converge the caller receives 0, while VETRO.Ug still
            ' keeps the last computed value.
            If ERRORE_QuantoTempo Then
                result = 0
            Else
                result = VETRO.Ug
            End If
            Return result

        End Function

    End Class 'calcoloUg

#End Region

End Namespace
