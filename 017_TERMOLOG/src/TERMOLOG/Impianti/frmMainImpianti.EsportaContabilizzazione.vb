Imports TERMOLOG.Archivi
Imports TERMOLOG.Custom
Imports TERMOLOG.Impianti.Calc
Imports TERMOLOG.Strumenti
Imports TERMOLOG.IG
Imports System.IO

Imports DevComponents
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.Contabilizzazione

Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "BIT e costanti"

    Private Enum E_RIVESTIMENTO_VECCHIO
        CERAMICA
        COTTO
        GOMMA
        GRANITO
        LINOLEUM
        MARMO
        MOQUETTE
        PARQUET
        PVC
    End Enum


#End Region

#Region "Variabili globali"


#End Region

#Region "Controlli form"



#End Region

#Region "Export dell'impianto per il software di contabilizzazione"

    ''' <summary>
    ''' Returns early when nothing has been drawn; otherwise it builds the whole tree before asking
    ''' for a file, so cancelling the dialog discards the tree and writes nothing.
    ''' </summary>
    Private Sub EsportaPerContabilizzazione()

        Call ApplicationButton2.ClosePopup()

        ' The check counts every drawn object, not only radiators, so a system without radiators
        ' still exports its apartments and rooms with no radiators.
        If Ig1.pImpianto.collOggetti.Count = 0 Then
            MsgBox("Prima di esportare devi disegnare un impianto a radiatori", MsgBoxStyle.Information, "Attenzione")
            Exit Sub
        End If

        Dim cnt As New Contabilizzazione.Condominio
        ' Only the last segment of the current path is kept, so "C:\Progetti\Rossi" gives the name
        ' "Rossi".
        cnt.Nome = System.IO.Path.GetFileName(pNomeImpiantoCorrente)
        cnt.Descrizione = Ig1.pImpianto.Impianto_Edificio


        ' The condominium and the building each get their own Città instance filled with the same
        ' address values.
        cnt.Città = New TERMOLOG.Archivi.Edificio.Città
        cnt.Città.Nome = Ig1.pImpianto.Impianto_Comune
        cnt.Città.CAP = Ig1.pImpianto.Impianto_CAP
        cnt.Città.Provincia = Ig1.pImpianto.Impianto_Provincia
        cnt.Città.Indirizzo = Ig1.pImpianto.Impianto_Indirizzo
        cnt.Città.Civico = Ig1.pImpianto.Impianto_NumeroCivico

        'creiamo il primo edificio automaticamente
        Dim ed1 As New Contabilizzazione.Edificio
        ' Only this one building is ever created, and every apartment below is added to it.
        ed1.Nome = "Edificio 1"
        'il guid dell'edificio è uguale a quello dell'impianto
        ed1.GUID = Ig1.pImpianto.GUID
        ed1.Città = New TERMOLOG.Archivi.Edificio.Città
        ed1.Città.Nome = Ig1.pImpianto.Impianto_Comune
        ed1.Città.CAP = Ig1.pImpianto.Impianto_CAP
        ed1.Città.Provincia = Ig1.pImpianto.Impianto_Provincia
        ed1.Città.Indirizzo = Ig1.pImpianto.Impianto_Indirizzo
        ed1.Città.Civico = Ig1.pImpianto.Impianto_NumeroCivico

        'aggiungiamolo all'archivio
        cnt.Edifici.Add(ed1)

        ' Creiamo gli appartamenti
        Dim collAptIg As New Dictionary(Of String, Archivi.Contabilizzazione.Appartamento)

        ' First pass: creates one apartment per distinct GUIDUnita. Later locals of the same unit
        ' are skipped, so the apartment takes its name and GUID from the first local found.
        For idxI As Integer = 0 To Ig1.pImpianto.collLocali.Count - 1

            Dim locale As Archivi.clLocaleImpianti = Ig1.pImpianto.collLocali(idxI)

            If Not collAptIg.ContainsKey(locale.GUIDUnita) Then

                ' The floor is the 1-based position of the matching level in Livelli, so the third
                ' level gives 3. If no level matches, piano ends at Livelli.Count + 1.
                Dim piano As Integer = 1
                For idxL As Integer = 0 To Ig1.pEdificio.Livelli.Count - 1
                    If Ig1.pEdificio.Livelli(idxL).GUID = locale.GUIDLivello Then
                        Exit For
                    Else
                        piano += 1
                    End If
                Next

                Dim apt As New Archivi.Contabilizzazione.Appartamento
                apt.Nome = locale.Unita
                ' The apartment GUID is the local's GUID, not the unit's, so it equals the GUID of
                ' the first room created for that apartment in the next pass.
                apt.GUID = locale.GUID
                apt.Piano = piano
                apt.Scala = ""
                apt.Occupante.Nome = ""
                apt.Occupante.Cognome = ""
                apt.Tipo = Archivi.Contabilizzazione.Appartamento.E_TIPO.E_TIPO_NON_SPECIFICATO

                ed1.Appartamenti.Add(apt)


                ' The dictionary is keyed by unit GUID and lets the room pass find each local's
                ' apartment without searching.
                collAptIg.Add(locale.GUIDUnita, apt)

            End If

        Next

        ' Scorriamo tutti gli oggetti radiatore e creiamo un ambiente associato
        ' all'appartamento con relativo radiatore

        Dim collAmbiente As New List(Of TERMOLOG.Archivi.Contabilizzazione.Ambiente)
        ' Second pass: one Ambiente per local, added both to its apartment and to the flat
        ' collAmbiente list that the radiator pass searches. Item cannot miss, because the first
        ' pass added a key for every unit.
        For idxI As Integer = 0 To Ig1.pImpianto.collLocali.Count - 1
            Dim locale As Archivi.clLocaleImpianti = Ig1.pImpianto.collLocali(idxI)
            Dim apt As Archivi.Contabilizzazione.Appartamento = _
                collAptIg.Item(locale.GUIDUnita)

            ' in apt mettiamo un ambiente legato al locale corrente
            Dim ambiente As New Archivi.Contabilizzazione.Ambiente
            ambiente.Nome = locale.NomeLocale
            ambiente.GUID = locale.GUID
            apt.Ambienti.Add(ambiente)
            collAmbiente.Add(ambiente)


        Next

        ' Scorriamo tutti i radiatori di Ig1 e inseriamoli negli ambienti:
        ' GUID_Locale contiene il GUID del LocaleImpianti a cui appartiene il Radiatore
        For idxO As Integer = 0 To Ig1.pImpianto.collOggetti.Count - 1
            ' Only radiators are exported, so fan coils, panels and other objects are ignored.
            If Ig1.pImpianto.collOggetti(idxO).isRadiatore Then

                Dim ig_radiatore As clRadiatore = _
                    CType(Ig1.pImpianto.collOggetti(idxO), clRadiatore)

                ' Find returns the first room whose GUID equals the radiator's GUID_Locale. If no
                ' room matches, the result is Nothing and the radiator is left out of the export.
                Dim ambiente As TERMOLOG.Archivi.Contabilizzazione.Ambiente = _
                    collAmbiente.Find(Function(x) x.GUID = ig_radiatore.GUID_Locale)

                If Not ambiente Is Nothing Then

                    Dim radiatore As New TERMOLOG.Archivi.Contabilizzazione.Radiatore
                    ' Every exported radiator uses METODO_DIRETTO_1, with code, element count,
                    ' exponent n and Qn copied from the drawn radiator.
                    radiatore.MetodoCalcolo = Archivi.Contabilizzazione.Radiatore.E_TIPO_CALCOLO.METODO_DIRETTO_1
                    radiatore.Codice = ig_radiatore.codice
                    radiatore.NumeroElementi = ig_radiatore.numElementi
                    radiatore.Esponente442 = ig_radiatore.n
                    radiatore.Q_UNI_60 = ig_radiatore.Qn

                    ambiente.Radiatori.Add(radiatore)

                End If


            End If
        Next

        ' Creiamo e salviamo il generatore
        Dim gen As clGeneratore = Ig1.pImpianto.GetGeneratore()
        If Not gen Is Nothing Then
            ' The fuel type is chosen by substring on the lowercased name, and the first match
            ' wins. "gasolio" lacks "gas " with its space, so it reaches GASOLIO before the "olio"
            ' test. "gpl propano" gives GPL_30_70 because "gpl" is tested first. When nothing
            ' matches, e_vett keeps E_TIPO's default zero value.
            Dim c As String = gen.Combustibile.ToLower()
            Dim e_vett As Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO
            If c.Contains("gas ") OrElse c.Contains("metano") Then
                e_vett = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GASNATURALE
            ElseIf c.Contains("gasolio") Then
                e_vett = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GASOLIO
            ElseIf c.Contains("gpl") Then
                e_vett = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GPL_30_70
            ElseIf c.Contains("olio") Then
                e_vett = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.OLIO
            ElseIf c.Contains("propano") Then
                e_vett = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GPL_100_PROPANO
            ElseIf c.Contains("butano") Then
                e_vett = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GPL_100_BUTANO
            ElseIf c.Contains("biomasse") Then
                e_vett = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.LEGNA
            ElseIf c.Contains("energia") Then
                e_vett = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.ENERGIAELETTRICA
            ElseIf c.Contains("telerisc") Then
                e_vett = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.TELERISCALDAMENTO
            End If

            ' GetGeneratore supplies at most one generator. When it returns Nothing, the project
            ' is exported with no generator.
            Dim ig_gen As New Contabilizzazione.Generatore
            ig_gen.Nome = gen.codice
            ig_gen.Combustibile = New Archivi.Contabilizzazione.VettoreEnergetico(e_vett)

            cnt.Contabilizzazione.Generatori.Add(ig_gen)
        End If


        ' ALLA FINE dobbiamo visualizzare il progetto
        Dim f As New SaveFileDialog()
        f.Title = "Contabilizzazione del calore 10200"
        f.CheckPathExists = True
        ' The suggested file is the system's file name plus ".CntX", so "Rossi" becomes
        ' "Rossi.CntX" in the projects folder.
        f.FileName = System.IO.Path.GetFileName(pNomeImpiantoCorrente) + ".CntX"
        f.Filter = "CONTABILIZZAZIONE (*.CntX)|*.CntX"
        f.InitialDirectory = Programma.Folder_Progetti()

        If f.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            ' StreamWriter creates the chosen file, or overwrites it if it exists, and writes
            ' UTF-8 text.
            Dim F3 As New System.IO.StreamWriter(f.FileName)

            Dim objWriter3 As New System.Xml.XmlTextWriter(F3)

            ' Progetto10200 wraps everything cnt.WriteXml writes, so the file has a single root
            ' element.
            objWriter3.WriteStartElement("Progetto10200")

            cnt.WriteXml(objWriter3)

            objWriter3.WriteEndElement()

            ' Closing the XML writer flushes its buffered output before the stream is closed.
            objWriter3.Close()
            F3.Close()

            ' The offer to open the project is made only when the file is found on disk after
            ' writing.
            If System.IO.File.Exists(f.FileName) Then
                If MsgBox("Vuoi aprire il progetto appena creato?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Attenzione") = MsgBoxResult.Yes Then

                    Programma.Termolog_AvviaContabilizzazione(f.FileName, False)

                End If
            End If

        End If

    End Sub


