' Holds the settings of a water distribution subsystem that serves the H and C services, and
' stores them in two ways: XmlSerializer attributes with short codes (x100…x123) and a
' hand-written ReadXml/WriteXml pair that uses named elements inside a Distribuzione_SI_H wrapper.
' The read-only properties choose between the tabular and the detailed method by combining
' boolTabellare_piu_Dettagliata_2013 with the inherited boolTabellareIdronico. The stringa_
' functions turn the combo indices into resource labels, picking the label set from cmbImpianto
' and the building's CENTRALIZZATO_Riscaldamento flag. Clone hands the work to Serializzatore with
' this concrete type.
Imports TERMOLOG.Strumenti
Imports System.Xml
Imports System.Xml.Serialization
Imports RensaTra

''' <summary>
''' The XmlRoot name and the short attribute codes are the keys XmlSerializer uses. ReadXml and
''' WriteXml below use their own long element names, so the two stored forms are not
''' interchangeable.
''' </summary>
<Serializable(), XmlRoot("DisHCAcquaSI")> Public Class cl_Distribuzione_SI_Acqua_H_C
    Inherits cl_Distribuzione_SI
    Implements ICloneable

#Region "Proprieta"

    '***********************************************
    '***************** Attributi *******************
    '***********************************************
    <XmlAttribute("x100")> Public Property boolTabellare_piu_Dettagliata_2013 As Boolean
    <XmlAttribute("x101")> Public Property cmbImpianto As Integer
    <XmlAttribute("x102")> Public Property cmbTipoDistribuzione_H As Integer
    <XmlAttribute("x103")> Public Property cmbTipoDistribuzione_C As Integer
    <XmlAttribute("x104")> Public Property cmbIsolamentoDistribuzione As Integer
    <XmlAttribute("x105")> Public Property cmbAltezzaEdificio As Integer
    ''' <summary>
    ''' New instances start at 0.99. ReadXml overwrites the value only from the EtaDCalcolato
    ''' element and discards an element named EtaD.
    ''' </summary>
    <XmlAttribute("x106")> Public Property EtaD As Double = 0.99
    <XmlAttribute("x109")> Public Property cmbNPiani As Integer

    ''' <summary>
    ''' Starts as an empty collection, so it is never Nothing on a freshly built object.
    ''' </summary>
    <XmlArray("x110"), XmlArrayItem("x")> Public Property Tubazioni As clCollezioneTubazioni = New clCollezioneTubazioni

    ''' <summary>
    ''' These defaults (True, True, 0, False) stay in place when reading XML that lacks the matching
    ''' elements, because ReadXml assigns a field only when its element name is the current node.
    ''' </summary>
    <XmlAttribute("x111")> Public Property boolPortataTemperaturaMandataCostanti_2013 As Boolean = True
    <XmlAttribute("x112")> Public Property boolSistemaGenerazioneTemperaturaFissa_2013 As Boolean = True
    <XmlAttribute("x113")> Public Property T_f_des_gen_2013 As Double = 0
    <XmlAttribute("x114")> Public Property boolRegolazioneDiAmbienteH_Idronica_2013 As Boolean = False

    <XmlAttribute("x115")> Public Property PortataAcqua As Double = 0
    <XmlAttribute("x116")> Public Property Prevalenza As Double = 0

    ''' <summary>
    ''' Unlike the other indices, this one is written without Str and read back by implicit
    ''' conversion instead of Val.
    ''' </summary>
    <XmlAttribute("x121")> Public Property cmbTipoVelocita As Integer

    <XmlAttribute("x123")> Public Property PA_SistemaDistribuzione As Double

#End Region

#Region "Tipi"

    ''' <summary>
    ''' The numeric values matter: QualeDistribuzione falls back to the default 0, which is
    ''' Solo_Tabellare.
    ''' </summary>
    Public Enum E_QUALE_DISTRIBUZIONE
        Solo_Tabellare = 0
        Solo_Dettagliata = 1
        Tabellare_piu_Dettagliata = 2
    End Enum

#End Region

#Region "costruttore"

    ''' <summary>
    ''' Boolean already defaults to False, so this line changes nothing. The property initializers
    ''' above run before it.
    ''' </summary>
    Public Sub New()
        boolTabellare_piu_Dettagliata_2013 = False
    End Sub

