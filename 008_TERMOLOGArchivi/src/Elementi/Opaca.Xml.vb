' Reads and writes an Opaca as one "Opaca" XML element and adds helpers that set its type,
' coefficients and defaults. ReadXml and WriteXml mirror each other: attributes first, then scalar
' child elements in a fixed order, then the "Materiali" and "Calcolo_Sfasamento" blocks, then the
' trailing optional elements. Each Materiale in p_Materiali and the CondizioniAlContorno in CC
' read and write their own XML inside that stream, so they share the same reader or writer
' position. SetTipo, initH and Normalizza change the object's state directly and do no XML work.
Imports System.Xml.Serialization
Imports System.Xml

Imports System.Math
Imports TERMOLOG.Strumenti.Utility
Imports TERMOLOG.Archivi.Glaser
Imports System.Xml.Schema
Imports TERMOLOG.Archivi.Database
Imports TERMOLOG.Archivi.BonusFiscali
Imports System.Drawing

Namespace Elementi
    Partial Public Class Opaca
        Inherits Base
        Implements IXmlSerializable


        ''' <summary>
        ''' Rebuilds the object from a reader positioned on or just before an "Opaca" element.
        ''' ReadElementString reads elements by position, so the element order here must stay
        ''' identical to the order in WriteXml.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

            Dim index, i As Integer
            Dim eMateriale As Materiale

            ' With On Error Resume Next, any failing statement is skipped and the next one runs. A
            ' missing or unconvertible element leaves that property at its previous value and does
            ' not stop the method.
            On Error Resume Next

            ' An empty Name means the reader is on no element, such as at the start or on
            ' whitespace. MoveToContent advances it to the next content node so the name test
            ' below can succeed.
            If reader.Name = "" Then reader.MoveToContent()
            ' Any other element name skips the whole body, so the object keeps its current values.
            If reader.Name = "Opaca" Then
                ' The attributes must be read while the reader is still on the start tag, because
                ' ReadStartElement moves past it. U goes through Val, which only accepts a period
                ' as the decimal separator, and this matches the Str output that WriteXml uses.
                Me.Nome = reader.GetAttribute("Descrizione") : Me.Codice = reader.GetAttribute("Codice") : Me.Tipo = reader.GetAttribute("Tipo") : _
                                     Id = reader.GetAttribute("Id") : GUID = reader.GetAttribute("GUID") : Protetto = reader.GetAttribute("Protetto") : Bloccato = reader.GetAttribute("Bloccato") : Visibile = reader.GetAttribute("Visibile") : Preferito = reader.GetAttribute("Preferito") : _
                                     DataModifica = reader.GetAttribute("dataModifica") : Programma = reader.GetAttribute("Programma") : Autore = reader.GetAttribute("Autore") : U = Val(reader.GetAttribute("U")) : Me.Cloud = reader.GetAttribute("Cloud") : reader.ReadStartElement("Opaca")

                Note = reader.ReadElementString("Note")
                UPrima = reader.ReadElementString("Uprima")
                Insufflaggio = reader.ReadElementString("Insufflaggio")
                ' Val turns the stored text into a number, so "90" gives 90 and an empty element
                ' gives 0.
                Angolo = Val(reader.ReadElementString("Angolo"))
                Disposizione = reader.ReadElementString("Disposizione")
                AllegatoA_Dp1 = reader.ReadElementString("AllegatoA_Dp1")
                AllegatoA_Dp2 = reader.ReadElementString("AllegatoA_Dp2")
                AllegatoA_Dp3 = reader.ReadElementString("AllegatoA_Dp3")
                AllegatoA_Condensa = reader.ReadElementString("AllegatoA_Condensa")
                AllegatoA_CondensaSup = reader.ReadElementString("AllegatoA_CondensaSup")
                CCGlaserOLD = reader.ReadElementString("CCGlaserOLD")
                ' This element is optional: it is read only when it is the current element, so a
                ' document without it still lines up for "Sfasamento_comune".
                If reader.Name = "StrutturaOggettoIntervento" Then Me.StrutturaOggettoIntervento = reader.ReadElementString("StrutturaOggettoIntervento")

                ComuneSfasamento = reader.ReadElementString("Sfasamento_comune")
                Anno_Struttura = reader.ReadElementString("Anno_Struttura")
                IndiceZona_Struttura = reader.ReadElementString("IndiceZona_Struttura")
                DisperdeVerso = reader.ReadElementString("DoveDisperdo")
                Immagine = reader.ReadElementString("Immagine")
                ' Any "Limiti" element is consumed and discarded only to move the reader past it.
                If reader.Name = "Limiti" Then
                    reader.ReadElementString("Limiti")
                End If
                ' Boolean fields are stored as the text of the value, for example "True", and an
                ' implicit conversion turns that text back into a value here.
                boolMuroTrombe = reader.ReadElementString("MuroTrombe")
                Vv_sw = Val(reader.ReadElementString("Vv_sw"))
                TInt = Val(reader.ReadElementString("TInt"))
                Ac = Val(reader.ReadElementString("Ac"))
                boolMuroTrombe_opaca = reader.ReadElementString("boolMuroTrombe_opaca")
                Vetro673 = reader.ReadElementString("Vetro673")
                Esposizione = reader.ReadElementString("Sfasamento_orientamento")
                ColoreFill = reader.ReadElementString("ColoreFill")
                SfasamentoColore = reader.ReadElementString("Sfasamento_colore")
                SfasamentoTemporale = Val(reader.ReadElementString("Sfasamento_Sfasamento"))
                SfasamentoAttenuazione = Val(reader.ReadElementString("Sfasamento_Attenuazione"))
                Sfasamento_C1 = Val(reader.ReadElementString("Sfasamento_C1"))
                Sfasamento_C2 = Val(reader.ReadElementString("Sfasamento_C2"))
                Sfasamento_Y11_Modulo = Val(reader.ReadElementString("Sfasamento_Y11_Modulo"))
                Sfasamento_Y11_Sfasamento = Val(reader.ReadElementString("Sfasamento_Y11_Sfasamento"))
                Sfasamento_Y22_Modulo = Val(reader.ReadElementString("Sfasamento_Y22_Modulo"))
                Sfasamento_Y22_Sfasamento = Val(reader.ReadElementString("Sfasamento_Y22_Sfasamento"))
                Sfasamento_Y12_Modulo = Val(reader.ReadElementString("Sfasamento_Y12_Modulo"))
                siGlaser = reader.ReadElementString("siGlaser")
                siSfasa = reader.ReadElementString("siSfasa")
                siTrasm = reader.ReadElementString("sitrasm")
                siCip = reader.ReadElementString("siCip")
                siDisCAM = reader.ReadElementString("siDisCAM")
                CipPrima = reader.ReadElementString("CipPrima")
                AreaImposta = Val(reader.ReadElementString("AreaImposta"))
                chkSfasa = reader.ReadElementString("Sfasamento_Stampa")
                indexBtrx = reader.ReadElementString("indexBtrx")
                indexACvsTerreno = reader.ReadElementString("indexACvsTerreno")
                Btrx = Val(reader.ReadElementString("Btrx"))
                L = Val(reader.ReadElementString("l"))
                H = Val(reader.ReadElementString("h"))
                ' "spessore" and "ro" are written from Spessore and MassaTotale(False). They are
                ' read and discarded here only to keep the reader aligned.
                reader.ReadElementString("spessore")
                reader.ReadElementString("ro")
                CalcolaAcustica = reader.ReadElementString("CalcolaAcustica")
                Doppia = reader.ReadElementString("Doppia")
                Leggera = reader.ReadElementString("Leggera")

                ' Materiali
                If reader.Name = "" Then reader.MoveToContent()
                ' The "numero" attribute holds the material count. If it is missing, the
                ' conversion fails and is skipped, index stays 0, and the loop runs zero times.
                If reader.Name = "Materiali" Then
                    index = reader.GetAttribute("numero")

                    reader.ReadStartElement("Materiali")
                    For i = 1 To index
                        eMateriale = New Materiale
                        eMateriale.ReadXml(reader)
                        ' Materials are appended to p_Materiali, so any materials already in the
                        ' list stay ahead of the ones that are read.
                        p_Materiali.Add(eMateriale)
                    Next
                    reader.ReadEndElement()
                End If

                ' The orientation is derived from the disposition text without regard to case. For
                ' example, "Verticale" gives E_VERTICALE, and text that matches no case leaves
                ' Orientamento unchanged.
                Select Case Disposizione.ToLower
                    Case "orizzontale" : Orientamento = E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
                    Case "verticale" : Orientamento = E_ORIENTAMENTO_OPACA.E_VERTICALE
                    Case "inclinata" : Orientamento = E_ORIENTAMENTO_OPACA.E_INCLINATA
                End Select

                ' Sfasamento
                If reader.Name = "" Then reader.MoveToContent()
                ' Hourly values for the "Sfasamento" calculation: WriteXml always writes 24 "Ora"
                ' entries, and "numero" controls how many are read.
                If reader.Name = "Calcolo_Sfasamento" Then

                    Dim o As Integer
                    o = reader.GetAttribute("numero")
                    reader.ReadStartElement("Calcolo_Sfasamento")

                    For iOra As Integer = 0 To o - 1
                        If reader.Name = "" Then reader.MoveToContent()
                        reader.ReadStartElement("Ora")
                        If reader.Name = "" Then reader.MoveToContent()
                        ' The stored "h" value is assigned to iOra, and that value then indexes
                        ' all four arrays. As a result, each entry lands at the hour that was
                        ' saved with it.
                        iOra = reader.ReadElementString("h")
                        p_Sfasamento_TEsterna(iOra) = Val(reader.ReadElementString("TEst"))
                        p_Sfasamento_Irraggiamento(iOra) = Val(reader.ReadElementString("Irragg"))
                        p_Sfasamento_TSupEsterna(iOra) = Val(reader.ReadElementString("TSupEst"))
                        p_Sfasamento_TSupInterna(iOra) = Val(reader.ReadElementString("TSupInt"))
                        reader.ReadEndElement()

                    Next

                    reader.ReadEndElement()
                End If

                Riciclata = reader.ReadElementString("Riciclata")
                RicavatoDa = reader.ReadElementString("RicavatoDa")


                ' WriteXml emits "sync" only when Sync is True, so when the element is absent the
                ' value is False.
                If reader.Name = "sync" Then
                    Me.Sync = reader.ReadElementString("sync")
                Else : Me.Sync = False
                End If


                ' A new CondizioniAlContorno is always created and reads its own element from the
                ' current position, so the reader must be on that element here.
                CC = New Archivi.Glaser.CondizioniAlContorno
                CC.ReadXml(reader)
                Me.Percorso = reader.ReadElementString("Percorso")

                ' "VerificaAutomatica" and "VerificaGlaserAutomatica" are written together, so the
                ' first one being present means the second follows it.
                If reader.Name = "VerificaAutomatica" Then
                    Me.VerificaAutomatica = reader.ReadElementString("VerificaAutomatica")
                    Me.VerificaGlaserAutomatica = reader.ReadElementString("VerificaGlaserAutomatica")
                Else
                    Me.VerificaAutomatica = Nothing
                    Me.VerificaGlaserAutomatica = Nothing
                End If

                If reader.Name = "DatiClimaticiLiberi" Then
                    Me.DatiClimaticiLiberi = reader.ReadElementString("DatiClimaticiLiberi")
                Else
                    Me.DatiClimaticiLiberi = Nothing
                End If

                ' When "CatMiTE" is absent, the category falls back to NC.
                If reader.Name = "CatMiTE" Then
                    Me.CategoriaMiTE = reader.ReadElementString("CatMiTE")
                Else
                    Me.CategoriaMiTE = BonusFiscali.MiTE.E_CATEGORIA_MITE.NC
                End If

                ' The three cost fields are written only when they are greater than zero. When an
                ' element is absent, the property is not reset and keeps whatever value it already
                ' had.
                If reader.Name = "CostoMiTE" Then
                    Me.CostoMiTE = Val(reader.ReadElementString("CostoMiTE"))
                End If

                If reader.Name = "CostoNonMiTE" Then
                    Me.CostoNonMiTE = Val(reader.ReadElementString("CostoNonMiTE"))
                End If

                If reader.Name = "IVA" Then
                    Me.IVA = Val(reader.ReadElementString("IVA"))
                End If

                ' This closes the "Opaca" element and leaves the reader on the node after it.
                reader.ReadEndElement()
            End If


        End Sub
        ''' <summary>
        ''' Writes the full "Opaca" element in the order that ReadXml expects. Any element added
        ''' here must be added at the same position in ReadXml.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            Dim OraMiTE As Integer
            Dim eMateriale As Materiale

            ' A failing write is skipped and the remaining elements are still written.
            On Error Resume Next

            writer.WriteStartElement("Opaca")
            writer.WriteAttributeString("Descrizione", Nome)
            writer.WriteAttributeString("Codice", Codice)
            writer.WriteAttributeString("Tipo", Tipo)
            writer.WriteAttributeString("Id", Id)
            writer.WriteAttributeString("GUID", GUID)
            writer.WriteAttributeString("Protetto", Protetto)
            writer.WriteAttributeString("Bloccato", Bloccato)
            writer.WriteAttributeString("Visibile", Visibile)
            writer.WriteAttributeString("Preferito", Preferito)
            writer.WriteAttributeString("dataModifica", DataModifica)
            writer.WriteAttributeString("Programma", Programma)
            writer.WriteAttributeString("Autore", Autore)
            ' U is written with Str but without Trim, so a positive value keeps a leading space.
            ' Val ignores that space when the value is read back.
            writer.WriteAttributeString("U", Str(U))
            writer.WriteAttributeString("Cloud", Me.Cloud)

            writer.WriteElementString("Note", Note)
            writer.WriteElementString("Uprima", UPrima)
            writer.WriteElementString("Insufflaggio", Insufflaggio)
            ' Str formats the number with a period separator whatever the culture, and Trim
            ' removes the sign space: Str(90) gives " 90", which is stored as "90".
            writer.WriteElementString("Angolo", Str(Angolo).Trim)
            writer.WriteElementString("Disposizione", Disposizione)
            writer.WriteElementString("AllegatoA_Dp1", Str(AllegatoA_Dp1).Trim)
            writer.WriteElementString("AllegatoA_Dp2", Str(AllegatoA_Dp2).Trim)
            writer.WriteElementString("AllegatoA_Dp3", Str(AllegatoA_Dp3).Trim)
            writer.WriteElementString("AllegatoA_Condensa", AllegatoA_Condensa)
            writer.WriteElementString("AllegatoA_CondensaSup", AllegatoA_CondensaSup)
            writer.WriteElementString("CCGlaserOLD", CCGlaserOLD)
            writer.WriteElementString("StrutturaOggettoIntervento", Me.StrutturaOggettoIntervento)
            writer.WriteElementString("Sfasamento_comune", ComuneSfasamento)
            writer.WriteElementString("Anno_Struttura", Anno_Struttura)
            writer.WriteElementString("IndiceZona_Struttura", IndiceZona_Struttura)
            writer.WriteElementString("DoveDisperdo", DisperdeVerso)
            writer.WriteElementString("Immagine", Immagine)
            writer.WriteElementString("MuroTrombe", boolMuroTrombe)
            writer.WriteElementString("Vv_sw", Str(Vv_sw).Trim)
            writer.WriteElementString("TInt", Str(TInt).Trim)
            writer.WriteElementString("Ac", Str(Ac).Trim)
            writer.WriteElementString("boolMuroTrombe_opaca", boolMuroTrombe_opaca)
            writer.WriteElementString("Vetro673", Vetro673)
            writer.WriteElementString("Sfasamento_orientamento", Esposizione)
            writer.WriteElementString("ColoreFill", ColoreFill)
            writer.WriteElementString("Sfasamento_colore", SfasamentoColore)
            writer.WriteElementString("Sfasamento_Sfasamento", Str(SfasamentoTemporale).Trim)
            writer.WriteElementString("Sfasamento_Attenuazione", Str(SfasamentoAttenuazione).Trim)
            writer.WriteElementString("Sfasamento_C1", Str(Sfasamento_C1).Trim)
            writer.WriteElementString("Sfasamento_C2", Str(Sfasamento_C2).Trim)
            writer.WriteElementString("Sfasamento_Y11_Modulo", Str(Sfasamento_Y11_Modulo).Trim)
            writer.WriteElementString("Sfasamento_Y11_Sfasamento", Str(Sfasamento_Y11_Sfasamento).Trim)
            writer.WriteElementString("Sfasamento_Y22_Modulo", Str(Sfasamento_Y22_Modulo).Trim)
            writer.WriteElementString("Sfasamento_Y22_Sfasamento", Str(Sfasamento_Y22_Sfasamento).Trim)
            writer.WriteElementString("Sfasamento_Y12_Modulo", Str(Sfasamento_Y12_Modulo).Trim)
            writer.WriteElementString("siGlaser", siGlaser)
            writer.WriteElementString("siSfasa", siSfasa)
            writer.WriteElementString("sitrasm", siTrasm)
            writer.WriteElementString("siCip", siCip)
            writer.WriteElementString("siDisCAM", siDisCAM)
            writer.WriteElementString("CipPrima", CipPrima)
            writer.WriteElementString("AreaImposta", Str(AreaImposta).Trim)
            writer.WriteElementString("Sfasamento_Stampa", chkSfasa)
            writer.WriteElementString("indexBtrx", indexBtrx)
            writer.WriteElementString("indexACvsTerreno", indexACvsTerreno)
            writer.WriteElementString("Btrx", Str(Btrx).Trim)
            writer.WriteElementString("l", Str(L).Trim)
            writer.WriteElementString("h", Str(H).Trim)
            ' These two values are derived from the current layers when writing. ReadXml only
            ' skips past them and does not restore them.
            writer.WriteElementString("spessore", Str(Spessore).Trim)
            writer.WriteElementString("ro", Str(MassaTotale(False)).Trim)
            writer.WriteElementString("CalcolaAcustica", CalcolaAcustica)
            writer.WriteElementString("Doppia", Doppia)
            writer.WriteElementString("Leggera", Leggera)

            ' Materiali
            writer.WriteStartElement("Materiali")
            ' The count lets ReadXml run its loop exactly that many times, without having to
            ' detect the end of the list.
            writer.WriteAttributeString("numero", p_Materiali.Count)
            For Each eMateriale In p_Materiali
                eMateriale.WriteXml(writer)
            Next
            writer.WriteEndElement()

            ' Sfasamento
            writer.WriteStartElement("Calcolo_Sfasamento")
            ' The count is fixed at 24 to match the loop over hours 0 to 23, so each array must
            ' hold at least 24 entries.
            writer.WriteAttributeString("numero", "24")
            For OraMiTE = 0 To 23
                writer.WriteStartElement("Ora")
                ' The hour is stored in each entry because ReadXml uses it as the array index.
                writer.WriteElementString("h", OraMiTE)
                writer.WriteElementString("TEst", Str(p_Sfasamento_TEsterna(OraMiTE)).Trim)
                writer.WriteElementString("Irragg", Str(p_Sfasamento_Irraggiamento(OraMiTE)).Trim)
                writer.WriteElementString("TSupEst", Str(p_Sfasamento_TSupEsterna(OraMiTE)).Trim)
                writer.WriteElementString("TSupInt", Str(p_Sfasamento_TSupInterna(OraMiTE)).Trim)
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()

            writer.WriteElementString("Riciclata", Riciclata)
            writer.WriteElementString("RicavatoDa", RicavatoDa)
            ' Only a True value is written, and ReadXml treats a missing element as False.
            If Sync Then writer.WriteElementString("sync", Sync)

            ' Condizione al contorno
            If CC IsNot Nothing Then CC.WriteXml(writer)

            writer.WriteElementString("Percorso", Percorso)

            writer.WriteElementString("VerificaAutomatica", Me.VerificaAutomatica)

            writer.WriteElementString("VerificaGlaserAutomatica", Me.VerificaGlaserAutomatica)

            writer.WriteElementString("DatiClimaticiLiberi", Me.DatiClimaticiLiberi)

            ' The enum value is written through implicit conversion. ReadXml converts it back, and
            ' when the element is missing it uses NC.
            writer.WriteElementString("CatMiTE", Me.CategoriaMiTE)

            ' A zero or negative cost is left out entirely, and ReadXml tolerates the missing
            ' element.
            If CostoMiTE > 0 Then
                writer.WriteElementString("CostoMiTE", Str(CostoMiTE))
            End If

            If CostoNonMiTE > 0 Then
                writer.WriteElementString("CostoNonMiTE", Str(CostoNonMiTE))
            End If

            If IVA > 0 Then
                writer.WriteElementString("IVA", Str(IVA))
            End If

            ' This closes the "Opaca" element that was opened at the start of the method.
            writer.WriteEndElement()

        End Sub
        ''' <summary>
        ''' Sets Tipo, the disposition text and the orientation together so that the three stay
        ''' consistent. It writes the pDisposizione field directly instead of going through the
        ''' Disposizione property.
        ''' </summary>
        Public Sub SetTipo(ByVal dd As Opaca.E_TIPO)

            On Error Resume Next

            ' Each case pairs a type code with a disposition text and the matching orientation:
            ' walls, doors, cassettoni and glass are vertical, while floors, ceilings and roofs
            ' are horizontal. A type with no case, such as SERRASOLARE, leaves all three
            ' unchanged.
            Select Case dd
                Case Opaca.E_TIPO.PARETE : Me.Tipo = TIPO_FRM_DB_PARETE : Me.pDisposizione = "Verticale" : Me.Orientamento = E_ORIENTAMENTO_OPACA.E_VERTICALE
                Case Opaca.E_TIPO.PAVIMENTO : Me.Tipo = TIPO_FRM_DB_PAVIMENTO : Me.pDisposizione = "Orizzontale" : Me.Orientamento = E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
                Case Opaca.E_TIPO.SOFFITTO : Me.Tipo = TIPO_FRM_DB_SOFFITTO : Me.pDisposizione = "Orizzontale" : Me.Orientamento = E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
                Case Opaca.E_TIPO.COPERTURA : Me.Tipo = TIPO_FRM_DB_COPERTURA : Me.pDisposizione = "Orizzontale" : Me.Orientamento = E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
                Case Opaca.E_TIPO.PORTA : Me.Tipo = TIPO_FRM_DB_PORTA : Me.pDisposizione = "Verticale" : Me.Orientamento = E_ORIENTAMENTO_OPACA.E_VERTICALE
                Case Opaca.E_TIPO.CASSONETTO : Me.Tipo = TIPO_FRM_DB_CASSONETTO : Me.pDisposizione = "Verticale" : Me.Orientamento = E_ORIENTAMENTO_OPACA.E_VERTICALE
                ' Glass uses the TIPO_FRM_VETRO code rather than one of the TIPO_FRM_DB_ codes
                ' used by the other cases.
                Case E_TIPO.VETRO : Tipo = TIPO_FRM_VETRO : Me.pDisposizione = "Verticale" : Me.Orientamento = E_ORIENTAMENTO_OPACA.E_VERTICALE

            End Select

        End Sub
        ''' <summary>
        ''' Assigns hre, hri, hci and hce by element type. Types not listed here leave the current
        ''' values untouched.
        ''' </summary>
        Public Sub initH(_tipo As E_TIPO)

            Select Case _tipo
                ' In every case hre is 4.14, hri is 5.13 and hce is 20. Only hci changes: 2.5 for
                ' vertical types, 5 for roofs and ceilings, and 0.7 for floors.
                Case E_TIPO.PARETE, E_TIPO.PORTA
                    hre = 4.14
                    hri = 5.13
                    hci = 2.5
                    hce = 20
                Case E_TIPO.COPERTURA, E_TIPO.SOFFITTO
                    hre = 4.14
                    hri = 5.13
                    hci = 5
                    hce = 20
                Case E_TIPO.PAVIMENTO
                    hre = 4.14
                    hri = 5.13
                    hci = 0.7
                    hce = 20
                ' Glass, SERRASOLARE and cassettoni take the same values as walls and doors.
                Case E_TIPO.VETRO, E_TIPO.SERRASOLARE, E_TIPO.CASSONETTO
                    hre = 4.14
                    hri = 5.13
                    hci = 2.5
                    hce = 20

            End Select

        End Sub
        ''' <summary>
        ''' Resets the ownership and display flags and the material options to fixed defaults, and
        ''' records _Autore as the author.
        ''' </summary>
        Public Sub Normalizza(ByVal _Autore As String)

            On Error Resume Next

            ' A GUID is generated only when none is set, so an existing identifier survives
            ' normalization.
            If Me.GUID = "" Then Me.GUID = System.Guid.NewGuid.ToString

            Me.Visibile = True
            Me.Bloccato = False
            ' Programma is built from a fixed prefix followed by the progressive number returned
            ' by Strumenti.Programma.ProgressivoProgramma.
            Me.Programma = "EpiX" & Strumenti.Programma.ProgressivoProgramma().ToString
            Me.RicavatoDa = ""
            Me.Autore = _Autore

            Me.Protetto = False
            ' Angolo is reset to 90 whatever type the element has. This does not change
            ' Disposizione or Orientamento.
            Me.Angolo = 90
            Me.Vetro673 = False
            ' ColoreFill stores the ARGB integer of white, which is the same numeric form that
            ' WriteXml saves.
            Me.ColoreFill = Color.White.ToArgb
            CalcolaAcustica = False
            Me.Doppia = False
            Me.Leggera = False
            Me.Riciclata = False

            ' Each layer has its three epsilon values and DistanzaProduzione cleared, Rivestimento
            ' turned off and siDisCAM turned on. Layer order and count are not changed.
            For i As Integer = 0 To Materiali.Count - 1

                Me.Materiali(i).Epsilon_rse_rsi = 0
                Me.Materiali(i).EpsilonEsterno = 0
                Me.Materiali(i).EpsilonInterno = 0
                Me.Materiali(i).Rivestimento = False
                Me.Materiali(i).DistanzaProduzione = 0
                Me.Materiali(i).siDisCAM = True

            Next

        End Sub

    End Class
End Namespace
