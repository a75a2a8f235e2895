' Turns a window element (root element "Serramento") with a first and an optional second set of
' geometry, frame and glazing data into XML, and also holds its constructors, its default setup,
' its full calculation sequence and a bounding-box helper. WriteXml writes a fixed sequence of
' attributes and child elements: the second set's block only when Doppio is True, and many
' optional values only when they are non-empty or non-zero. Both constructors call init, then set
' shading and usage defaults, then call initH, so each new instance starts with a fresh GUID and
' timestamp. Calcolo_Completo runs the per-set calculations with True for the first set, repeats
' them with False when Doppio is set, and ends with either the combined or the single-set result.
Option Strict On
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports LOGICAL.Archivio
Imports devDept.Geometry
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Strumenti

Imports clipper_library

Namespace Elementi


    Partial Public Class Finestra
        Inherits Base
        Implements IXmlSerializable, ICloneable

        Public Sub WriteXml(writer As XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            ' With this active, a statement that throws is skipped and writing goes on with the
            ' next line. The caller never sees the error, and the output just lacks the element
            ' whose value failed to convert or read.
            On Error Resume Next

            ' When XmlSerializer calls WriteXml, it has already opened the wrapper element for the
            ' object, so "Serramento" sits nested inside it. It is closed by the last
            ' WriteEndElement in this method.
            writer.WriteStartElement("Serramento")

            writer.WriteAttributeString("Nome", Me.Nome)
            writer.WriteAttributeString("Codice", Me.Codice)
            ' CStr formats with the current culture, while Str always uses a period as the decimal
            ' mark and puts a leading space before non-negative numbers. For example, Str(1.5)
            ' gives " 1.5", but CStr(1.5) under an Italian culture gives "1,5".
            writer.WriteAttributeString("Id", CStr(Me.Id))
            writer.WriteAttributeString("GUID", Me.GUID)
            writer.WriteAttributeString("Protetto", CStr(Me.Protetto))
            writer.WriteAttributeString("Bloccato", CStr(Me.Bloccato))
            writer.WriteAttributeString("Visibile", CStr(Me.Visibile))
            writer.WriteAttributeString("Preferito", CStr(Me.Preferito))
            ' CStr on a Date uses the current culture's short date and time format, so the text
            ' depends on the machine's regional settings.
            writer.WriteAttributeString("dataModifica", CStr(Me.DataModifica))
            writer.WriteAttributeString("Programma", Me.Programma)
            writer.WriteAttributeString("Autore", Me.Autore)
            writer.WriteAttributeString("U", Str(Me.U))
            writer.WriteAttributeString("Cloud", CStr(Me.Cloud))

            ' Booleans go through CStr and come out as "True" or "False". Doppio also decides
            ' further down whether the second set's block is written.
            writer.WriteElementString("Doppio", CStr(Me.Doppio))
            writer.WriteElementString("DisperdeVerso", Me.DisperdeVerso)
            writer.WriteElementString("IndicatiDallUtente", Str(IndicatiDallUtenteValoriFinali))
            writer.WriteElementString("IndicatiDallUtenteVetroTelaio", Str(IndicatiDallUtenteVetroTelaio))
            writer.WriteElementString("ColoreFill", CStr(Me.ColoreFill))

            ' Written only when True, so a missing AutoGenerata element stands for False.
            If AutoGenerata Then

                writer.WriteElementString("AutoGenerata", CStr(Me.AutoGenerata))

            End If

            writer.WriteComment("Dati geometrici del primo serramento")
            ' The first and second Geometria blocks use the same child names and differ only in
            ' where they sit in the document. Only the area and length values carry a 1 or 2
            ' suffix.
            writer.WriteStartElement("Geometria")

            writer.WriteElementString("Altezza", Str(Me.primoGeometria.Altezza))
            writer.WriteElementString("Larghezza", Str(Me.primoGeometria.Larghezza))
            writer.WriteElementString("SpessInf", Str(Me.primoGeometria.SpessInf))
            writer.WriteElementString("SpessSup", Str(Me.primoGeometria.SpessSup))

            writer.WriteElementString("SpessLatSinistro", Str(Me.primoGeometria.SpessLatSinistro))
            writer.WriteElementString("SpessLatDestro", Str(Me.primoGeometria.SpessLatDestro))

            writer.WriteElementString("NDivVert", Str(Me.primoGeometria.NDivVert))
            writer.WriteElementString("NDivOrizz", Str(Me.primoGeometria.NDivOrizz))

            writer.WriteElementString("SpessDivVert", Str(Me.primoGeometria.SpessDivVert))
            writer.WriteElementString("SpessDivOrizz", Str(Me.primoGeometria.SpessDivOrizz))

            writer.WriteElementString("Tipo", CStr(primoGeometria.Tipo))
            writer.WriteElementString("SopraLuce", CStr(Me.primoGeometria.SopraLuce))

            writer.WriteElementString("Altezza2", Str(Me.primoGeometria.Altezza2))
            writer.WriteElementString("Larghezza2", Str(Me.primoGeometria.Larghezza2))

            writer.WriteElementString("numLati", CStr(primoGeometria.numLati))

            writer.WriteElementString("SottoLuce", CStr(primoGeometria.Sottoluce))
            writer.WriteElementString("SopraluceOpaco", CStr(primoGeometria.SopraluceOpaco))
            writer.WriteElementString("SottoluceOpaco", CStr(primoGeometria.SottoluceOpaco))

            writer.WriteElementString("FormaSopraluce", CStr(Me.primoGeometria.formaSopraluce))

            writer.WriteElementString("AltezzaSopraluce", Str(primoGeometria.AltezzaSopraluce))
            writer.WriteElementString("AltezzaSottoluce", Str(primoGeometria.AltezzaSottoluce))
            writer.WriteElementString("SpessoreSopraluce", Str(primoGeometria.SpessoreSopraluce))
            writer.WriteElementString("SpessoreSottoluce", Str(primoGeometria.SpessoreSottoluce))
            writer.WriteElementString("LambdaSopraluce", Str(primoGeometria.LambdaSopraluce))
            writer.WriteElementString("LambdaSottoluce", Str(primoGeometria.LambdaSottoluce))

            ' In this block AF1 comes after the lgd1/Agd1 group and before AG1. The second block
            ' writes AG2 before AF2, so these values must be matched by name, not by position.
            writer.WriteElementString("Afu1", Str(primoGeometria.Afu))
            writer.WriteElementString("Afd1", Str(primoGeometria.Afd))
            writer.WriteElementString("Agu1", Str(primoGeometria.Agu))
            writer.WriteElementString("Agd1", Str(primoGeometria.Agd))
            writer.WriteElementString("lgu1", Str(primoGeometria.lgu))
            writer.WriteElementString("lgd1", Str(primoGeometria.lgd))
            writer.WriteElementString("AF1", Str(primoGeometria.Af))
            writer.WriteElementString("AG1", Str(primoGeometria.Ag))
            writer.WriteElementString("LG1", Str(primoGeometria.lg))

            writer.WriteEndElement()

            ' The frame and glass data sit outside Geometria as flat siblings, each with a 1 in
            ' its name to tie it to the first set.
            writer.WriteElementString("list1KF1_10077", CStr(Me.primoTelaio.indexMateriale))
            writer.WriteElementString("list2KF1_10077", CStr(Me.primoTelaio.indexTipo))
            writer.WriteElementString("spessDistKF1_10077", Str(Me.primoTelaio.Spessore))
            writer.WriteElementString("KF1", Str(Me.primoTelaio.Uf))
            writer.WriteElementString("Tel1_UNI10077", Str(Me.primoTelaio.UNI_10077))

            writer.WriteElementString("tipoProKL1_10077", CStr(Me.primoVetro.indexProprieta))
            writer.WriteElementString("tipoTelKL1_10077", CStr(Me.primoVetro.indexMaterialeTelaio))
            writer.WriteElementString("tipoDistKL1_10077", CStr(Me.primoVetro.indexDistanziatore))
            writer.WriteElementString("KL1", Str(Me.primoVetro.psiG))

            writer.WriteElementString("SenzaTapparelle", CStr(Me.SenzaTapparelle))
            writer.WriteElementString("TipoTapparella", CStr(Me.TipoTapparella))

            writer.WriteElementString("Permeabilita", CStr(Permeabilita))
            writer.WriteElementString("DR", Str(DR))
            writer.WriteElementString("Fshut", Str(Fshut))

            writer.WriteElementString("TipoVetro", CStr(primoCoeffTrasmSolare.indexTipoVetro))
            writer.WriteElementString("g", Str(primoCoeffTrasmSolare.g_gl_n))
            writer.WriteElementString("NomeVetro", Me.primoVetro.NomeOpaca_Vetro)
            writer.WriteElementString("KG1", Str(Me.primoVetro.Ug))

            writer.WriteElementString("Epsilon", Str(Me.Epsilon))
            writer.WriteElementString("cmbSpessoreIntercapedine", CStr(Me.cmbSpessoreIntercapedine))
            writer.WriteElementString("cmbEmissivitaRs", CStr(Me.cmbEmissivitaRs))
            writer.WriteElementString("RadioNonTrattate", CStr(Me.RadioNonTrattate))
            writer.WriteElementString("Rs", Str(Me.Rs))

            ' Without Doppio, none of the second set's geometry, frame or glass elements are
            ' written. SpessoreTelaio2 and KW2 further down are still always written.
            If Me.Doppio Then
                writer.WriteComment("Dati geometrici del secondo serramento")
                writer.WriteStartElement("Geometria")

                writer.WriteElementString("Altezza", Str(Me.secondoGeometria.Altezza))
                writer.WriteElementString("Larghezza", Str(Me.secondoGeometria.Larghezza))
                writer.WriteElementString("SpessInf", Str(Me.secondoGeometria.SpessInf))
                writer.WriteElementString("SpessSup", Str(Me.secondoGeometria.SpessSup))

                writer.WriteElementString("SpessLatSinistro", Str(Me.secondoGeometria.SpessLatSinistro))
                writer.WriteElementString("SpessLatDestro", Str(Me.secondoGeometria.SpessLatDestro))


                writer.WriteElementString("NDivVert", Str(Me.secondoGeometria.NDivVert))
                writer.WriteElementString("NDivOrizz", Str(Me.secondoGeometria.NDivOrizz))
                writer.WriteElementString("SpessDivVert", Str(Me.secondoGeometria.SpessDivVert))
                writer.WriteElementString("SpessDivOrizz", Str(Me.secondoGeometria.SpessDivOrizz))

                writer.WriteElementString("Tipo", CStr(secondoGeometria.Tipo))
                writer.WriteElementString("SopraLuce", CStr(Me.secondoGeometria.SopraLuce))


                writer.WriteElementString("Altezza2", Str(Me.secondoGeometria.Altezza2))
                writer.WriteElementString("Larghezza2", Str(Me.secondoGeometria.Larghezza2))

                writer.WriteElementString("numLati", CStr(secondoGeometria.numLati))

                writer.WriteElementString("SottoLuce", CStr(secondoGeometria.Sottoluce))
                writer.WriteElementString("SopraluceOpaco", CStr(secondoGeometria.SopraluceOpaco))
                writer.WriteElementString("SottoluceOpaco", CStr(secondoGeometria.SottoluceOpaco))

                writer.WriteElementString("FormaSopraluce", CStr(Me.secondoGeometria.formaSopraluce))
                writer.WriteElementString("AltezzaSopraluce", Str(secondoGeometria.AltezzaSopraluce))
                writer.WriteElementString("AltezzaSottoluce", Str(secondoGeometria.AltezzaSottoluce))
                writer.WriteElementString("SpessoreSopraluce", Str(secondoGeometria.SpessoreSopraluce))
                writer.WriteElementString("SpessoreSottoluce", Str(secondoGeometria.SpessoreSottoluce))
                writer.WriteElementString("LambdaSopraluce", Str(secondoGeometria.LambdaSopraluce))
                writer.WriteElementString("LambdaSottoluce", Str(secondoGeometria.LambdaSottoluce))

                writer.WriteElementString("Afu2", Str(secondoGeometria.Afu))
                writer.WriteElementString("Afd2", Str(secondoGeometria.Afd))
                writer.WriteElementString("Agu2", Str(secondoGeometria.Agu))
                writer.WriteElementString("Agd2", Str(secondoGeometria.Agd))
                writer.WriteElementString("lgu2", Str(secondoGeometria.lgu))
                writer.WriteElementString("lgd2", Str(secondoGeometria.lgd))
                writer.WriteElementString("AG2", Str(secondoGeometria.Ag))
                writer.WriteElementString("AF2", Str(secondoGeometria.Af))
                writer.WriteElementString("LG2", Str(secondoGeometria.lg))

                writer.WriteEndElement()

                writer.WriteElementString("list1KF2_10077", CStr(Me.secondoTelaio.indexMateriale))
                writer.WriteElementString("list2KF2_10077", CStr(secondoTelaio.indexTipo))
                writer.WriteElementString("spessDistKF2_10077", Str(secondoTelaio.Spessore))
                writer.WriteElementString("KF2", Str(secondoTelaio.Uf))
                writer.WriteElementString("Tel2_UNI10077", Str(Me.secondoTelaio.UNI_10077))

                writer.WriteElementString("tipoProKL2_10077", CStr(secondoVetro.indexProprieta))
                writer.WriteElementString("tipoTelKL2_10077", CStr(secondoVetro.indexMaterialeTelaio))
                writer.WriteElementString("tipoDistKL2_10077", CStr(Me.secondoVetro.indexDistanziatore))
                writer.WriteElementString("KL2", Str(secondoVetro.psiG))

                writer.WriteElementString("TipoVetro2", CStr(secondoCoeffTrasmSolare.indexTipoVetro))
                writer.WriteElementString("g2", Str(secondoCoeffTrasmSolare.g_gl_n))
                writer.WriteElementString("NomeVetro2", Me.secondoVetro.NomeOpaca_Vetro)

                writer.WriteElementString("KG2", Str(Me.secondoVetro.Ug))

            End If


            writer.WriteStartElement("VerificheLegge")
            writer.WriteComment("Parametri necessari per la verifica di legge della trasmittanza")
            ' Anno_Struttura and IndiceZona_Struttura go through CStr and the two text fields are
            ' written as they are. init sets both text fields to "", so a fresh instance writes
            ' them as empty elements.
            writer.WriteElementString("Anno_Struttura", CStr(Me.Anno_Struttura))
            writer.WriteElementString("IndiceZona_Struttura", CStr(Me.IndiceZona_Struttura))
            writer.WriteElementString("Limiti", Me.Limiti_Archivio)
            writer.WriteElementString("Comune", Me.Comune_Archivio)
            writer.WriteElementString("siTrasm", CStr(Me.siTrasm))
            writer.WriteElementString("siTrasmVetro", CStr(Me.siTrasmVetro))
            writer.WriteEndElement()

            ' The block exists only when some mobile shading is present. Because of that, the
            ' NessunaSchermaturaMobile element inside it is always "False" when it is written.
            If Not Me.pboolNessunaSchermaturaMobile Then
                Dim buf As String = ""
                Dim i As Integer

                ' Builds one string from items 0 to 23 of pboolTapparellaAlzata, each followed by
                ' ';'. The result looks like "True;False;...;" with a trailing semicolon, so
                ' splitting on ';' yields 24 values plus one empty last item. The array must hold
                ' at least 24 items.
                For i = 0 To 23
                    buf = buf & CStr(Me.pboolTapparellaAlzata(i)) & ";"
                Next
                writer.WriteStartElement("SchermatureMobili")
                writer.WriteComment("SchermatureMobili mobili")
                writer.WriteElementString("TapparellaAlzata", buf)
                writer.WriteElementString("testoSchermatureMobili", Me.p_testoSchermatureMobili)
                writer.WriteElementString("NessunaSchermaturaMobile", CStr(Me.pboolNessunaSchermaturaMobile))
                writer.WriteElementString("TipoSchermaturaSolare", CStr(Me.cmbTipoSchermaturaSolare))
                writer.WriteElementString("ggl_sh_b", Str(Me.ggl_sh_b))
                writer.WriteElementString("ggl_sh_d", Str(Me.ggl_sh_d))
                writer.WriteElementString("ggl_sh_su_ggl", Str(Me.ggl_sh_su_ggl))

                writer.WriteEndElement()
            End If

            ' The Riciclo group is always written. It mixes Boolean flags, written with CStr, and
            ' numeric amounts, written with Str.
            writer.WriteStartElement("Riciclo")
            writer.WriteComment("Riciclo del serramento")
            writer.WriteElementString("Riciclata", CStr(Me.Riciclata))
            writer.WriteElementString("TelaioRinnovabile", CStr(Me.TelaioRinnovabile))
            writer.WriteElementString("rotelaio", Str(Me.Computo_RoTelaio))
            writer.WriteElementString("Riciclo", Str(Me.Riciclo))
            writer.WriteElementString("Riciclabile", Str(Me.Riciclabile))
            writer.WriteElementString("siDisCAM", CStr(Me.siDisCAM))
            writer.WriteEndElement()

            ' The group is written only for a non-empty association list, with one Associazione
            ' child per entry, in list order.
            If _Finestre_Associazioni.Count > 0 Then
                writer.WriteStartElement("Associazioni")
                writer.WriteComment("Strutture opache associate al serramento")
                For Each oneAss As E_ASSOCIAZIONE In _Finestre_Associazioni
                    writer.WriteStartElement("Associazione")
                    writer.WriteElementString("IDStruttura", CStr(oneAss.IDStruttura))
                    writer.WriteElementString("Descrizione", oneAss.Descrizione)
                    writer.WriteElementString("Lunghezza", Str(oneAss.Lunghezza))
                    writer.WriteElementString("Altezza", Str(oneAss.Altezza))
                    writer.WriteElementString("Tipo", CStr(oneAss.Tipo))
                    writer.WriteElementString("U", Str(oneAss.U))
                    ' Automatico is saved under the short element name "auto".
                    writer.WriteElementString("auto", CStr(oneAss.Automatico))

                    writer.WriteElementString("Sopra", CStr(oneAss.Sopra))
                    writer.WriteElementString("DeltaH", Str(oneAss.DeltaH))
                    writer.WriteElementString("DeltaHBar", Str(oneAss.DeltaHBar))
                    writer.WriteElementString("Posizione", Str(oneAss.Posizione))
                    writer.WriteEndElement()


                Next
                writer.WriteEndElement()

            End If

            ' immagine and Note are left out when they equal "". init sets both to "", so they
            ' appear only after a value has been assigned.
            If immagine <> "" Then writer.WriteElementString("immagine", immagine)
            writer.WriteElementString("Uprima", Str(Me.pUprima))
            If Note <> "" Then writer.WriteElementString("Note", Note)

            writer.WriteComment("Trasmittanze assegnate o calcolate")
            ' KW1 and KW2 are always written, so a single-set element still carries a KW2 value.
            writer.WriteElementString("KW1", Str(UW1))
            writer.WriteElementString("KW2", Str(UW2))

            writer.WriteElementString("Uw", Str(Uw))

            writer.WriteElementString("SpessoreTelaio1", Str(primoGeometria.profondita_telaio))
            writer.WriteElementString("SpessoreTelaio2", Str(secondoGeometria.profondita_telaio))
            writer.WriteElementString("Percorso", Percorso)
            ' A zero class is treated as unset and left out.
            If ClassePermeabilita <> 0 Then writer.WriteElementString("ClassePerm", CStr(Me.ClassePermeabilita))


            writer.WriteElementString("StrutturaOggettoIntervento", CStr(Me.StrutturaOggettoIntervento))

            ' The three uso_* values are written only when positive. Both constructors set
            ' Uso_PercentualeAreaCalcolo to 100.0, so a new instance writes uso_3 as "100" unless
            ' the value is changed.
            If Uso_AltezzaAreaApribile > 0 Then
                writer.WriteElementString("uso_1", CStr(Uso_AltezzaAreaApribile))
            End If
            If Uso_OreGiornoApertura > 0 Then
                writer.WriteElementString("uso_2", CStr(Uso_OreGiornoApertura))
            End If
            If Uso_PercentualeAreaCalcolo > 0 Then
                writer.WriteElementString("uso_3", CStr(Uso_PercentualeAreaCalcolo))
            End If
            ' nid is written only when GUID_Nidiata is not empty. init sets it to "".
            If GUID_Nidiata <> "" Then
                writer.WriteElementString("nid", GUID_Nidiata)
            End If

            If TrasmTau <> 0 Then
                ' Unlike the other numbers, the Str text is trimmed here, so a positive value is
                ' written without the leading space Str adds.
                writer.WriteElementString("tt", Str(Me.TrasmTau).Trim)
            End If

            ' A value of -1 means no coating index is set, and then the element is left out.
            If indiceRivestimentoVetro <> -1 Then
                writer.WriteElementString("IndiceRivestimentoVetro", CStr(Me.indiceRivestimentoVetro))

            End If
            writer.WriteElementString("P_Vetro", CStr(P_Vetro))

            ' Only a True Sync is saved, so a missing element stands for False.
            If Sync Then
                writer.WriteElementString("sync", CStr(Me.Sync))
            End If

            ' CatMiTE is always written, while each cost and IVA value is added only when it is
            ' greater than zero.
            writer.WriteElementString("CatMiTE", CStr(CategoriaMiTE))
            If CostoMiTE > 0 Then
                writer.WriteElementString("CostoMiTE", Str(CostoMiTE))
            End If
            If CostoNonMiTE > 0 Then
                writer.WriteElementString("CostoNonMiTE", Str(CostoNonMiTE))
            End If
            If IVA > 0 Then
                writer.WriteElementString("IVA", Str(IVA))
            End If

            If CostoSchermaturaMiTE > 0 Then
                writer.WriteElementString("CostoSchermaturaMiTE", Str(CostoSchermaturaMiTE))
            End If

            ' Closes "Serramento". Each WriteStartElement above has its own WriteEndElement inside
            ' the same If branch, so the nesting stays balanced whichever optional groups are
            ' written.
            writer.WriteEndElement()

        End Sub

        ''' <summary>
        ''' Returning Nothing is the usual IXmlSerializable pattern when no schema is supplied this
        ''' way.
        ''' </summary>
        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema

            Return Nothing

        End Function

        ''' <summary>
        ''' Parameterless constructor, which XmlSerializer needs to create instances. It takes the
        ''' database name from Programma.Nome_db() and, unlike the other constructor, does not set
        ''' P_Vetro or indiceRivestimentoVetro.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' init runs first so the text fields are "" and the GUID and DataModifica are new
            ' before the defaults below are applied.
            init()
            _NomeDB = TERMOLOG.Strumenti.Programma.Nome_db()
            ' Sets the default shading state before the usage defaults are assigned.
            Default_TapparelleAbbassate()
            StrutturaOggettoIntervento = False
            Uso_PercentualeAreaCalcolo = 100.0
            initH()
        End Sub

        ''' <summary>
        ''' Constructor that takes the database name, current project and temporary folder from the
        ''' caller instead of looking up the database name.
        ''' </summary>
        Public Sub New(ByVal _nomeDB_ As String, ByVal _ProgettoCorrente_ As clProgetto, ByVal _folderTemp_ As String)

            MyBase.New()
            ' Placed after MyBase.New because VB requires the base constructor call to be the
            ' first statement. From here on, any failing assignment is skipped silently.
            On Error Resume Next
            init()
            _NomeDB = _nomeDB_
            progettoCorrente = _ProgettoCorrente_
            foldertemp = _folderTemp_
            Default_TapparelleAbbassate()
            StrutturaOggettoIntervento = False
            Uso_PercentualeAreaCalcolo = 100.0

            initH()
            ' Defaults that only this constructor sets. P_Vetro = 2 is later always written as
            ' P_Vetro, and CLEAR_GLASS is not -1, so IndiceRivestimentoVetro is written as well.
            P_Vetro = 2
            indiceRivestimentoVetro = E_TIPO_RIVESTIMENTO_VETRO.CLEAR_GLASS

        End Sub


        ''' <summary>
        ''' Gives the instance a new GUID and the current time, and sets every string field it
        ''' touches to "". The later comparisons with "" and the string writes in WriteXml then work
        ''' on empty text rather than Nothing.
        ''' </summary>
        Sub init()
            Me.DataModifica = Now
            Me.GUID = System.Guid.NewGuid.ToString

            Me.Nome = ""
            Me.Codice = ""
            primoVetro.NomeOpaca_Vetro = ""
            secondoVetro.NomeOpaca_Vetro = ""
            immagine = ""
            Note = ""
            Autore = ""
            Programma = ""
            Percorso = ""
            RicavatoDa = ""
            DisperdeVerso = ""
            Limiti_Archivio = ""
            Comune_Archivio = ""
            testoSchermatureMobili = ""

            GUID_Nidiata = ""


            Panes_H = ""
            Panes_V = ""


        End Sub

        ''' <summary>
        ''' Sets four fixed values on hre, hri, hci and hce. Both constructors call this, so these
        ''' values are reset on every new instance.
        ''' </summary>
        Sub initH()

            hre = 4.14
            hri = 5.13
            hci = 2.5
            hce = 20.0


        End Sub

        ''' <summary>
        ''' Runs the steps for the first set (argument True): geometry first, then Ug, Psi_g, Uf and
        ''' g_gl_n. Rs and DR are computed once for the element as a whole. The False pass for the
        ''' second set runs only when Doppio is set, and the final step is Calcola_Combinato or
        ''' Calcola_Singolo.
        ''' </summary>
        Sub Calcolo_Completo()

            ' A step that throws is skipped and the later steps still run, possibly on values left
            ' over from an earlier calculation.
            On Error Resume Next

            Calcola_Geometria(True)
            Calcola_Ug(True)
            Calcola_Psi_g(True)
            Calcola_Uf(True)
            Calcola_g_gl_n(True)
            Calcola_Rs()
            Calcola_DR()

            If Doppio Then
                Calcola_Geometria(False)
                Calcola_Ug(False)
                Calcola_Psi_g(False)
                Calcola_Uf(False)
                Calcola_g_gl_n(False)
            End If


            If Doppio Then
                Calcola_Combinato()
            Else
                Calcola_Singolo()
            End If

        End Sub

        ''' <summary>
        ''' Returns the bounding rectangle of the pane polygon built from laGeo. It calls
        ''' Geometria_GetPoligoni with origin 0,0 and scale 1, so the result is in the geometry's
        ''' own units. The divider polygons and the two lists filled by that call are not used.
        ''' </summary>
        Public Shared Function Geometria_GetIngombro(ByVal laGeo As GEOMETRIA) As System.Drawing.RectangleF
            On Error Resume Next

            Dim l_Resolution_geoDistDiv As List(Of Single) = Nothing
            Dim l_Offset_geoDistDiv As List(Of Single) = Nothing

            Dim gpLastra As POLIGONOR = Nothing
            Dim lagpDivisoreVert As New List(Of POLIGONOR)
            'gpLastra = lastra incollata
            'lagpDivisoreVert[i] = divisorio verticale i-esimo

            Geometria_GetPoligoni(laGeo, True, 0.0F, 0.0F, 1.0F, gpLastra, lagpDivisoreVert, l_Resolution_geoDistDiv, l_Offset_geoDistDiv)

            ' The minimums start at Single.MaxValue and the maximums at Single.MinValue, so the
            ' first point replaces all four. If the polygon has no points, the loop body never
            ' runs and the result is built from these starting values.
            Dim x_min As Single = Single.MaxValue
            Dim y_min As Single = Single.MaxValue

            Dim x_max As Single = Single.MinValue
            Dim y_max As Single = Single.MinValue

            Dim j As Integer = 0

            ' Only the first pt entries of punti are scanned. For example, points (0,0), (100,0),
            ' (100,150) and (0,150) give x 0 to 100 and y 0 to 150.
            For j = 0 To gpLastra.pt - 1

                x_min = Math.Min(gpLastra.punti(j).X, x_min)
                y_min = Math.Min(gpLastra.punti(j).Y, y_min)

                x_max = Math.Max(gpLastra.punti(j).X, x_max)
                y_max = Math.Max(gpLastra.punti(j).Y, y_max)

            Next

            ' The width and height are max minus min. For the example above this is RectangleF(0,
            ' 0, 100, 150).
            Return New System.Drawing.RectangleF(x_min, y_min, x_max - x_min, y_max - y_min)


        End Function


    End Class

End Namespace
