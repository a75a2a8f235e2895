' Fills a printable data sheet for one heat generator read from a database. The constructor loads
' the record's values through the inherited RetrieveFromId and keeps the text control, the project
' and an archive flag. StampaTemplateGeneratore then loads a Word template into that control,
' replaces each merge field with a formatted value from the record, and finally adds a footer.
' Calls must follow that order: the fields can only be filled once the template is in the control,
' and they read properties set by the constructor.
Imports TERMOLOG.Strumenti
Imports System.IO

Namespace Elementi


    ''' <summary>
    ''' Every value printed here (Marca, Tipo, Dati100 and so on) is an inherited Generatore
    ''' property, filled when the constructor calls RetrieveFromId.
    ''' </summary>
    Public Class GeneratorePerStampa
        Inherits Generatore

        ''' <summary>
        ''' Kept only so it can be passed on to the shared footer routine.
        ''' </summary>
        Private progettoCorrente As clProgetto
        ''' <summary>
        ''' True when the record was read from the program's own database (Nome_db). Its negation is
        ''' passed to the footer routine.
        ''' </summary>
        Private LavoroSuArchivio As Boolean
        ''' <summary>
        ''' The caller's control: the template is loaded into it and all output is written there.
        ''' </summary>
        Private txText As TXTextControl.TextControl
        ''' <summary>
        ''' Built when the object is created. Because the name ends in ".doc", loading takes the
        ''' MSWord branch, not the WordprocessingML one.
        ''' </summary>
        Private nomeTemplate As String = Path.Combine(Strumenti.Programma.Folder_Templates(), "Scheda_generatore.doc")


        Public Sub New(ByVal id As Integer, ByVal nomeDb As String, ByVal _progettoCorrente As clProgetto, ByVal _txText As TXTextControl.TextControl)

            ' Runs first so that every inherited property is populated before the sheet is built.
            ' The database name and id choose which record is read.
            RetrieveFromId(nomeDb, id)
            progettoCorrente = _progettoCorrente
            ' Compares the given database name with the program database name. For example,
            ' opening a record from the program database gives True, and opening one from any
            ' other file gives False.
            LavoroSuArchivio = (nomeDb = Strumenti.Programma.Nome_db())
            txText = _txText

        End Sub


        ''' <summary>
        ''' Entry point for printing. It loads the template, fills the fields and adds the footer,
        ''' all into the same control, in that order.
        ''' </summary>
        Public Sub StampaTemplateGeneratore()

            ' Any statement that raises an error is skipped and execution moves on. For example,
            ' if the template file is missing, Load fails and the field filling and footer still
            ' run on whatever content the control already holds.
            On Error Resume Next

            Dim ls As New TXTextControl.LoadSettings
            ' Loading with the MSWord field format exposes the template's Word merge fields
            ' through ApplicationFields, which is the collection SostituisciCampiGeneratore walks.
            ls.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord
            ' Only the extension picks the stream type. "x.DOCX" also matches because of ToLower,
            ' while ".doc" and any other extension are read as binary Word.
            If Me.nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(Me.nomeTemplate, TXTextControl.StreamType.WordprocessingML, ls)
            Else
                txText.Load(Me.nomeTemplate, TXTextControl.StreamType.MSWord, ls)
            End If

            ' Runs before the footer is added, so the loop only sees the fields that came from the
            ' template.
            SostituisciCampiGeneratore()

            AggiungiPieDiPagina()

        End Sub

        ''' <summary>
        ''' Passes the shared footer routine the control, the inverted archive flag (True for a
        ''' database other than the program one), a fixed False and the current project.
        ''' </summary>
        Public Sub AggiungiPieDiPagina()

            StampaGenerica.AggiungiPieDiPagina(txText, Not LavoroSuArchivio, False, progettoCorrente)

        End Sub

        ''' <summary>
        ''' Walks every application field in the loaded document and sets its text from the
        ''' generator's values. Fields with unknown names are cleared.
        ''' </summary>
        Public Sub SostituisciCampiGeneratore()

            ' A field that fails, for example one with no parameters, does not stop the rest of
            ' the document from being filled.
            On Error Resume Next

            Dim fields As TXTextControl.TextFieldCollectionBase = txText.ApplicationFields
            Dim field As TXTextControl.ApplicationField
            For Each field In fields

                ' The first field parameter holds the field name. Both sides are upper-cased, so
                ' the match ignores case: "SistemaGen", "sistemagen" and "SISTEMAGEN" all select
                ' the first branch.
                Select Case field.Parameters(0).ToUpper

                    Case "sistemaGen".ToUpper
                        ' -1 marks an enumerated value that was never set and prints as an empty
                        ' field. Any other code is turned into display text by the matching Testo_
                        ' function.
                        If Me.SistemaGenerazione <> -1 Then
                            field.Text = Testo_SistemaGenerazione(Me.SistemaGenerazione)
                        Else
                            field.Text = ""
                        End If

                    Case "marcaCaldaia".ToUpper
                        ' A Nothing string compares equal to "" in VB, so a missing make also
                        ' lands in the Else branch and prints as empty text.
                        If Me.Marca <> "" Then
                            field.Text = Me.Marca
                        Else
                            field.Text = ""
                        End If

                    Case "modelloCaldaia".ToUpper
                        If Me.Nome <> "" Then
                            field.Text = Me.Nome
                        Else
                            field.Text = ""
                        End If

                    Case "tipogen".ToUpper
                        If Me.Tipo <> -1 Then
                            field.Text = Generatore.Testo_Tipo(Me.Tipo)
                        Else
                            field.Text = ""
                        End If

                    Case "descrizionegen".ToUpper
                        If Me.Descrizione <> "" Then
                            field.Text = Me.Descrizione
                        Else
                            field.Text = ""
                        End If

                    Case "utilizzogen".ToUpper
                        If Me.Utilizzo <> -1 Then
                            field.Text = Generatore.Testo_Utilizzo(Me.Utilizzo)
                        Else
                            field.Text = ""
                        End If

                    Case "posizionegen".ToUpper
                        If Me.Posizione <> -1 Then
                            field.Text = Generatore.Testo_Posizione(Me.Posizione)
                        Else
                            field.Text = ""
                        End If

                    Case "installgen".ToUpper
                        If Me.Installazione <> -1 Then
                            field.Text = Generatore.Testo_Installazione(Me.Installazione)
                        Else
                            field.Text = ""
                        End If

                    Case "materialegen".ToUpper
                        If Me.Materiale <> "" Then
                            field.Text = Me.Materiale
                        Else
                            field.Text = ""
                        End If

                    Case "pesogen".ToUpper
                        ' Numeric values have no sentinel check, so zero prints as "0.0". Format
                        ' follows the current culture, so 12.34 gives "12.3", or "12,3" under an
                        ' Italian locale.
                        field.Text = Format(Me.Peso, "0.0")

                    Case "fluidogen".ToUpper
                        If Me.Fluido <> -1 Then
                            field.Text = Generatore.Testo_Fluido(Me.Fluido)
                        Else
                            field.Text = ""
                        End If

                    Case "funziongen".ToUpper
                        If Me.Funzionamento <> -1 Then
                            field.Text = Generatore.Testo_Funzionamento(Me.Funzionamento)
                        Else
                            field.Text = ""
                        End If

                    Case "tipologiaGen".ToUpper
                        If Me.Tipologia <> -1 Then
                            field.Text = Generatore.Testo_Tipologia(Me.Tipologia)
                        Else
                            field.Text = ""
                        End If

                    Case "classificGen".ToUpper
                        If Me.Classificazione <> -1 Then
                            field.Text = Generatore.Testo_Classificazione(Me.Classificazione)
                        Else
                            field.Text = ""
                        End If

                    Case "combustibileGen".ToUpper
                        If Me.Combustibile <> -1 Then
                            field.Text = Generatore.Testo_Combustibile(Me.Combustibile)
                        Else
                            field.Text = ""
                        End If

                    Case "bruciatGen".ToUpper
                        If Me.Bruciatore <> -1 Then
                            field.Text = Generatore.Testo_Bruciatore(Me.Bruciatore)
                        Else
                            field.Text = ""
                        End If

                    Case "VentGen".ToUpper
                        If Me.TipoVentilatore <> -1 Then
                            field.Text = Generatore.Testo_Ventilatore(Me.TipoVentilatore)
                        Else
                            field.Text = ""
                        End If

                    Case "isolGen".ToUpper
                        If Me.IsolamentoInvolucro <> -1 Then
                            field.Text = Generatore.Testo_Isolamento(Me.IsolamentoInvolucro)
                        Else
                            field.Text = ""
                        End If

                    ' Flow, return and average temperatures for the three reference tests all use
                    ' one decimal place.
                    Case "Tm1Gen".ToUpper
                        field.Text = Format(Me.Tmandatariferimento1, "0.0")

                    Case "Tm2Gen".ToUpper
                        field.Text = Format(Me.Tmandatariferimento2, "0.0")

                    Case "Tm3Gen".ToUpper
                        field.Text = Format(Me.Tmandatariferimento3, "0.0")

                    Case "Tr1Gen".ToUpper
                        field.Text = Format(Me.TritornoRiferimento1, "0.0")

                    Case "Tr2Gen".ToUpper
                        field.Text = Format(Me.TritornoRiferimento2, "0.0")

                    Case "Tr3Gen".ToUpper
                        field.Text = Format(Me.TritornoRiferimento3, "0.0")

                    Case "Tavg1Gen".ToUpper
                        field.Text = Format(Me.TmediaProva1, "0.0")

                    Case "Tavg2Gen".ToUpper
                        field.Text = Format(Me.TmediaProva2, "0.0")

                    Case "Tavg3Gen".ToUpper
                        field.Text = Format(Me.TmediaProva3, "0.0")

                    ' Power and flow use two decimals and the Eta values use three, so 0.92345
                    ' prints as "0.923".
                    Case "PnGen1".ToUpper
                        field.Text = Format(Me.Dati100.Potenza1, "0.00")

                    Case "PnGen2".ToUpper
                        field.Text = Format(Me.Dati100.Potenza2, "0.00")

                    Case "PnGen3".ToUpper
                        field.Text = Format(Me.Dati100.Potenza3, "0.00")

                    Case "PortatanGen1".ToUpper
                        field.Text = Format(Me.Dati100.Portata1, "0.00")

                    Case "PortatanGen2".ToUpper
                        field.Text = Format(Me.Dati100.Portata2, "0.00")

                    Case "PortatanGen3".ToUpper
                        field.Text = Format(Me.Dati100.Portata3, "0.00")

                    Case "Rend1001Gen".ToUpper
                        field.Text = Format(Me.Dati100.Eta_1, "0.000")

                    Case "Rend1002Gen".ToUpper
                        field.Text = Format(Me.Dati100.Eta_2, "0.000")

                    Case "Rend1003Gen".ToUpper
                        field.Text = Format(Me.Dati100.Eta_3, "0.000")

                    ' Same layout as the Dati100 block above, read from Dati30 instead.
                    Case "PintGen1".ToUpper
                        field.Text = Format(Me.Dati30.Potenza1, "0.00")

                    Case "PintGen2".ToUpper
                        field.Text = Format(Me.Dati30.Potenza2, "0.00")

                    Case "PintGen3".ToUpper
                        field.Text = Format(Me.Dati30.Potenza3, "0.00")

                    Case "PortataintGen1".ToUpper
                        field.Text = Format(Me.Dati30.Portata1, "0.00")

                    Case "PortataintGen2".ToUpper
                        field.Text = Format(Me.Dati30.Portata2, "0.00")

                    Case "PortataintGen3".ToUpper
                        field.Text = Format(Me.Dati30.Portata3, "0.00")

                    Case "Rend301Gen".ToUpper
                        field.Text = Format(Me.Dati30.Eta_1, "0.000")

                    Case "Rend302Gen".ToUpper
                        field.Text = Format(Me.Dati30.Eta_2, "0.000")

                    Case "Rend303Gen".ToUpper
                        field.Text = Format(Me.Dati30.Eta_3, "0.000")

                    Case "PchonGen".ToUpper
                        field.Text = Format(Me.Dati100.PerditeCaminoON, "0.0")

                    Case "PgnenvGen".ToUpper
                        field.Text = Format(Me.Dati100.PerditeMantello, "0.0")

                    Case "PchonminGen".ToUpper
                        field.Text = Format(Me.Dati30.PerditeCaminoON, "0.0")


                    Case "WbrnGen".ToUpper
                        ' The separate burner and pump shares print only when the data keeps them
                        ' separate. Otherwise they show "-", while the total WTot below is always
                        ' printed.
                        If Me.Dati100.ContributiSeparati Then
                            field.Text = Format(Me.Dati100.WBruciatore, "0.0")
                        Else
                            field.Text = "-"
                        End If

                    Case "WafnGen".ToUpper
                        If Me.Dati100.ContributiSeparati Then
                            field.Text = Format(Me.Dati100.WPompa, "0.0")
                        Else
                            field.Text = "-"
                        End If

                    Case "WauxtotnGen".ToUpper
                        field.Text = Format(Me.Dati100.WTot, "0.0")

                    Case "WbrintGen".ToUpper
                        If Me.Dati30.ContributiSeparati Then
                            field.Text = Format(Me.Dati30.WBruciatore, "0.0")
                        Else
                            field.Text = "-"
                        End If

                    Case "WafintGen".ToUpper
                        If Me.Dati30.ContributiSeparati Then
                            field.Text = Format(Me.Dati30.WPompa, "0.0")
                        Else
                            field.Text = "-"
                        End If

                    Case "WauxtotintGen".ToUpper
                        field.Text = Format(Me.Dati30.WTot, "0.0")

                    ' Stand-by values come from the Dati0 group and use one decimal place.
                    Case "P0Gen".ToUpper
                        field.Text = Format(Me.Dati0.PotenzaPersaStandBy, "0.0")

                    Case "PchOffGen".ToUpper
                        field.Text = Format(Me.Dati0.PerditeCaminoOFF, "0.0")

                    Case "Wauxtot0Gen".ToUpper
                        field.Text = Format(Me.Dati0.WTot, "0.0")

                    ' These fields print the TMaxScaricoFiumi_ and CO2gas_ values (_Nom for the
                    ' nominal fields, _Min for the minimum ones) with one decimal place.
                    Case "TmaxFumiCond".ToUpper
                        field.Text = Format(Me.TMaxScaricoFiumi_Nom, "0.0")

                    Case "O2Cond".ToUpper
                        field.Text = Format(Me.CO2gas_Nom, "0.0")

                    Case "TmaxFumiminCond".ToUpper
                        field.Text = Format(Me.TMaxScaricoFiumi_Min, "0.0")

                    Case "O2minCond".ToUpper
                        field.Text = Format(Me.CO2gas_Min, "0.0")

                    Case "modulcond".ToUpper
                        If Me.TipoModulazione <> -1 Then
                            field.Text = Generatore.Testo_TipoModulazione(Me.TipoModulazione)
                        Else
                            field.Text = ""
                        End If

                    Case "apparecchioWGen".ToUpper
                        If Me.TipoApparecchio <> -1 Then
                            field.Text = Generatore.Testo_TipoApparecchio(Me.TipoApparecchio)
                        Else
                            field.Text = ""
                        End If

                    Case "bollitoreWGen".ToUpper
                        ' The boiler type is shown only for the BOLLITORE appliance type, and
                        ' every other type prints "-". TipoBollitore itself is not checked against
                        ' -1.
                        If Me.TipoApparecchio = E_TIPO_APPARECCHIO.BOLLITORE Then
                            field.Text = Generatore.Testo_TipoBollitore(Me.TipoBollitore)
                        Else
                            field.Text = "-"
                        End If

                    Case "prodWgen".ToUpper
                        If Me.TipoProduzione <> -1 Then
                            field.Text = Generatore.Testo_TipoProduzione(Me.TipoProduzione)
                        Else
                            field.Text = ""
                        End If

                    Case "pilotaW".ToUpper
                        If Me.FiammaPilota <> -1 Then
                            field.Text = Generatore.Testo_FiammaPilota(Me.FiammaPilota)
                        Else
                            field.Text = ""
                        End If

                    Case "rendWGen".ToUpper
                        ' The seasonal efficiency value uses three decimals, like the Eta fields.
                        field.Text = Format(Me.RendStagACS, "0.000")

                    Case "immaginecaldaia".ToUpper

                        ' Clears the placeholder so that only the picture, if any, appears at the
                        ' field's position.
                        field.Text = ""

                        ' Immagine is joined to the image archive folder. If Immagine is empty,
                        ' the result is the folder itself, and File.Exists returns False for a
                        ' directory, so no image is inserted.
                        Dim nomePrigine = IO.Path.Combine(Strumenti.Programma.Folder_ArchiviImmagini(), Me.Immagine)

                        If (IO.File.Exists(nomePrigine)) Then

                            ' Moving the selection to the field's start makes the picture go in at
                            ' the field's position.
                            txText.Selection.Start = field.Start
                            GestoreTxtControl.InserisciImmagine(txText, nomePrigine, True, 40, 40)

                        End If

                    ' Any field name not listed above is blanked, so no unfilled placeholder text
                    ' remains in the printed sheet.
                    Case Else

                        field.Text = ""

                End Select


            Next

        End Sub

    End Class


End Namespace