#End Region

#Region "Proprieta'"

    ''' <summary>
    ''' progettoCorrente is not used. For H the combined flag wins: with
    ''' boolTabellare_piu_Dettagliata_2013 True the result is Tabellare_piu_Dettagliata whatever
    ''' boolTabellareIdronico says. For C that flag is ignored. Any other service leaves the Select
    ''' without a Return, so the property yields 0, which is Solo_Tabellare.
    ''' </summary>
    Public ReadOnly Property QualeDistribuzione(ByVal Servizio As ClGlobal.E_SERVIZIO, ByVal progettoCorrente As clProgetto) As E_QUALE_DISTRIBUZIONE
        Get
            Select Case Servizio
                Case ClGlobal.E_SERVIZIO.H
                    If boolTabellare_piu_Dettagliata_2013 Then : Return E_QUALE_DISTRIBUZIONE.Tabellare_piu_Dettagliata
                    ElseIf boolTabellareIdronico Then : Return E_QUALE_DISTRIBUZIONE.Solo_Tabellare
                    Else : Return E_QUALE_DISTRIBUZIONE.Solo_Dettagliata
                    End If
                Case ClGlobal.E_SERVIZIO.C
                    If boolTabellareIdronico Then : Return E_QUALE_DISTRIBUZIONE.Solo_Tabellare
                    Else : Return E_QUALE_DISTRIBUZIONE.Solo_Dettagliata
                    End If
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Equals boolTabellare_piu_Dettagliata_2013 OrElse Not boolTabellareIdronico. It ignores the
    ''' service, so it agrees with QualeDistribuzione only for H.
    ''' </summary>
    Public ReadOnly Property Si_Distribuzione_Dettagliata_2013 As Boolean
        Get
            If boolTabellare_piu_Dettagliata_2013 Then
                Return True
            Else
                If boolTabellareIdronico Then
                    Return False
                Else
                    Return True
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Equals boolTabellare_piu_Dettagliata_2013 OrElse boolTabellareIdronico. When the combined
    ''' flag is set, both this property and the detailed one return True.
    ''' </summary>
    Public ReadOnly Property Si_Distribuzione_Tabellare_2013 As Boolean
        Get
            If boolTabellare_piu_Dettagliata_2013 Then
                Return True
            Else
                If boolTabellareIdronico Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Both branches of CENTRALIZZATO_Riscaldamento map the indices the same way, so only
    ''' cmbImpianto and cmbIsolamentoDistribuzione decide the result. An index pair with no case
    ''' leaves the function returning Nothing, and On Error Resume Next swallows any error.
    ''' </summary>
    Public Function stringa_cmbIsolamentoDistribuzione(ByVal progettoCorrente As clProgetto, ByVal Edificio As Edificio.Edificio) As String
        On Error Resume Next

        If Edificio.CENTRALIZZATO_Riscaldamento Then
            ' cmbImpianto 0 offers two insulation choices and cmbImpianto 1 offers four. For
            ' example, cmbImpianto=1 with cmbIsolamentoDistribuzione=2 gives
            ' Isolamento_medio_con_materiali.
            Select Case cmbImpianto
                Case 0
                    Select Case cmbIsolamentoDistribuzione
                        Case 0
                            stringa_cmbIsolamentoDistribuzione = My.Resources.Resources.Isolamento_con_spessori_confor
                        Case 1
                            stringa_cmbIsolamentoDistribuzione = My.Resources.Resources.Isolamento_scadente_o_inesiste
                        Case Else
                    End Select
                Case 1
                    Select Case cmbIsolamentoDistribuzione
                        Case 0
                            stringa_cmbIsolamentoDistribuzione = My.Resources.Resources.Isolamento_con_spessori_confor
                        Case 1
                            stringa_cmbIsolamentoDistribuzione = My.Resources.Resources.Isolamento_discreto_di_spessor
                        Case 2
                            stringa_cmbIsolamentoDistribuzione = My.Resources.Resources.Isolamento_medio_con_materiali
                        Case 3
                            stringa_cmbIsolamentoDistribuzione = My.Resources.Resources.Isolamento_insufficiente_grave
                    End Select
            End Select
        Else
            Select Case cmbImpianto
                Case 0
                    Select Case cmbIsolamentoDistribuzione
                        Case 0
                            stringa_cmbIsolamentoDistribuzione = My.Resources.Resources.Isolamento_con_spessori_confor
                        Case 1
                            stringa_cmbIsolamentoDistribuzione = My.Resources.Resources.Isolamento_scadente_o_inesiste
                        Case Else
                    End Select
                Case 1
                    Select Case cmbIsolamentoDistribuzione
                        Case 0
                            stringa_cmbIsolamentoDistribuzione = My.Resources.Resources.Isolamento_con_spessori_confor
                        Case 1
                            stringa_cmbIsolamentoDistribuzione = My.Resources.Resources.Isolamento_discreto_di_spessor
                        Case 2
                            stringa_cmbIsolamentoDistribuzione = My.Resources.Resources.Isolamento_medio_con_materiali
                        Case 3
                            stringa_cmbIsolamentoDistribuzione = My.Resources.Resources.Isolamento_insufficiente_grave
                    End Select
            End Select
        End If
    End Function


    ''' <summary>
    ''' Here the flag matters. With cmbImpianto=1 and cmbTipoDistribuzione_H=0, a centralized
    ''' building gets Montanti_non_isolati_correnti_ and an autonomous one gets
    ''' Tubazioni_correnti_nel_cantina. Unmatched indices return Nothing.
    ''' </summary>
    Public Function stringa_cmbTipoDistribuzione_H(ByVal progettoCorrente As clProgetto, ByVal Edificio As Edificio.Edificio) As String
        On Error Resume Next

        If Edificio.CENTRALIZZATO_Riscaldamento Then
            Select Case cmbImpianto
                Case 0
                    Select Case cmbTipoDistribuzione_H
                        Case 0
                            stringa_cmbTipoDistribuzione_H = My.Resources.Resources.Impianto_autonomo_a_piano_inte
                        Case 1
                            stringa_cmbTipoDistribuzione_H = My.Resources.Resources.Impianto_autonomo_a_piano_terr
                        Case 2
                            stringa_cmbTipoDistribuzione_H = My.Resources.Resources.Impianto_autonomo_a_piano_terr0
                        Case Else
                    End Select
                Case 1
                    Select Case cmbTipoDistribuzione_H
                        Case 0
                            stringa_cmbTipoDistribuzione_H = My.Resources.Resources.Montanti_non_isolati_correnti_
                        Case 1
                            stringa_cmbTipoDistribuzione_H = My.Resources.Resources.Montanti_non_isolati_correnti_0
                        Case 2
                            stringa_cmbTipoDistribuzione_H = My.Resources.Resources.Montanti_non_isolati_correnti_1
                    End Select
            End Select
        Else
            Select Case cmbImpianto
                Case 0
                    Select Case cmbTipoDistribuzione_H
                        Case 0
                            stringa_cmbTipoDistribuzione_H = My.Resources.Resources.Impianto_autonomo_a_piano_inte
                        Case 1
                            stringa_cmbTipoDistribuzione_H = My.Resources.Resources.Impianto_autonomo_a_piano_terr1
                        Case 2
                            stringa_cmbTipoDistribuzione_H = My.Resources.Resources.Impianto_autonomo_a_piano_terr2
                        Case Else
                    End Select
                Case 1
                    Select Case cmbTipoDistribuzione_H
                        Case 0
                            stringa_cmbTipoDistribuzione_H = My.Resources.Resources.Tubazioni_correnti_nel_cantina
                        Case 1
                            stringa_cmbTipoDistribuzione_H = My.Resources.Resources.Tubazioni_incassate_a_paviment
                        Case 2
                            stringa_cmbTipoDistribuzione_H = My.Resources.Resources.Tubazioni_incassate_a_paviment0
                    End Select
            End Select
        End If
    End Function

    ''' <summary>
    ''' cmbImpianto selects between two layout labels, and the label set depends on the centralized
    ''' flag. Values other than 0 and 1 return Nothing.
    ''' </summary>
    Public Function stringa_cmbImpianto(ByVal progettoCorrente As clProgetto, ByVal Edificio As Edificio.Edificio) As String
        On Error Resume Next
        If Edificio.CENTRALIZZATO_Riscaldamento Then
            Select Case cmbImpianto
                Case 0 : stringa_cmbImpianto = My.Resources.Resources.Impianto_unifamiliari_a_zone_i
                Case 1 : stringa_cmbImpianto = My.Resources.Resources.Distribuzione_orizzontale_nel_
                Case Else
            End Select
        Else
            Select Case cmbImpianto
                Case 0 : stringa_cmbImpianto = My.Resources.Resources.Impianto_autonomi_con_generato
                Case 1 : stringa_cmbImpianto = My.Resources.Resources.Impianto_autonomi_in_edificio_
            End Select
        End If
    End Function

