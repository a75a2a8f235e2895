' Describes one radiator for heat-cost accounting and computes its heat output. It holds
' dimensions, body type, valve, lockshield, thermostatic head and allocator data. Calcola turns
' those inputs into C, Q_UNI_60, the pipe outputs and the cached Volume and Superficie, and
' PotenzaTotale sums the results. The object persists in two separate formats: XmlSerializer uses
' the short r-names on the properties, while ReadXml and WriteXml walk a fixed sequence of
' long-named elements that must match on both sides. Shared helpers fill DotNetBar combos with the
' enum descriptions, one item per enum value.
Namespace Contabilizzazione
''' <summary>
''' XmlSerializer writes only public read/write properties, so it uses these short names, and the
''' read-only Volume, Superficie, PotenzaTotale and Text are never stored by it.
''' </summary>
<Serializable(), Xml.Serialization.XmlRoot("RadiatoriContabilizzazione")> _
Public Class Radiatore
    Implements ICloneable

    ''' <summary>
    ''' Calcolo del pricipio Unico Ripartitore
    ''' </summary>
    ''' <remarks></remarks>
    Enum E_TIPO_CALCOLO
        ''' <summary>
        ''' Calcola has dedicated branches only for METODODIMENSIONALE and METODOUNIEN442; every
        ''' other value, 2 through 7, falls into its last branch, which takes PotenzaRadiatore as
        ''' given.
        ''' </summary>
        <ComponentModel.Description("Metodo dimensionale UNI 10200")>
        METODODIMENSIONALE=0
        ''' <summary>
        ''' Deve essere usato per i corpi scaldanti sottoposti alla norma UNI EN 442-2.
        ''' </summary>
        ''' <remarks></remarks>
        <ComponentModel.Description("Metodo UNI EN 442-2")>
        METODOUNIEN442 = 1
        <ComponentModel.Description("Potenza assegnata")>
        POTENZAASSEGNATA=2
        ' named by part 012 (heat accounting)
        Manuale = 3
        Pot_term = 4
        POTENZA_RADIATORE_AMBIENTE_CARICO = 5
        POTENZA_TOTALE_AMBIENTE_CARICA = 6
        ' named by part 017 (the plant window)
        METODO_DIRETTO_1 = 7
    End Enum
    ' the heat-cost allocator's mounting on the radiator and the valve pipe's material, as the accounting program's radiator
    ' panel names them
    Public Enum E_RIP_INSTALLAZIONE
        ''' <summary>
        ''' No explicit values here, so the members are numbered 0 to 5 in declaration order, and
        ''' inserting or reordering members changes the number behind each name.
        ''' </summary>
        NON_DEFINITA
        INFERIORE_AL_CENTRO
        INFERIORE_AL_CENTRO_DX
        INFERIORE_SUL_LATO
        SUPERIORE_ALLA_MEDIA
        FINO_ALLA_META
    End Enum
    Public Enum E_MATERIALETUBOVALVOLA
        NESSUNO
        RAME
        COMPOSITO
    End Enum

    ''' <summary>
    ''' WriteXml stores this as its integer value and ReadXml converts it back with CInt, so the
    ''' numbers 0 to 3 must stay fixed.
    ''' </summary>
    Enum E_MONTAGGIO_TESTINA
        <ComponentModel.Description("Diretto su radiatore")>
        DIRETTA_SU_RADIATORE = 0
        <ComponentModel.Description("Con sensore a distanza")>
        CON_SENSORE_A_DISTANZA = 1
        <ComponentModel.Description("Con comando a distanza")>
        CON_COMANDO_A_DISTANZA = 2
        <ComponentModel.Description("Con volantino manuale")>
        CON_VOLANTINO_MANUALE = 3
    End Enum

    ''' <summary>
    ''' Older body-type table, used by Calcola when nuovaNorma is False; PiastraRadiante has no case
    ''' there, so C is left unchanged for it.
    ''' </summary>
    Enum E_TIPO_CORPO_SCALDANTE_10200
        <ComponentModel.Description("Ghisa, colonne piccole, mozzo 50 mm")>
        GHISA_COLPICCOLE_50 = 0
        <ComponentModel.Description("Ghisa, colonne piccole, mozzo 55 mm")>
        GHISA_COLPICCOLE_55 = 1
        <ComponentModel.Description("Ghisa, colonne grandi, mozzo 55 mm")>
        GHISA_COLGRANDI_55 = 2
        <ComponentModel.Description("Ghisa, colonne grandi, mozzo 60 mm")>
        GHISA_COLGRANDI_60 = 3
        <ComponentModel.Description("Ghisa o acciaio, colonne unite da diaframma")>
        GHISA_O_ACCIAIO = 4
        <ComponentModel.Description("Piastre di ghisa, colonne lisce")>
        PIASTRE_GHISA_LISCE = 5
        <ComponentModel.Description("Piastre di ghisa, colonne alettate")>
        PIASTRE_GHISA_ALETTATE = 6
        <ComponentModel.Description("Alluminio, molto alettato")>
        ALLUMINIO_MOLTO_ALETTATO = 7
        <ComponentModel.Description("Alluminio, mediamente alettato")>
        ALLUMINIO_MEDIAMENTE_ALETTATO = 8
        <ComponentModel.Description("Alluminio, poco alettato")>
        ALLUMINIO_POCO_ALETTATO = 9
        <ComponentModel.Description("Acciaio, piastra senza alettatura")>
        ACCIAIO_SENZA_ALETTE = 10
        <ComponentModel.Description("Acciaio, con alettatura posteriore")>
        ACCIAIO_CON_ALETTE_POSTERIORI = 11
        <ComponentModel.Description("Acciaio, con alettatura tra i ranghi")>
        ACCIAIO_CON_ALETTE_FRA_RANGHI = 12
        <ComponentModel.Description("Tubo nudo, tubi verticali od orizzontali")>
        TUBO_NUDO = 13
        ' named by part 012 (heat accounting)
        PiastraRadiante = 14
    End Enum

    ''' <summary>
    ''' GHISA_COLPICCOLE_60 is inserted at 2, so every later member is one higher than its namesake
    ''' in the older enum; the two integers are not interchangeable, e.g. TUBO_NUDO is 13 there and
    ''' 14 here.
    ''' </summary>
    Enum E_TIPO_CORPO_SCALDANTE_10200_2018
        <ComponentModel.Description("Ghisa, colonne piccole, mozzo 50 mm")>
        GHISA_COLPICCOLE_50 = 0
        <ComponentModel.Description("Ghisa, colonne piccole, mozzo 55 mm")>
        GHISA_COLPICCOLE_55 = 1
        <ComponentModel.Description("Ghisa, colonne piccole, mozzo 60 mm")>
        GHISA_COLPICCOLE_60 = 2
        <ComponentModel.Description("Ghisa, colonne grandi, mozzo 55 mm")>
        GHISA_COLGRANDI_55 = 3
        <ComponentModel.Description("Ghisa, colonne grandi, mozzo 60 mm")>
        GHISA_COLGRANDI_60 = 4
        <ComponentModel.Description("Ghisa o acciaio, colonne unite da diaframma")>
        GHISA_O_ACCIAIO = 5
        <ComponentModel.Description("Piastre di ghisa, colonne lisce")>
        PIASTRE_GHISA_LISCE = 6
        <ComponentModel.Description("Piastre di ghisa, colonne alettate")>
        PIASTRE_GHISA_ALETTATE = 7
        <ComponentModel.Description("Alluminio, molto alettato")>
        ALLUMINIO_MOLTO_ALETTATO = 8
        <ComponentModel.Description("Alluminio, mediamente alettato")>
        ALLUMINIO_MEDIAMENTE_ALETTATO = 9
        <ComponentModel.Description("Alluminio, poco alettato")>
        ALLUMINIO_POCO_ALETTATO = 10
        <ComponentModel.Description("Acciaio, piastra senza alettatura")>
        ACCIAIO_SENZA_ALETTE = 11
        <ComponentModel.Description("Acciaio, con alettatura posteriore")>
        ACCIAIO_CON_ALETTE_POSTERIORI = 12
        <ComponentModel.Description("Acciaio, con alettatura tra i ranghi")>
        ACCIAIO_CON_ALETTE_FRA_RANGHI = 13
        <ComponentModel.Description("Tubo nudo, tubi verticali od orizzontali")>
        TUBO_NUDO = 14
        ' named by part 012 (heat accounting)
        PiastraRadiante = 15
        Piastre_Flat_Panel = 16
    End Enum

    ''' <summary>
    ''' Text returns this code, so it is the label shown for the radiator.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("r3")>
    Public Property Codice As String = "Rad1"
    <Xml.Serialization.XmlAttribute("r4")>
    Public Property Descrizione As String = ""
    <Xml.Serialization.XmlAttribute("r2")>
    Public Property Immagine As String = ""
    ''' <summary>
    ''' Each new instance draws its own GUID; ReadXml overwrites it with the stored one, and
    ''' CambiaGUID replaces it.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("r1")>
    Public Property GUID As String = System.Guid.NewGuid.ToString
    <Xml.Serialization.XmlAttribute("r12")>
    Public Property MetodoCalcolo As E_TIPO_CALCOLO = E_TIPO_CALCOLO.METODODIMENSIONALE
    <Xml.Serialization.XmlAttribute("r11")>
    Public Property Larghezza As Double = 0.0#
    <Xml.Serialization.XmlAttribute("r10")>
    Public Property Altezza As Double = 0.0#
    <Xml.Serialization.XmlAttribute("r9")>
    Public Property Profondità As Double = 0.0#
    <Xml.Serialization.XmlAttribute("r7")>
    Public Property TipologiaUNI10200 As E_TIPO_CORPO_SCALDANTE_10200 = E_TIPO_CORPO_SCALDANTE_10200.GHISA_COLPICCOLE_50
    <Xml.Serialization.XmlAttribute("r8")>
    Public Property TipologiaUNI10200_2018 As E_TIPO_CORPO_SCALDANTE_10200_2018 = E_TIPO_CORPO_SCALDANTE_10200_2018.GHISA_COLPICCOLE_50
    ''' <summary>
    ''' Both an input and a result: Calcola overwrites C in the UNI EN 442 and dimensional branches
    ''' and leaves it untouched otherwise.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("r6")>
    Public Property C As Double = 0.0#
    ''' <summary>
    ''' Read only by the UNI EN 442 branch of Calcola, as the power in (60 / DeltaT) ^ Esponente442.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("r18")>
    Public Property Esponente442 As Double = 1.3
    ''' <summary>
    ''' Only the UNI EN 442 branch multiplies by this count; the dimensional branch treats the three
    ''' dimensions as the whole body.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("r16")>
    Public Property NumeroElementi As Int32 = 0
    <Xml.Serialization.XmlAttribute("r15")>
    Public Property Q_UNI_60 As Double = 0.0#
    <Xml.Serialization.XmlAttribute("r14")>
    Public Property Qn As Double = 0.0#
    ''' <summary>
    ''' Calcola resets a zero or negative value to 50 before using it in the UNI EN 442 branch, so
    ''' the property itself changes.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("r13")>
    Public Property DeltaT As Double = 50.0#
    <Xml.Serialization.XmlAttribute("r17")>
    Public Property ElementoSingolo As Boolean = False
    <Xml.Serialization.XmlElement("r20")>
    Public Property Detentore As ValvolaDetentore = New ValvolaDetentore
    <Xml.Serialization.XmlElement("r19")>
    Public Property valvola As ValvolaDetentore = New ValvolaDetentore
    <Xml.Serialization.XmlElement("r21")>
    Public Property TestinaTermostatica As Elementi.MarcaTipoModello = New Elementi.MarcaTipoModello
    <Xml.Serialization.XmlAttribute("r26")>
    Public Property MontaggioTestina As E_MONTAGGIO_TESTINA = E_MONTAGGIO_TESTINA.DIRETTA_SU_RADIATORE
    <Xml.Serialization.XmlAttribute("r25")>
    Public Property TestinaInstallataLatoValvola As Boolean = False
    <Xml.Serialization.XmlAttribute("r24")>
    Public Property TestinaInstallataSuPareteAdiacente As Boolean = False
    <Xml.Serialization.XmlAttribute("r23")>
    Public Property AltezzaTestinadaTerra As Double = 0.0#
    <Xml.Serialization.XmlAttribute("r22")>
    Public Property DistanzaTestinaDalRadiatore As Double = 0.0#
    ''' <summary>
    ''' Overwritten by Calcola in the two computed methods; for every other MetodoCalcolo it is the
    ''' value Calcola copies into Q_UNI_60.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("r30")>
    Public Property PotenzaRadiatore As Double = 0.0#
    <Xml.Serialization.XmlAttribute("r29")>
    Public Property PotenzaRadiatoreAuto As Boolean = True
    ''' <summary>
    ''' This and PotenzaTuboDetentore are rewritten by every Calcola call from the pipe diameter and
    ''' length of valvola and Detentore.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("r27")>
    Public Property PotenzaTuboValvola As Double = 0.0#
    <Xml.Serialization.XmlAttribute("r28")>
    Public Property PotenzaTuboDetentore As Double = 0.0#
    <Xml.Serialization.XmlElement("r5")>
    Public Property Anagrafica As Elementi.MarcaTipoModello = New Elementi.MarcaTipoModello
    <Xml.Serialization.XmlAttribute("r32")>
    Public Property DistanzaPompa As E_DISTANZA_POMPA = E_DISTANZA_POMPA.VICINO
    <Xml.Serialization.XmlAttribute("r31")>
    Public Property Maggiorazione As Int32 = 0
    <Xml.Serialization.XmlElement("r34")>
    Public Property LetturaRipartitori As LetturaContatoreCalore = New LetturaContatoreCalore
    <Xml.Serialization.XmlElement("r33")>
    Public Property Ripartitore As New Ripartitore
    ''' <summary>
    ''' Both are assigned only at the end of Calcola through their backing fields, so they read zero
    ''' until Calcola has run, and neither serializer stores them.
    ''' </summary>
    ReadOnly Property Volume As Double
    ReadOnly Property Superficie As Double

    Enum E_DISTANZA_POMPA
        VICINO = 0
        MEDIO = 1
        LONTANO = 2
    End Enum
    ''' <summary>
    ''' Ritorna la potenza calcolata
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property PotenzaTotale As Double
        Get
            ' Only as current as the last Calcola, which refreshes both pipe terms and, for the
            ' two computed methods, PotenzaRadiatore.
            Return PotenzaRadiatore + PotenzaTuboDetentore + PotenzaTuboValvola
        End Get
    End Property

    ReadOnly Property Text As String
        Get
            Return Codice
        End Get
    End Property

    ''' <summary>
    ''' Reads the long-named format in the exact order WriteXml writes it, because each
    ''' ReadElementString expects the named element next and throws if another one is there; there
    ''' is no error handler.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)

        ' If the reader is not on a Radiatore element, nothing is consumed and every property
        ' keeps its current value.
        If (reader.Name = "Radiatore") Then
            reader.ReadStartElement("Radiatore")
            Codice = reader.ReadElementString("Codice")
            Descrizione = reader.ReadElementString("Descrizione")
            Immagine = reader.ReadElementString("Immagine")
            GUID = reader.ReadElementString("GUID")
            ' CInt yields an Integer that is converted implicitly to the enum, which relies on
            ' Option Strict being off; the same holds for the other enum and integer reads below.
            MetodoCalcolo = CInt(reader.ReadElementString("MetodoCalcolo"))
            ' The nested objects read their own elements at the current position, so their place
            ' in this sequence is part of the format.
            Anagrafica.ReadXml(reader)
            ' Val reads a leading number with '.' as decimal separator regardless of culture and
            ' skips the leading space that Str writes.
            Larghezza = Val(reader.ReadElementString("L"))
            Altezza = Val(reader.ReadElementString("H"))
            Profondità = Val(reader.ReadElementString("P"))
            TipologiaUNI10200 = CInt(reader.ReadElementString("TipologiaUNI10200"))
            ' The element is optional: a stream without it leaves the reader on the next element,
            ' and the type falls back to the first member.
            If reader.Name = "TipologiaUNI10200_2018" Then
                TipologiaUNI10200_2018 = CInt(reader.ReadElementString())
            Else
                TipologiaUNI10200_2018 = E_TIPO_CORPO_SCALDANTE_10200_2018.GHISA_COLPICCOLE_50
            End If
            C = Val(reader.ReadElementString("C"))
            Esponente442 = Val(reader.ReadElementString("Esponente442"))
            ' Converted from the string to Int32 implicitly, so non-numeric text throws here,
            ' unlike Val, which would return 0.
            NumeroElementi = reader.ReadElementString("NumElementi")
            Q_UNI_60 = Val(reader.ReadElementString("QUNI_60"))
            Qn = Val(reader.ReadElementString("Qn"))
            DeltaT = Val(reader.ReadElementString("DeltaT"))
            ElementoSingolo = reader.ReadElementString("ElementoSingolo")
            Detentore.ReadXml(reader)
            valvola.ReadXml(reader)
            TestinaTermostatica.ReadXml(reader)
            ' After both are read, the valve's registry fields are replaced with those of the
            ' thermostatic head, so what valvola.ReadXml put there for these five fields does not
            ' survive.
            valvola.Anagrafica.IDDB = TestinaTermostatica.IDDB
            valvola.Anagrafica.Marca = TestinaTermostatica.Marca
            valvola.Anagrafica.Modello = TestinaTermostatica.Modello
            valvola.Anagrafica.Note = TestinaTermostatica.Note
            valvola.Anagrafica.Presente = TestinaTermostatica.Presente
            MontaggioTestina = CInt(reader.ReadElementString("MontaggioTestina"))
            TestinaInstallataLatoValvola = CBool(reader.ReadElementString("TestinaInstallataLatovalvola"))
            TestinaInstallataSuPareteAdiacente = CBool(reader.ReadElementString("TestinaInstallataSuPareteAdiacente"))
            ' These two are written in the writing machine's own culture, so a decimal comma is read
            ' as a point.
            AltezzaTestinadaTerra = Val(Replace(reader.ReadElementString("AltezzaTestinadaTerra"), ",", "."))
            DistanzaTestinaDalRadiatore = Val(Replace(reader.ReadElementString("DistanzaTestinaDalradiatore"), ",", "."))
            ' The next values are written with Str, so Val reads them back; the booleans
            ' round-trip as True or False text through CBool.
            PotenzaRadiatore = Val(reader.ReadElementString("PotenzaRadiatore"))
            PotenzaRadiatoreAuto = CBool(reader.ReadElementString("PotenzaRadiatoreAuto"))
            PotenzaTuboValvola = Val(reader.ReadElementString("PotenzaTuboValvola"))
            PotenzaTuboDetentore = Val(reader.ReadElementString("PotenzaTuboDetentore"))
            Maggiorazione = reader.ReadElementString("Maggiorazione")
            DistanzaPompa = CInt(reader.ReadElementString("DistanzaDaPompa"))
            ' The reading and allocator objects come last, so they must also be written last.
            LetturaRipartitori.ReadXml(reader)
            Ripartitore.ReadXml(reader)
            ' Consumes the closing Radiatore tag so the caller's reader is left after this
            ' radiator.
            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Writes one Radiatore element whose child order ReadXml depends on; any element added here
    ''' must be read at the same position there.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        ' An error in any statement is skipped and writing resumes with the next element.
        On Error Resume Next
        writer.WriteStartElement("Radiatore")
        writer.WriteElementString("Codice", Codice)
        writer.WriteElementString("Descrizione", Descrizione)
        writer.WriteElementString("Immagine", Immagine)
        writer.WriteElementString("GUID", Me.GUID)
        writer.WriteElementString("MetodoCalcolo", CInt(MetodoCalcolo))
        Anagrafica.WriteXml(writer)
        ' Str always uses '.' as decimal separator and puts a space before non-negative numbers,
        ' which Val accepts on reading.
        writer.WriteElementString("L", Str(Larghezza))
        writer.WriteElementString("H", Str(Altezza))
        writer.WriteElementString("P", Str(Profondità))
        writer.WriteElementString("TipologiaUNI10200", CInt(TipologiaUNI10200))
        ' Always written, so streams from this method always carry the optional element that
        ' ReadXml checks for.
        writer.WriteElementString("TipologiaUNI10200_2018", CInt(TipologiaUNI10200_2018))
        writer.WriteElementString("C", Str(C))
        writer.WriteElementString("Esponente442", Str(Esponente442))
        writer.WriteElementString("NumElementi", NumeroElementi)
        writer.WriteElementString("QUNI_60", Str(Q_UNI_60))
        writer.WriteElementString("Qn", Str(Qn))
        writer.WriteElementString("DeltaT", Str(DeltaT))
        writer.WriteElementString("ElementoSingolo", ElementoSingolo)
        Detentore.WriteXml(writer)
        valvola.WriteXml(writer)
        TestinaTermostatica.WriteXml(writer)
        writer.WriteElementString("MontaggioTestina", CInt(MontaggioTestina))
        writer.WriteElementString("TestinaInstallataLatovalvola", Me.TestinaInstallataLatoValvola)
        writer.WriteElementString("TestinaInstallataSuPareteAdiacente", Me.TestinaInstallataSuPareteAdiacente)
        ' These two doubles go through implicit string conversion, which follows the current
        ' culture, hence the comma replacement in ReadXml.
        writer.WriteElementString("AltezzaTestinadaTerra", Me.AltezzaTestinadaTerra)
        writer.WriteElementString("DistanzaTestinaDalradiatore", DistanzaTestinaDalRadiatore)
        writer.WriteElementString("PotenzaRadiatore", Str(Me.PotenzaRadiatore))
        writer.WriteElementString("PotenzaRadiatoreAuto", PotenzaRadiatoreAuto)
        writer.WriteElementString("PotenzaTuboValvola", Str(Me.PotenzaTuboValvola))
        writer.WriteElementString("PotenzaTuboDetentore", Str(Me.PotenzaTuboDetentore))
        writer.WriteElementString("Maggiorazione", Maggiorazione)
        writer.WriteElementString("DistanzaDaPompa", CInt(DistanzaPompa))
        LetturaRipartitori.WriteXml(writer)
        Ripartitore.WriteXml(writer)
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Delegates to the shared Serializzatore helper with this runtime type; callers receive Object
    ''' and must cast it to Radiatore.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(Radiatore))
    End Function
    ''' <summary>
    ''' Assegna un nuovo codice GUID
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CambiaGUID()
        ' Gives a copy its own identity, for example after Clone, which otherwise keeps the same
        ' GUID text if the helper copies properties.
        On Error Resume Next
        Me.GUID = System.Guid.NewGuid.ToString
    End Sub
    ''' <summary>
    ''' Calcola la potenza corretta in base al metodo di calcolo specificato
    ''' </summary>
    ''' <param name="nuovaNorma"></param>
    ''' <remarks></remarks>
    Public Sub Calcola(ByVal nuovaNorma As Boolean)
        ' Any error skips to the next statement, so a failing step leaves the properties it would
        ' have set at their previous values.
        On Error Resume Next
        Dim fi As Double
        Dim superficieTotaleTemp, volumeTemp As Double
        Dim superficieC, volumeC, altezzaM, larghezzaM, profonditaM As Double
        ' UNI EN 442: derives C from the catalog output so that a reference block of 10 elements
        ' reproduces 10 times the per-element output, then applies that C to the actual element
        ' count.
        If MetodoCalcolo = E_TIPO_CALCOLO.METODOUNIEN442 Then
            If DeltaT <= 0.0# Then DeltaT = 50.0
            ' Width faces scale with NumeroElementi and the two end faces are counted once; e.g. H
            ' 600, L 80, P 100, N 10 gives (960000 + 160000 + 120000) / 1000000 = 1.24.
            superficieTotaleTemp = ((2 * Altezza * Larghezza * NumeroElementi) + (2 * Profondità * Larghezza * NumeroElementi) + (2 * Profondità * Altezza)) / 1000000
            volumeTemp = (Altezza / 1000) * ((Larghezza * NumeroElementi) / 1000) * (Profondità / 1000)
            ' Brings Qn from DeltaT to 60: with Qn 100 and DeltaT 60 the factor is 1 and fi is
            ' 100; with DeltaT 50 and exponent 1.3, Qn 1000 becomes about 1267.5.
            fi = Qn * (60 / DeltaT) ^ Esponente442
            larghezzaM = Larghezza / 1000
            altezzaM = Altezza / 1000
            profonditaM = Profondità / 1000
            ' Reference block of 10 elements, with dimensions divided by 1000; with the sizes
            ' above, superficieC is 2 * (0.48 + 0.08 + 0.06) = 1.24 and volumeC is 0.048.
            superficieC = 2 * (altezzaM * larghezzaM * 10 + profonditaM * larghezzaM * 10 + profonditaM * altezzaM)
            volumeC = altezzaM * larghezzaM * profonditaM * 10
            If volumeC > 0 Then
                ' Solves 314 * superficieC + C * volumeC = 10 * fi for C; with fi 100 this gives
                ' (1000 - 389.36) / 0.048 ≈ 12721.7.
                C = (10 * fi - 314 * superficieC) / volumeC
            Else
                C = 0.0#
            End If
            ' A zero dimension makes volumeC zero, and a large surface term can make C negative;
            ' both cases end with C at zero, leaving only the surface term.
            If C < 0 Then C = 0.0#
            ' With N 10 the totals equal the reference block, so Q is 389.36 + 610.64 = 1000, ten
            ' times fi; other counts scale the width faces and the volume.
            Q_UNI_60 = 314 * superficieTotaleTemp + C * volumeTemp
            PotenzaRadiatore = Q_UNI_60
        ElseIf MetodoCalcolo = E_TIPO_CALCOLO.METODODIMENSIONALE Then
            ' Dimensional method: surface and volume of a single box from the three dimensions,
            ' with C chosen from a fixed table by body type.
            superficieTotaleTemp = ((2 * Altezza * Larghezza) + (2 * Profondità * Larghezza) + (2 * Profondità * Altezza)) / 1000000
            volumeTemp = (Altezza / 1000) * (Larghezza / 1000) * (Profondità / 1000)
            ' The True choice reads the newer table, which differs from the older one in
            ' GHISA_COLGRANDI_55 and GHISA_COLGRANDI_60 and adds GHISA_COLPICCOLE_60.
            If nuovaNorma Then
                ' PiastraRadiante and Piastre_Flat_Panel have no case, so C keeps the value it
                ' already held.
                Select Case TipologiaUNI10200_2018
                    Case E_TIPO_CORPO_SCALDANTE_10200_2018.GHISA_COLPICCOLE_50 : C = 18000
                    Case E_TIPO_CORPO_SCALDANTE_10200_2018.GHISA_COLPICCOLE_55 : C = 16900
                    Case E_TIPO_CORPO_SCALDANTE_10200_2018.GHISA_COLPICCOLE_60 : C = 15500
                    Case E_TIPO_CORPO_SCALDANTE_10200_2018.GHISA_COLGRANDI_55 : C = 18600
                    Case E_TIPO_CORPO_SCALDANTE_10200_2018.GHISA_COLGRANDI_60 : C = 17600
                    Case E_TIPO_CORPO_SCALDANTE_10200_2018.GHISA_O_ACCIAIO : C = 16900
                    Case E_TIPO_CORPO_SCALDANTE_10200_2018.PIASTRE_GHISA_LISCE : C = 20300
                    Case E_TIPO_CORPO_SCALDANTE_10200_2018.PIASTRE_GHISA_ALETTATE : C = 21400
                    Case E_TIPO_CORPO_SCALDANTE_10200_2018.ALLUMINIO_MOLTO_ALETTATO : C = 28100
                    Case E_TIPO_CORPO_SCALDANTE_10200_2018.ALLUMINIO_MEDIAMENTE_ALETTATO : C = 24800
                    Case E_TIPO_CORPO_SCALDANTE_10200_2018.ALLUMINIO_POCO_ALETTATO : C = 21400
                    Case E_TIPO_CORPO_SCALDANTE_10200_2018.ACCIAIO_SENZA_ALETTE : C = 20300
                    Case E_TIPO_CORPO_SCALDANTE_10200_2018.ACCIAIO_CON_ALETTE_POSTERIORI : C = 23600
                    Case E_TIPO_CORPO_SCALDANTE_10200_2018.ACCIAIO_CON_ALETTE_FRA_RANGHI : C = 22500
                    Case E_TIPO_CORPO_SCALDANTE_10200_2018.TUBO_NUDO : C = 7000
                End Select
            Else
                Select Case TipologiaUNI10200
                    Case E_TIPO_CORPO_SCALDANTE_10200.GHISA_COLPICCOLE_50 : C = 18000
                    Case E_TIPO_CORPO_SCALDANTE_10200.GHISA_COLPICCOLE_55 : C = 16900
                    Case E_TIPO_CORPO_SCALDANTE_10200.GHISA_COLGRANDI_55 : C = 18000
                    Case E_TIPO_CORPO_SCALDANTE_10200.GHISA_COLGRANDI_60 : C = 17000
                    Case E_TIPO_CORPO_SCALDANTE_10200.GHISA_O_ACCIAIO : C = 16900
                    Case E_TIPO_CORPO_SCALDANTE_10200.PIASTRE_GHISA_LISCE : C = 20300
                    Case E_TIPO_CORPO_SCALDANTE_10200.PIASTRE_GHISA_ALETTATE : C = 21400
                    Case E_TIPO_CORPO_SCALDANTE_10200.ALLUMINIO_MOLTO_ALETTATO : C = 28100
                    Case E_TIPO_CORPO_SCALDANTE_10200.ALLUMINIO_MEDIAMENTE_ALETTATO : C = 24800
                    Case E_TIPO_CORPO_SCALDANTE_10200.ALLUMINIO_POCO_ALETTATO : C = 21400
                    Case E_TIPO_CORPO_SCALDANTE_10200.ACCIAIO_SENZA_ALETTE : C = 20300
                    Case E_TIPO_CORPO_SCALDANTE_10200.ACCIAIO_CON_ALETTE_POSTERIORI : C = 23600
                    Case E_TIPO_CORPO_SCALDANTE_10200.ACCIAIO_CON_ALETTE_FRA_RANGHI : C = 22500
                    Case E_TIPO_CORPO_SCALDANTE_10200.TUBO_NUDO : C = 7000
                End Select

            End If

            ' E.g. H 600, L 80, P 100 with C 18000: surface 0.232 and volume 0.0048 give 72.848 +
            ' 86.4 ≈ 159.2.
            Q_UNI_60 = 314 * superficieTotaleTemp + C * volumeTemp
            PotenzaRadiatore = Q_UNI_60
        Else
            ' For every other method the entered PotenzaRadiatore is taken as the result
            ' unchanged.
            Q_UNI_60 = PotenzaRadiatore
        End If

        ' Pipe output is the per-diameter value times LunghezzaTubo divided by 1000; e.g. diameter
        ' "14" with length 500 gives 23 * 0.5 = 11.5. It runs for every method.
        Dim PRes As Double = Calcolo_EpsilonTb(valvola.DiametroTubo) * valvola.LunghezzaTubo / 1000
        Dim PCl As Double = Calcolo_EpsilonTb(Detentore.DiametroTubo) * Detentore.LunghezzaTubo / 1000
        valvola.Fi = PRes
        Detentore.Fi = PCl
        PotenzaTuboValvola = valvola.Fi
        PotenzaTuboDetentore = Detentore.Fi
        ' Stores the surface and volume of the chosen branch; the last branch leaves both locals
        ' at zero, so they reset.
        _Superficie = superficieTotaleTemp
        _Volume = volumeTemp
    End Sub
    ''' <summary>
    ''' Restituisce la perdita termica
    ''' </summary>
    ''' <param name="diametro">Diaemtro del tubo</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Calcolo_EpsilonTb(ByVal diametro As String) As Double
        ' Unlisted diameters match no case, and the function returns the Double default of 0, so
        ' that pipe adds nothing.
        Select Case diametro.ToLower
            Case "10" : Return (16.0#)
            Case "12" : Return (20.0#)
            Case "14" : Return (23.0#)
            Case "16" : Return (27.0#)
            Case "18" : Return (29.0#)
            ' Inch sizes include a literal double quote, so the stored diameter text must carry
            ' it, e.g. 1/2" followed by the quote mark.
            Case "3/8""" : Return (28.0#)
            Case "1/2""" : Return (35.0#)
            Case "3/4""" : Return (44.0#)
            Case "1""" : Return (55.0#)
        End Select
    End Function
    ''' <summary>
    ''' Riempe la combo specificata elencando la tipologia del montaggio 
    ''' della testina
    ''' </summary>
    ''' <param name="combo">Combo da riempire</param>
    ''' <remarks></remarks>
    Public Shared Sub RiempiCombo_MONTAGGIO_TESTINA(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        ' Errors are skipped; if Items.Clear or Add fails, the combo may be left partly filled.
        On Error Resume Next
        combo.BeginUpdate()
        combo.Items.Clear()
        ' GetValues returns the members in ascending numeric order, and these values run from 0
        ' without gaps, so each item's index equals its enum value.
        For Each Tipo As E_MONTAGGIO_TESTINA In System.Enum.GetValues(GetType(E_MONTAGGIO_TESTINA))
            combo.Items.Add(Globale.GetEnumDescription([Tipo]))
        Next
        combo.EndUpdate()
    End Sub
    ''' <summary>
    ''' Riempe la combo specificata elencando le possibilità dei tipi di calcolo
    ''' </summary>
    ''' <param name="combo">Combo da riempire</param>
    ''' <remarks></remarks>
    Public Shared Sub RiempiCombo_TIPO_CALCOLO(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        combo.BeginUpdate()
        combo.Items.Clear()
        ' E_TIPO_CALCOLO runs from 0 to 7 without gaps, so the item index can be converted
        ' straight to MetodoCalcolo.
        For Each Tipo As E_TIPO_CALCOLO In System.Enum.GetValues(GetType(E_TIPO_CALCOLO))
            combo.Items.Add(Globale.GetEnumDescription([Tipo]))
        Next
        combo.EndUpdate()
    End Sub
    ''' <summary>
    ''' Riempe la combo specificata elencando le possibilità dei tipi di corpi scaldanti e delle loro dimensioni
    ''' </summary>
    ''' <param name="combo">Combo da riempire</param>
    ''' <remarks></remarks>
    Public Shared Sub RiempiCombo_TIPO_CORPO_SCALDANTE_10200(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        combo.BeginUpdate()
        combo.Items.Clear()
        ' The older table runs from 0 to 14, so 15 items are added, index equal to value.
        For Each Tipo As E_TIPO_CORPO_SCALDANTE_10200 In System.Enum.GetValues(GetType(E_TIPO_CORPO_SCALDANTE_10200))
            combo.Items.Add(Globale.GetEnumDescription([Tipo]))
        Next
        combo.EndUpdate()
    End Sub

    ''' <summary>
    ''' Riempe la combo specificata elencando le possibilità dei tipi di corpi scaldanti e delle loro dimensioni
    ''' </summary>
    ''' <param name="combo">Combo da riempire</param>
    ''' <remarks></remarks>
    Public Shared Sub RiempiCombo_TIPO_CORPO_SCALDANTE_10200_2018(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        combo.BeginUpdate()
        combo.Items.Clear()
        ' The newer table runs from 0 to 16, so 17 items are added; an index from this combo does
        ' not fit the older enum.
        For Each Tipo As E_TIPO_CORPO_SCALDANTE_10200_2018 In System.Enum.GetValues(GetType(E_TIPO_CORPO_SCALDANTE_10200_2018))
            combo.Items.Add(Globale.GetEnumDescription([Tipo]))
        Next
        combo.EndUpdate()
    End Sub
End Class
End Namespace