#End Region

#Region "Emettitori"

    ''' <summary>
    ''' Recalculates codes and runs the step checks before showing the modal emitter dialog on the
    ''' same plant and building, then refreshes Ig1. With On Error Resume Next, a failing step is
    ''' skipped and the remaining steps still run.
    ''' </summary>
    Private Sub btnImpianto_Emettitori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Emettitori.Click
        On Error Resume Next
        Ig1.pImpianto.RicalcolaCodici()

        Call CalcoloCheckPassi()

        Dim f As New frmEmettitori
        f.pImpianto = Ig1.pImpianto
        f.pEdificio = Ig1.pEdificio
        f.ShowDialog()
        Ig1.Aggiorna(False)
    End Sub

#End Region

#Region "Tubazioni"

    ''' <summary>
    ''' Runs each time the tube submenu expands. Each cached object is re-read only when its idDB
    ''' differs from the current default, which avoids a database read on every expand.
    ''' </summary>
    Private Sub btnImpianto_Tubo_ExpandChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImpianto_Tubo.ExpandChange
        On Error Resume Next

        If ogg6.idDB <> Ig1.pImpianto.default_id_tubo1 Then ogg6.readFromDB(Ig1.pImpianto.default_id_tubo1, Nothing)
        If ogg7.idDB <> Ig1.pImpianto.default_id_tubo2 Then ogg7.readFromDB(Ig1.pImpianto.default_id_tubo2, Nothing)

        ' Captions use DotNetBar text markup: <br/> starts a grey second line holding the hint.
        btnImpianto_Tubo_Normale.Text = "Tubazione [" & ogg6.Tipo & " " & ogg6.Diametro & "]<br/><font color='#666666'>" & "Disegna un tubo per punti</font>"
        btnImpianto_Tubo_Normale_Sec.Text = "Tubazione secondaria [" & ogg7.Tipo & " " & ogg7.Diametro & "]<br/><font color='#666666'>" & "Disegna un tubo per punti</font>"

        ' ogg8 is also refreshed by the radiator submenu, so whichever menu expands first loads
        ' it.
        If ogg8.idDB <> Ig1.pImpianto.default_id_pannello Then ogg8.readFromDB(Ig1.pImpianto.default_id_pannello, Nothing)
        btnImpianto_Tubo_Adduzione.Text = "Adduzione per pannello radiante [" & ogg8.ToString() & "]<br/><font color='#666666'>Disegna l'adduzione per punti per collegare il pannello al collettore</font>"


    End Sub

#End Region

#Region "Radiatori e pannelli semplici"

    ''' <summary>
    ''' Follows the same reload-if-changed pattern as the tube submenu, for the default radiator,
    ''' fan coil and radiant panel.
    ''' </summary>
    Private Sub btnImpianto_Radiatore_ExpandChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImpianto_Radiatore.ExpandChange
        On Error Resume Next

        If ogg1.idDB <> Ig1.pImpianto.default_id_radiatore Then ogg1.readFromDB(Ig1.pImpianto.default_id_radiatore, Nothing)
        btnImpianto_Emettitore_Radiatore.Text = "Radiatore [" & ogg1.ToString & "]<br/><font color='#666666'>" & _
            "Aggiunge un radiatore. Associa automaticamente il locale</font>"

        If ogg2.idDB <> Ig1.pImpianto.default_id_ventilo Then ogg2.readFromDB(Ig1.pImpianto.default_id_ventilo, Nothing)
        btnImpianto_Emettitore_Ventilo.Text = "Ventilconvettore [" & ogg2.ToString & "]<br/><font color='#666666'>" & _
            "Aggiunge un ventilconvettore. Associa automaticamente il locale</font>"

        If ogg8.idDB <> Ig1.pImpianto.default_id_pannello Then ogg8.readFromDB(Ig1.pImpianto.default_id_pannello, Nothing)
        btnImpianto_Pannello_Semplice.Text = "Pannello radiante [" & ogg8.ToString() & "]<br/><font color='#666666'>" & _
            "Aggiunge un pannello radiante. Associa automaticamente il locale</font>"

    End Sub

#End Region

#Region "Calc"

    Private Sub btnImpianto_Calcolo_ExpandChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImpianto_Calcolo.ExpandChange
        On Error Resume Next

        LabelItem6.BackColor = System.Drawing.Color.FromArgb(255, 217, 102)
        LabelItem7.BackColor = System.Drawing.Color.FromArgb(168, 208, 141)

        ' "N0" rounds to a whole number, so a supply temperature of 70.4 is shown as "70".
        LabelItem6.Text = "T = " & Ig1.pImpianto.TMandata.ToString("N0") & "°C " & ChrW(916) & "T = " & _
                            Ig1.pImpianto.DeltaT.ToString("N0") & " °C"

        ' Select Case True runs the first case whose condition is true. The three cases cover
        ' every combination with at least one flag set, and Case Else handles both flags false.
        Select Case True
            Case (Ig1.pImpianto.Scenario_Isolamento And Ig1.pImpianto.Scenario_SostGen)
                LabelItem7.Text = "Isolamento dell'involucro e installazione nuovo generatore (" & Ig1.pImpianto.Scenario_TipoGeneratore & ")"
            Case (Not Ig1.pImpianto.Scenario_Isolamento And Ig1.pImpianto.Scenario_SostGen)
                LabelItem7.Text = "Installazione nuovo generatore: " & _
                    Ig1.pImpianto.Scenario_TipoGeneratore & " T = " & _
                    Ig1.pImpianto.Scenario_TMandata.ToString("N0") & "°C " & _
                    ChrW(916) & "T = " & _
                    Ig1.pImpianto.Scenario_DeltaT.ToString("N0") & " °C"
            Case (Ig1.pImpianto.Scenario_Isolamento And Not Ig1.pImpianto.Scenario_SostGen)
                LabelItem7.Text = "Isolamento dell'involucro"
            Case Else
                LabelItem7.Text = "Scenario da definire..."
        End Select

    End Sub

#End Region

End Class
End Namespace
