' Holds a table of conversion factors in three parallel groups, fpren, fpnren and fp, which match
' the three columns of the table comment below; each group covers the _Off carriers, the _On
' sources and the _Exp exported electricity. A new instance starts from the defaults set in the
' constructor, and a load then overwrites only the values it finds. The values can be stored in
' two separate shapes. XmlSerializer writes every property as a short-named attribute on a
' FattConversione root. ReadXml and WriteXml instead stream a clFattoriDiConversione element with
' one child per value, read back in the same fixed order it is written.
Imports System.Xml.Serialization

''' <summary>
''' Serializable applies to formatters that copy the auto-property backing fields; it has no effect
''' on either XML shape.
''' </summary>
<Serializable>
<XmlRoot("FattConversione")>
Public Class clFattoriDiConversione
    ' colonne (FONTI)
    ' F.P.ren. (kWh) F.P.non ren. (kWh) f.P.(kWh)

    '''''''''''''' combustibili fossili
    ' Gas Naturale  | 0 | 1.05 | 1.05 Per la quota parte delle reti energetiche che consegnano energia termica o frigorifera agli edifici. Questi valori possono essere adattati localmente nel caso sia noto il combustibile utilizzato per alimentare nel riferimento temporale ora lo scambiatore di calore di distribuzione urbana.
    ' Gasolio | 0 | 1.07 | 1.07
    'GPL | 0 | 1.05 | 1.05
    'Olio combustibile | 0 | 1.07 | 1.07
    ''''''''''''''''''''''''''''' BIOMASSE
    ' Biomasse solide | 0.8 | 0.2 | 1  Verificare presenza di allacciamento a rete di teleriscaldamento con impianti a biomassa, per i quali utilizzare i fattori di conversione indicati nella riga della teleriscaldamento alimentata a biomasse.
    ' Bioliquidi, gas da processi biologici | 0.6 | 0.4 | 1
    ' Combustibili rinnovabili e bioliquidi | 0.6 | 0.4 | 1
    '''''''''''''''''''' ENERGIA ELETTRICA
    ' Energia elettrica | 0.47 | 1.95 | 2.42 Questo fattore di conversione è indicativo dell’intero parco elettrico di produzione. Sezioni specifiche potrebbero far riferimento ad un differente fattore di conversione a seconda delle peculiarità locali (per esempio sistemi di meter power ratio).
    '''''''''''''''''''''' Rete Teleriscaldamento Allacciata
    '  | 0 | 1.50 | 1.50
    '''''''''''''''''''''' Rete Teleraffrescamento Allacciata
    '  | 0 | 0.50 | 0.50
    ';carbone
    '0; 1.1; 1.1 Speciale Carbone
    ';RSU
    '0; 0.2; 0.2 Speciale RSU

    Public Sub New()
        ' The defaults copy the table above, one value per column for each carrier. In every row
        ' set here, fp equals fpren plus fpnren: electricity is 0.47 + 1.95 = 2.42 and solid
        ' biomass is 0.8 + 0.2 = 1.0. Nothing in the class keeps that sum in step, so changing a
        ' value in one group means changing the matching entries in the other two by hand.
        fpren_Gas_Off = 0.0 ' gas naturale
        fpren_Gasolio_Off = 0.0 'gasolio
        fpren_GPL_Off = 0.0 'GPL
        fpren_OlioComb_Off = 0.0 'olio combustibile
        fpren_Bio_Solide_Off = 0.8 'biomasse solide
        ' Only one Bio_LiquideGassose value exists per group, so the two biological rows of the
        ' table (0.6 | 0.4 | 1 each) share it.
        fpren_Bio_LiquideGassose_Off = 0.6 ' Bioliquidi, gas da processi biologici
        fpren_EnEl_Off = 0.47 'energia elettrica
        fpren_TeleRisc_Off = 0.0
        fpren_TeleRaff_Off = 0.0
        fpren_Carbone_Off = 0.0

        ' The special coal and RSU rows at the end of the table have no renewable share, so only
        ' their fpnren and fp entries are non-zero.
        fpren_RifiutiSolidiUrbani_Off = 0.0

        fpnren_Gas_Off = 1.05
        fpnren_Gasolio_Off = 1.07
        fpnren_GPL_Off = 1.05
        fpnren_OlioComb_Off = 1.07

        fpnren_Bio_Solide_Off = 0.2
        fpnren_Bio_LiquideGassose_Off = 0.4

        fpnren_EnEl_Off = 1.95
        ' TeleRisc and TeleRaff take 1.50 and 0.50 from the connected-network rows, whose
        ' renewable column is 0.
        fpnren_TeleRisc_Off = 1.5
        fpnren_TeleRaff_Off = 0.5
        fpnren_Carbone_Off = 1.1
        fpnren_RifiutiSolidiUrbani_Off = 0.2

        fp_Gas_Off = 1.05
        fp_Gasolio_Off = 1.07
        fp_GPL_Off = 1.05
        fp_OlioComb_Off = 1.07

        fp_Bio_Solide_Off = 1.0
        fp_Bio_LiquideGassose_Off = 1.0

        fp_EnEl_Off = 2.42
        fp_TeleRisc_Off = 1.5
        fp_TeleRaff_Off = 0.5
        fp_Carbone_Off = 1.1
        fp_RifiutiSolidiUrbani_Off = 0.2

        ' For every _On source, fpren and fp are 1 and fpnren is 0, so the whole factor sits in
        ' the fpren group.
        fpren_Sol_On = 1.000000 'Fattore conversione solare termico.
        fpren_Phv_On = 1.000000
        fpren_Amb_Pompa_On = 1.000000
        fpren_Amb_FreeCooling_On = 1.000000
        fpnren_Sol_On = 0.000000 'Fattore conversione solare termico.
        fpnren_Phv_On = 0.000000
        fpnren_Amb_Pompa_On = 0.000000
        fpnren_Amb_FreeCooling_On = 0.000000
        fp_Sol_On = 1.000000 'Fattore conversione solare termico.
        fp_Phv_On = 1.000000
        fp_Amb_Pompa_On = 1.000000
        fp_Amb_FreeCooling_On = 1.000000


        'FONTI ELETTRICHE ESPORTATE
        fpren_El_Phv_Exp = 0.0
        ' All six exported-electricity factors start at 0 until a load or a caller sets them.
        fpren_El_Coge_Exp = 0.0

        fpnren_El_Phv_Exp = 0.0
        fpnren_El_Coge_Exp = 0.0

        fp_El_Phv_Exp = 0.0
        fp_El_Coge_Exp = 0.0

    End Sub

#Region "PROPRIETA'"
    ''' <summary>
    ''' With XmlSerializer, each property becomes an attribute of the FattConversione root under the
    ''' short name given here rather than its property name. Renaming a property therefore leaves
    ''' its stored form unchanged. Changing an attribute name means existing XML no longer fills
    ''' that property, so it keeps the default set by the constructor, which the serializer runs
    ''' first.
    ''' </summary>
    <XmlAttribute("off1")>
    Public Property fpren_Gas_Off As Single
    <XmlAttribute("off2")>
    Public Property fpren_Gasolio_Off As Single
    <XmlAttribute("off3")>
    Public Property fpren_GPL_Off As Single
    <XmlAttribute("off4")>
    Public Property fpren_OlioComb_Off As Single

    <XmlAttribute("off5")>
    Public Property fpren_Bio_Solide_Off As Single
    <XmlAttribute("off6")>
    Public Property fpren_Bio_LiquideGassose_Off As Single

    <XmlAttribute("off7")>
    Public Property fpren_EnEl_Off As Single
    <XmlAttribute("off8")>
    Public Property fpren_TeleRisc_Off As Single
    <XmlAttribute("off9")>
    Public Property fpren_TeleRaff_Off As Single
    <XmlAttribute("off10")>
    Public Property fpren_Carbone_Off As Single

    <XmlAttribute("off11")>
    Public Property fpren_RifiutiSolidiUrbani_Off As Single

    ''' <summary>
    ''' The short names keep counting across groups: off1 to off11 for fpren, off12 to off22 for
    ''' fpnren and off23 to off33 for fp, all within the _Off carriers.
    ''' </summary>
    <XmlAttribute("off12")>
    Public Property fpnren_Gas_Off As Single
    <XmlAttribute("off13")>
    Public Property fpnren_Gasolio_Off As Single
    <XmlAttribute("off14")>
    Public Property fpnren_GPL_Off As Single
    <XmlAttribute("off15")>
    Public Property fpnren_OlioComb_Off As Single

    <XmlAttribute("off16")>
    Public Property fpnren_Bio_Solide_Off As Single
    <XmlAttribute("off17")>
    Public Property fpnren_Bio_LiquideGassose_Off As Single

    <XmlAttribute("off18")>
    Public Property fpnren_EnEl_Off As Single
    <XmlAttribute("off19")>
    Public Property fpnren_TeleRisc_Off As Single
    <XmlAttribute("off20")>
    Public Property fpnren_TeleRaff_Off As Single
    <XmlAttribute("off21")>
    Public Property fpnren_Carbone_Off As Single

    <XmlAttribute("off22")>
    Public Property fpnren_RifiutiSolidiUrbani_Off As Single

    ''' <summary>
    ''' The fp attributes are loaded independently of off1 to off22, so a file can hold totals that
    ''' differ from the sum of the other two groups.
    ''' </summary>
    <XmlAttribute("off23")>
    Public Property fp_Gas_Off As Single
    <XmlAttribute("off24")>
    Public Property fp_Gasolio_Off As Single
    <XmlAttribute("off25")>
    Public Property fp_GPL_Off As Single
    <XmlAttribute("off26")>
    Public Property fp_OlioComb_Off As Single

    <XmlAttribute("off27")>
    Public Property fp_Bio_Solide_Off As Single
    <XmlAttribute("off28")>
    Public Property fp_Bio_LiquideGassose_Off As Single

    <XmlAttribute("off29")>
    Public Property fp_EnEl_Off As Single
    <XmlAttribute("off30")>
    Public Property fp_TeleRisc_Off As Single
    <XmlAttribute("off31")>
    Public Property fp_TeleRaff_Off As Single
    <XmlAttribute("off32")>
    Public Property fp_Carbone_Off As Single
    <XmlAttribute("off33")>
    Public Property fp_RifiutiSolidiUrbani_Off As Single
    ''' <summary>
    ''' The _On group restarts its numbering at on1, in the order fpren, fpnren, fp with four
    ''' sources each.
    ''' </summary>
    <XmlAttribute("on1")>
    Public Property fpren_Sol_On As Single
    <XmlAttribute("on2")>
    Public Property fpren_Phv_On As Single
    <XmlAttribute("on3")>
    Public Property fpren_Amb_Pompa_On As Single
    <XmlAttribute("on4")>
    Public Property fpren_Amb_FreeCooling_On As Single
    <XmlAttribute("on5")>
    Public Property fpnren_Sol_On As Single
    <XmlAttribute("on6")>
    Public Property fpnren_Phv_On As Single
    <XmlAttribute("on7")>
    Public Property fpnren_Amb_Pompa_On As Single
    <XmlAttribute("on8")>
    Public Property fpnren_Amb_FreeCooling_On As Single
    <XmlAttribute("on9")>
    Public Property fp_Sol_On As Single
    <XmlAttribute("on10")>
    Public Property fp_Phv_On As Single
    <XmlAttribute("on11")>
    Public Property fp_Amb_Pompa_On As Single
    <XmlAttribute("on12")>
    Public Property fp_Amb_FreeCooling_On As Single
    ''' <summary>
    ''' Here the attribute names follow the property names, while ReadXml and WriteXml use the
    ''' longer AFontiRinnovabili element names for the Coge values.
    ''' </summary>
    <XmlAttribute("exp1")>
    Public Property fpren_El_Phv_Exp As Single
    <XmlAttribute("exp2")>
    Public Property fpren_El_Coge_Exp As Single
    <XmlAttribute("exp3")>
    Public Property fpnren_El_Phv_Exp As Single
    <XmlAttribute("exp4")>
    Public Property fpnren_El_Coge_Exp As Single
    <XmlAttribute("exp5")>
    Public Property fp_El_Phv_Exp As Single
    <XmlAttribute("exp6")>
    Public Property fp_El_Coge_Exp As Single

