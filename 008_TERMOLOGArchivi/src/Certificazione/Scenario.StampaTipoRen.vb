' Fills a TX Text Control document's application fields with this scenario's figures, declares the
' scenario type enumeration, and compares two types by their position in an ordered list. The
' substitution method walks the application fields that start at or after the current selection
' start. It matches each field's first parameter against fixed keys, ignoring case. It writes
' formatted values taken from the scenario's consumption and cost properties or from
' TempoRitornoSemplice input and output data. Keys ending in digits, such as RATA3 or DIF7, use
' those digits as a one-based position into the matching output series. The comparison function
' reads the shared TIPO_REN_Ordinati array.
Imports System.Xml.Serialization

Namespace Certificazione
    Partial Public Class Scenario
        Implements IXmlSerializable

        Public Sub SostituisciCampi_Stampa(ByRef txText As TXTextControl.TextControl)

            ' With this handler, an error on any statement moves on to the next statement, so one
            ' failing field does not stop the loop. For the indexed keys, the text is cleared
            ' first, so a failed lookup leaves that field empty.
            On Error Resume Next

            ' Only fields from this position onward are replaced, so content before the cursor
            ' keeps its current text.
            Dim posCorrente = txText.Selection.Start

            For Each campo As TXTextControl.ApplicationField In txText.ApplicationFields
                If campo.Start >= posCorrente Then
                    ' Both the parameter and each literal are upper-cased, so a template key
                    ' written as Trit or TRIT matches "trit".
                    Select Case campo.Parameters(0).ToUpper
                        Case "intervento".ToUpper 'indicato a parte nome e costo
                            campo.Text = DescrizionePerStampa
                        Case "elencosostituzioni".ToUpper 'indicato a parte nome e costo
                            campo.Text = TestoInterventi()
                        Case "costoint".ToUpper
                            campo.Text = Costo.ToString("N2")
                        Case "risparmio".ToUpper
                            campo.Text = ConsumoDif.ToString("N2")
                        Case "rispecon".ToUpper
                            campo.Text = CostoDif.ToString("N2")
                        Case "trit".ToUpper
                            campo.Text = TempoAmmortamento_numerico.ToString("N1")
                        Case "tritsemp".ToUpper
                            campo.Text = TempoAmmortamentoSemplice_numerico.ToString("N1")
                        Case "c1".ToUpper
                            campo.Text = Consumo1.ToString("N2")
                        Case "c2".ToUpper
                            campo.Text = Consumo2.ToString("N2")
                        Case "cr1".ToUpper
                            campo.Text = Costo1.ToString("N2")
                        Case "cr2".ToUpper
                            campo.Text = Costo2.ToString("N2")
                        Case "cc".ToUpper
                            ' Unit cost is Costo1 divided by Consumo1 with three decimals; for
                            ' example, 120 over 40 gives 3 shown with three decimals. A zero
                            ' consumption gives "-" and no division takes place.
                            If Consumo1 <> 0 Then
                                campo.Text = (Costo1 / Consumo1).ToString("N3")
                            Else
                                campo.Text = "-"
                            End If
                        Case "cc2".ToUpper
                            If Consumo2 <> 0 Then
                                campo.Text = (Costo2 / Consumo2).ToString("N3")
                            Else
                                campo.Text = "-"
                            End If

                        Case "incentivoperc".ToUpper
                            campo.Text = TempoRitornoSemplice.DatiInput.BonusFiscale.ToString("N2")
                        Case "PERCCOMB".ToUpper
                            campo.Text = TempoRitornoSemplice.DatiInput.PercentualeCombustibile.ToString("N2")
                        Case "incentivo".ToUpper
                            campo.Text = TempoRitornoSemplice.DatiOutput.TotaleRecuperoFiscale.ToString("N2")

                        ' Substring(1) drops the leading letter, so E10 yields 10, which becomes
                        ' position 9 of SpesaCombustibileSDF.
                        Case "e1".ToUpper, "e2".ToUpper, "e3".ToUpper, "e4".ToUpper, "e5".ToUpper, "e6".ToUpper, "e7".ToUpper, "e8".ToUpper, "e9".ToUpper, "e10".ToUpper 'SPESA COMBUSTIBILE per SDF 
                            campo.Text = ""
                            Dim index = CInt(campo.Parameters(0).Substring(1))
                            If index > 0 Then
                                campo.Text = TempoRitornoSemplice.DatiOutput.SpesaCombustibileSDF(index - 1).ToString("N2")
                            End If

                        Case "s_1".ToUpper, "s_2".ToUpper, "s_3".ToUpper, "s_4".ToUpper, "s_5".ToUpper, "s_6".ToUpper, "s_7".ToUpper, "s_8".ToUpper, "s_9".ToUpper, "s_10".ToUpper 'SPESA COMBUSTIBILE per INTERVENTO 
                            campo.Text = ""
                            ' The prefix here is two characters, "S_", so S_4 yields 4 and reads
                            ' position 3.
                            Dim index = CInt(campo.Parameters(0).Substring(2))
                            If index > 0 Then
                                campo.Text = TempoRitornoSemplice.DatiOutput.SpesaCombustibileINTERVENTO(index - 1).ToString("N2")
                            End If
                        Case "na".ToUpper
                            ' Ammortamento is assigned as it is, with no number format, unlike the
                            ' other numeric fields.
                            campo.Text = TempoRitornoSemplice.DatiInput.Ammortamento

                        Case "rata1".ToUpper, "rata2".ToUpper, "rata3".ToUpper, "rata4".ToUpper, "rata5".ToUpper, "rata6".ToUpper, "rata7".ToUpper, "rata8".ToUpper, "rata9".ToUpper, "rata10".ToUpper 'rate
                            campo.Text = ""
                            ' After dropping the four-letter prefix, RATA7 gives 7. That value is
                            ' written only when it does not exceed the Ammortamento count, so rows
                            ' beyond the period count stay empty.
                            Dim index = CInt(campo.Parameters(0).Substring(4))
                            If index > 0 AndAlso index <= Me.TempoRitornoSemplice.DatiInput.Ammortamento Then
                                campo.Text = TempoRitornoSemplice.DatiOutput.Rate(index - 1).ToString("N2")
                            End If

                        Case "rec1".ToUpper, "rec2".ToUpper, "rec3".ToUpper, "rec4".ToUpper, "rec5".ToUpper, "rec6".ToUpper, "rec7".ToUpper, "rec8".ToUpper, "rec9".ToUpper, "rec10".ToUpper
                            campo.Text = ""
                            ' The prefix is three letters, so REC10 gives 10 and reads
                            ' RecuperoFiscale position 9.
                            Dim index = CInt(campo.Parameters(0).Substring(3))
                            If index > 0 Then
                                campo.Text = TempoRitornoSemplice.DatiOutput.RecuperoFiscale(index - 1).ToString("N2")
                            End If

                        Case "e_1".ToUpper, "e_2".ToUpper, "e_3".ToUpper, "e_4".ToUpper, "e_5".ToUpper, "e_6".ToUpper, "e_7".ToUpper, "e_8".ToUpper, "e_9".ToUpper, "e_10".ToUpper
                            campo.Text = ""
                            ' Unlike the other series, this key reads DatiOutput through its
                            ' default indexer rather than a named list.
                            Dim index = CInt(campo.Parameters(0).Substring(2))
                            If index > 0 Then
                                campo.Text = TempoRitornoSemplice.DatiOutput(index - 1).ToString("N2")
                            End If
                        Case "_tot".ToUpper
                            campo.Text = TempoRitornoSemplice.DatiOutput.TotaleCosti.ToString("N2")
                        Case "dif1".ToUpper, "dif2".ToUpper, "dif3".ToUpper, "dif4".ToUpper, "dif5".ToUpper, "dif6".ToUpper, "dif7".ToUpper, "dif8".ToUpper, "dif9".ToUpper, "dif10".ToUpper
                            campo.Text = ""
                            ' DIF has three letters, so DIF2 gives 2 and reads Differenza position
                            ' 1.
                            Dim index = CInt(campo.Parameters(0).Substring(3))
                            If index > 0 Then
                                campo.Text = TempoRitornoSemplice.DatiOutput.Differenza(index - 1).ToString("N2")
                            End If
                        Case "_totdif".ToUpper
                            campo.Text = TempoRitornoSemplice.DatiOutput.TotaleDifferenza.ToString("N2")

                        Case "graficoDiagnosiDinamica".ToUpper
                            campo.Text = ""
                            ' Puts the selection start at the field's position before the image
                            ' insertion call.
                            txText.Selection.Start = campo.Start

                            ' The chart file is looked up in the temporary folder by this
                            ' scenario's GUID. When no such file exists, the field is left empty.
                            Dim _f As String = IO.Path.Combine(ClGlobal.folderTemp, "CHART_DIAGNOSI_VAN_" & GUID & ".png")
                            If IO.File.Exists(_f) Then
                                Dim _img = TERMOLOG.Strumenti.Immagini.CaricaImmagine(_f)
                                ' Each value is 100 times the ratio of a fixed size to the image
                                ' size. A 1340 px wide image gives 100 × 670 / 1340 = 50, and a
                                ' 720 px high image gives 100 × 360 / 720 = 50.
                                Dim _calW = 100 * (670 / _img.Width)
                                Dim _calH = 100 * (360 / _img.Height)
                                TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(txText, _f, True, CInt(_calW), CInt(_calH))
                                ' The loaded image is only used to read its size, because the
                                ' insertion is given the file path. It is therefore disposed right
                                ' after.
                                _img.Dispose()
                                _img = Nothing
                            End If

                    End Select
                End If
            Next
        End Sub


        ''' <summary>
        ''' Scenario types. Members up to DINAMICO take their values from their position
        ''' (NONASSEGNATO 0 through DINAMICO 9), and members from PROGETTO on have explicit values.
        ''' Inserting a member before PROGETTO would shift DINAMICO to 10, the same value as
        ''' PROGETTO.
        ''' </summary>
        Public Enum E_TIPO_REN
            ''' <summary>
            ''' The Description text is the readable label of each member. Members from
            ''' DATI_STAGIONALE onward carry no Description.
            ''' </summary>
            <ComponentModel.Description("Non qualificato")>
            NONASSEGNATO

            <ComponentModel.Description("REN1: involucro opaco")>
            REN1
            <ComponentModel.Description("REN2: involucro trasparente")>
            REN2
            <ComponentModel.Description("REN3: impianto climatizzazione inverno")>
            REN3
            <ComponentModel.Description("REN4: impianto climatizzazione estate")>
            REN4
            <ComponentModel.Description("REN5: altri impianti")>
            REN5
            <ComponentModel.Description("REN6: fonti rinnovabili")>
            REN6
            <ComponentModel.Description("Scenario collettivo")>
            COLLETTIVO
            <ComponentModel.Description("Scenario d'insieme")>
            COLLETTIVO_PROGETTISTA

            <ComponentModel.Description("DINAMICO: scheduling")>
            DINAMICO

            <ComponentModel.Description("PROGETTO: studio avanzato")>
            PROGETTO = 10
            ' named by 021's scenario list (ctrTabConfrontaNew): listed only for the Superbonus certifier
            <ComponentModel.Description("Nuovi interventi Superbonus")>
            REN_NuoviInterventiSuperbonus = 11
            ' used by BonusFiscali/ctrWizard_BonusFiscali.vb
            DATI_STAGIONALE = 12
            FINESTRE = 13
            ' used by Elementi/Attestato.EsportaXML.vb
            MODIFICApotenzaFVFerrarese = 14
            modificaDelleCaratteristicheTermicheDegliInvolucri2 = 15
            ' used by Superbonus/ctrWizard_ConfrontaSuperbonus.vb
            GENERATORI = 16
            ' used by clStampaInterventoSuperbonus.StampaScenario.vb
            interventiMultipli_7 = 17
            ristrutturazioneTotale_8 = 18
            sostPompaCaloreRisc_10 = 19
            ' used by ctrConfrontaIntervento.InitForm.vb and ctrConfrontaIntervento.SchermatureChiusure.vb
            STRUTTURA = 20
            Interventi = 21
            ' used by ctrConfronta_Scenario.NuovoEliminaDuplica.vb
            Componente_Edilizio = 22
            Chiusure_Oscuranti = 23
            Schermature_Mobili = 24
            Pellicole_Solari = 25
            Sistemi_BACS = 26
            Pannelli_Solari = 27

        End Enum



        ''' <summary>
        ''' bOK = se vero scambia così com'è.
        ''' </summary>
        ''' <param name="tipo1"></param>
        ''' <param name="tipo2"></param>
        ''' <param name="verso"></param>
        Public Shared Function SortaInterventi(tipo1 As E_TIPO_REN, tipo2 As E_TIPO_REN, verso As Boolean) As Boolean

            ' Equal types return False whatever the direction.
            If tipo1 = tipo2 Then Return False 'stesso ren non sposto

            'cerco gli indici di Ren
            Dim index1 As Integer
            Dim index2 As Integer
            ' A type missing from TIPO_REN_Ordinati keeps index 0, the same as the first entry. If
            ' a type is listed twice, its last position wins.
            For i = 0 To (TIPO_REN_Ordinati.Length - 1)
                If tipo1 = TIPO_REN_Ordinati(i) Then index1 = i
                If tipo2 = TIPO_REN_Ordinati(i) Then index2 = i
            Next

            'verso = TRUE: vero se il primo segue il secondo; verso = FALSE: vero se il primo precede il secondo
            If verso Then
                ' Example: with an ordered list of [REN2, REN1], tipo1 = REN1 gives index 1 and
                ' tipo2 = REN2 gives index 0. verso True then returns True, and verso False
                ' returns False.
                Return (index1 > index2)
            Else
                Return (index1 < index2)
            End If
        End Function


    End Class
End Namespace
