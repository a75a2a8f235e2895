' Rebuilds a Struttura from one XML element, where each child may be written under a short tag or
' a longer descriptive one, and reads the children in a fixed sequence. ReadXml moves the reader
' forward one element at a time. Required values are read without any check. Optional values are
' read only when reader.Name matches, and if absent they either get a default or keep the value
' the object already had. Nested data is handed off at fixed points to Grafica.ReadXml and to a
' new PropertyBAG. After the closing tag, the method repairs derived state from the loaded values:
' it rebuilds missing wall polygons, adjusts thermal-bridge data and picks the drawing layer from
' Tipo.
Imports System.Xml
Imports System.Xml.Serialization
Imports LOGICAL.Archivio
Imports TERMOLOG.Archivi.ElementiGrafici.MODELLO_GEOMETRICO

Namespace ElementiGrafici


Partial Public Class Struttura
    Implements ICloneable


    ''' <summary>
    ''' The reader must be positioned on the structure's start tag. Each optional child is tested
    ''' only against the current node, so the children must appear in exactly this order. A tag
    ''' placed out of sequence fails its own check and is seen only by later checks, or by none. If
    ''' the current element has any other name, nothing is read and the reader does not move.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader)
        ' With this in force, an exception in any statement (for example CInt or CBool on
        ' unparsable text) skips that statement and execution goes on with the next. The field
        ' involved keeps its previous value, and how far the reader has advanced depends on where
        ' the failing call stopped.
        On Error Resume Next
        Dim valore As String
        Dim xVersore As Single
        Dim yVersore As Single
        Dim x As Single
        Dim y As Single
        Dim PuntoReference As System.Drawing.PointF

        ' These points are filled only by GetVertex, when a wall polygon has to be rebuilt after
        ' the end tag.
        Dim p1 As WW.Math.Point2D
        Dim p2 As WW.Math.Point2D
        Dim p3 As WW.Math.Point2D
        Dim p4 As WW.Math.Point2D

        ' Both the short root name and the long root name are accepted, matching the short/long
        ' pairs used for the children.
        If reader.Name = "S" OrElse reader.Name = "Struttura" Then
            ' Consumes the opening tag so the reader sits on the first child. GUID is then read
            ' with no name check, so it must always be the first child.
            reader.ReadStartElement()

            GUID = reader.ReadElementString()

            ' When GUIDIFC is absent it is set to an empty string, so a value from an earlier load
            ' of the same object does not survive.
            If reader.Name = "g2" OrElse reader.Name = "GUIDIFC" Then
                GUIDIFC = reader.ReadElementString()
            Else
                GUIDIFC = ""
            End If

            ' Codice is also required and is read whatever the current tag is called.
            Codice = reader.ReadElementString()

            If reader.Name = "c2" Then
                CodiceDb = reader.ReadElementString()
            Else
                CodiceDb = ""
            End If

            If reader.Name = "c2x" Then
                ' Val parses with a dot as the decimal separator whatever the culture, stops at
                ' the first character it cannot parse, and returns 0 for empty text. For example,
                ' "1.5m" gives 1.5.
                CodiceDb_dx = Val(reader.ReadElementString)
            Else
                CodiceDb_dx = 0
            End If

            If reader.Name = "c2y" Then
                CodiceDb_dy = Val(reader.ReadElementString)
            Else
                CodiceDb_dy = 0
            End If
            If reader.Name = "c2b" Then
                CodiceDb_Bordo = CBool(reader.ReadElementString)
            Else
                CodiceDb_Bordo = False
            End If

            If reader.Name = "c2a" Then
                CodiceDb_Allineamento = CInt(reader.ReadElementString)
            Else
                ' A label alignment that is absent defaults to centred in both directions.
                CodiceDb_Allineamento = System.Drawing.ContentAlignment.MiddleCenter
            End If


            ' Tipo is required. The repair steps after the end tag depend on it, including the
            ' layer choice and the special cases for walls, overhangs and thermal bridges.
            Tipo = CInt(reader.ReadElementString())

            ' Spessore is required. It passes through Converti and then CDbl, which, unlike Val,
            ' parses using the current culture's number format.
            valore = reader.ReadElementString
            valore = Converti(valore)
            Spessore = CDbl(valore)

            ' Tramezzo has no Else branch, so when the element is absent the property keeps
            ' whatever it held before. The same applies to every optional field below that has no
            ' default branch.
            If reader.Name = "tr" OrElse reader.Name = "pTramezzo" Then
                Tramezzo = CBool(reader.ReadElementString())
            End If

            ' The graphic subtree is read at this exact point in the sequence. Moving the call
            ' would shift every element that follows it.
            Grafica.ReadXml(reader)

            If reader.Name = "i" OrElse reader.Name = "IdDb" Then
                idDb = CLng(reader.ReadElementString())
            End If
            If reader.Name = "i1" OrElse reader.Name = "IdSopra" Then
                idSopra = reader.ReadElementString()
            End If
            If reader.Name = "i2" OrElse reader.Name = "IdSotto" Then
                idSotto = reader.ReadElementString()
            End If

            If reader.Name = "l" OrElse reader.Name = "Lunghezza" Then
                valore = reader.ReadElementString
                valore = Converti(valore)
                Lunghezza = CDbl(valore)
            End If

            ' Unlike Lunghezza above, H is reset to 0 when its element is missing, and the same
            ' holds for Hnetta.
            If reader.Name = "h" OrElse reader.Name = "Altezza" Then
                valore = reader.ReadElementString
                valore = Converti(valore)
                H = CDbl(valore)
            Else
                H = 0
            End If

            If reader.Name = "hn" Then
                valore = reader.ReadElementString
                valore = Converti(valore)
                Hnetta = CDbl(valore)
            Else
                Hnetta = 0
            End If


            ' Allineamento is required and sits between the heights and the optional H1/H2 pair.
            Allineamento = CInt(reader.ReadElementString())

            If reader.Name = "H1" Then
                ' Passing the expected name to ReadElementString is redundant here, because the If
                ' has already checked it. It still keeps the reader from consuming the wrong
                ' element.
                valore = reader.ReadElementString("H1")
                valore = Converti(valore)
                H1 = CDbl(valore)
            End If

            If reader.Name = "H2" Then
                valore = reader.ReadElementString("H2")
                valore = Converti(valore)
                H2 = CDbl(valore)
            End If

            ' The element ids are converted with CLng. Text that is not an integer raises an error
            ' that is skipped, leaving the id as it was.
            If reader.Name = "z" OrElse reader.Name = "idZona" Then
                idZona = CLng(reader.ReadElementString())
            End If
            If reader.Name = "y" OrElse reader.Name = "idLocale" Then
                idLocale = CLng(reader.ReadElementString())
            End If

            If reader.Name = "NonRiscaldata" Then
                NonRiscaldata = CBool(reader.ReadElementString("NonRiscaldata"))
            End If

            If reader.Name = "gm" OrElse reader.Name = "pGUIDStrutturaMadre" Then
                GUIDMadre = reader.ReadElementString()
            End If
            If reader.Name = "gl" OrElse reader.Name = "pGUIDLocale" Then
                GUIDLocale = reader.ReadElementString()
            End If

            If reader.Name = "glu" OrElse reader.Name = "pGUIDLocaleUtente" Then
                GUIDLocaleUtente = reader.ReadElementString()
            End If

            If reader.Name = "x" OrElse reader.Name = "pDistanzadaP1" Then
                valore = reader.ReadElementString
                valore = Converti(valore)
                DistanzadaP1 = CDbl(valore)
            End If
            If reader.Name = "hf" OrElse reader.Name = "pHDaTerra" Then
                valore = reader.ReadElementString
                valore = Converti(valore)
                HDaTerra = CDbl(valore)
            End If

            If reader.Name = "te" OrElse reader.Name = "pTesto" Then
                Testo = reader.ReadElementString()
            End If


            ' DimensioniAuto defaults to False when absent. That matters later: a vertical thermal
            ' bridge with manual dimensions may be converted to a manual measurement.
            If reader.Name = "au" OrElse reader.Name = "pDimensioniAuto" Then
                DimensioniAuto = CBool(reader.ReadElementString())
            Else
                DimensioniAuto = False
            End If


            If reader.Name = "n" OrElse reader.Name = "pNome" Then
                Nome = reader.ReadElementString()
            End If

            If reader.Name = "pU" Then
                U = reader.ReadElementString("pU")
            End If


            ' Orientamento is required. The direction Verso is optional and defaults to the text
            ' "Esterno".
            Orientamento = reader.ReadElementString()

            If reader.Name = "v" OrElse reader.Name = "pVerso" Then
                Verso = reader.ReadElementString()
            Else
                Verso = "Esterno"
            End If

            ' The two components of VersoreEsterno are required and read in x then y order. They
            ' are held as Single locals, so each CDbl result is narrowed before the vector is
            ' built.
            valore = reader.ReadElementString
            valore = Converti(valore)
            xVersore = CDbl(valore)
            valore = reader.ReadElementString
            valore = Converti(valore)
            yVersore = CDbl(valore)
            VersoreEsterno = New WW.Math.Vector2D(xVersore, yVersore)


            If reader.Name = "q" OrElse reader.Name = "pTabellaDB" Then
                TabellaDB = reader.ReadElementString()
            End If

            ' These area and volume values are assigned straight from the element text, without
            ' the Converti step used for the other numeric fields.
            If reader.Name = "pAreaStruttureCircostanti" Then
                AreaStruttureCircostanti = reader.ReadElementString("pAreaStruttureCircostanti")
            End If
            If reader.Name = "pVolumeLordo" Then
                VolumeLordo = reader.ReadElementString("pVolumeLordo")
            End If
            If reader.Name = "pVolumeNetto" Then
                VolumeNetto = reader.ReadElementString("pVolumeNetto")
            End If
            If reader.Name = "pSuperficieLorda" Then
                SuperficieLorda = reader.ReadElementString("pSuperficieLorda")
            End If
            If reader.Name = "pSuperficieUtile" Then
                SuperficieUtile = reader.ReadElementString("pSuperficieUtile")
            End If

            If reader.Name = "IDZNR" Then
                IDZNR = reader.ReadElementString("IDZNR")
            End If

            If reader.Name = "nz" OrElse reader.Name = "NomeZNR" Then
                NomeZNR = reader.ReadElementString()
            End If

            If reader.Name = "pNonSostituibile" Then
                NonSostituibile = CBool(reader.ReadElementString("pNonSostituibile"))
            End If


            If reader.Name = "ptm" OrElse reader.Name = "pMagg_Ponte" Then
                Magg_Ponte = reader.ReadElementString()
            End If

            If reader.Name = "pMaggPercPonte" Then
                valore = reader.ReadElementString()
                valore = Converti(valore)
                MaggPercPonte = CDbl(valore)
            End If


            If reader.Name = "pBtrg" Then
                valore = reader.ReadElementString()
                valore = Converti(valore)
                Btrg = CDbl(valore)

                ' A value whose magnitude is within 0.001 of 45 or of 80 is replaced by 0.45 or
                ' 0.8. For example, a stored -45 gives |-45| - 45 = 0 < 0.001, so Btrg becomes
                ' 0.45 and the sign is lost. A stored 0.45 matches neither test and stays as it
                ' is.
                If Math.Abs(Math.Abs(Btrg) - 45) < 0.001 Then
                    Btrg = 0.45
                End If
                If Math.Abs(Math.Abs(Btrg) - 80) < 0.001 Then
                    Btrg = 0.8
                End If

            End If

            If reader.Name = "pcp" OrElse reader.Name = "pAmb_Conf_Pav" Then
                Amb_Conf_Pav = reader.ReadElementString()
            End If

            If reader.Name = "ga" OrElse reader.Name = "pGUIDStrutturaAssociata" Then
                GUIDStrutturaAssociata = reader.ReadElementString()
            End If

            ' Both manual-measurement fields are reset before their optional reads, so a missing
            ' element means "not manual" and not a leftover value. They may still be overwritten
            ' after the end tag for vertical thermal bridges.
            MisuraManuale = False
            ValoreManualeUtente = 0.0#
            If reader.Name = "pMisuraManuale" Then
                MisuraManuale = CBool(reader.ReadElementString("pMisuraManuale"))
            End If
            If reader.Name = "ay" OrElse reader.Name = "pValoreManualeUtente" Then
                valore = reader.ReadElementString()
                valore = Converti(valore)
                ValoreManualeUtente = CDbl(valore)
            End If


            If reader.Name = "pMalata" Then
                Malata = reader.ReadElementString("pMalata")
            End If


            ' Reset first for the same reason: an absent element leaves GUIDTermoPAD empty and not
            ' stale.
            GUIDTermoPAD = ""
            If reader.Name = "pGUIDTermopad" Then
                GUIDTermoPAD = reader.ReadElementString("pGUIDTermopad")
            End If

            ' The box dimensions Altezza, Larghezza and Profondita all default to 0 when their
            ' elements are absent.
            If reader.Name = "ph" OrElse reader.Name = "pAltezza" Then
                Altezza = Val(reader.ReadElementString())
            Else
                Altezza = 0
            End If

            If reader.Name = "pl" OrElse reader.Name = "pLarghezza" Then
                Larghezza = Val(reader.ReadElementString())
            Else
                Larghezza = 0
            End If
            If reader.Name = "pp" OrElse reader.Name = "pProfondita" Then
                Profondita = Val(reader.ReadElementString())
            Else
                Profondita = 0
            End If

            If reader.Name = "pr" OrElse reader.Name = "pRettangolare" Then
                Rettangolare = reader.ReadElementString()
            Else
                Rettangolare = False
            End If
            If reader.Name = "pn" OrElse reader.Name = "pAngolo" Then
                Angolo = Val(reader.ReadElementString())
            End If

            ' For horizontal overhangs, a height that is exactly 10 (within 0.001) is cleared. For
            ' example, Tipo = E_AGGETTO_ORIZZONTALE with Altezza 10.0005 gives |0.0005| < 0.001,
            ' so Altezza becomes 0. Other types keep 10.
            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_ORIZZONTALE AndAlso Math.Abs(Altezza - 10) < 0.001 Then
                Altezza = 0
            End If

            If reader.Name = "pNote" Then
                Note = reader.ReadElementString("pNote")
            End If
            If reader.Name = "aa" OrElse reader.Name = "pAggettiAutomatici" Then
                AggettiAutomatici = CBool(reader.ReadElementString())
            Else
                AggettiAutomatici = False
            End If
            ' Gamma and Beta receive the converted text directly, with no numeric conversion at
            ' this point.
            If reader.Name = "w" OrElse reader.Name = "pGamma" Then
                valore = reader.ReadElementString()
                valore = Converti(valore)
                Gamma = valore

            End If

            If reader.Name = "b" OrElse reader.Name = "pBeta" Then
                valore = reader.ReadElementString()
                valore = Converti(valore)
                Beta = valore

            End If
            If reader.Name = "pGammaManuale" Then
                GammaManuale = Val(reader.ReadElementString("pGammaManuale"))
            End If
            If reader.Name = "pTipoTetto" Then
                TipoTetto = Val(reader.ReadElementString("pTipoTetto"))
            End If

            If reader.Name = "pBetaManuale" Then
                BetaManuale = CBool(reader.ReadElementString("pBetaManuale"))
            End If

            If reader.Name = "Asopp" Then
                AreaSoppalco = Val(reader.ReadElementString())
            Else
                AreaSoppalco = 0
            End If

            If reader.Name = "Amin1p5" Then
                AreaMin1p5 = Val(reader.ReadElementString())
            Else
                AreaMin1p5 = 0
            End If

            'Geometrici
            If reader.Name = "pex" OrElse reader.Name = "PuntoEsterno_X" Then
                x = Val(reader.ReadElementString())

            End If

            If reader.Name = "pey" OrElse reader.Name = "PuntoEsterno_Y" Then
                y = Val(reader.ReadElementString())
            End If

            ' If only one coordinate was present, the other component of PuntoEsterno is 0.
            PuntoEsterno = New System.Drawing.PointF(x, y)
            ' Zeroing the locals stops a missing PuntoMedio coordinate from inheriting the value
            ' just read for PuntoEsterno.
            x = 0
            y = 0

            If reader.Name = "pmx" OrElse reader.Name = "PuntoMedio_X" Then
                x = Val(reader.ReadElementString())
            End If
            If reader.Name = "pmy" OrElse reader.Name = "PuntoMedio_Y" Then
                y = Val(reader.ReadElementString())
            End If

            PuntoMedio = New System.Drawing.PointF(x, y)

            If reader.Name = "pd" OrElse reader.Name = "pDeltaBaricentro" Then
                Finestra_Allineamento_UserInput = Val(reader.ReadElementString())
            End If

            ' A missing window-alignment mode falls back to the user-input mode, which uses the
            ' value read just above from pd/pDeltaBaricentro.
            If reader.Name = "finAll" Then
                Finestra_Allineamento = Val(reader.ReadElementString("finAll"))
            Else
                Finestra_Allineamento = E_TIPO_ALLINEAMENTO_FINESTRA.USER_INPUT
            End If

            If reader.Name = "pi" OrElse reader.Name = "pPuntoInserimento" Then
                PuntoInserimento = Val(reader.ReadElementString())
            End If

            If reader.Name = "af" OrElse reader.Name = "pAreaFinestra" Then
                AreaFinestra = Val(reader.ReadElementString())
            End If


            If reader.Name = "an" OrElse reader.Name = "pFinestraNonRettangolare" Then
                FinestraNonRettangolare = CBool(reader.ReadElementString())
            End If
            ' A new bag is created before reading, so properties from any earlier load are
            ' discarded and not merged.
            Proprietà = New PropertyBAG()
            Proprietà.ReadXml(reader)


            If reader.Name = "vz" OrElse reader.Name = "VersoZNR" Then
                VersoZNR = CBool(reader.ReadElementString())
            Else
                VersoZNR = False
            End If

            If reader.Name = "tz" Then
                TipoZNR = CInt(reader.ReadElementString())
            Else
                TipoZNR = 0
            End If

            If reader.Name = "RadiatoreSx" Then
                RadiatoreSx = CBool(reader.ReadElementString("RadiatoreSx"))
            End If
            If reader.Name = "RadiatoreDx" Then
                RadiatoreDx = CBool(reader.ReadElementString("RadiatoreDx"))
            End If
            If reader.Name = "HSotto" Then
                HSotto = Val(reader.ReadElementString("HSotto"))
            End If
            ' HSotto2 falls back to HSotto, so it must be read after HSotto. If both are absent,
            ' HSotto2 copies whatever HSotto already held.
            If reader.Name = "HSotto2" Then
                HSotto2 = Val(reader.ReadElementString("HSotto2"))
            Else
                HSotto2 = HSotto
            End If

            If reader.Name = "ppo" Then
                PercPonte = Val(reader.ReadElementString("ppo"))
            Else
                PercPonte = 0
            End If

            ' The first part is true exactly when the name is "tl" or "Tipologia", so the whole
            ' test accepts either tag. The trailing OrElse adds no further case.
            If Not (reader.Name <> "tl" AndAlso reader.Name <> "Tipologia") OrElse reader.Name = "Tipologia" Then
                Tipologia = reader.ReadElementString()
            End If
            If reader.Name = "TipologiaIFC" Then
                TipologiaIFC = reader.ReadElementString("TipologiaIFC")
            End If

            If reader.Name = "h3" OrElse reader.Name = "H1Netta" Then
                H1Netta = Val(reader.ReadElementString())
            End If
            If reader.Name = "h4" OrElse reader.Name = "H2Netta" Then
                H2Netta = Val(reader.ReadElementString())
            End If

            If reader.Name = "ll" OrElse reader.Name = "L_A_Netta" Then
                L_A_Netta = Val(reader.ReadElementString())
            End If

            If reader.Name = "sn" Then
                ' Only the exact text "1" sets Sonda. Any other content, including "True", gives
                ' False.
                Sonda = reader.ReadElementString("sn") = "1"
            Else
                Sonda = False
            End If

            ' Assigning Nothing to a PointF gives its default (0,0), so the probe position starts
            ' at the origin unless coordinates follow.
            PuntoReference = Nothing
            Sonda_Pos = PuntoReference
            ' The sn_x check alone decides the branch, and the element after it is read as sn_y by
            ' name. The two must therefore appear together and in this order.
            If reader.Name = "sn_x" Then
                x = Val(reader.ReadElementString("sn_x"))
                y = Val(reader.ReadElementString("sn_y"))
                Sonda_Pos = New System.Drawing.PointF(x, y)
            End If

            If reader.Name = "xc" Then
                ' As with Sonda, the exclusion flag is set only when the text is exactly "1".
                Escludi = reader.ReadElementString() = "1"
            Else
                Escludi = False
            End If

            If reader.Name = "GUIDSI_H" Then
                GUIDSI_H = reader.ReadElementString("GUIDSI_H")
            End If
            If reader.Name = "GUIDSI_C" Then
                GUIDSI_C = reader.ReadElementString("GUIDSI_C")
            End If
            If reader.Name = "GUIDSI_W" Then
                GUIDSI_W = reader.ReadElementString("GUIDSI_W")
            End If

            If reader.Name = "PonteSoffitto" Then
                PonteSoffitto = CBool(reader.ReadElementString("PonteSoffitto"))
            End If
            If reader.Name = "dhs" Then
                deltaHSopra = Val(reader.ReadElementString("dhs"))
            Else
                deltaHSopra = 0.0#
            End If
            If reader.Name = "dhu" Then
                deltaHSotto = Val(reader.ReadElementString("dhu"))
            Else
                deltaHSotto = 0.0#
            End If
            ' The surface-finish values have their own defaults when absent: reflectance 0.8,
            ' roughness and specularity 0, and an interior colour from the enum.
            If reader.Name = "rf" Then
                Rivestimento_Riflettanza = Val(reader.ReadElementString("rf"))
            Else
                Rivestimento_Riflettanza = 0.8
            End If
            If reader.Name = "rg" Then
                Rivestimento_Rugosita = Val(reader.ReadElementString("rg"))
            Else
                Rivestimento_Rugosita = 0.0#
            End If
            If reader.Name = "rs" Then
                Rivestimento_Specularita = Val(reader.ReadElementString("rs"))
            Else
                Rivestimento_Specularita = 0.0#
            End If
            If reader.Name = "rc" Then
                Rivestimento_Colore = CInt(reader.ReadElementString("rc"))
            Else
                Rivestimento_Colore = E_COLORE_INTERNO.IntonacoComuneChiaro
            End If
            If reader.Name = "lu" Then
                LocaleOccupatoRegolarmente = CBool(reader.ReadElementString("lu"))
            Else
                LocaleOccupatoRegolarmente = False
            End If

            ' The numbered tags rs1 to rs11 map, in order, to the finish, daylight and snap fields
            ' below. Each one defaults to zero when missing.
            If reader.Name = "rs1" Then
                Rivestimento_Superficie = Val(reader.ReadElementString())
            Else
                Rivestimento_Superficie = 0.0#

            End If
            If reader.Name = "rs2" Then
                Rivestimento_T = Val(reader.ReadElementString())
            Else
                Rivestimento_T = 0.0#

            End If

            If reader.Name = "rs3" Then
                Rivestimento_Avetro = Val(reader.ReadElementString())
            Else
                Rivestimento_Avetro = 0.0#

            End If
            If reader.Name = "rs4" Then
                Rivestimento_epsilon = Val(reader.ReadElementString())
            Else
                Rivestimento_epsilon = 0.0#

            End If
            If reader.Name = "rs5" Then
                Rivestimento_psi = Val(reader.ReadElementString())
            Else
                Rivestimento_psi = 0.0#

            End If
            If reader.Name = "rs6" Then
                FLDm = Val(reader.ReadElementString())
            Else
                FLDm = 0.0#

            End If
            If reader.Name = "rs7" Then
                RAI = Val(reader.ReadElementString())
            Else
                RAI = 0.0#

            End If
            If reader.Name = "rs8" Then
                Rm = Val(reader.ReadElementString())
            Else
                Rm = 0.0#

            End If
            If reader.Name = "rs9" Then
                SchermoOpaca = CInt(reader.ReadElementString())
            Else
                SchermoOpaca = 0

            End If
            If reader.Name = "rs10" Then
                Yie = Val(reader.ReadElementString())
            Else
                Yie = 0.0#

            End If
            If reader.Name = "rs11" Then
                DistanzaSnap = Val(reader.ReadElementString())
            Else
                DistanzaSnap = 0.0#

            End If
            If reader.Name = "gri" Then
                reader.ReadElementString()
                If reader.Name = "gri2" Then
                    reader.ReadElementString()
                End If

                x = Val(reader.ReadElementString())
                y = Val(reader.ReadElementString())

                x = Val(reader.ReadElementString())
                y = Val(reader.ReadElementString())

            End If

            ' This group of three values, tagged iddb1, u1 and n1, is reset to 0, 0 and an empty
            ' string when absent.
            If reader.Name = "iddb1" Then
                idDb13370 = CInt(reader.ReadElementString())
            Else
                idDb13370 = 0
            End If

            If reader.Name = "u1" Then
                U13370 = Val(reader.ReadElementString())
            Else
                U13370 = 0
            End If

            If reader.Name = "n1" Then
                nome13370 = reader.ReadElementString()
            Else
                nome13370 = ""
            End If

            If reader.Name = "pc" Then
                ParametriCopertura = reader.ReadElementString()
            Else
                ParametriCopertura = ""
            End If

            If reader.Name = "gfv" Then
                GUID_Fotovoltaico = reader.ReadElementString()
            Else
                GUID_Fotovoltaico = ""
            End If

            If reader.Name = "gth" Then
                GUID_Termico = reader.ReadElementString()
            Else
                GUID_Termico = ""
            End If


            If reader.Name = "prc" Then
                PercStrutturaAssociata = reader.ReadElementString()
            Else
                PercStrutturaAssociata = ""
            End If

            'Ostacoli
            If reader.Name = "icost" Then
                ' CByte accepts only 0 to 255. A larger stored value raises an overflow, which is
                ' skipped, so the index keeps its previous value.
                indexConsideraOstacolo = CByte(reader.ReadElementString())
            Else
                indexConsideraOstacolo = 0
            End If

            If reader.Name = "cost" Then
                ConsideraOstacolo = CInt(reader.ReadElementString())
            Else
                ConsideraOstacolo = 0
            End If

            'Progettazione
            If reader.Name = "diamA" Then
                diametroAlbero = Val(reader.ReadElementString())
            Else
                ' A missing tree diameter defaults to 5, while the tree centre defaults to the
                ' origin.
                diametroAlbero = 5
            End If


            Dim x1 As Double, y1 As Double
            If reader.Name = "albX" Then
                x1 = Val(reader.ReadElementString())
            Else
                x1 = 0
            End If


            If reader.Name = "albY" Then
                y1 = Val(reader.ReadElementString())
            Else
                y1 = 0
            End If
            ' The tree centre is built from Double locals, separate from the Single x/y used for
            ' the drawing points above.
            centroAlbero = New WW.Math.Point2D(x1, y1)

            If reader.Name = "modAlb" Then
                modelloAlbero = reader.ReadElementString()
            Else
                modelloAlbero = ""
            End If

            If reader.Name = "catWizPonti" Then
                categoriaWizardPonti = CInt(reader.ReadElementString())
            Else
                categoriaWizardPonti = E_CATEGORIA_PONTE_WIZARD.NESSUNA
            End If

            If reader.Name = "flippa" Then
                flippa = CBool(reader.ReadElementString())
            Else
                flippa = False
            End If


            ' Consumes the structure's closing tag so the caller finds the reader on the next
            ' sibling. This relies on the checks above having consumed every child up to this
            ' point.
            reader.ReadEndElement()

            'ricostruisco il poligono della struttura vecchia

            If Me.Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PARETE Or Me.Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA Then
                ' Walls and glazed walls that were stored without a polygon get one built from the
                ' four corners returned by GetVertex, in p1 to p4 order.
                If Me.Grafica.Polig.Count = 0 Then
                    Me.GetVertex(p1, p2, p3, p4)
                    Me.Grafica.Polig.Add(New System.Drawing.PointF(p1.X, p1.Y))
                    Me.Grafica.Polig.Add(New System.Drawing.PointF(p2.X, p2.Y))
                    Me.Grafica.Polig.Add(New System.Drawing.PointF(p3.X, p3.Y))
                    Me.Grafica.Polig.Add(New System.Drawing.PointF(p4.X, p4.Y))
                End If
            End If
            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE Then
                ' A horizontal thermal bridge stored with a single point gets a second, identical
                ' point, so later code always finds at least two.
                If Me.Grafica.Punti.Count = 1 Then
                    Me.Grafica.Punti.Add(New System.Drawing.PointF(Me.Grafica.Punti(0).X, Me.Grafica.Punti(0).Y))
                End If
            ElseIf Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_VERTICALE Then
                ' Heights typed by hand are moved into a manual measurement. For example,
                ' DimensioniAuto False, H1 = 2.7, H2 = 0.5 gives MisuraManuale True,
                ' ValoreManualeUtente 2.7 and H2 0. The value of H2 is dropped, not added.
                If (Not Me.DimensioniAuto) AndAlso (Me.H1 > 0 Or Me.H2 > 0) Then
                    Me.MisuraManuale = True
                    Me.ValoreManualeUtente = Me.H1
                    Me.H2 = 0
                End If
            End If
            'setto il layer
            Select Case Tipo
                ' The layer is always derived from Tipo here, overriding any layer name read
                ' inside Grafica.ReadXml for the types listed with an assignment.
                Case E_TIPO_OGGETTO_DISPERSIONI.ILLUMINAZIONE
                    Me.Grafica.Layer = "0"
                Case E_TIPO_OGGETTO_DISPERSIONI.ACQUEPIOVANE
                    Me.Grafica.Layer = "Altro"
                Case E_TIPO_OGGETTO_DISPERSIONI.COLONNINE
                    Me.Grafica.Layer = "Altro"
                Case E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_ORIZZONTALE
                    Me.Grafica.Layer = "AggettiH"
                Case E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_VERTICALE
                    Me.Grafica.Layer = "AggettiV"
                Case E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_INCLINATO
                    Me.Grafica.Layer = "AggettiH"
                Case E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO
                    Me.Grafica.Layer = "Ostacoli"
                Case E_TIPO_OGGETTO_DISPERSIONI.ALBERO
                    Me.Grafica.Layer = "Alberi"
                Case E_TIPO_OGGETTO_DISPERSIONI.PILASTRO
                    Me.Grafica.Layer = "Pilastri"
                Case E_TIPO_OGGETTO_DISPERSIONI.PARAPETTO
                    Me.Grafica.Layer = "Parapetti"
                Case E_TIPO_OGGETTO_DISPERSIONI.CAMPO_GEOTERMICO
                    Me.Grafica.Layer = "Geotermia"
                Case E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA, E_TIPO_OGGETTO_DISPERSIONI.E_VELUX
                    Me.Grafica.Layer = "Finestre"
                Case E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA
                    Me.Grafica.Layer = "Coperture"
                    ' Roofs also call SpianaCopertura, after the layer is set and only once
                    ' loading is complete.
                    Me.SpianaCopertura()
                Case E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE
                    Me.Grafica.Layer = "Locali"
                Case E_TIPO_OGGETTO_DISPERSIONI.E_PARETE
                    Me.Grafica.Layer = "Pareti"
                Case E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA
                    Me.Grafica.Layer = "Pareti"
                Case E_TIPO_OGGETTO_DISPERSIONI.E_PORTA
                    Me.Grafica.Layer = "Porte"
                Case E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO
                    Me.Grafica.Layer = "Pavimenti"
                Case E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO
                    Me.Grafica.Layer = "Soffitti"
                Case E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO
                    Me.Grafica.Layer = "Pavimenti"
                Case E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE
                    ' PonteSoffitto, read earlier from the stream, selects between two separate
                    ' layers for horizontal thermal bridges.
                    If PonteSoffitto Then
                        Me.Grafica.Layer = "PontiTermici_OrizzontaliS"
                    Else
                        Me.Grafica.Layer = "PontiTermici_Orizzontali"
                    End If
                Case E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_VERTICALE
                    Me.Grafica.Layer = "PontiTermici_Verticali"
                Case E_TIPO_OGGETTO_DISPERSIONI.E_ZONANON
                    Me.Grafica.Layer = "Zone_non_riscaldate"
                ' These types, and any type not listed, leave Grafica.Layer as Grafica.ReadXml
                ' loaded it.
                Case E_TIPO_OGGETTO_DISPERSIONI.E_OPACA_LINEARE_APERTURA_NON_USATA
                Case E_TIPO_OGGETTO_DISPERSIONI.E_APERTURA_OPACA_NON_USATA
                Case E_TIPO_OGGETTO_DISPERSIONI.E_ZONA
                Case E_TIPO_OGGETTO_DISPERSIONI.E_IMPIANTO_NON_USATA
                Case E_TIPO_OGGETTO_DISPERSIONI.POLIGONOGENERICO
                Case E_TIPO_OGGETTO_DISPERSIONI.CAMPO_ALBERATO
                Case E_TIPO_OGGETTO_DISPERSIONI.TETTO_VERDE
                Case E_TIPO_OGGETTO_DISPERSIONI.IMMAGINE
                Case E_TIPO_OGGETTO_DISPERSIONI.CALLOUT
            End Select

        End If

    End Sub


End Class
End Namespace
