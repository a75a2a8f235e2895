' Gathers the precomputed opaque structures used by the dispersions of every project zone and
' writes each one into its own block of spreadsheet cells. Each block holds the structure's type
' code, its name and the thermal data of its layers. CaricaDati fills the shared ListaOpache field
' and Compila reads it, so Compila writes nothing unless loading ran first. GetTyp turns a
' structure's kind, and the side it loses heat toward, into the numeric code placed in the block's
' first row. Cell positions come from the column and row enums, and both fill methods carry on
' past errors instead of stopping.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal

Namespace CASACLIMA_PRO
    Public Class clCASACLIMA_PRO_ElementiCostruttivi
        Inherits Termolog.CASACLIMA_PRO.clCASACLIMA_PRO_Base

#Region "Enumerazioni"
        ''' <summary>
        ''' Column numbers for layer rows. In a block's first row the ID column holds the type code
        ''' and the lambda column holds the structure name. In stratigraphy rows the column is
        ''' computed from the layer number instead.
        ''' </summary>
        Private Enum E_COL_MATERIALE
            Foglio = 1
            Strato = 2
            ID = 3
            Nome = 4
            lambda = 5
            ro = 6
            c = 7
            mu = 8
            k = 9
            tempo = 10
            gwp = 11
            gwpProcesso = 12
            ap = 13
            pei = 14
            certificato = 15
            regionale = 16
        End Enum

        ''' <summary>
        ''' Row offsets inside each structure's 20-row block, added to the block start: row 1 is the
        ''' header, rows 2 to 14 hold up to 13 layers, row 15 holds the layer numbering and row 19
        ''' the thicknesses.
        ''' </summary>
        Private Enum E_RIGA_STRUTTURA
            Nome = 1
            Strato_00 = 2
            Strato_01 = 3
            Strato_02 = 4
            Strato_03 = 5
            Strato_04 = 6
            Strato_05 = 7
            Strato_06 = 8
            Strato_07 = 9
            Strato_08 = 10
            Strato_09 = 11
            Strato_10 = 12
            Strato_11 = 13
            Strato_12 = 14
            Stratigrafia_a = 15
            Stratigrafia_b = 16
            Stratigrafia_c = 17
            Stratigrafia_d = 18
            Spessore = 19
            Ventilazione = 20

        End Enum


        ''' <summary>
        ''' Numeric codes written to the ID cell of each block's first row. GetTyp returns only some
        ''' of them, so every ventilated, wellness and detailed-ground code, among others, is never
        ''' produced here.
        ''' </summary>
        Private Enum E_TIPO_STRUTTURA
            PareteEsternaNonVentilata = 1
            PareteEsternaVentilata = 2
            SoffittoEsternoNonVentilato = 3
            SoffittoEsternoVentilato = 4
            PavimentoEsternoNonVentilato = 5
            PavimentoEsternoVentilato = 6
            TettoAFaldaNonVentilato = 7
            TettoAFaldaVentilato = 8
            PareteVsTerrenoDett = 9
            PareteVsTerrenoSemp = 10
            PavimentoVsTerrenoDett = 11
            PavimentoVsTerrenoSemp = 12
            PavimentoVsVespaioSemp = 13
            PareteVsSottotetto = 14
            SoffittoVsSottotetto = 15
            PareteVsAutorimessa = 16
            PavimentoVsAutorimessa = 17
            PareteVsSerra = 18
            PareteVsScantinato = 19
            PavimentoVsScantinato = 20
            PareteVsScala = 21
            PareteVsCortile = 22
            PareteVsVano = 23
            SoffittoVsVano = 24
            PavimentoVsVano = 25
            PareteVsZR = 26
            SoffittoVsZR = 27
            PavimentoVsZR = 28
            PareteInterna = 29
            SolaioInterno = 30

            PareteEsternaWellness = 31
            CoperturaEsternaWellness = 32
            PavimentoEsternoWellness = 33
        End Enum

#End Region
        ''' <summary>
        ''' Filled by CaricaDati without duplicates and read in order by Compila; a structure's
        ''' position in the list decides which 20-row block it lands in.
        ''' </summary>
        Private ListaOpache As System.Collections.Generic.List(Of Archivi.Elementi.Opaca)
        Public Sub New(GUID_UI As String)
            MyBase.New(GUID_UI)
        End Sub
        Protected Overrides Sub CaricaDati()

            ' Errors do not stop loading: execution resumes at the statement after the one that
            ' failed.
            On Error Resume Next

            ' IDs of structures already examined, so a structure shared by several dispersions or
            ' zones is handled once.
            Dim listaID As New System.Collections.Generic.List(Of Integer)

            ListaOpache = New System.Collections.Generic.List(Of Archivi.Elementi.Opaca)

            For Each zona As clProprietaProgetto.TIPO_ZONE In Me.Zone
                For Each dispersione As Archivi.Edificio.clDispersione_11300 In Me.DispersioniZona(zona.id)

                    ' Only dispersions that point at a precomputed structure contribute; other
                    ' structure kinds are ignored.
                    Select Case dispersione.tipoStrutt
                        Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

                            If Not listaID.Contains(dispersione.IDStruttura) Then

                                Dim OP As Archivi.Elementi.Opaca = Me.Opaca(dispersione.IDStruttura)

                                Select Case OP.TipoOpaca
                                    ' Solar and cooling-tower elements fall into this empty case,
                                    ' so they never reach the sheet.
                                    Case Archivi.Elementi.Opaca.E_TIPO.Cassonetto_solare,
                                         Archivi.Elementi.Opaca.E_TIPO.Collettore_solare,
                                         Archivi.Elementi.Opaca.E_TIPO.TorreRaffredd,
                                         Archivi.Elementi.Opaca.E_TIPO.Accumulo_solare
                                    ' Horizontal or vertical partitions are kept unless they face
                                    ' a room inside the same zone.
                                    Case Archivi.Elementi.Opaca.E_TIPO.ParOrizOrVerso
                                        If ClGlobal.VERSO_DaStringaAEnum(OP.DisperdeVerso) <> ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA Then
                                            ListaOpache.Add(OP)
                                        End If
                                    Case Else
                                        ListaOpache.Add(OP)
                                End Select

                                ' The ID is recorded even when the structure was left out, so an
                                ' excluded structure is not looked up again for later dispersions.
                                listaID.Add(dispersione.IDStruttura)
                            End If

                    End Select

                Next
            Next


        End Sub
        Protected Overrides Sub Compila()

            On Error Resume Next

            ' Nothing to write when loading has not run or found no structures.
            If ListaOpache Is Nothing OrElse ListaOpache.Count = 0 Then Exit Sub

            ' Zero-based start row of the current block. Structure i starts at 20*i, so its header
            ' row is 20*i+1.
            Dim riga_corrente As Integer = 0

            For i As Integer = 0 To ListaOpache.Count - 1
                ' Only the first 30 structures are written; later ones still advance riga_corrente
                ' but produce no cells.
                If i < 30 Then

                    Dim struttura As Archivi.Elementi.Opaca = ListaOpache(i)

                    ' Header row: the type code goes in the ID column, and the name goes in the
                    ' lambda column of the same row.
                    Me.SettaCella(E_COL_MATERIALE.ID, riga_corrente + 1, Me.GetTyp(ListaOpache(i)))

                    Me.SettaCella(E_COL_MATERIALE.lambda, riga_corrente + 1, struttura.Nome)

                    Dim numerostrati As Short = 0

                    For Each mat As Archivi.Elementi.Materiale In struttura.Materiali

                        ' The block has 13 layer rows, Strato_00 to Strato_12. A 14th layer would
                        ' spill into the Stratigrafia_a row, so further layers are dropped.
                        If numerostrati >= 13 Then Exit For

                        ' Air layers are skipped without advancing numerostrati, so the written
                        ' layers stay contiguous with no empty rows.
                        If mat.Tipo = Termolog.Archivi.Elementi.Materiale.E_Tipo.Aria Then Continue For

                        ' The CasaClima ID is written only for materials that have one; other
                        ' layers leave the ID cell empty.
                        If mat.IsMaterialeCasaClima Then
                            Me.SettaCella(E_COL_MATERIALE.ID, riga_corrente + 2 + numerostrati, mat.IDCasaClima)
                        End If

                        Me.SettaCella(E_COL_MATERIALE.Nome, riga_corrente + 2 + numerostrati, mat.Nome)
                        ' Values are rounded for the sheet: lambda to 3 decimals, density and mu
                        ' to whole numbers, heat capacity to 2 decimals.
                        Me.SettaCella(E_COL_MATERIALE.lambda, riga_corrente + 2 + numerostrati, Math.Round(mat.Lambda, 3))

                        Me.SettaCella(E_COL_MATERIALE.ro, riga_corrente + 2 + numerostrati, Math.Round(mat.Ro, 0))
                        Me.SettaCella(E_COL_MATERIALE.c, riga_corrente + 2 + numerostrati, Math.Round(mat.Capacita, 2))
                        Me.SettaCella(E_COL_MATERIALE.mu, riga_corrente + 2 + numerostrati, Math.Round(mat.MuA, 0))

                        ' Stratigraphy rows run across columns, with layer n in column 3+n.
                        ' Example: the third written layer (n=2) of the second structure
                        ' (riga_corrente=20) puts the number 3 in column 5 of row 35, and its
                        ' thickness divided by 10 in column 5 of row 39.
                        Me.SettaCella(3 + numerostrati, riga_corrente + E_RIGA_STRUTTURA.Stratigrafia_a, numerostrati + 1)

                        Me.SettaCella(3 + numerostrati, riga_corrente + E_RIGA_STRUTTURA.Spessore, mat.Spessore / 10)


                        numerostrati += 1
                    Next
                    struttura = Nothing

                End If

                ' Advanced for every structure, including those past the 30th, so a block's
                ' position depends only on its list index.
                riga_corrente += 20
            Next


        End Sub
        ''' <summary>
        ''' Combinations not listed below, and kinds other than the four handled, fall out of the
        ''' function and return 0, which matches no E_TIPO_STRUTTURA member.
        ''' </summary>
        Private Function GetTyp(ByVal struttura As Archivi.Elementi.Opaca) As E_TIPO_STRUTTURA
            On Error Resume Next

            Select Case struttura.TipoOpaca
                ' Pitched roofs map to the non-ventilated code whatever their direction.
                Case Archivi.Elementi.Opaca.E_TIPO.TettoFaldaNoVent
                    Return E_TIPO_STRUTTURA.TettoAFaldaNonVentilato
                Case Archivi.Elementi.Opaca.E_TIPO.ParOrizOrVerso

                    Select Case ClGlobal.VERSO_DaStringaAEnum(struttura.DisperdeVerso)
                        ' A side facing an unheated zone or sunspace is treated like the outside.
                        Case E_VERSO.Esterno, E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                            Return E_TIPO_STRUTTURA.PareteEsternaNonVentilata
                        Case E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                            Return E_TIPO_STRUTTURA.PareteVsZR
                        Case E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                            Return E_TIPO_STRUTTURA.PareteInterna
                        Case E_VERSO.SERRA_SOLARE
                            Return E_TIPO_STRUTTURA.PareteVsSerra
                        ' Walls toward a garage get PareteVsVano, while walls toward SERRA_SOLARE
                        ' have their own PareteVsSerra code.
                        Case E_VERSO.GARAGE
                            Return E_TIPO_STRUTTURA.PareteVsVano
                        Case E_VERSO.TERRENO
                            Return E_TIPO_STRUTTURA.PareteVsTerrenoSemp
                    End Select

                Case Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO
                    Select Case ClGlobal.VERSO_DaStringaAEnum(struttura.DisperdeVerso)
                        Case E_VERSO.Esterno, E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                            Return E_TIPO_STRUTTURA.PavimentoEsternoNonVentilato
                        Case E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                            Return E_TIPO_STRUTTURA.PavimentoVsZR
                        Case E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                            Return E_TIPO_STRUTTURA.SolaioInterno
                        Case E_VERSO.SERRA_SOLARE, E_VERSO.GARAGE
                            Return E_TIPO_STRUTTURA.PavimentoVsVano
                        Case E_VERSO.TERRENO
                            ' Floors whose indexACvsTerreno is Vespaio get PavimentoVsVespaioSemp;
                            ' any other ground type gets PavimentoVsTerrenoSemp.
                            If struttura.indexACvsTerreno = Archivi.Elementi.Opaca.E_TIPOLOGIA_VSTERRENO.Vespaio Then
                                Return E_TIPO_STRUTTURA.PavimentoVsVespaioSemp
                            Else
                                Return E_TIPO_STRUTTURA.PavimentoVsTerrenoSemp
                            End If
                    End Select

                Case Archivi.Elementi.Opaca.E_TIPO.SOFFITTO

                    Select Case ClGlobal.VERSO_DaStringaAEnum(struttura.DisperdeVerso)
                        ' Ceilings toward the ground share the external ceiling code, whereas
                        ' walls and floors get ground-specific codes.
                        Case E_VERSO.Esterno, E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, E_VERSO.TERRENO
                            Return E_TIPO_STRUTTURA.SoffittoEsternoNonVentilato
                        Case E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                            Return E_TIPO_STRUTTURA.SoffittoVsZR
                        Case E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                            Return E_TIPO_STRUTTURA.SolaioInterno
                        Case E_VERSO.SERRA_SOLARE, E_VERSO.GARAGE
                            Return E_TIPO_STRUTTURA.SoffittoVsVano
                    End Select

            End Select


        End Function

    End Class
End Namespace
