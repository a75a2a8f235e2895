' Fills a Word template of general chimney-design data with values from the global chimney project
' and saves the result as a document in a temporary folder. The constructor fixes which template
' is used, based on the appliance type, and fixes the output path. Stampa then loads that template
' into an off-screen TextControl and walks its application fields. For each field it matches the
' first parameter as a name and writes the matching project value, using the first generator for
' every appliance figure. It then adds header and footer, saves and disposes the control, so
' Stampa must follow construction.
Imports TXTextControl
Imports TERMOLOG.Archivi.Globale
Imports TERMOLOG.Archivi.CanneFumarie

Namespace TERMOLOG.CanneFumarie



    Public Class DatiGenerali_PerStampa
        ''' <summary>
        ''' Appliance type that picks the template; CALDAIA_FORZATO has no case of its own and
        ''' reaches the forced-draft file through Case Else.
        ''' </summary>
        Public Enum e_tipo
            CAMINETTO
            CALDAIA_NATURALE
            CALDAIA_FORZATO
            MOTORE
        End Enum

        ''' <summary>
        ''' Chapter number written into the "ncap" field; the constructor sets it to "1" when no
        ''' chapter is given.
        ''' </summary>
        Dim p_Capitolo As String
        Dim p_cartellaTEMP As String
        Dim _tv As TreeView

        ''' <summary>
        ''' Resolved once in the constructor, so changing tipo afterwards does not change the
        ''' template that Stampa loads.
        ''' </summary>
        Dim _nomeTemplate As String = ""
        ''' <summary>
        ''' Always Scheda_dati_generali.doc inside the temp folder, so two instances built with the
        ''' same folder save to the same path.
        ''' </summary>
        Dim _nomeFileFinale As String
        Dim _datigenerali As ctrDatiGenerali
        Dim tipo As e_tipo

        ReadOnly Property nomeFileFinale() As String
            Get
                Return _nomeFileFinale
            End Get
        End Property

        ''' <summary>
        ''' Maps tipo to a file under the templates folder, e.g. MOTORE gives Folder_Templates()
        ''' combined with CAMINI_Relazione_dim_dati_generali_motore.docx; any value not listed,
        ''' including CALDAIA_FORZATO, gets the forced-draft template.
        ''' </summary>
        Function nomeTemplate() As String

            Select Case tipo
                Case e_tipo.CAMINETTO
                    Return IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "CAMINI_Relazione_dim_dati_generali_caminetto.docx")
                Case e_tipo.MOTORE
                    Return IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "CAMINI_Relazione_dim_dati_generali_motore.docx")
                Case e_tipo.CALDAIA_NATURALE
                    Return IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "CAMINI_Relazione_dim_dati_generali_naturale.docx")
                Case Else
                    Return IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "CAMINI_Relazione_dim_dati_generali_forzato.docx")
            End Select
        End Function

        Public Sub New(cartellaTEMP As String, datigenerali As ctrDatiGenerali, _tipo As e_tipo, Optional capitolo As String = "")

            ' Any runtime error skips to the next statement; if building the template path throws,
            ' _nomeTemplate keeps its initial empty value.
            On Error Resume Next

            tipo = _tipo
            ' VB string equality treats Nothing as equal to "", so both an omitted and a Nothing
            ' chapter become "1".
            If capitolo = "" Then capitolo = "1"


            p_Capitolo = capitolo
            p_cartellaTEMP = cartellaTEMP


            _nomeTemplate = nomeTemplate()
            _nomeFileFinale = System.IO.Path.Combine(p_cartellaTEMP, "Scheda_dati_generali.doc")


        End Sub

        ''' <summary>
        ''' Recursive pre-order walk: each node is added before its children, depth first, and a
        ''' Nothing root adds nothing.
        ''' </summary>
        Private Sub GetAllNodes(subRoot As TreeNode, allNodes As List(Of TreeNode))
            If subRoot Is Nothing Then
                Return
            End If
            allNodes.Add(subRoot)


            For index As Integer = 0 To (subRoot.Nodes.Count) - 1
                GetAllNodes(subRoot.Nodes(index), allNodes)
            Next
        End Sub

        Public Sub Stampa()

            ' With Resume Next, a failing field assignment, such as Item(0) on an empty generator
            ' list, is skipped and the loop moves on, leaving that field's template text in place.
            On Error Resume Next

            Dim docStampa As TXTextControl.TextControl
            docStampa = New TXTextControl.TextControl
            ' The control's handle is created here, off-screen, before the template is loaded into
            ' it.
            docStampa.CreateControl()

            StampaGenerica.CaricaFile(docStampa, _nomeTemplate, False)

            'sostituisco le variabili effettuando il ciclo su tutti i campi variabili del documento word
            Dim g As TextFieldCollectionBase.TextFieldEnumerator

            ' Each application field's first parameter carries the name that the Select below
            ' matches against.
            g = docStampa.ApplicationFields.GetEnumerator

            Do While g.MoveNext()

                Dim unCampo As ApplicationField = g.Current
                Dim nome As String = unCampo.Parameters(0)

                ' Both sides are upper-cased, so template names such as "tlmax" or "TLMAX" both
                ' reach the TLmax case; names with no case are left untouched.
                Select Case nome.ToUpper

                    Case "comuneimpianto".ToUpper
                        unCampo.Text = Archivi.Globale.ilProgettoCanna.Città.Nome

                    Case "provinciaimpianto".ToUpper
                        unCampo.Text = Archivi.Globale.ilProgettoCanna.Città.Provincia

                    Case "AltitudineComune".ToUpper
                        unCampo.Text = Archivi.Globale.ilProgettoCanna.Città.Altitudine

                    Case "ncap".ToUpper
                        unCampo.Text = p_Capitolo

                    Case "DescrImpianto".ToUpper
                        ' The field is emptied and the selection is placed at its start, so the
                        ' stored description loads as formatted text at that spot rather than as a
                        ' plain string; LS keeps default load settings.
                        Dim LS As LoadSettings = New LoadSettings
                        unCampo.Text = ""
                        docStampa.Selection.Start = unCampo.Start
                        docStampa.Selection.Load(Archivi.Globale.ilProgettoCanna.DatiGenerali.DescrizioneEstesa, BinaryStreamType.InternalUnicodeFormat, LS)

                    Case "TLmax".ToUpper
                        ' One decimal with the current culture's separator, e.g. 12.345 becomes
                        ' "12.3", or "12,3" under an Italian culture.
                        unCampo.Text = Format(ilProgettoCanna.DatiAmbiente.T1, "0.0")

                    Case "TLmin".ToUpper
                        unCampo.Text = Format(ilProgettoCanna.DatiAmbiente.T2, "0.0")

                    Case "FunzCam".ToUpper
                        ' Any calculation type other than Depressione is reported as pressure, and
                        ' any mode other than SECCO as wet.
                        If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Depressione Then
                            If ilProgettoCanna.DatiAmbiente.FunzionamentoCamino = DatiAmbiente.E_TIPO_FUNZ_CAMINO.SECCO Then
                                unCampo.Text = "In depressione, a secco"
                            Else
                                unCampo.Text = "In depressione, a umido"
                            End If
                        Else
                            If ilProgettoCanna.DatiAmbiente.FunzionamentoCamino = DatiAmbiente.E_TIPO_FUNZ_CAMINO.SECCO Then
                                unCampo.Text = "In pressione, a secco"
                            Else
                                unCampo.Text = "In pressione, a umido"
                            End If
                        End If

                    Case "FunzSist".ToUpper
                        ' Any chimney type other than NONBILANCIATO is reported as balanced.
                        If ilProgettoCanna.TipoCamino = ProgettoCannaFumaria.E_TIPO_CAMINO.NONBILANCIATO Then
                            unCampo.Text = "Non bilanciato"
                        Else
                            unCampo.Text = "Bilanciato"
                        End If

                    Case "Condensazione".ToUpper
                        ' The Boolean condensing flag is shown as "SI" or "NO".
                        unCampo.Text = If(ilProgettoCanna.Generatori.Item(0).Condensazione, "SI", "NO")

                    Case "Modulante".ToUpper
                        unCampo.Text = If(ilProgettoCanna.Generatori.Item(0).Modulazione = GeneratoreCanne.E_MODULAZIONE.Modulante, "SI", "NO")

                    Case "Marca".ToUpper
                        unCampo.Text = ilProgettoCanna.Generatori.Item(0).Anagrafica.Marca

                    Case "Modello".ToUpper
                        unCampo.Text = ilProgettoCanna.Generatori.Item(0).Anagrafica.Modello

                    Case "Combustibile".ToUpper
                        ' A fuel value with no case here leaves the field's template text
                        ' unchanged.
                        Select Case ilProgettoCanna.Generatori.Item(0).Combustibile
                            Case GeneratoreCanne.E_COMBUSTIBILE.CARBONE_ANTRACITE
                                unCampo.Text = "Antracite"
                            Case GeneratoreCanne.E_COMBUSTIBILE.CARBONE_COKE
                                unCampo.Text = "Carbone coke"
                            Case GeneratoreCanne.E_COMBUSTIBILE.Gasolio
                                unCampo.Text = "Gasolio"
                            Case GeneratoreCanne.E_COMBUSTIBILE.GPL
                                unCampo.Text = "GPL"
                            Case GeneratoreCanne.E_COMBUSTIBILE.LEGNA_23
                                unCampo.Text = "Legna 33% umidità"
                            Case GeneratoreCanne.E_COMBUSTIBILE.LEGNA_33
                                unCampo.Text = "Legna 50% umidità"
                            Case GeneratoreCanne.E_COMBUSTIBILE.Metano
                                unCampo.Text = "Metano"
                            Case GeneratoreCanne.E_COMBUSTIBILE.OLIO_1_S
                                unCampo.Text = "Olio combustibile 1% S"
                            Case GeneratoreCanne.E_COMBUSTIBILE.OLIO_2_S
                                unCampo.Text = "Olio combustibile 2% S"
                            Case GeneratoreCanne.E_COMBUSTIBILE.OLIO_4_S
                                unCampo.Text = "Olio combustibile 4% S"
                            Case GeneratoreCanne.E_COMBUSTIBILE.Pellets
                                unCampo.Text = "Pellets"
                        End Select

                    Case "AltFoc".ToUpper
                        ' Numbers assigned to Text here are converted implicitly with the current
                        ' culture and no fixed format, unlike the Format calls used for TLmax,
                        ' TLmin, mw and mwmin.
                        unCampo.Text = ilProgettoCanna.Generatori.Item(0).H

                    Case "LargFoc".ToUpper
                        unCampo.Text = ilProgettoCanna.Generatori.Item(0).L

                    Case "Dw".ToUpper
                        unCampo.Text = ilProgettoCanna.Generatori.Item(0).Dw

                    Case "Q".ToUpper
                        unCampo.Text = ilProgettoCanna.Generatori.Item(0).QfMax

                    Case "Qmin".ToUpper
                        ' Minimum-load figures exist only for a modulating generator; any other
                        ' modulation prints the "--" placeholder, the same rule used for co2min,
                        ' mwmin, Twmin, Pw_minmin, Pw_maxmin and Pfmin.
                        If ilProgettoCanna.Generatori.Item(0).Modulazione = GeneratoreCanne.E_MODULAZIONE.Modulante Then
                            unCampo.Text = ilProgettoCanna.Generatori.Item(0).QfMin
                        Else
                            unCampo.Text = "--"
                        End If

                    Case "co2".ToUpper
                        unCampo.Text = ilProgettoCanna.Generatori.Item(0).sCO2_max

                    Case "co2min".ToUpper
                        If ilProgettoCanna.Generatori.Item(0).Modulazione = GeneratoreCanne.E_MODULAZIONE.Modulante Then
                            unCampo.Text = ilProgettoCanna.Generatori.Item(0).sCO2_min
                        Else
                            unCampo.Text = "--"
                        End If

                    Case "mw".ToUpper
                        ' Six fixed decimals, e.g. 0.0123 becomes "0.012300".
                        unCampo.Text = Format(ilProgettoCanna.Generatori.Item(0).mw_max, "0.000000")

                    Case "mwmin".ToUpper
                        If ilProgettoCanna.Generatori.Item(0).Modulazione = GeneratoreCanne.E_MODULAZIONE.Modulante Then
                            unCampo.Text = Format(ilProgettoCanna.Generatori.Item(0).mw_min, "0.000000")
                        Else
                            unCampo.Text = "--"
                        End If

                    Case "Tw".ToUpper
                        unCampo.Text = ilProgettoCanna.Generatori.Item(0).Tw_max

                    Case "Twmin".ToUpper
                        If ilProgettoCanna.Generatori.Item(0).Modulazione = GeneratoreCanne.E_MODULAZIONE.Modulante Then
                            unCampo.Text = ilProgettoCanna.Generatori.Item(0).Tw_min
                        Else
                            unCampo.Text = "--"
                        End If

                    Case "Pw".ToUpper
                        unCampo.Text = ilProgettoCanna.Generatori.Item(0).PwMax

                    Case "Pw_minmin".ToUpper
                        If ilProgettoCanna.Generatori.Item(0).Modulazione = GeneratoreCanne.E_MODULAZIONE.Modulante Then
                            unCampo.Text = ilProgettoCanna.Generatori.Item(0).Pw0min_min
                        Else
                            unCampo.Text = "--"
                        End If

                    Case "Pw_min".ToUpper
                        ' Pw_min and Pw_max are printed whatever the modulation, unlike the
                        ' minimum-load fields gated above.
                        unCampo.Text = ilProgettoCanna.Generatori.Item(0).Pw0min_max

                    Case "Pw_max".ToUpper
                        unCampo.Text = ilProgettoCanna.Generatori.Item(0).Pw0_max

                    Case "Pw_maxmin".ToUpper
                        If ilProgettoCanna.Generatori.Item(0).Modulazione = GeneratoreCanne.E_MODULAZIONE.Modulante Then
                            unCampo.Text = ilProgettoCanna.Generatori.Item(0).Pw0_min
                        Else
                            unCampo.Text = "--"
                        End If

                    Case "k".ToUpper
                        ' Only a positive kf is printed; zero or negative prints "--".
                        If ilProgettoCanna.Generatori.Item(0).kf > 0 Then
                            unCampo.Text = ilProgettoCanna.Generatori.Item(0).kf
                        Else
                            unCampo.Text = "--"
                        End If

                    Case "Pf".ToUpper
                        unCampo.Text = ilProgettoCanna.Generatori.Item(0).Pf_pr_Max

                    Case "Pfmin".ToUpper
                        If ilProgettoCanna.Generatori.Item(0).Modulazione = GeneratoreCanne.E_MODULAZIONE.Modulante Then
                            unCampo.Text = ilProgettoCanna.Generatori.Item(0).Pf_pr_Min
                        Else
                            unCampo.Text = "--"
                        End If

                End Select

            Loop

            ' Header and footer are added only after every field has been replaced, and saving
            ' comes after that, so the saved file holds the completed document.
            StampaGenerica.Aggiungi_Intestazione_PieDiPagina(docStampa, True, "")
            StampaGenerica.SalvaDOC(docStampa, _nomeFileFinale)

            ' Under Resume Next this is reached even when loading or saving failed, so the
            ' off-screen control is still released.
            docStampa.Dispose()


        End Sub

    End Class
End Namespace