#End Region


#Region "ImplementaIXmlSerializable"

    ''' <summary>
    ''' Fills the properties from a clFattoriDiConversione element in the shape WriteXml produces.
    ''' If the reader is not on that element, nothing is consumed and every property keeps its
    ''' current value.
    ''' </summary>
    Sub ReadXml(reader As System.Xml.XmlReader)
        ' Any exception raised while reading is passed to the caller, so a bad element stops the
        ' read instead of leaving the properties after it at their previous values.
        On Error GoTo 0
        If reader.Name = "clFattoriDiConversione" Then
            ' After the start tag, each test below runs once, top to bottom, and looks only at the
            ' node the reader is on at that moment. The children must therefore follow one another
            ' in exactly the order WriteXml writes them. A missing child just fails its test and
            ' leaves that property as it was: without fpren_GPL_Off, the next test finds
            ' fpren_OlioComb_Off and reading carries on.
            reader.ReadStartElement("clFattoriDiConversione")
            ' Val parses with a period as the decimal separator whatever the current culture,
            ' skips leading spaces and stops at the first character it cannot use. So " 1.05"
            ' gives 1.05, "1,05" gives 1 and non-numeric text gives 0 rather than an error. CSng
            ' then narrows the Double result to Single.
            If reader.Name = "fpren_Gas_Off" Then fpren_Gas_Off = CSng(Val(reader.ReadElementString("fpren_Gas_Off")))
            If reader.Name = "fpren_Gasolio_Off" Then fpren_Gasolio_Off = CSng(Val(reader.ReadElementString("fpren_Gasolio_Off")))
            If reader.Name = "fpren_GPL_Off" Then fpren_GPL_Off = CSng(Val(reader.ReadElementString("fpren_GPL_Off")))
            If reader.Name = "fpren_OlioComb_Off" Then fpren_OlioComb_Off = CSng(Val(reader.ReadElementString("fpren_OlioComb_Off")))
            If reader.Name = "fpren_Bio_Solide_Off" Then fpren_Bio_Solide_Off = CSng(Val(reader.ReadElementString("fpren_Bio_Solide_Off")))
            If reader.Name = "fpren_Bio_LiquideGassose_Off" Then fpren_Bio_LiquideGassose_Off = CSng(Val(reader.ReadElementString("fpren_Bio_LiquideGassose_Off")))
            If reader.Name = "fpren_EnEl_Off" Then fpren_EnEl_Off = CSng(Val(reader.ReadElementString("fpren_EnEl_Off")))
            If reader.Name = "fpren_TeleRisc_Off" Then fpren_TeleRisc_Off = CSng(Val(reader.ReadElementString("fpren_TeleRisc_Off")))
            If reader.Name = "fpren_TeleRaff_Off" Then fpren_TeleRaff_Off = CSng(Val(reader.ReadElementString("fpren_TeleRaff_Off")))
            If reader.Name = "fpren_Carbone_Off" Then fpren_Carbone_Off = CSng(Val(reader.ReadElementString("fpren_Carbone_Off")))
            If reader.Name = "fpren_RifiutiSolidiUrbani_Off" Then fpren_RifiutiSolidiUrbani_Off = CSng(Val(reader.ReadElementString("fpren_RifiutiSolidiUrbani_Off")))
            If reader.Name = "fpnren_Gas_Off" Then fpnren_Gas_Off = CSng(Val(reader.ReadElementString("fpnren_Gas_Off")))
            If reader.Name = "fpnren_Gasolio_Off" Then fpnren_Gasolio_Off = CSng(Val(reader.ReadElementString("fpnren_Gasolio_Off")))
            If reader.Name = "fpnren_GPL_Off" Then fpnren_GPL_Off = CSng(Val(reader.ReadElementString("fpnren_GPL_Off")))
            If reader.Name = "fpnren_OlioComb_Off" Then fpnren_OlioComb_Off = CSng(Val(reader.ReadElementString("fpnren_OlioComb_Off")))
            If reader.Name = "fpnren_Bio_Solide_Off" Then fpnren_Bio_Solide_Off = CSng(Val(reader.ReadElementString("fpnren_Bio_Solide_Off")))
            If reader.Name = "fpnren_Bio_LiquideGassose_Off" Then fpnren_Bio_LiquideGassose_Off = CSng(Val(reader.ReadElementString("fpnren_Bio_LiquideGassose_Off")))
            If reader.Name = "fpnren_EnEl_Off" Then fpnren_EnEl_Off = CSng(Val(reader.ReadElementString("fpnren_EnEl_Off")))
            If reader.Name = "fpnren_TeleRisc_Off" Then fpnren_TeleRisc_Off = CSng(Val(reader.ReadElementString("fpnren_TeleRisc_Off")))
            If reader.Name = "fpnren_TeleRaff_Off" Then fpnren_TeleRaff_Off = CSng(Val(reader.ReadElementString("fpnren_TeleRaff_Off")))
            If reader.Name = "fpnren_Carbone_Off" Then fpnren_Carbone_Off = CSng(Val(reader.ReadElementString("fpnren_Carbone_Off")))
            If reader.Name = "fpnren_RifiutiSolidiUrbani_Off" Then fpnren_RifiutiSolidiUrbani_Off = CSng(Val(reader.ReadElementString("fpnren_RifiutiSolidiUrbani_Off")))
            ' Order matters because a test never runs again. If fp_Gas_Off came before
            ' fpren_Gas_Off, the fpren_Gas_Off test would fail and this line would read
            ' fp_Gas_Off. Every later test would then miss fpren_Gas_Off, and the closing read
            ' would raise an error.
            If reader.Name = "fp_Gas_Off" Then fp_Gas_Off = CSng(Val(reader.ReadElementString("fp_Gas_Off")))
            If reader.Name = "fp_Gasolio_Off" Then fp_Gasolio_Off = CSng(Val(reader.ReadElementString("fp_Gasolio_Off")))
            If reader.Name = "fp_GPL_Off" Then fp_GPL_Off = CSng(Val(reader.ReadElementString("fp_GPL_Off")))
            If reader.Name = "fp_OlioComb_Off" Then fp_OlioComb_Off = CSng(Val(reader.ReadElementString("fp_OlioComb_Off")))
            If reader.Name = "fp_Bio_Solide_Off" Then fp_Bio_Solide_Off = CSng(Val(reader.ReadElementString("fp_Bio_Solide_Off")))
            If reader.Name = "fp_Bio_LiquideGassose_Off" Then fp_Bio_LiquideGassose_Off = CSng(Val(reader.ReadElementString("fp_Bio_LiquideGassose_Off")))
            If reader.Name = "fp_EnEl_Off" Then fp_EnEl_Off = CSng(Val(reader.ReadElementString("fp_EnEl_Off")))
            If reader.Name = "fp_TeleRisc_Off" Then fp_TeleRisc_Off = CSng(Val(reader.ReadElementString("fp_TeleRisc_Off")))
            If reader.Name = "fp_TeleRaff_Off" Then fp_TeleRaff_Off = CSng(Val(reader.ReadElementString("fp_TeleRaff_Off")))
            If reader.Name = "fp_Carbone_Off" Then fp_Carbone_Off = CSng(Val(reader.ReadElementString("fp_Carbone_Off")))
            If reader.Name = "fp_RifiutiSolidiUrbani_Off" Then fp_RifiutiSolidiUrbani_Off = CSng(Val(reader.ReadElementString("fp_RifiutiSolidiUrbani_Off")))
            ' The _On values are expected only after the whole _Off block, in the order fpren,
            ' fpnren, fp.
            If reader.Name = "fpren_Sol_On" Then fpren_Sol_On = CSng(Val(reader.ReadElementString("fpren_Sol_On")))
            If reader.Name = "fpren_Phv_On" Then fpren_Phv_On = CSng(Val(reader.ReadElementString("fpren_Phv_On")))
            If reader.Name = "fpren_Amb_Pompa_On" Then fpren_Amb_Pompa_On = CSng(Val(reader.ReadElementString("fpren_Amb_Pompa_On")))
            If reader.Name = "fpren_Amb_FreeCooling_On" Then fpren_Amb_FreeCooling_On = CSng(Val(reader.ReadElementString("fpren_Amb_FreeCooling_On")))
            If reader.Name = "fpnren_Sol_On" Then fpnren_Sol_On = CSng(Val(reader.ReadElementString("fpnren_Sol_On")))
            If reader.Name = "fpnren_Phv_On" Then fpnren_Phv_On = CSng(Val(reader.ReadElementString("fpnren_Phv_On")))
            If reader.Name = "fpnren_Amb_Pompa_On" Then fpnren_Amb_Pompa_On = CSng(Val(reader.ReadElementString("fpnren_Amb_Pompa_On")))
            If reader.Name = "fpnren_Amb_FreeCooling_On" Then fpnren_Amb_FreeCooling_On = CSng(Val(reader.ReadElementString("fpnren_Amb_FreeCooling_On")))
            If reader.Name = "fp_Sol_On" Then fp_Sol_On = CSng(Val(reader.ReadElementString("fp_Sol_On")))
            If reader.Name = "fp_Phv_On" Then fp_Phv_On = CSng(Val(reader.ReadElementString("fp_Phv_On")))
            If reader.Name = "fp_Amb_Pompa_On" Then fp_Amb_Pompa_On = CSng(Val(reader.ReadElementString("fp_Amb_Pompa_On")))
            If reader.Name = "fp_Amb_FreeCooling_On" Then fp_Amb_FreeCooling_On = CSng(Val(reader.ReadElementString("fp_Amb_FreeCooling_On")))
            If reader.Name = "fpren_El_Phv_Exp" Then fpren_El_Phv_Exp = CSng(Val(reader.ReadElementString("fpren_El_Phv_Exp")))
            ' The renewable-cogeneration element fills fpren_El_Coge_Exp, which has no element of
            ' its own name. The AFontiNONRinnovabili element on the next line is read only to move
            ' the reader past it, and its value is dropped. Either element may be absent.
            If reader.Name = "fpren_El_Coge_AFontiRinnovabili_Exp" Then fpren_El_Coge_Exp = CSng(Val(reader.ReadElementString("fpren_El_Coge_AFontiRinnovabili_Exp")))
            If reader.Name = "fpren_El_Coge_AFontiNONRinnovabili_Exp" Then reader.ReadElementString("fpren_El_Coge_AFontiNONRinnovabili_Exp")
            If reader.Name = "fpnren_El_Phv_Exp" Then fpnren_El_Phv_Exp = CSng(Val(reader.ReadElementString("fpnren_El_Phv_Exp")))
            ' The fpnren and fp Coge values follow the same pairing as above: the
            ' AFontiRinnovabili element sets the property and the AFontiNONRinnovabili one is
            ' consumed unused.
            If reader.Name = "fpnren_El_Coge_AFontiRinnovabili_Exp" Then fpnren_El_Coge_Exp = CSng(Val(reader.ReadElementString("fpnren_El_Coge_AFontiRinnovabili_Exp")))
            If reader.Name = "fpnren_El_Coge_AFontiNONRinnovabili_Exp" Then reader.ReadElementString("fpnren_El_Coge_AFontiNONRinnovabili_Exp")
            If reader.Name = "fp_El_Phv_Exp" Then fp_El_Phv_Exp = CSng(Val(reader.ReadElementString("fp_El_Phv_Exp")))
            If reader.Name = "fp_El_Coge_AFontiRinnovabili_Exp" Then fp_El_Coge_Exp = CSng(Val(reader.ReadElementString("fp_El_Coge_AFontiRinnovabili_Exp")))
            If reader.Name = "fp_El_Coge_AFontiNONRinnovabili_Exp" Then reader.ReadElementString("fp_El_Coge_AFontiNONRinnovabili_Exp")
            ' This expects the closing tag next. Any unexpected element left before it raises an
            ' error that reaches the caller.
            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Writes every property as a child of a clFattoriDiConversione wrapper, in the order ReadXml
    ''' tests for them. It neither closes nor flushes the writer, so the caller's writer stays open
    ''' and positioned after the wrapper.
    ''' </summary>
    Sub WriteXml(writer As System.Xml.XmlWriter)
        ' Resume Next means an error from any write is not passed to the caller. Execution moves
        ' to the next statement, so later elements are still attempted.
        On Error Resume Next
        writer.WriteStartElement("clFattoriDiConversione")
        ' Str formats with a period as the decimal separator regardless of culture and puts a
        ' leading space in place of a plus sign. Val in ReadXml skips that space, so the text
        ' reads back the same on any machine.
        writer.WriteElementString("fpren_Gas_Off", Str(fpren_Gas_Off))
        writer.WriteElementString("fpren_Gasolio_Off", Str(fpren_Gasolio_Off))
        writer.WriteElementString("fpren_GPL_Off", Str(fpren_GPL_Off))
        writer.WriteElementString("fpren_OlioComb_Off", Str(fpren_OlioComb_Off))
        writer.WriteElementString("fpren_Bio_Solide_Off", Str(fpren_Bio_Solide_Off))
        writer.WriteElementString("fpren_Bio_LiquideGassose_Off", Str(fpren_Bio_LiquideGassose_Off))
        writer.WriteElementString("fpren_EnEl_Off", Str(fpren_EnEl_Off))
        writer.WriteElementString("fpren_TeleRisc_Off", Str(fpren_TeleRisc_Off))
        writer.WriteElementString("fpren_TeleRaff_Off", Str(fpren_TeleRaff_Off))
        writer.WriteElementString("fpren_Carbone_Off", Str(fpren_Carbone_Off))
        writer.WriteElementString("fpren_RifiutiSolidiUrbani_Off", Str(fpren_RifiutiSolidiUrbani_Off))
        writer.WriteElementString("fpnren_Gas_Off", Str(fpnren_Gas_Off))
        writer.WriteElementString("fpnren_Gasolio_Off", Str(fpnren_Gasolio_Off))
        writer.WriteElementString("fpnren_GPL_Off", Str(fpnren_GPL_Off))
        writer.WriteElementString("fpnren_OlioComb_Off", Str(fpnren_OlioComb_Off))
        writer.WriteElementString("fpnren_Bio_Solide_Off", Str(fpnren_Bio_Solide_Off))
        writer.WriteElementString("fpnren_Bio_LiquideGassose_Off", Str(fpnren_Bio_LiquideGassose_Off))
        writer.WriteElementString("fpnren_EnEl_Off", Str(fpnren_EnEl_Off))
        writer.WriteElementString("fpnren_TeleRisc_Off", Str(fpnren_TeleRisc_Off))
        writer.WriteElementString("fpnren_TeleRaff_Off", Str(fpnren_TeleRaff_Off))
        writer.WriteElementString("fpnren_Carbone_Off", Str(fpnren_Carbone_Off))
        writer.WriteElementString("fpnren_RifiutiSolidiUrbani_Off", Str(fpnren_RifiutiSolidiUrbani_Off))
        writer.WriteElementString("fp_Gas_Off", Str(fp_Gas_Off))
        writer.WriteElementString("fp_Gasolio_Off", Str(fp_Gasolio_Off))
        writer.WriteElementString("fp_GPL_Off", Str(fp_GPL_Off))
        writer.WriteElementString("fp_OlioComb_Off", Str(fp_OlioComb_Off))
        writer.WriteElementString("fp_Bio_Solide_Off", Str(fp_Bio_Solide_Off))
        writer.WriteElementString("fp_Bio_LiquideGassose_Off", Str(fp_Bio_LiquideGassose_Off))
        writer.WriteElementString("fp_EnEl_Off", Str(fp_EnEl_Off))
        writer.WriteElementString("fp_TeleRisc_Off", Str(fp_TeleRisc_Off))
        writer.WriteElementString("fp_TeleRaff_Off", Str(fp_TeleRaff_Off))
        writer.WriteElementString("fp_Carbone_Off", Str(fp_Carbone_Off))
        writer.WriteElementString("fp_RifiutiSolidiUrbani_Off", Str(fp_RifiutiSolidiUrbani_Off))
        ' The _On elements go out after all _Off elements, matching the sequence of tests in
        ' ReadXml.
        writer.WriteElementString("fpren_Sol_On", Str(fpren_Sol_On))
        writer.WriteElementString("fpren_Phv_On", Str(fpren_Phv_On))
        writer.WriteElementString("fpren_Amb_Pompa_On", Str(fpren_Amb_Pompa_On))
        writer.WriteElementString("fpren_Amb_FreeCooling_On", Str(fpren_Amb_FreeCooling_On))
        writer.WriteElementString("fpnren_Sol_On", Str(fpnren_Sol_On))
        writer.WriteElementString("fpnren_Phv_On", Str(fpnren_Phv_On))
        writer.WriteElementString("fpnren_Amb_Pompa_On", Str(fpnren_Amb_Pompa_On))
        writer.WriteElementString("fpnren_Amb_FreeCooling_On", Str(fpnren_Amb_FreeCooling_On))
        writer.WriteElementString("fp_Sol_On", Str(fp_Sol_On))
        writer.WriteElementString("fp_Phv_On", Str(fp_Phv_On))
        writer.WriteElementString("fp_Amb_Pompa_On", Str(fp_Amb_Pompa_On))
        writer.WriteElementString("fp_Amb_FreeCooling_On", Str(fp_Amb_FreeCooling_On))

        writer.WriteElementString("fpren_El_Phv_Exp", Str(fpren_El_Phv_Exp))
        ' Coge values go out only under the AFontiRinnovabili names; no AFontiNONRinnovabili
        ' element is written. ReadXml accepts this because it consumes that element only when one
        ' is present.
        writer.WriteElementString("fpren_El_Coge_AFontiRinnovabili_Exp", Str(fpren_El_Coge_Exp))
        writer.WriteElementString("fpnren_El_Phv_Exp", Str(fpnren_El_Phv_Exp))
        writer.WriteElementString("fpnren_El_Coge_AFontiRinnovabili_Exp", Str(fpnren_El_Coge_Exp))
        writer.WriteElementString("fp_El_Phv_Exp", Str(fp_El_Phv_Exp))
        writer.WriteElementString("fp_El_Coge_AFontiRinnovabili_Exp", Str(fp_El_Coge_Exp))

        ' This closes the wrapper directly after the last Coge element, where ReadXml calls
        ' ReadEndElement.
        writer.WriteEndElement()

    End Sub

#End Region

End Class
