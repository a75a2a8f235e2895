' Fills this Finestra from a Serramento XML element as part of its IXmlSerializable support,
' moving one reader forward through a single fixed sequence of nodes. The attributes of the
' opening tag are read first. Then comes a required run of child elements: flags, the first
' Geometria block, and the first frame and glass data with shutter and solar values. An optional
' second Geometria block with its own frame, glass and solar data may follow. After it come the
' required VerificheLegge and Riciclo groups, the optional SchermatureMobili and Associazioni
' groups, and a tail of mostly optional single elements. Every read advances the same reader, so
' the order of reads here must match the order of elements in the XML exactly.
Imports System.Windows.Forms.Design
Imports System.IO
Imports System.Xml
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Math
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.Elementi.Vetro

Namespace Elementi

Partial Public Class Finestra : Inherits TERMOLOG.Archivi.Elementi.Base
    Implements System.Xml.Serialization.IXmlSerializable
    Implements ICloneable

#Region "Serializzazione"

    ''' <summary>
    ''' Legge un XML
    ''' </summary>
    ''' <param name="reader"></param>
    ''' <remarks></remarks>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' Any exception is absorbed and execution resumes at the following statement, such as a
        ' name mismatch in ReadElementString or a failed type conversion. The target property then
        ' keeps whatever value it had before. ReadElementString(name) throws without moving past
        ' an element whose name differs. So one missing required element also makes later named
        ' reads fail, until a read asks for the name of the element the reader is stuck on.
        On Error Resume Next
        ' When the reader sits on no node or on whitespace, Name is empty, and MoveToContent skips
        ' ahead to the next content node, normally the Serramento start tag.
        If reader.Name = "" Then reader.MoveToContent()
        ' Nothing is read from an element with any other name, and the object's properties stay as
        ' they were.
        If reader.Name = "Serramento" Then
            ' Legge gli attributi del serramento nel "Tag" Serramento
            Me.Nome = reader.GetAttribute("Nome")
            Me.Codice = reader.GetAttribute("Codice")
            ' Attributes are read while the reader is still on the start tag. GetAttribute returns
            ' Nothing for an absent attribute, and a conversion error on such a value is skipped
            ' by the error handler.
            Me.Id = reader.GetAttribute("Id")
            Me.GUID = reader.GetAttribute("GUID")
            Me.Protetto = reader.GetAttribute("Protetto")
            Me.Bloccato = reader.GetAttribute("Bloccato")
            Me.Visibile = reader.GetAttribute("Visibile")
            Me.Preferito = reader.GetAttribute("Preferito")
            Me.DataModifica = reader.GetAttribute("dataModifica")
            Me.Programma = reader.GetAttribute("Programma")
            Me.Autore = reader.GetAttribute("Autore")
            ' Val parses the leading number with a period as the decimal separator, whatever the
            ' culture, and returns 0 for empty or missing text. For example, Val("1.4") gives 1.4,
            ' Val("1,4") gives 1 because parsing stops at the comma, and an absent U attribute
            ' gives 0.
            Me.U = Val(reader.GetAttribute("U"))

            Me.Cloud = reader.GetAttribute("Cloud")

            'Legge i tag
            reader.ReadStartElement("Serramento")   ' Serramento
            ' ReadStartElement has stepped inside Serramento, so from here the reader walks the
            ' child elements. Each ReadElementString reads one text-only element with the given
            ' name and leaves the reader after its end tag.
            Me.Doppio = reader.ReadElementString("Doppio")

            'verso questo serramento disperde
            Me.DisperdeVerso = reader.ReadElementString("DisperdeVerso")

            'indicati dall'utente i valori finali
            Me.IndicatiDallUtenteValoriFinali = reader.ReadElementString("IndicatiDallUtente")
            Me.IndicatiDallUtenteVetroTelaio = reader.ReadElementString("IndicatiDallUtenteVetroTelaio")
            'colore di riempimento
            Me.ColoreFill = reader.ReadElementString("ColoreFill")

            'Ultimo aggiornamento 20/01/2022
            ' Controllo che esista il campo "AutoGenerata", nelle vecchie versioni non c'era.
            If reader.Name = "AutoGenerata" Then
                ' AutoGenerata is optional. The name test decides whether to consume it, and the
                ' unnamed ReadElementString reads whatever element is current. When the element is
                ' absent the flag is set to False instead of keeping its earlier value.
                Me.AutoGenerata = reader.ReadElementString
            Else
                Me.AutoGenerata = False
            End If
            ' ----------------------------------------------

            ' Legge la prima geometria
            reader.ReadStartElement("Geometria")    ' Geometria del vetro
            ' The children of Geometria are read in the exact order they appear in the file. Each
            ' value passes through Val, so an empty element stores 0.
            Me.primoGeometria.Altezza = Val(reader.ReadElementString("Altezza"))
            Me.primoGeometria.Larghezza = Val(reader.ReadElementString("Larghezza"))
            Me.primoGeometria.SpessInf = Val(reader.ReadElementString("SpessInf"))
            Me.primoGeometria.SpessSup = Val(reader.ReadElementString("SpessSup"))
            Me.primoGeometria.SpessLatSinistro = Val(reader.ReadElementString("SpessLatSinistro"))
            Me.primoGeometria.SpessLatDestro = Val(reader.ReadElementString("SpessLatDestro"))
            Me.primoGeometria.NDivVert = Val(reader.ReadElementString("NDivVert"))
            Me.primoGeometria.NDivOrizz = Val(reader.ReadElementString("NDivOrizz"))
            Me.primoGeometria.SpessDivVert = Val(reader.ReadElementString("SpessDivVert"))
            Me.primoGeometria.SpessDivOrizz = Val(reader.ReadElementString("SpessDivOrizz"))

            Me.primoGeometria.Tipo = Val(reader.ReadElementString("Tipo"))

            Me.primoGeometria.SopraLuce = Val(reader.ReadElementString("SopraLuce"))
            Me.primoGeometria.Altezza2 = Val(reader.ReadElementString("Altezza2"))
            Me.primoGeometria.Larghezza2 = Val(reader.ReadElementString("Larghezza2"))
            Me.primoGeometria.numLati = Val(reader.ReadElementString("numLati"))

            Me.primoGeometria.Sottoluce = Val(reader.ReadElementString("SottoLuce"))
            Me.primoGeometria.SopraluceOpaco = Val(reader.ReadElementString("SopraluceOpaco"))
            Me.primoGeometria.SottoluceOpaco = Val(reader.ReadElementString("SottoluceOpaco"))

            Me.primoGeometria.formaSopraluce = Val(reader.ReadElementString("FormaSopraluce"))
            Me.primoGeometria.AltezzaSopraluce = Val(reader.ReadElementString("AltezzaSopraluce"))
            Me.primoGeometria.AltezzaSottoluce = Val(reader.ReadElementString("AltezzaSottoluce"))
            Me.primoGeometria.SpessoreSopraluce = Val(reader.ReadElementString("SpessoreSopraluce"))
            Me.primoGeometria.SpessoreSottoluce = Val(reader.ReadElementString("SpessoreSottoluce"))
            Me.primoGeometria.LambdaSopraluce = Val(reader.ReadElementString("LambdaSopraluce"))
            Me.primoGeometria.LambdaSottoluce = Val(reader.ReadElementString("LambdaSottoluce"))
            ' Area and length children carry the suffix 1 here and 2 in the second Geometria
            ' block, while the other child names are the same in both blocks.
            Me.primoGeometria.Afu = Val(reader.ReadElementString("Afu1"))
            Me.primoGeometria.Afd = Val(reader.ReadElementString("Afd1"))
            Me.primoGeometria.Agu = Val(reader.ReadElementString("Agu1"))
            Me.primoGeometria.Agd = Val(reader.ReadElementString("Agd1"))
            Me.primoGeometria.lgu = Val(reader.ReadElementString("lgu1")) 'per differenziare i ponti termici su più lati
            Me.primoGeometria.lgd = Val(reader.ReadElementString("lgd1")) 'per differenziare i ponti termici su più lati
            Me.primoGeometria.Af = Val(reader.ReadElementString("AF1"))
            Me.primoGeometria.Ag = Val(reader.ReadElementString("AG1"))
            Me.primoGeometria.lg = Val(reader.ReadElementString("LG1")) 'lunghezza se scalare
            ' Closes Geometria. It only succeeds when every child has been consumed, because
            ' ReadEndElement requires the reader to be on the end tag.
            reader.ReadEndElement() ' Geometria

            ' Legge il PRIMO TELAIO
            Me.primoTelaio.indexMateriale = Val(reader.ReadElementString("list1KF1_10077")) ' index del materiale
            Me.primoTelaio.indexTipo = Val(reader.ReadElementString("list2KF1_10077"))
            Me.primoTelaio.Spessore = Val(reader.ReadElementString("spessDistKF1_10077"))
            Me.primoTelaio.Uf = Val(reader.ReadElementString("KF1"))
            ' Tel1_UNI10077 is optional; when it is missing, UNI_10077 defaults to True.
            If reader.Name = "Tel1_UNI10077" Then
                Me.primoTelaio.UNI_10077 = Val(reader.ReadElementString("Tel1_UNI10077")) ' Checkbox per inserimento e richiesta valore Uf.
            Else
                Me.primoTelaio.UNI_10077 = True
            End If

            ' Legge le proprietà del PRIMO VETRO
            Me.primoVetro.indexProprieta = Val(reader.ReadElementString("tipoProKL1_10077"))
            Me.primoVetro.indexMaterialeTelaio = Val(reader.ReadElementString("tipoTelKL1_10077"))
            Me.primoVetro.indexDistanziatore = Val(reader.ReadElementString("tipoDistKL1_10077"))
            Me.primoVetro.psiG = Val(reader.ReadElementString("KL1"))

            Me.SenzaTapparelle = reader.ReadElementString("SenzaTapparelle")
            Me.TipoTapparella = Val(reader.ReadElementString("TipoTapparella"))
            Me.Permeabilita = Val(reader.ReadElementString("Permeabilita"))
            Me.DR = Val(reader.ReadElementString("DR"))
            Me.Fshut = Val(reader.ReadElementString("Fshut"))

            ' TipoVetro and g are stored on primoCoeffTrasmSolare, not on primoVetro, even though
            ' they sit between the two halves of the first glass data.
            Me.primoCoeffTrasmSolare.indexTipoVetro = Val(reader.ReadElementString("TipoVetro")) ' deprecated se g_l inserita manualmente 19/01/2015
            Me.primoCoeffTrasmSolare.g_gl_n = Val(reader.ReadElementString("g")) ' deprecated se g_l inserita manualmente 19/01/2015

            Me.primoVetro.NomeOpaca_Vetro = reader.ReadElementString("NomeVetro") ' Testo ricerca per vetro ' 19/01/2015
            Me.primoVetro.Ug = Val(reader.ReadElementString("KG1"))

            'ASSENTE DALLA 25

            Me.Epsilon = Val(reader.ReadElementString("Epsilon"))

            'Orientamento - Le vecchie versioni 46 partivano da 247 che è l'indice della tag nell'xml.
            ' dopo la 52
            ' per evitare di alzare il file arbitrariamente la riposiziono dopo el varie.
            If reader.Name = "Orientamento" Then
                ' Orientamento is consumed and its value discarded. This only moves the reader
                ' past the element so that the following named reads line up.
                Call Val(reader.ReadElementString("Orientamento"))
            End If
            ' These three are assigned without Me., but the same rules apply: if the named element
            ' is missing, the previous value stays.
            cmbSpessoreIntercapedine = Val(reader.ReadElementString("cmbSpessoreIntercapedine"))
            cmbEmissivitaRs = Val(reader.ReadElementString("cmbEmissivitaRs"))
            RadioNonTrattate = reader.ReadElementString("RadioNonTrattate")
            Me.Rs = Val(reader.ReadElementString("Rs"))

            '-----------------------------------------------------------------------------------------------------

            'LA Seconda geometria lo legge solo se c'è
            If reader.Name = "" Then
                ' Whitespace is skipped first so that the optional Geometria check below sees an
                ' element name. On a whitespace node Name is empty, and the check would be false
                ' even when the block follows.
                reader.MoveToContent()
            End If

            ' A second Geometria element is present only for objects that have one. The whole
            ' second block, including frame, glass and solar values, is read or skipped together.
            ' When it is skipped, the secondo objects keep their previous contents.
            If reader.Name = "Geometria" Then
                ' Legge la seconda geometria
                reader.ReadStartElement("Geometria")

                Me.secondoGeometria.Altezza = Val(reader.ReadElementString("Altezza"))
                Me.secondoGeometria.Larghezza = Val(reader.ReadElementString("Larghezza"))
                Me.secondoGeometria.SpessInf = Val(reader.ReadElementString("SpessInf"))
                Me.secondoGeometria.SpessSup = Val(reader.ReadElementString("SpessSup"))
                Me.secondoGeometria.SpessLatSinistro = Val(reader.ReadElementString("SpessLatSinistro"))
                Me.secondoGeometria.SpessLatDestro = Val(reader.ReadElementString("SpessLatDestro"))
                Me.secondoGeometria.NDivVert = Val(reader.ReadElementString("NDivVert"))
                Me.secondoGeometria.NDivOrizz = Val(reader.ReadElementString("NDivOrizz"))
                Me.secondoGeometria.SpessDivVert = Val(reader.ReadElementString("SpessDivVert"))
                Me.secondoGeometria.SpessDivOrizz = Val(reader.ReadElementString("SpessDivOrizz"))

                Me.secondoGeometria.Tipo = Val(reader.ReadElementString("Tipo"))

                Me.secondoGeometria.SopraLuce = Val(reader.ReadElementString("SopraLuce"))
                Me.secondoGeometria.Altezza2 = Val(reader.ReadElementString("Altezza2"))
                Me.secondoGeometria.Larghezza2 = Val(reader.ReadElementString("Larghezza2"))
                Me.secondoGeometria.numLati = Val(reader.ReadElementString("numLati"))

                Me.secondoGeometria.Sottoluce = Val(reader.ReadElementString("SottoLuce"))
                Me.secondoGeometria.SopraluceOpaco = Val(reader.ReadElementString("SopraluceOpaco"))
                Me.secondoGeometria.SottoluceOpaco = Val(reader.ReadElementString("SottoluceOpaco"))
                Me.secondoGeometria.formaSopraluce = Val(reader.ReadElementString("FormaSopraluce"))
                Me.secondoGeometria.AltezzaSopraluce = Val(reader.ReadElementString("AltezzaSopraluce"))
                Me.secondoGeometria.AltezzaSottoluce = Val(reader.ReadElementString("AltezzaSottoluce"))
                Me.secondoGeometria.SpessoreSopraluce = Val(reader.ReadElementString("SpessoreSopraluce"))
                Me.secondoGeometria.SpessoreSottoluce = Val(reader.ReadElementString("SpessoreSottoluce"))
                Me.secondoGeometria.LambdaSopraluce = Val(reader.ReadElementString("LambdaSopraluce"))
                Me.secondoGeometria.LambdaSottoluce = Val(reader.ReadElementString("LambdaSottoluce"))
                Me.secondoGeometria.Afu = Val(reader.ReadElementString("Afu2"))
                Me.secondoGeometria.Afd = Val(reader.ReadElementString("Afd2"))
                Me.secondoGeometria.Agu = Val(reader.ReadElementString("Agu2"))
                Me.secondoGeometria.Agd = Val(reader.ReadElementString("Agd2"))
                Me.secondoGeometria.lgu = Val(reader.ReadElementString("lgu2"))
                Me.secondoGeometria.lgd = Val(reader.ReadElementString("lgd2"))
                ' AG2 is read before AF2 here, the reverse of AF1 and AG1 in the first block. Each
                ' block must follow the order in which its elements were written.
                Me.secondoGeometria.Ag = Val(reader.ReadElementString("AG2"))
                Me.secondoGeometria.Af = Val(reader.ReadElementString("AF2"))
                Me.secondoGeometria.lg = Val(reader.ReadElementString("LG2"))
                reader.ReadEndElement() ' Geometria2

                ' Legge il SECONDO TELAIO
                Me.secondoTelaio.indexMateriale = Val(reader.ReadElementString("list1KF2_10077"))
                Me.secondoTelaio.indexTipo = Val(reader.ReadElementString("list2KF2_10077"))
                Me.secondoTelaio.Spessore = Val(reader.ReadElementString("spessDistKF2_10077"))
                Me.secondoTelaio.Uf = Val(reader.ReadElementString("KF2"))

                ' Same optional flag as Tel1_UNI10077, again defaulting to True when missing.
                If reader.Name = "Tel2_UNI10077" Then
                    Me.secondoTelaio.UNI_10077 = Val(reader.ReadElementString("Tel2_UNI10077")) ' Checkbox per inserimento e richiesta valore Uf.
                Else
                    Me.secondoTelaio.UNI_10077 = True
                End If

                ' Legge le proprietà del SECONDO VETRO
                Me.secondoVetro.indexProprieta = Val(reader.ReadElementString("tipoProKL2_10077"))
                Me.secondoVetro.indexMaterialeTelaio = Val(reader.ReadElementString("tipoTelKL2_10077"))
                Me.secondoVetro.indexDistanziatore = Val(reader.ReadElementString("tipoDistKL2_10077"))
                Me.secondoVetro.psiG = Val(reader.ReadElementString("KL2"))

                ' Unlike the first block, the solar values and the glass name follow right after
                ' KL2 with the suffix 2, and no shutter elements sit between them.
                Me.secondoCoeffTrasmSolare.indexTipoVetro = Val(reader.ReadElementString("TipoVetro2"))
                Me.secondoCoeffTrasmSolare.g_gl_n = Val(reader.ReadElementString("g2"))
                Me.secondoVetro.NomeOpaca_Vetro = reader.ReadElementString("NomeVetro2")
                Me.secondoVetro.Ug = Val(reader.ReadElementString("KG2"))

            End If
            '30/07/2014
            If reader.Name = "" Then
                reader.MoveToContent()
            End If

            ' VerificheLegge is a required wrapper. ReadStartElement checks its name and steps
            ' inside, and its six children are then read in fixed order before the end tag.
            reader.ReadStartElement("VerificheLegge")
            Me.Anno_Struttura = Val(reader.ReadElementString("Anno_Struttura")) '89
            Me.IndiceZona_Struttura = Val(reader.ReadElementString("IndiceZona_Struttura")) '90
            Me.Limiti_Archivio = reader.ReadElementString("Limiti") '91
            Me.Comune_Archivio = reader.ReadElementString("Comune") '92
            Me.siTrasm = reader.ReadElementString("siTrasm") '93
            Me.siTrasmVetro = reader.ReadElementString("siTrasmVetro") '94
            reader.ReadEndElement() ' Verifiche_Legge
            '-------------------------------
            'Schermature Mobili
            If reader.Name = "SchermatureMobili" Then 'Da eliminare ... Controllo solo se esiste
                ' SchermatureMobili is optional; when present, its seven children are read in this
                ' order before its end tag.
                reader.ReadStartElement("SchermatureMobili") ' aggiunto 08/10/2014
                Dim aaa As String = reader.ReadElementString("TapparellaAlzata")
                Me.p_testoSchermatureMobili = reader.ReadElementString("testoSchermatureMobili")
                Me.pboolNessunaSchermaturaMobile = reader.ReadElementString("NessunaSchermaturaMobile")
                Me.cmbTipoSchermaturaSolare = reader.ReadElementString("TipoSchermaturaSolare")
                Me.ggl_sh_b = Val(reader.ReadElementString("ggl_sh_b"))
                Me.ggl_sh_d = Val(reader.ReadElementString("ggl_sh_d"))
                Me.ggl_sh_su_ggl = Val(reader.ReadElementString("ggl_sh_su_ggl"))
                reader.ReadEndElement() 'aggiunto 08/10/2014
            Else
                ' Without the group, NessunaSchermaturaMobile is set to True, while the other
                ' shading fields keep their previous values.
                Me.pboolNessunaSchermaturaMobile = True
            End If

            ' Riciclo is a required wrapper with four fixed children, followed by two optional
            ' ones, Riciclabile and siDisCAM, which are tested by name.
            reader.ReadStartElement("Riciclo")
            Me.Riciclata = reader.ReadElementString("Riciclata")
            Me.TelaioRinnovabile = reader.ReadElementString("TelaioRinnovabile")
            Me.Computo_RoTelaio = Val(reader.ReadElementString("rotelaio")) '89
            'quanto riciclato 0-100
            Me.Riciclo = Val(reader.ReadElementString("Riciclo")) '95
            If reader.Name = "Riciclabile" Then
                Me.Riciclabile = Val(reader.ReadElementString("Riciclabile")) '95
            End If
            If reader.Name = "siDisCAM" Then
                Me.siDisCAM = reader.ReadElementString("siDisCAM")
            End If

            ' Closes Riciclo. The reader must be on its end tag, so an unexpected extra child
            ' inside the group would make this call fail.
            reader.ReadEndElement() ' Riciclo


            'Se non so riciclato o se so riciclabile
            '-------------------------------
            'Flag riciclato / riciclabile
            'riciclato puo essere applicato al vetro e telaio
            'la info riciclo viene associata al telaio rotto
            'riciclabile compare solo se la normativa lo richiede
            '------------------------------------------------------

            'Associazioni Grafiche
            If reader.Name = "Associazioni" Then
                ' Entering Associazioni and skipping whitespace puts the reader on the first
                ' Associazione, if there is one.
                reader.ReadStartElement("Associazioni")
                If reader.Name = "" Then
                    reader.MoveToContent()
                End If

                ' Whenever the Associazioni group is present, the list is replaced, so entries
                ' already on the object are dropped. When the group is absent, the existing list
                ' stays.
                Me.Finestre_Associazioni = New List(Of E_ASSOCIAZIONE)
                ' The loop runs while the current element is named Associazione. An Associazioni
                ' element with no children gives an empty list.
                While reader.Name = "Associazione"
                    reader.ReadStartElement("Associazione")
                    ' Every child of Associazione is optional and is checked in this fixed order.
                    ' A field whose element is absent keeps the value it received from New
                    ' E_ASSOCIAZIONE.
                    Dim AssociazioneTMP As New E_ASSOCIAZIONE
                    If reader.Name = "IDStruttura" Then
                        AssociazioneTMP.IDStruttura = Val(reader.ReadElementString("IDStruttura"))
                    End If
                    If reader.Name = "Descrizione" Then
                        AssociazioneTMP.Descrizione = reader.ReadElementString("Descrizione")
                    End If
                    If reader.Name = "Lunghezza" Then
                        AssociazioneTMP.Lunghezza = Val(reader.ReadElementString("Lunghezza"))
                    End If
                    If reader.Name = "Altezza" Then
                        AssociazioneTMP.Altezza = Val(reader.ReadElementString("Altezza"))
                    End If
                    If reader.Name = "Tipo" Then
                        AssociazioneTMP.Tipo = Val(reader.ReadElementString("Tipo"))
                    End If
                    If reader.Name = "U" Then
                        AssociazioneTMP.U = Val(reader.ReadElementString("U"))
                    End If
                    If reader.Name = "auto" Then
                        AssociazioneTMP.Automatico = reader.ReadElementString("auto")
                    End If
                    If reader.Name = "Sopra" Then
                        AssociazioneTMP.Sopra = reader.ReadElementString("Sopra")
                    End If
                    If reader.Name = "DeltaH" Then
                        AssociazioneTMP.DeltaH = Val(reader.ReadElementString("DeltaH"))
                    End If
                    If reader.Name = "DeltaHBar" Then
                        AssociazioneTMP.DeltaHBar = Val(reader.ReadElementString("DeltaHBar"))
                    End If
                    If reader.Name = "Posizione" Then
                        AssociazioneTMP.Posizione = Val(reader.ReadElementString("Posizione"))
                    End If

                    reader.ReadEndElement() ' Associazione
                    ' The entry is added after its end tag is consumed, so each Associazione
                    ' element adds one item to the list.
                    Me.Finestre_Associazioni.Add(AssociazioneTMP)
                End While
                reader.ReadEndElement() ' Associazioni
            End If

            ' Whitespace is skipped before the tail so that the name tests below compare real
            ' element names.
            If reader.Name = "" Then reader.MoveToContent()

            ' From here on every element is tested by name and skipped when missing, except
            ' Percorso, which is read unconditionally.
            If reader.Name = "immagine" Then
                Me.immagine = reader.ReadElementString("immagine")
            End If
            If reader.Name = "Uprima" Then
                Me.UPrima = reader.ReadElementString("Uprima")
            End If
            If reader.Name = "Note" Then
                Me.Note = reader.ReadElementString("Note")
            End If
            If reader.Name = "" Then reader.MoveToContent()
            ' KW1, KW2 and Uw are read only when present; otherwise UW1, UW2 and Uw keep their
            ' earlier values.
            If reader.Name = "KW1" Then
                Me.UW1 = Val(reader.ReadElementString("KW1"))
            End If
            If reader.Name = "KW2" Then
                Me.UW2 = Val(reader.ReadElementString("KW2"))
            End If
            If reader.Name = "Uw" Then
                Me.Uw = Val(reader.ReadElementString("Uw"))
            End If

            ' SpessoreTelaio1 and SpessoreTelaio2 set profondita_telaio on the two geometries. The
            ' second one is applied even when no second Geometria block was read.
            If reader.Name = "SpessoreTelaio1" Then
                Me.primoGeometria.profondita_telaio = Val(reader.ReadElementString("SpessoreTelaio1"))
            End If
            If reader.Name = "SpessoreTelaio2" Then
                Me.secondoGeometria.profondita_telaio = Val(reader.ReadElementString("SpessoreTelaio2"))
            End If
            ' Percorso is read without a name test. When it is missing, the error handler skips
            ' the assignment and Percorso keeps its previous value.
            Me.Percorso = reader.ReadElementString("Percorso")

            If reader.Name = "ClassePerm" Then
                Me.ClassePermeabilita = Val(reader.ReadElementString("ClassePerm"))
            End If
            If reader.Name = "StrutturaOggettoIntervento" Then
                Me.StrutturaOggettoIntervento = reader.ReadElementString("StrutturaOggettoIntervento")
            End If
            ' StartsWith is used instead of equality, so an element named, for example, uso_10
            ' passes the test, but ReadElementString still requires the exact name uso_1. An empty
            ' Name never passes.
            If reader.Name.StartsWith("uso_1") Then Me.Uso_AltezzaAreaApribile = Val(reader.ReadElementString("uso_1"))
            If reader.Name.StartsWith("uso_2") Then Me.Uso_OreGiornoApertura = Val(reader.ReadElementString("uso_2"))
            If reader.Name.StartsWith("uso_3") Then Me.Uso_PercentualeAreaCalcolo = Val(reader.ReadElementString("uso_3"))

            'Salvo il GUID Orignale per l'Archivio di Nidiata
            'Su un Update Serramento, Vado a Recuperare da Elemento Orignale il Guid
            Dim rData As String
            ' nid and tt reset their properties to an empty string and 0 when missing. Most other
            ' tail elements instead keep their earlier values.
            If reader.Name = "nid" Then
                rData = reader.ReadElementString()
                Me.GUID_Nidiata = rData
            Else
                Me.GUID_Nidiata = ""
            End If
            If reader.Name = "tt" Then
                rData = reader.ReadElementString()
                Me.TrasmTau = Val(rData)
            Else
                Me.TrasmTau = 0
            End If
            If reader.Name = "IndiceRivestimentoVetro" Then
                rData = reader.ReadElementString("IndiceRivestimentoVetro")
                ' CType converts the text to E_TIPO_RIVESTIMENTO_VETRO; if the conversion throws,
                ' the property keeps its earlier value.
                Me.indiceRivestimentoVetro = CType(rData, E_TIPO_RIVESTIMENTO_VETRO)
            End If
            If reader.Name = "P_Vetro" Then
                Me.P_Vetro = reader.ReadElementString("P_Vetro")
            End If

            '*** Sincronizzazione/Acquisizione in TCloud
            If reader.Name = "sync" Then
                ' Sync is set to False when the element is absent.
                Me.Sync = reader.ReadElementString("sync")
            Else
                Me.Sync = False
            End If

            'BONUS FISCALI


            If reader.Name = "CatMiTE" Then
                ' CatMiTE falls back to E_CATEGORIA_MITE.NC when missing, while the three costs
                ' and IVA below keep their previous values if absent.
                Me.CategoriaMiTE = reader.ReadElementString("CatMiTE")
            Else
                Me.CategoriaMiTE = TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.NC
            End If

            If reader.Name = "CostoMiTE" Then
                Me.CostoMiTE = Val(reader.ReadElementString("CostoMiTE"))
            End If

            If reader.Name = "CostoNonMiTE" Then
                Me.CostoNonMiTE = Val(reader.ReadElementString("CostoNonMiTE"))
            End If
            If reader.Name = "IVA" Then
                Me.IVA = Val(reader.ReadElementString("IVA"))
            End If

            If reader.Name = "CostoSchermaturaMiTE" Then
                Me.CostoSchermaturaMiTE = Val(reader.ReadElementString("CostoSchermaturaMiTE"))
            End If

            ' Consumes the Serramento end tag, leaving the reader after this element for the
            ' caller. Any child not read above would still sit before the end tag and make this
            ' call fail.
            reader.ReadEndElement() ' Serramento

        End If

    End Sub

#End Region

End Class

End Namespace