#End Region

#Region "Serializzazione"

    ''' <summary>
    ''' Does nothing unless the reader is positioned on Distribuzione_SI_H, and in that case it
    ''' leaves the object unchanged. Each If consumes its element only when that element is the
    ''' current node, so a missing element is skipped and the field keeps its current value. An
    ''' element in a different order stays current, so the checks in between fail; that is why the
    ''' sequence must match WriteXml.
    ''' </summary>
    Public Overloads Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next

        If reader.Name = "Distribuzione_SI_H" Then
            reader.ReadStartElement("Distribuzione_SI_H")
            ' The base class reads its own elements first, matching the order in which WriteXml
            ' calls MyBase.WriteXml.
            MyBase.ReadXml(reader)

            ' Str writes non-negative numbers with a leading space, and Val skips that space, so
            ' Str(3) = " 3" reads back as 3. Val also returns 0 for text that is not numeric.
            If reader.Name = "cmbImpianto" Then cmbImpianto = Val(reader.ReadElementString("cmbImpianto"))
            If reader.Name = "cmbTipoDistribuzione" Then cmbTipoDistribuzione_H = Val(reader.ReadElementString("cmbTipoDistribuzione"))
            If reader.Name = "cmbTipoDistribuzione_C" Then cmbTipoDistribuzione_C = Val(reader.ReadElementString("cmbTipoDistribuzione_C"))
            If reader.Name = "cmbIsolamentoDistribuzione" Then cmbIsolamentoDistribuzione = Val(reader.ReadElementString("cmbIsolamentoDistribuzione"))
            If reader.Name = "cmbAltezzaEdificio" Then cmbAltezzaEdificio = Val(reader.ReadElementString("cmbAltezzaEdificio"))
            If reader.Name = "EtaDCalcolato" Then EtaD = Val(reader.ReadElementString("EtaDCalcolato"))
            ' This element and EtaD, PortataAria, Pressione, EtaVn, boolSistemaDistribuzione_Acqua
            ' and cmbTempoAttivazione are read only to move past them; their values are discarded.
            If reader.Name = "cmbFattoreCorrezioneEtaD" Then reader.ReadElementString("cmbFattoreCorrezioneEtaD")
            If reader.Name = "EtaD" Then reader.ReadElementString("EtaD")
            If reader.Name = "cmbNPiani" Then cmbNPiani = Val(reader.ReadElementString("cmbNPiani"))

            If reader.Name = "PortataAcqua" Then PortataAcqua = Val(reader.ReadElementString("PortataAcqua"))
            If reader.Name = "Prevalenza" Then Prevalenza = Val(reader.ReadElementString("Prevalenza"))
            If reader.Name = "PortataAria" Then reader.ReadElementString("PortataAria")
            If reader.Name = "Pressione" Then reader.ReadElementString("Pressione")
            If reader.Name = "EtaVn" Then reader.ReadElementString("EtaVn")
            If reader.Name = "boolSistemaDistribuzione_Acqua" Then reader.ReadElementString("boolSistemaDistribuzione_Acqua")
            ' Implicit String-to-Integer conversion. If it fails, On Error Resume Next keeps the
            ' previous value, although the element has already been consumed.
            If reader.Name = "cmbTipoVelocita" Then cmbTipoVelocita = reader.ReadElementString("cmbTipoVelocita")

            If reader.Name = "cmbTempoAttivazione" Then reader.ReadElementString("cmbTempoAttivazione")
            If reader.Name = "PA_SistemaDistribuzione" Then PA_SistemaDistribuzione = Val(reader.ReadElementString("PA_SistemaDistribuzione"))

            ' A fresh collection is created so that the items read from the file do not add to the
            ' existing ones.
            Tubazioni = New clCollezioneTubazioni
            Tubazioni.ReadXml(reader)

            ' The Booleans are converted implicitly from the text that WriteXml produced with Str.
            If reader.Name = "boolTabellare_piu_Dettagliata" Then boolTabellare_piu_Dettagliata_2013 = reader.ReadElementString("boolTabellare_piu_Dettagliata")

            If reader.Name = "boolPortataTemperaturaMandataCostanti_2013" Then boolPortataTemperaturaMandataCostanti_2013 = reader.ReadElementString("boolPortataTemperaturaMandataCostanti_2013")
            If reader.Name = "boolSistemaGenerazioneTemperaturaFissa_2013" Then boolSistemaGenerazioneTemperaturaFissa_2013 = reader.ReadElementString("boolSistemaGenerazioneTemperaturaFissa_2013")
            If reader.Name = "T_f_des_gen_2013" Then T_f_des_gen_2013 = Val(reader.ReadElementString("T_f_des_gen_2013"))
            If reader.Name = "boolRegolazioneDiAmbienteH_Idronica_2013" Then boolRegolazioneDiAmbienteH_Idronica_2013 = reader.ReadElementString("boolRegolazioneDiAmbienteH_Idronica_2013")

            ' This succeeds only if every child was consumed. Otherwise the error is swallowed and
            ' the reader stays inside the element.
            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Always writes the Distribuzione_SI_H wrapper in the fixed order ReadXml expects: base
    ''' elements, the scalar fields, Tubazioni, then the Booleans and temperature.
    ''' </summary>
    Public Overloads Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next

        writer.WriteStartElement("Distribuzione_SI_H")
        MyBase.WriteXml(writer)

        writer.WriteElementString("cmbImpianto", Str(cmbImpianto))
        writer.WriteElementString("cmbTipoDistribuzione", Str(cmbTipoDistribuzione_H))
        writer.WriteElementString("cmbTipoDistribuzione_C", Str(cmbTipoDistribuzione_C))
        writer.WriteElementString("cmbIsolamentoDistribuzione", Str(cmbIsolamentoDistribuzione))
        writer.WriteElementString("cmbAltezzaEdificio", Str(cmbAltezzaEdificio))
        writer.WriteElementString("EtaDCalcolato", Str(EtaD))
        writer.WriteElementString("cmbNPiani", Str(cmbNPiani))

        writer.WriteElementString("PortataAcqua", Str(PortataAcqua))
        writer.WriteElementString("Prevalenza", Str(Prevalenza))
        ' The Integer goes straight into the String parameter without Str, so it is written with
        ' no leading space.
        writer.WriteElementString("cmbTipoVelocita", cmbTipoVelocita)
        writer.WriteElementString("PA_SistemaDistribuzione", Str(PA_SistemaDistribuzione))

        ' Written between PA_SistemaDistribuzione and boolTabellare_piu_Dettagliata, the same
        ' position from which ReadXml reads it.
        Tubazioni.WriteXml(writer)

        writer.WriteElementString("boolTabellare_piu_Dettagliata", Str(boolTabellare_piu_Dettagliata_2013))

        writer.WriteElementString("boolPortataTemperaturaMandataCostanti_2013", Str(boolPortataTemperaturaMandataCostanti_2013))
        writer.WriteElementString("boolSistemaGenerazioneTemperaturaFissa_2013", Str(boolSistemaGenerazioneTemperaturaFissa_2013))
        writer.WriteElementString("T_f_des_gen_2013", Str(T_f_des_gen_2013))
        writer.WriteElementString("boolRegolazioneDiAmbienteH_Idronica_2013", Str(boolRegolazioneDiAmbienteH_Idronica_2013))

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Passes the concrete type so that the copy is a cl_Distribuzione_SI_Acqua_H_C. On Error
    ''' Resume Next makes the function return Nothing if the call fails.
    ''' </summary>
    Public Overloads Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Return Serializzatore.Serializzatore.Clone(Me, GetType(cl_Distribuzione_SI_Acqua_H_C))
    End Function

#End Region

End Class
