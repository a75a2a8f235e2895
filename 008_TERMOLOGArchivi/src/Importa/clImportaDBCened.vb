' Imports a packed database archive. importaDBCened checks the file, prepares a fixed folder under
' the system temp path and has TERMOLOG.Strumenti.Zip.Decomprimi unpack the archive there. On
' success it calls leggiStrutture and then deletes the folder. leggiStrutture reads up to five
' comma-separated text files from that folder, skips each header row and turns every later record
' into one of the nested structures, appending it to the matching public list. The folder path is
' held in cartellaLavoro, so leggiStrutture relies on importaDBCened having set it first, and all
' values are kept as raw strings with no conversion or cross-check between lists.
Imports System.IO

Namespace Importa

    Public Class clImportaDBCened

        ''' <summary>
        ''' Working folder shared by the two methods. It stays empty until importaDBCened sets it,
        ''' and with an empty value Path.Combine returns the bare file name, so leggiStrutture would
        ''' then look in the current directory.
        ''' </summary>
        Dim cartellaLavoro As String = ""

        ''' <summary>
        ''' The result lists are only appended to and nothing here clears them, so a second import
        ''' adds its records after those of the first. They are filled, in order, from
        ''' materiale.txt, materialeStratigrafia.txt, struttura.txt, ponte.txt and attore.txt.
        ''' </summary>
        Public listaMateriali As New List(Of materialeDBCENED)
        Public listaStratigrafie As New List(Of stratigrafiaDBCENED)
        Public listaStrutture As New List(Of strutturaDBCENED)
        Public listaPonti As New List(Of ponteDBCENED)
        Public listaAnagrafiche As New List(Of anagraficaDBCENED)

        ''' <summary>
        ''' Returns False when the file does not exist, unpacking reports failure or an error is
        ''' raised. On success the lists are filled as a side effect.
        ''' </summary>
        Public Function importaDBCened(ByVal nomeFile As String) As Boolean

            ' Any exception raised here jumps to Errore and the function returns False. Errors
            ' inside leggiStrutture are handled there.
            On Error GoTo Errore

            ' A missing file returns False before any folder is created, so the lists and the temp
            ' folder are left untouched.
            If Not File.Exists(nomeFile) Then Return False

            ' The folder name is fixed, so every import uses the same place under the temp path.
            cartellaLavoro = System.IO.Path.Combine(IO.Path.GetTempPath(), "DBCened")

            ' The folder is created only when missing; an existing folder is reused as it is.
            If Not IO.Directory.Exists(cartellaLavoro) Then IO.Directory.CreateDirectory(cartellaLavoro)

            ' A True result is taken to mean the archive's text files are now in cartellaLavoro,
            ' because leggiStrutture reads them from there next.
            If TERMOLOG.Strumenti.Zip.Decomprimi(cartellaLavoro, ".zip", nomeFile, False, False, Nothing) = True Then
                leggiStrutture()
                ' The folder and everything in it are removed recursively only after reading; on
                ' the False branch it is left in place. True does not mean any file was found,
                ' because leggiStrutture silently skips missing files and the lists can stay
                ' unchanged.
                Directory.Delete(cartellaLavoro, True)
                Return True
            Else
                Return False
            End If

