Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Serializzazione
Imports System.Xml
Imports System.IO
Imports System.Data.SqlServerCe

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.MathExtension
Imports System.Math

Imports LOGICAL.Archivio.File

Partial Public Class clPompaDiCalore
    Inherits clGeneratoreBase_XML


#Region "Metodi"


    Public Overloads Sub ReadXml(ByVal reader As XmlReader)

        On Error Resume Next

        If reader.Name = "" Then reader.Read()
        If reader.Name = "xml" Then reader.Read()

        Dim s As String, righ, cols As Integer
        Dim r, y As Integer




        If reader.Name = "pdc" OrElse reader.Name = "PompaDiCalore" Then
            reader.ReadStartElement()
            MyBase.ReadXml(reader)

            If reader.Name = "b1" OrElse reader.Name = "Marca" Then reader.ReadElementString()
            If reader.Name = "b2" OrElse reader.Name = "Modello" Then reader.ReadElementString()
            If reader.Name = "b3" OrElse reader.Name = "Descrizione" Then reader.ReadElementString()
            If reader.Name = "b4" OrElse reader.Name = "Immagine" Then reader.ReadElementString()


            If reader.Name = "b5" OrElse reader.Name = "Combustibile" Then Combustibile = reader.ReadElementString()

            If reader.Name = "b6" OrElse reader.Name = "AusiliariElettriciACS" Then AusiliariElettrici_W = Val(reader.ReadElementString())
            If reader.Name = "b7" OrElse reader.Name = "AusiliariElettriciRisc" Then AusiliariElettrici_H_C = Val(reader.ReadElementString())

            If reader.Name = "boolGeneratoreRiscaldamento" Then reader.ReadElementString()

            If reader.Name = "b9" OrElse reader.Name = "categoria" Then categoria = CInt(reader.ReadElementString())

            If reader.Name = "b10" OrElse reader.Name = "ValutazioneAutomaticaCc" Then ValutazioneAutomaticaCc = CBool(reader.ReadElementString()) Else ValutazioneAutomaticaCc = False
            If reader.Name = "b11" OrElse reader.Name = "Cc" Then Cc = Val(reader.ReadElementString())
            If reader.Name = "b12" OrElse reader.Name = "Cd" Then Cd = Val(reader.ReadElementString())
            If reader.Name = "b13" OrElse reader.Name = "AEF" Then AEF = Val(reader.ReadElementString())
            If reader.Name = "b14" Then CcDichiarato = CBool(reader.ReadElementString())


            'funicola cop
            If reader.Name = "CopGue" Then
                reader.ReadStartElement()
                righ = CInt(reader.ReadElementString())
                cols = CInt(reader.ReadElementString())
                ReDim CopGue(righ, cols)
                For r = 0 To righ
                    For y = 0 To cols
                        CopGue(r, y) = Val(reader.ReadElementString())
                    Next
                Next
                reader.ReadEndElement()
            Else
                righ = CInt(reader.GetAttribute("r"))
                cols = CInt(reader.GetAttribute("c"))
                ReDim CopGue(righ, cols)
                reader.ReadStartElement()
                'array cop
                Do While reader.Name = "y"
                    s = reader.GetAttribute("r")
                    r = CInt(s.Split("-"c)(0))
                    y = CInt(s.Split("-"c)(1))
                    s = reader.GetAttribute("v")
                    CopGue(r, y) = Val(s)

                    reader.ReadStartElement()
                    If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
                Loop
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
            'fine caricamento cop

            'funicola pot utile
            If reader.Name = "Putile" Then
                reader.ReadStartElement()
                righ = CInt(reader.ReadElementString())
                cols = CInt(reader.ReadElementString())
                ReDim PUtile(righ, cols), PTU(righ, cols), PAux(righ, cols)

                For r = 0 To righ
                    For y = 0 To cols
                        PUtile(r, y) = Val(reader.ReadElementString())
                    Next
                Next
                reader.ReadEndElement()
            Else
                righ = CInt(reader.GetAttribute("r"))
                cols = CInt(reader.GetAttribute("c"))
                ReDim PUtile(righ, cols), PTU(righ, cols), PAux(righ, cols)
                reader.ReadStartElement()
                'array pot utile
                Do While reader.Name = "y"
                    s = reader.GetAttribute("r")
                    r = CInt(s.Split("-"c)(0))
                    y = CInt(s.Split("-"c)(1))
                    s = reader.GetAttribute("v")
                    PUtile(r, y) = Val(s)

                    reader.ReadStartElement()
                    If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
                Loop
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
            'fine caricamento pot utile

            'funicola PTU
            If reader.Name = "PTU" Then
                reader.ReadStartElement("PTU")
                righ = CInt(reader.ReadElementString("righe"))
                cols = CInt(reader.ReadElementString("colonne"))
                ReDim PTU(righ, cols)

                For r = 0 To righ
                    For y = 0 To cols
                        PTU(r, y) = Val(reader.ReadElementString("Valore"))
                    Next
                Next
                reader.ReadEndElement()
            Else
                righ = CInt(reader.GetAttribute("r"))
                cols = CInt(reader.GetAttribute("c"))
                ReDim PTU(righ, cols)
                reader.ReadStartElement()
                Do While reader.Name = "y"
                    s = reader.GetAttribute("r")
                    r = CInt(s.Split("-"c)(0))
                    y = CInt(s.Split("-"c)(1))
                    s = reader.GetAttribute("v")
                    PTU(r, y) = Val(s)

                    reader.ReadStartElement()
                    If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
                Loop
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
            'fine PTU

            'funicola PAUX
            If reader.Name = "PAUX" Then
                reader.ReadStartElement("PAUX")
                righ = CInt(reader.ReadElementString("righe"))
                cols = CInt(reader.ReadElementString("colonne"))
                ReDim PAux(righ, cols)

                For r = 0 To righ
                    For y = 0 To cols
                        PAux(r, y) = Val(reader.ReadElementString("Valore"))
                    Next
                Next
                reader.ReadEndElement()
            Else
                righ = CInt(reader.GetAttribute("r"))
                cols = CInt(reader.GetAttribute("c"))
                ReDim PAux(righ, cols)
                reader.ReadStartElement()
                Do While reader.Name = "y"
                    s = reader.GetAttribute("r")
                    r = CInt(s.Split("-"c)(0))
                    y = CInt(s.Split("-"c)(1))
                    s = reader.GetAttribute("v")
                    PAux(r, y) = Val(s)

                    reader.ReadStartElement()
                    If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
                Loop
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
            'fine PAUX



            If reader.Name = "fp1" OrElse reader.Name = "FluidoPompa" Then FluidoPompa = CInt(Val(reader.ReadElementString())) 'pannello
            If reader.Name = "fp2" OrElse reader.Name = "FonteEnergia" Then FonteEnergia = CInt(Val(reader.ReadElementString())) 'parametro
            If reader.Name = "fp3" OrElse reader.Name = "FunzionamentoAlternato" Then FunzionamentoAlternato = Val(reader.ReadElementString()) <> 0
            If reader.Name = "GeneratoreIntegrativo" Then reader.ReadElementString("GeneratoreIntegrativo")
            If reader.Name = "fp4" OrElse reader.Name = "TipoPozzoCaldo_RISC" Then TipoPozzoCaldo_RISC = CInt(Val(reader.ReadElementString())) 'parametro
            If reader.Name = "Kboll" Then reader.ReadElementString("Kboll")

            If reader.Name = "metodoCalcolo" Then
                reader.ReadElementString("metodoCalcolo")
            End If

            If reader.Name = "fp5" OrElse reader.Name = "NomeGeneratore" Then NomeGeneratore = reader.ReadElementString()
            If reader.Name = "fp6" OrElse reader.Name = "Pbollaria" Then Pbollaria = Val(reader.ReadElementString())


            If reader.Name = "prospetto31" Then reader.ReadElementString("prospetto31")
            If reader.Name = "RegolazioneTCostante" Then reader.ReadElementString("RegolazioneTCostante")
            If reader.Name = "fp7" OrElse reader.Name = "ResElrapida" Then ResElrapida = CBool(reader.ReadElementString()) 'parametro
            If reader.Name = "fp8" OrElse reader.Name = "ScopoPompa" Then ScopoPompa = CInt(reader.ReadElementString())


            'tfredda
            reader.ReadStartElement("TFredda")
            r = CInt(reader.ReadElementString())
            TFredda = New List(Of Double)
            For y = 1 To r
                TFredda.Add(Val(reader.ReadElementString()))
            Next
            reader.ReadEndElement()

            'tcalda
            reader.ReadStartElement("TCalda")
            r = CInt(reader.ReadElementString())
            TCalda = New List(Of Double)
            For y = 1 To r
                TCalda.Add(Val(reader.ReadElementString()))
            Next
            reader.ReadEndElement()

            'teta aria esterna
            If reader.Name = "ThetaAriaenv" Then reader.ReadElementString("ThetaAriaenv")
            If reader.Name = "ThetaBollavg" Then reader.ReadElementString("ThetaBollavg")
            If reader.Name = "fp9" OrElse reader.Name = "thetafdes" Then TPozzoCaldo_RISC = Val(reader.ReadElementString()) 'temp pozzo caldo


            If reader.Name = "ThetaHCutOffMax" Then reader.ReadElementString("ThetaHCutOffMax")
            If reader.Name = "fp10" OrElse reader.Name = "ThetaHCutOffMin" Then ThetaHCutOffMin = Val(reader.ReadElementString())
            If reader.Name = "fp11" OrElse reader.Name = "ThetaHCutOffMax" Then ThetaHCutOffMax = Val(reader.ReadElementString())
            If reader.Name = "fp12" OrElse reader.Name = "ThetaHOff" Then ThetaHOff = Val(reader.ReadElementString())
            If reader.Name = "fp13" OrElse reader.Name = "ThetaPozzoCaldo" Then ThetaPozzoCaldo = Val(reader.ReadElementString())
            If reader.Name = "fp14" OrElse reader.Name = "ThetaProgetto" Then ThetaProgetto = Val(reader.ReadElementString())
            If reader.Name = "fp15" OrElse reader.Name = "CaricoMinimoModulazione" Then CaricoMinimoModulazione = Val(reader.ReadElementString())
            If reader.Name = "fp16" OrElse reader.Name = "ThetaCutOff" Then ThetaCutOff = Val(reader.ReadElementString())
            If reader.Name = "FunzionamentoAux" Then reader.ReadElementString("FunzionamentoAux")
            If reader.Name = "fp17" OrElse reader.Name = "ThetaWCutOffMax" Then ThetaWCutOffMax = Val(reader.ReadElementString())
            If reader.Name = "fp18" OrElse reader.Name = "ThetaWCutOffMin" Then ThetaWCutOffMin = Val(reader.ReadElementString())

            TipoFunzionamento = CInt(reader.ReadElementString()) 'pannello
            TipoPompa = CInt(reader.ReadElementString()) 'pannello

            Select Case TipoPompa
                Case E_TipoPompa.Assorbimento
                    categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                Case E_TipoPompa.Compressione
                    categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
            End Select

            If Combustibile = "" Then
                If TipoPompa = E_TipoPompa.Assorbimento Then
                    Combustibile = "Metano"
                Else
                    Combustibile = "Energia elettrica"
                End If
            End If

            If reader.Name = "fp21" OrElse reader.Name = "Wbollaux" Then Wbollaux = Val(reader.ReadElementString())
            ZonaClimatica = CInt(reader.ReadElementString())        'parametro
            If reader.Name = "fp23" OrElse reader.Name = "TipoMacchina" Then TipoMacchina = CInt(reader.ReadElementString()) 'parametro
            If reader.Name = "TGen" Then TGen = Val(reader.ReadElementString()) Else TGen = GetThetaGenIn()
            If reader.Name = "fp24" OrElse reader.Name = "TipoTerreno" Then TipoTerreno = CInt(reader.ReadElementString()) 'parametro
            If reader.Name = "fp25" OrElse reader.Name = "QuotaInt" Then QuotaInterramento = Val(reader.ReadElementString()) 'parametro
            If reader.Name = "fp26" Then ConoscoTemperaturaTerreno = CBool(reader.ReadElementString()) Else ConoscoTemperaturaTerreno = True
            If reader.Name = "a_cc" Then
                reader.ReadStartElement()
                Array.Clear(aCc, 0, 10)
                Do While reader.Name = "y"
                    r = CInt(reader.GetAttribute("i"))
                    aCc(r) = Val(reader.GetAttribute("v"))
                    reader.ReadStartElement()
                Loop
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
            If reader.Name = "a_d" Then
                reader.ReadStartElement()
                Array.Clear(aCd, 0, 10)
                Do While reader.Name = "y"
                    r = CInt(reader.GetAttribute("i"))
                    aCd(r) = Val(reader.GetAttribute("v"))
                    reader.ReadStartElement()
                Loop
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If reader.Name = "aCcEndo" Then
                reader.ReadStartElement("aCcEndo")
                For x As Integer = 0 To 3
                    For y = 0 To 4
                        aCcEndo(x, y) = Val(reader.ReadElementString("Valore"))
                    Next
                Next
                reader.ReadEndElement()
            End If

            If reader.Name = "a_c" Then
                Array.Clear(aCcEndo, 0, 20)
                reader.ReadStartElement()
                Do While reader.Name = "y"
                    r = CInt(reader.GetAttribute("i"))
                    y = CInt(reader.GetAttribute("j"))
                    aCcEndo(r, y) = Val(reader.GetAttribute("v"))
                    reader.ReadStartElement()
                Loop
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If reader.Name = "ft1" OrElse reader.Name = "tBivalente" Then tBivalente = Val(reader.ReadElementString()) 'pannello
            If reader.Name = "MiscelaAriaIngresso" Then reader.ReadElementString()
            If reader.Name = "ft3" OrElse reader.Name = "boolEndotermico" Then boolEndotermico = CBool(reader.ReadElementString()) 'pannello
            If reader.Name = "ft4" OrElse reader.Name = "PercentualeRecuperabile" Then PercentualeRecuperabile = Val(reader.ReadElementString()) 'pannello
            If reader.Name = "ft5" OrElse reader.Name = "GUID_XML" Then GUID_XML = reader.ReadElementString()
            If reader.Name = "ft6" OrElse reader.Name = "Aux_FluidoTermovettoreAria" Then reader.ReadElementString()
            If reader.Name = "ft7" OrElse reader.Name = "Aux_Tipo" Then reader.ReadElementString()
            If reader.Name = "ft8" OrElse reader.Name = "Aux_Tempo" Then reader.ReadElementString()
            If reader.Name = "ft9" OrElse reader.Name = "Aux_Wauxd" Then reader.ReadElementString()
            If reader.Name = "ft10" OrElse reader.Name = "TemperaturaMandataProgetto" Then TemperaturaMandataProgetto = Val(reader.ReadElementString())
            If reader.Name = "ft11" OrElse reader.Name = "TemperaturaRitornoProgetto" Then TemperaturaRitornoProgetto = Val(reader.ReadElementString())
            If reader.Name = "ft12" OrElse reader.Name = "TemperaturaMediaProva" Then TemperaturaMediaProva = Val(reader.ReadElementString())
            If reader.Name = "TemperaturaProgettoSorgenteFredda" Then
                reader.ReadStartElement("TemperaturaProgettoSorgenteFredda")
                For x As Integer = 0 To 11
                    TemperaturaProgettoSorgenteFredda(x) = Val(reader.ReadElementString("Valore"))
                Next
                reader.ReadEndElement()
            End If
            If reader.Name = "tss" Then
                Array.Clear(TemperaturaProgettoSorgenteFredda, 0, 12) '19/07/2010
                reader.ReadStartElement()
                Do While reader.Name = "y"
                    r = CInt(reader.GetAttribute("i"))
                    TemperaturaProgettoSorgenteFredda(r) = Val(reader.GetAttribute("v"))
                    reader.ReadStartElement()
                Loop
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If reader.Name = "ft13" OrElse reader.Name = "Teta_w_gn_w" Then TPozzoCaldo_ACS = Val(reader.ReadElementString()) 'pannello
            If reader.Name = "ft14" OrElse reader.Name = "LOMBARDIA_boolPompaSemplificata" Then LOMBARDIA_boolPompaSemplificata = CBool(reader.ReadElementString())
            If reader.Name = "ft15" OrElse reader.Name = "LOMBARDIA_cmbTipoScambio" Then LOMBARDIA_cmbTipoScambio = CInt(Val(reader.ReadElementString())) 'pannello
            If reader.Name = "ft16" OrElse reader.Name = "LOMBARDIA_TSorgenteFredda" Then LOMBARDIA_TSorgenteFredda = Val(reader.ReadElementString()) 'pannello
            If reader.Name = "ft17" OrElse reader.Name = "LOMBARDIA_Pn" Then LOMBARDIA_Pn = Val(reader.ReadElementString()) 'pannello
            If reader.Name = "LOMBARDIA_COP" Then
                reader.ReadStartElement("LOMBARDIA_COP")
                For x As Integer = 0 To 11
                    LOMBARDIA_COP(x) = Val(reader.ReadElementString("Valore"))
                Next
                reader.ReadEndElement()
            End If
            If reader.Name = "LC" Then
                Array.Clear(LOMBARDIA_COP, 0, 12) '19/07/2010
                reader.ReadStartElement()
                Do While reader.Name = "y"
                    r = CInt(reader.GetAttribute("i"))
                    LOMBARDIA_COP(r) = Val(reader.GetAttribute("v"))
                    reader.ReadStartElement()
                Loop
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
            If reader.Name = "LOMBARDIA_PotenzaElettrica" Then LOMBARDIA_PotenzaElettrica = Val(reader.ReadElementString("LOMBARDIA_PotenzaElettrica"))

            If reader.Name = "RAFF_D_1_1" OrElse reader.Name = "RF1" Then
                RAFF_D_1_1 = CInt(reader.ReadElementString()) 'pannello

                'primo gruppo
                If reader.Name = "r2" OrElse reader.Name = "RAFF_D_1_2" Then RAFF_D_1_2 = CBool(reader.ReadElementString()) 'pannello
                If reader.Name = "r3" OrElse reader.Name = "RAFF_D_1_2_L" Then RAFF_D_1_2_L = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "r4" OrElse reader.Name = "RAFF_D_1_3" Then RAFF_D_1_3 = CBool(reader.ReadElementString()) 'pannello
                If reader.Name = "r5" OrElse reader.Name = "RAFF_D_1_3_Perc" Then RAFF_D_1_3_Perc = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "r6" OrElse reader.Name = "RAFF_D_1_4" Then RAFF_D_1_4 = CBool(reader.ReadElementString()) 'pannello
                If reader.Name = "r7" OrElse reader.Name = "RAFF_D_1_4_Perc" Then RAFF_D_1_4_Perc = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "r8" OrElse reader.Name = "RAFF_D_2_1" Then RAFF_D_2_1 = CInt(reader.ReadElementString()) 'pannello
                If reader.Name = "r9" OrElse reader.Name = "RAFF_D_2_2" Then RAFF_D_2_2 = CBool(reader.ReadElementString()) 'pannello

                'secondo gruppo
                If reader.Name = "s1" OrElse reader.Name = "RAFF_D_2_2_L" Then RAFF_D_2_2_L = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "s2" OrElse reader.Name = "RAFF_D_2_3" Then RAFF_D_2_3 = CBool(reader.ReadElementString()) 'pannello
                If reader.Name = "s3" OrElse reader.Name = "RAFF_D_2_3_Perc" Then RAFF_D_2_3_Perc = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "s4" OrElse reader.Name = "RAFF_D_2_4" Then RAFF_D_2_4 = CBool(reader.ReadElementString()) 'pannello
                If reader.Name = "s5" OrElse reader.Name = "RAFF_D_2_4_Perc" Then RAFF_D_2_4_Perc = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "s6" OrElse reader.Name = "RAFF_D_2_4_Fatt" Then RAFF_D_2_4_Fatt = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "s7" OrElse reader.Name = "RAFF_D_2_5" Then RAFF_D_2_5 = CBool(reader.ReadElementString()) 'pannello
                If reader.Name = "s8" OrElse reader.Name = "RAFF_D_2_5_Perc" Then RAFF_D_2_5_Perc = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "s9" OrElse reader.Name = "RAFF_D_2_6" Then RAFF_D_2_6 = CBool(reader.ReadElementString()) 'pannello

                'terzo gruppo
                If reader.Name = "t1" OrElse reader.Name = "RAFF_D_3_1" Then RAFF_D_3_1 = CBool(reader.ReadElementString()) 'pannello
                If reader.Name = "t2" OrElse reader.Name = "RAFF_D_3_1_Fatt" Then RAFF_D_3_1_Fatt = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "t3" OrElse reader.Name = "RAFF_D_3_1_Teta" Then RAFF_D_3_1_Teta = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "t4" OrElse reader.Name = "RAFF_D_3_2" Then RAFF_D_3_2 = CBool(reader.ReadElementString()) 'pannello
                If reader.Name = "t5" OrElse reader.Name = "RAFF_D_3_2_Perc" Then RAFF_D_3_2_Perc = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "t6" OrElse reader.Name = "RAFF_D_3_3" Then RAFF_D_3_3 = CBool(reader.ReadElementString()) 'pannello
                If reader.Name = "t7" OrElse reader.Name = "RAFF_D_3_3_Perc" Then RAFF_D_3_3_Perc = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "t8" OrElse reader.Name = "RAFF_D_3_4" Then RAFF_D_3_4 = CBool(reader.ReadElementString()) 'pannello
                If reader.Name = "t9" OrElse reader.Name = "RAFF_D_3_4_L" Then RAFF_D_3_4_L = Val(reader.ReadElementString()) 'pannello

                'quarto gruppo
                If reader.Name = "l1" OrElse reader.Name = "RAFF_D_4_1" Then RAFF_D_4_1 = CBool(reader.ReadElementString()) 'pannello
                If reader.Name = "l2" OrElse reader.Name = "RAFF_D_4_1_Fatt" Then RAFF_D_4_1_Fatt = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "l3" OrElse reader.Name = "RAFF_D_4_1_Teta" Then RAFF_D_4_1_Teta = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "l4" OrElse reader.Name = "RAFF_D_4_2" Then RAFF_D_4_2 = CBool(reader.ReadElementString()) 'pannello
                If reader.Name = "l5" OrElse reader.Name = "RAFF_D_4_2_Perc" Then RAFF_D_4_2_Perc = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "l6" OrElse reader.Name = "RAFF_D_4_3" Then RAFF_D_4_3 = CBool(reader.ReadElementString()) 'pannello
                If reader.Name = "l7" OrElse reader.Name = "RAFF_D_4_3_Teta" Then RAFF_D_4_3_Teta = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "l8" OrElse reader.Name = "RAFF_D_4_3_Fatt" Then RAFF_D_4_3_Fatt = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "l9" OrElse reader.Name = "RAFF_D_4_4" Then RAFF_D_4_4 = CBool(reader.ReadElementString()) 'pannello
                If reader.Name = "l10" OrElse reader.Name = "RAFF_D_4_4_Perc" Then RAFF_D_4_4_Perc = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "l11" OrElse reader.Name = "RAFF_D_4_5" Then RAFF_D_4_5 = Val(reader.ReadElementString()) <> 0 'pannello

                'ultimo gruppo EER
                Dim nr As Integer = 0
                If reader.Name = "n" OrElse reader.Name = "RAFF_EER_numero" Then nr = CInt(Val(reader.ReadElementString()))
                For y = 1 To nr
                    reader.ReadStartElement("EER")
                    Dim stR As String = y.ToString
                    If reader.Name = ("a" & stR) OrElse reader.Name = ("EER_" & stR) Then RAFF_EER(y - 1) = Val(reader.ReadElementString()) 'pannello
                    If reader.Name = ("b" & stR) OrElse reader.Name = ("FCEER_" & stR) Then RAFF_FCEER(y - 1) = Val(reader.ReadElementString()) 'pannello
                    If reader.Name = ("c" & stR) OrElse reader.Name = ("T1EER_" & stR) Then RAFF_T1EER(y - 1) = Val(reader.ReadElementString()) 'pannello
                    If reader.Name = ("d" & stR) OrElse reader.Name = ("T2EER_" & stR) Then RAFF_T2EER(y - 1) = Val(reader.ReadElementString()) 'pannello
                    If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
                Next

                If reader.Name = "u1" OrElse reader.Name = "RAFF_GUE" Then RAFF_GUE = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "u2" OrElse reader.Name = "RAFF_PotNom" Then RAFF_PotNom = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "u3" OrElse reader.Name = "RAFF_Test" Then RAFF_Test = Val(reader.ReadElementString()) 'pannello
                If reader.Name = "u4" OrElse reader.Name = "RAFF_Tint" Then RAFF_Tint = Val(reader.ReadElementString()) 'pannello
            End If
            If reader.Name = "RAFF_bool_Test_Fissa" Or reader.Name = "u5" Then
                Dim strVal As String = reader.ReadElementString() 'pannello
                If strVal = "1" Then
                    RAFF_bool_Test_Fissa = True
                Else
                    RAFF_bool_Test_Fissa = CBool(strVal)
                End If
            Else
                RAFF_bool_Test_Fissa = False
            End If
            If reader.Name = "u6" OrElse reader.Name = "RAFF_Funzionamento" Then RAFF_Funzionamento = CInt(Val(reader.ReadElementString())) 'pannello
            If reader.Name = "u7" OrElse reader.Name = "RAFF_Cd" Then RAFF_Cd = Val(reader.ReadElementString()) 'pannello
            If reader.Name = "u8" OrElse reader.Name = "RAFF_Imponi_Cd" Then
                Dim strVal As String = reader.ReadElementString()
                If strVal = "1" Then 'pannello
                    RAFF_Imponi_Cd = True
                Else
                    RAFF_Imponi_Cd = CBool(strVal)
                End If
            Else
                RAFF_Imponi_Cd = False
            End If

            CopGueNominale = 0
            PUtileNominale = 0
            If reader.Name = "CopGueN" Then
                If reader.Name = "CopGueN" Then CopGueNominale = Val(reader.ReadElementString())
                If reader.Name = "PUtileN" Then PUtileNominale = Val(reader.ReadElementString())
            Else
                '06/05/2012
                Dim tmpCop, tmpPu As Double
                Get_Dati_VERIFICA_COP_GUE_Legge90(tmpCop, tmpPu) 'alla peggio setto i valori con questi
                CopGueNominale = tmpCop
                PUtileNominale = tmpPu
                '06/05/2012
                If Not String.IsNullOrEmpty(folderTemp) Then
                    If PUtile IsNot Nothing Then
                        For Each v In PUtile
                            PUtileNominale = Max(PUtileNominale, v)
                        Next
                    End If
                End If
            End If

            'qui inserisco i dati semplificati per coerenza con codice originale
            'e verifico esistenza dei nuovi campi su file BIN e TRM
            ValutazioneAutomaticaSemplificato = True
            CopGueSemplificato = CopGueNominale
            PUtileSemplificato = PUtileNominale
            If reader.Name = "s1" Then
                Dim strVal As String = reader.ReadElementString()
                CalcoloSemplificatoCopGue = strVal = "1"
            Else
                CalcoloSemplificatoCopGue = False
            End If
            If reader.Name = "s4" Then ValutazioneAutomaticaSemplificato = CBool(reader.ReadElementString())
            If reader.Name = "s2" Then CopGueSemplificato = Val(reader.ReadElementString())
            If reader.Name = "s3" Then PUtileSemplificato = Val(reader.ReadElementString())


            'nuova uni 14825 26/02/2014
            CalcoloClimaUNI14825 = False
            DatiCalcoloUNI14825 = New CalcoloUNI14825
            If reader.Name = "UNI14825" Then
                CalcoloClimaUNI14825 = True
                reader.ReadStartElement("UNI14825")
                DatiCalcoloUNI14825.ReadXml(reader)
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If CcDichiarato Then
                CreaTabellaCcCompressione()
                CreaTabellaCdAssorbimento()
            End If

            reader.ReadEndElement()

        End If


    End Sub

#End Region


End Class