' An error from Directory.Delete also lands here, so False can be returned after the lists have
' already been filled.
Errore:
            Return False

        End Function


        ''' <summary>
        ''' Reads the unpacked text files from cartellaLavoro into the public lists. The first three
        ''' files are read only when all three exist, while ponte.txt and attore.txt are each read
        ''' on their own. Every file is parsed the same way: Windows-1252 text, first line skipped,
        ''' quotes removed, fields split on commas. No return type is declared and no result is
        ''' assigned, so callers should rely only on the lists.
        ''' </summary>
        Public Function leggiStrutture()

            ' With Resume Next a failing statement is skipped and execution goes on with the
            ' following one. When a row has fewer columns than an assignment needs, the
            ' out-of-range index error skips only that assignment: the field stays Nothing and the
            ' record is still added.
            On Error Resume Next

            ' And, unlike AndAlso, evaluates all three checks. If any one of these files is
            ' missing, none of the three lists gets records.
            If File.Exists(System.IO.Path.Combine(cartellaLavoro, "struttura.txt")) And File.Exists(System.IO.Path.Combine(cartellaLavoro, "materialeStratigrafia.txt")) And File.Exists(System.IO.Path.Combine(cartellaLavoro, "materiale.txt")) Then

                Dim oReader As System.IO.StreamReader
                ' Decoded as Windows-1252, so accented characters come through as written in that
                ' code page.
                oReader = My.Computer.FileSystem.OpenTextFileReader(System.IO.Path.Combine(cartellaLavoro, "materiale.txt"), System.Text.Encoding.GetEncoding("Windows-1252"))
                Dim sLine As String = Nothing
                ' num only separates the header from the data. At 0 the next line read is the
                ' header; after that it just counts records and is never read again.
                Dim num As Integer = 0
                ' Peek returns -1 only at end of stream, so an empty file adds nothing.
                While oReader.Peek <> -1
                    sLine = oReader.ReadLine()
                    ' The header line is discarded without checking its column names, so the
                    ' columns below are fixed by position.
                    If num = 0 Then
                        num = 1
                    Else
                        ' A record is complete only when its line ends with a double quote;
                        ' otherwise following lines are appended until one does or the file ends.
                        ' The line break itself is not kept: the lines "M01","Brick and
                        ' wall","0.25" join into "M01","Brickwall","0.25".
                        While sLine.EndsWith("""") = False AndAlso oReader.Peek <> -1
                            sLine += oReader.ReadLine()
                        End While
                        ' Quotes are removed first, and then a comma followed by a space becomes a
                        ' semicolon, so commas typed inside text do not start a new field.
                        ' "M01","Brick, solid","0.25" becomes M01,Brick, solid,0.25, then
                        ' M01,Brick;solid,0.25, which splits into three fields.
                        sLine = sLine.Replace("""", "")
                        sLine = sLine.Replace(", ", ";")
                        Dim riga() = sLine.Split(",")
                        If riga.Length = 0 Then Continue While

                        Dim materiale As New materialeDBCENED
                        ' Rows of materiale.txt need 14 fields, index 0 to 13. Each is stored as
                        ' raw text, including the numeric columns S, LAMBDA, R, RHO, C_P and MU.
                        materiale.CODICE_MATERIALE = riga(0)
                        materiale.CODICE_CATEGORIA = riga(1)
                        materiale.CODICE_TIPOLOGIA = riga(2)
                        materiale.NOME = riga(3)
                        materiale.NOTE = riga(4)
                        materiale.RIF_NORMA = riga(5)
                        materiale.CODICE_CARATT_TERMICA = riga(6)
                        materiale.S = riga(7)
                        materiale.LAMBDA = riga(8)
                        materiale.R = riga(9)
                        materiale.RHO = riga(10)
                        materiale.C_P = riga(11)
                        materiale.MU = riga(12)
                        materiale.CODICE_MATERIALE_SOFTWARE = riga(13)

                        ' The structure is a value type, so the list stores its own copy and a
                        ' fresh local is built for the next record.
                        listaMateriali.Add(materiale)


                        num += 1
                    End If

                End While

                ' Each reader is closed before the variable is pointed at the next file.
                oReader.Close()

                ' Same parsing as materiale.txt, with six fields per row. CODICE_STRUTTURA and
                ' RIF_CODICE_MATERIALE are stored as text only; nothing here checks them against
                ' the loaded structures or materials.
                oReader = My.Computer.FileSystem.OpenTextFileReader(System.IO.Path.Combine(cartellaLavoro, "materialeStratigrafia.txt"), System.Text.Encoding.GetEncoding("Windows-1252"))
                sLine = Nothing
                num = 0
                While oReader.Peek <> -1
                    sLine = oReader.ReadLine()
                    If num = 0 Then
                        num = 1
                    Else
                        While sLine.EndsWith("""") = False AndAlso oReader.Peek <> -1
                            sLine += oReader.ReadLine()
                        End While
                        sLine = sLine.Replace("""", "")
                        sLine = sLine.Replace(", ", ";")
                        Dim riga() = sLine.Split(",")
                        If riga.Length = 0 Then Continue While
                        Dim stratigrafia As New stratigrafiaDBCENED

                        stratigrafia.CODICE_STRUTTURA = riga(0)
                        stratigrafia.ID = riga(1)
                        stratigrafia.S = riga(2)
                        stratigrafia.DESCR_TIPOLOGIA = riga(3)
                        stratigrafia.DESCR_CATEGORIA = riga(4)
                        stratigrafia.RIF_CODICE_MATERIALE = riga(5)

                        listaStratigrafie.Add(stratigrafia)
                        num += 1
                    End If

                End While
                oReader.Close()

                ' Rows of struttura.txt come in two widths. The first 68 fields, index 0 to 67,
                ' are always read, and twelve more are read only when the row is long enough.
                oReader = My.Computer.FileSystem.OpenTextFileReader(System.IO.Path.Combine(cartellaLavoro, "struttura.txt"), System.Text.Encoding.GetEncoding("Windows-1252"))
                sLine = Nothing
                num = 0
                While oReader.Peek <> -1
                    sLine = oReader.ReadLine()
                    If num = 0 Then
                        num = 1
                    Else
                        While sLine.EndsWith("""") = False AndAlso oReader.Peek <> -1
                            sLine += oReader.ReadLine()
                        End While
                        sLine = sLine.Replace("""", "")
                        sLine = sLine.Replace(", ", ";")
                        Dim riga() = sLine.Split(",")
                        If riga.Length = 0 Then Continue While

                        ' numCampi is the highest index, not the count. A row of 68 fields gives
                        ' 67, so the block starting at index 68 is skipped; a row of 80 fields
                        ' gives 79 and fills every extended field.
                        Dim numCampi As Integer = riga.Length - 1

                        Dim struttura As New strutturaDBCENED
                        struttura.CODICE = riga(0)
                        struttura.TIPO_STRUTTURA = riga(1)
                        struttura.NOME = riga(2)
                        struttura.S = riga(3)
                        struttura.U = riga(4)
                        struttura.U_G = riga(5)
                        struttura.U_T = riga(6)

                        struttura.K_M = riga(7)
                        struttura.Y_IE = riga(8)
                        struttura.EPSILON = riga(9)
                        struttura.TIPO_VETRO = riga(10)
                        struttura.TIPO_GAS = riga(11)
                        struttura.NOTE = riga(12)
                        struttura.A_T = riga(13)
                        struttura.TIPO_TELAIO = riga(14)
                        struttura.A_G = riga(15)
                        struttura.L_G = riga(16)
                        struttura.TIPO_DISTANZ = riga(17)
                        struttura.PSI_G_T = riga(18)
                        struttura.DELTA_R = riga(19)
                        struttura.TIPO_CHIUS_EST = riga(20)
                        struttura.GRADO_PERM_CHIUS = riga(21)
                        struttura.TIPO_SCHERMATURA = riga(22)
                        struttura.TIPO_POSIZ_SCHERMATURA = riga(23)
                        struttura.G_N_SH_B = riga(24)
                        struttura.G_N_SH_D = riga(25)
                        struttura.TAU_E_B = riga(26)
                        struttura.TAU_E_D = riga(27)
                        struttura.RHO_E_B = riga(28)
                        struttura.RHO_E_D = riga(29)
                        struttura.ALPHA_E_B = riga(30)
                        struttura.ALPHA_E_D = riga(31)
                        struttura.TIPO_TRASP_SCHERMATURA = riga(32)
                        struttura.TIPO_COLORE_SCHERMATURA = riga(33)
                        struttura.TIPO_TENDAGGIO = riga(34)
                        struttura.SCHEDA_TECNICA = riga(35)
                        struttura.TIPO_TRATTAMENTO_VETRO = riga(36)
                        struttura.DATI_INPUT = riga(37)
                        struttura.MOD_UP = riga(38)

                        struttura.CODICE_STRUTTURA_SOFTWARE = riga(39)

                        struttura.TERRENO = riga(40)
                        struttura.CODICE_TERRENO = riga(41)
                        struttura.USO_SERR_INTERNO = riga(42)
                        struttura.TIPO_POSIZIONE_ISOLANTE = riga(43)
                        struttura.OUT_D = riga(44)
                        struttura.OUT_R = riga(45)
                        struttura.OUT_U = riga(46)
                        struttura.OUT_M_F = riga(47)
                        struttura.OUT_R_PRIMO = riga(48)
                        struttura.OUT_L_1 = riga(49)
                        struttura.OUT_L_2 = riga(50)
                        struttura.OUT_L_ISO = riga(51)
                        struttura.OUT_R_ISO = riga(52)
                        struttura.OUT_LAMBDA_ISO = riga(53)
                        struttura.OUT_MOD_UP = riga(54)
                        struttura.OUT_DELTA_T_UP = riga(55)
                        struttura.OUT_F = riga(56)
                        struttura.OUT_MOD_YII = riga(57)
                        struttura.OUT_DELTA_T_YII = riga(58)
                        struttura.OUT_MOD_YEE = riga(59)
                        struttura.OUT_DELTA_T_YEE = riga(60)
                        struttura.OUT_K_I = riga(61)
                        struttura.OUT_K_E = riga(62)
                        struttura.OUT_K_INT = riga(63)
                        struttura.OUT_K_I_Z1EFF = riga(64)
                        struttura.OUT_K_I_Z2EFF = riga(65)
                        struttura.OUT_ETA_V = riga(66)
                        struttura.OUT_U_TE = riga(67)

                        ' Rows with 69 to 79 fields still enter this block. Under Resume Next the
                        ' assignments past their last index fail and are skipped, leaving those
                        ' fields Nothing.
                        If Not (numCampi < 68) Then
                            struttura.OUT_R_AL_K = riga(68)
                            struttura.OUT_R_E = riga(69)
                            struttura.OUT_R_I = riga(70)
                            struttura.OUT_U_E = riga(71)
                            struttura.OUT_U_I = riga(72)
                            struttura.OUT_K_SW = riga(73)
                            struttura.OUT_U_TROMBE = riga(74)
                            struttura.OUT_Q_HT_AL = riga(75)
                            struttura.CODICE_STR_VETRO = riga(76)
                            struttura.VERSO_DISP = riga(77)
                            struttura.G_N = riga(78)
                            struttura.TIPOLOGIA_GLOBALE = riga(79)
                        End If

                        ' The record is added whatever its width, since missing fields do not stop
                        ' it.
                        listaStrutture.Add(struttura)
                        num += 1
                    End If

                End While
                oReader.Close()

            End If

            ' ponte.txt is read whether or not the first three files existed; its rows need six
            ' fields.
            If File.Exists(System.IO.Path.Combine(cartellaLavoro, "ponte.txt")) Then

                Dim oReader As System.IO.StreamReader
                oReader = My.Computer.FileSystem.OpenTextFileReader(System.IO.Path.Combine(cartellaLavoro, "ponte.txt"), System.Text.Encoding.GetEncoding("Windows-1252"))

                Dim sLine As String = Nothing
                Dim num As Integer = 0
                While oReader.Peek <> -1
                    sLine = oReader.ReadLine()

                    If num = 0 Then
                        num = 1
                    Else
                        While sLine.EndsWith("""") = False AndAlso oReader.Peek <> -1
                            sLine += oReader.ReadLine()
                        End While
                        sLine = sLine.Replace("""", "")
                        sLine = sLine.Replace(", ", ";")
                        Dim riga() = sLine.Split(",")
                        If riga.Length = 0 Then Continue While
                        Dim ponte As New ponteDBCENED

                        ponte.CODICE = riga(0)
                        ponte.CATEGORIA = riga(1)
                        ponte.NOME = riga(2)
                        ponte.NOTE = riga(3)
                        ponte.OUTPUT_PSI_E = riga(4)
                        ponte.OUTPUT_PSI_I = riga(5)

                        listaPonti.Add(ponte)
                        num += 1
                    End If

                End While
                oReader.Close()
            End If


            ' attore.txt fills listaAnagrafiche independently of the other files. Its rows need
            ' twenty fields, index 0 to 19, all stored as raw text.
            If File.Exists(System.IO.Path.Combine(cartellaLavoro, "attore.txt")) Then

                Dim oReader As System.IO.StreamReader
                oReader = My.Computer.FileSystem.OpenTextFileReader(System.IO.Path.Combine(cartellaLavoro, "attore.txt"), System.Text.Encoding.GetEncoding("Windows-1252"))

                Dim sLine As String = Nothing
                Dim num As Integer = 0

                While oReader.Peek <> -1
                    sLine = oReader.ReadLine()
                    If num = 0 Then
                        num = 1
                    Else
                        While sLine.EndsWith("""") = False AndAlso oReader.Peek <> -1
                            sLine += oReader.ReadLine()
                        End While
                        sLine = sLine.Replace("""", "")
                        sLine = sLine.Replace(", ", ";")
                        Dim riga() = sLine.Split(",")
                        If riga.Length = 0 Then Continue While

                        Dim anagrafica As New anagraficaDBCENED

                        anagrafica.CODICE = riga(0)
                        anagrafica.CODICE_CERT = riga(1)
                        anagrafica.TIPO_ATTORE = riga(2)
                        anagrafica.TIPO = riga(3)
                        anagrafica.NOME = riga(4)
                        anagrafica.COGNOME = riga(5)
                        anagrafica.CF = riga(6)
                        anagrafica.RAG_SOCIALE = riga(7)
                        anagrafica.PIVA = riga(8)
                        anagrafica.INDIRIZZO = riga(9)
                        anagrafica.CIVICO = riga(10)
                        anagrafica.STATO = riga(11)
                        anagrafica.PROVINCIA = riga(12)
                        anagrafica.COMUNE = riga(13)
                        anagrafica.CAP = riga(14)
                        anagrafica.TELEFONO = riga(15)
                        anagrafica.EMAIL = riga(16)
                        anagrafica.TITOLO = riga(17)
                        anagrafica.ALBO = riga(18)
                        anagrafica.NUM_ISCRIZIONE = riga(19)


                        listaAnagrafiche.Add(anagrafica)
                        num += 1
                    End If

                End While
                oReader.Close()
            End If


        End Function

        ''' <summary>
        ''' One row of attore.txt in column order. Members declared with Dim in a Structure are
        ''' public, and a column missing from a short row leaves its field Nothing.
        ''' </summary>
        Public Structure anagraficaDBCENED

            Dim CODICE As String

            Dim CODICE_CERT As String
            Dim TIPO_ATTORE As String
            Dim TIPO As String
            Dim NOME As String
            Dim COGNOME As String
            Dim CF As String
            Dim RAG_SOCIALE As String
            Dim PIVA As String
            Dim INDIRIZZO As String
            Dim CIVICO As String
            Dim STATO As String
            Dim PROVINCIA As String
            Dim COMUNE As String
            Dim CAP As String
            Dim TELEFONO As String
            Dim EMAIL As String
            Dim TITOLO As String
            Dim ALBO As String
            Dim NUM_ISCRIZIONE As String
        End Structure

        ''' <summary>
        ''' One row of materiale.txt, with its 14 columns in file order. Numeric quantities are kept
        ''' as text, so callers must convert them. Any value that had a comma followed by a space in
        ''' the source holds a semicolon there instead.
        ''' </summary>
        Public Structure materialeDBCENED

            Dim CODICE_MATERIALE As String
            Dim CODICE_CATEGORIA As String
            Dim CODICE_TIPOLOGIA As String
            Dim NOME As String
            Dim NOTE As String
            Dim RIF_NORMA As String
            Dim CODICE_CARATT_TERMICA As String
            Dim S As String
            Dim LAMBDA As String
            Dim R As String
            Dim RHO As String
            Dim C_P As String
            Dim MU As String
            Dim CODICE_MATERIALE_SOFTWARE As String
        End Structure

        ''' <summary>
        ''' One row of ponte.txt, six columns in file order, all kept as text.
        ''' </summary>
        Public Structure ponteDBCENED

            Dim CODICE As String
            Dim CATEGORIA As String
            Dim NOME As String
            Dim NOTE As String
            Dim OUTPUT_PSI_E As String
            Dim OUTPUT_PSI_I As String
        End Structure

        ''' <summary>
        ''' One row of materialeStratigrafia.txt, six columns in file order. Its code fields are
        ''' plain text and are not resolved against the other lists here.
        ''' </summary>
        Public Structure stratigrafiaDBCENED

            Dim CODICE_STRUTTURA As String
            Dim ID As String
            Dim S As String
            Dim DESCR_TIPOLOGIA As String
            Dim DESCR_CATEGORIA As String
            Dim RIF_CODICE_MATERIALE As String
        End Structure

        ''' <summary>
        ''' One row of struttura.txt. The fields from CODICE to OUT_U_TE are assigned from every
        ''' row. The twelve from OUT_R_AL_K to TIPOLOGIA_GLOBALE are filled only from rows long
        ''' enough to hold them; otherwise they stay Nothing.
        ''' </summary>
        Public Structure strutturaDBCENED

            Dim CODICE As String
            Dim TIPO_STRUTTURA As String
            Dim NOME As String
            Dim S As String
            Dim U As String
            Dim U_G As String
            Dim U_T As String
            Dim K_M As String
            Dim Y_IE As String
            Dim EPSILON As String
            Dim TIPO_VETRO As String
            Dim TIPO_GAS As String
            Dim NOTE As String
            Dim A_T As String
            Dim TIPO_TELAIO As String
            Dim A_G As String
            Dim L_G As String
            Dim TIPO_DISTANZ As String
            Dim PSI_G_T As String
            Dim DELTA_R As String
            Dim TIPO_CHIUS_EST As String
            Dim GRADO_PERM_CHIUS As String
            Dim TIPO_SCHERMATURA As String
            Dim TIPO_POSIZ_SCHERMATURA As String
            Dim G_N_SH_B As String
            Dim G_N_SH_D As String
            Dim TAU_E_B As String
            Dim TAU_E_D As String
            Dim RHO_E_B As String
            Dim RHO_E_D As String
            Dim ALPHA_E_B As String
            Dim ALPHA_E_D As String
            Dim TIPO_TRASP_SCHERMATURA As String
            Dim TIPO_COLORE_SCHERMATURA As String
            Dim TIPO_TENDAGGIO As String
            Dim SCHEDA_TECNICA As String
            Dim TIPO_TRATTAMENTO_VETRO As String
            Dim DATI_INPUT As String
            Dim MOD_UP As String

            Dim CODICE_STRUTTURA_SOFTWARE As String

            Dim TERRENO As String
            Dim CODICE_TERRENO As String
            Dim USO_SERR_INTERNO As String
            Dim TIPO_POSIZIONE_ISOLANTE As String
            Dim OUT_D As String
            Dim OUT_R As String
            Dim OUT_U As String
            Dim OUT_M_F As String
            Dim OUT_R_PRIMO As String
            Dim OUT_L_1 As String
            Dim OUT_L_2 As String
            Dim OUT_L_ISO As String
            Dim OUT_R_ISO As String
            Dim OUT_LAMBDA_ISO As String
            Dim OUT_MOD_UP As String
            Dim OUT_DELTA_T_UP As String
            Dim OUT_F As String
            Dim OUT_MOD_YII As String
            Dim OUT_DELTA_T_YII As String
            Dim OUT_MOD_YEE As String
            Dim OUT_DELTA_T_YEE As String
            Dim OUT_K_I As String
            Dim OUT_K_E As String
            Dim OUT_K_INT As String
            Dim OUT_K_I_Z1EFF As String
            Dim OUT_K_I_Z2EFF As String
            Dim OUT_ETA_V As String
            Dim OUT_U_TE As String
            Dim OUT_R_AL_K As String
            Dim OUT_R_E As String
            Dim OUT_R_I As String
            Dim OUT_U_E As String
            Dim OUT_U_I As String
            Dim OUT_K_SW As String
            Dim OUT_U_TROMBE As String
            Dim OUT_Q_HT_AL As String
            Dim CODICE_STR_VETRO As String
            Dim VERSO_DISP As String
            Dim G_N As String
            Dim TIPOLOGIA_GLOBALE As String
        End Structure

    End Class

End Namespace
