' Edits the details of a signatory: name, residence, phone, mobile, email, professional register,
' province and number, sixteen check boxes and a date. new_load fills the dati dictionary from a
' JSON object of string pairs. Mostra then copies those pairs into the controls, and Registra
' reads the controls back into a new dictionary, so new_load must run before Mostra for stored
' values to appear. Dropping a tree node on the name box or the signatory panel loads a registry
' record by the node's tag and fills the contact fields. pathname and guidPrj are set only by
' Mostra and written back by Registra.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Elementi

Public Class P07

    ''' <summary>
    ''' Empty until Mostra finds the matching key in dati; if the key is missing, the previous value
    ''' is kept and saved again.
    ''' </summary>
    Private pathname As String = ""
    Private guidPrj As String = ""
    ''' <summary>
    ''' Starts as an empty dictionary, so Mostra can run before any load and simply clear every
    ''' control.
    ''' </summary>
    Dim dati As New Dictionary(Of String, String)
    Friend Sub new_load(json As String)
        ' The target is Dictionary(Of String, String), so every value must be a JSON string or
        ' convertible to one. A JSON null gives Nothing, which Mostra then replaces with an empty
        ' dictionary.
        dati = Newtonsoft.Json.JsonConvert.DeserializeObject(json, System.Type.GetType("System.Collections.Generic.Dictionary`2[System.String,System.String]"))
    End Sub
    Public Function Registra() As Dictionary(Of String, String)
        ' With Resume Next, a failing Add, such as a duplicate key, skips only that entry and the
        ' method still returns the rest.
        On Error Resume Next
        Dim ris As New Dictionary(Of String, String)
        ris.Add("P07_Nome", P07_Nome.Text)
        ris.Add("P07_Residenza", P07_Residenza.Text)
        ris.Add("P07_Tel", P07_Tel.Text)
        ris.Add("P07_Cell", P07_Cell.Text)
        ris.Add("P07_Email", P07_Email.Text)
        ris.Add("P07_Iscritto", P07_Iscritto.Text)
        ris.Add("P07_Provincia", P07_Provincia.Text)
        ris.Add("P07_Numero", P07_Numero.Text)
        ' Checked is a Boolean that VB converts to the text "True" or "False"; Mostra converts
        ' that text back to Boolean.
        ris.Add("P07_chk01", P07_chk01.Checked)
        ris.Add("P07_chk02", P07_chk02.Checked)
        ris.Add("P07_chk03", P07_chk03.Checked)
        ris.Add("P07_chk04", P07_chk04.Checked)
        ris.Add("P07_chk05", P07_chk05.Checked)
        ris.Add("P07_chk06", P07_chk06.Checked)
        ris.Add("P07_chk07", P07_chk07.Checked)
        ris.Add("P07_chk08", P07_chk08.Checked)
        ris.Add("P07_chk09", P07_chk09.Checked)
        ris.Add("P07_chk10", P07_chk10.Checked)
        ris.Add("P07_chk11", P07_chk11.Checked)
        ris.Add("P07_chk12", P07_chk12.Checked)
        ris.Add("P07_chk13", P07_chk13.Checked)
        ris.Add("P07_chk14", P07_chk14.Checked)
        ris.Add("P07_chk15", P07_chk15.Checked)
        ris.Add("P07_chk16", P07_chk16.Checked)
        ' The date text is day/month/year and may use / or -. It is stored as year-month-day, so
        ' "1/2/3" splits into 1, 2, 3 and becomes "3-2-1".
        If P07_Data.Text <> "" Then
            Dim ris1() As String = P07_Data.Text.Replace("/", "-").Split("-")
            ' Any text that does not split into exactly three parts is saved as an empty date.
            If ris1.Length = 3 Then ris.Add("P07_Data", ris1(2) & "-" & ris1(1) & "-" & ris1(0)) Else ris.Add("P07_Data", "")
        Else
            ris.Add("P07_Data", "")
        End If
        ris.Add("pathname", pathname)
        ris.Add("guidPrj", guidPrj)
        ' This key is always saved as an empty string.
        ris.Add("P07JSON", "")
        Return ris
    End Function
    Public Sub Mostra()
        ' With Resume Next, a stored value that cannot convert to Boolean leaves that check box
        ' unchanged and loading carries on with the next line.
        On Error Resume Next
        If IsNothing(dati) Then dati = New Dictionary(Of String, String)
        If dati.ContainsKey("P07_Nome") Then P07_Nome.Text = dati("P07_Nome") Else P07_Nome.Text = ""
        If dati.ContainsKey("P07_Residenza") Then P07_Residenza.Text = dati("P07_Residenza") Else P07_Residenza.Text = ""
        If dati.ContainsKey("P07_Tel") Then P07_Tel.Text = dati("P07_Tel") Else P07_Tel.Text = ""
        If dati.ContainsKey("P07_Cell") Then P07_Cell.Text = dati("P07_Cell") Else P07_Cell.Text = ""
        If dati.ContainsKey("P07_Email") Then P07_Email.Text = dati("P07_Email") Else P07_Email.Text = ""
        If dati.ContainsKey("P07_Iscritto") Then P07_Iscritto.Text = dati("P07_Iscritto") Else P07_Iscritto.Text = ""
        If dati.ContainsKey("P07_Provincia") Then P07_Provincia.Text = dati("P07_Provincia") Else P07_Provincia.Text = ""
        If dati.ContainsKey("P07_Numero") Then P07_Numero.Text = dati("P07_Numero") Else P07_Numero.Text = ""
        ' The string is converted implicitly to Boolean, so the "True" or "False" text written by
        ' Registra round-trips.
        If dati.ContainsKey("P07_chk01") Then P07_chk01.Checked = dati("P07_chk01") Else P07_chk01.Checked = False
        If dati.ContainsKey("P07_chk02") Then P07_chk02.Checked = dati("P07_chk02") Else P07_chk02.Checked = False
        If dati.ContainsKey("P07_chk03") Then P07_chk03.Checked = dati("P07_chk03") Else P07_chk03.Checked = False
        If dati.ContainsKey("P07_chk04") Then P07_chk04.Checked = dati("P07_chk04") Else P07_chk04.Checked = False
        If dati.ContainsKey("P07_chk05") Then P07_chk05.Checked = dati("P07_chk05") Else P07_chk05.Checked = False
        If dati.ContainsKey("P07_chk06") Then P07_chk06.Checked = dati("P07_chk06") Else P07_chk06.Checked = False
        If dati.ContainsKey("P07_chk07") Then P07_chk07.Checked = dati("P07_chk07") Else P07_chk07.Checked = False

        If dati.ContainsKey("P07_chk08") Then P07_chk08.Checked = dati("P07_chk08") Else P07_chk08.Checked = False
        If dati.ContainsKey("P07_chk09") Then P07_chk09.Checked = dati("P07_chk09") Else P07_chk09.Checked = False
        If dati.ContainsKey("P07_chk10") Then P07_chk10.Checked = dati("P07_chk10") Else P07_chk10.Checked = False
        If dati.ContainsKey("P07_chk11") Then P07_chk11.Checked = dati("P07_chk11") Else P07_chk11.Checked = False
        If dati.ContainsKey("P07_chk12") Then P07_chk12.Checked = dati("P07_chk12") Else P07_chk12.Checked = False
        If dati.ContainsKey("P07_chk13") Then P07_chk13.Checked = dati("P07_chk13") Else P07_chk13.Checked = False
        If dati.ContainsKey("P07_chk14") Then P07_chk14.Checked = dati("P07_chk14") Else P07_chk14.Checked = False
        If dati.ContainsKey("P07_chk15") Then P07_chk15.Checked = dati("P07_chk15") Else P07_chk15.Checked = False
        If dati.ContainsKey("P07_chk16") Then P07_chk16.Checked = dati("P07_chk16") Else P07_chk16.Checked = False
        ' If the key is missing, empty or not in three parts, the picker is cleared.
        If dati.ContainsKey("P07_Data") Then
            P07_Data.Text = ""
            If dati("P07_Data") <> "" Then
                ' This reverses the saved year-month-day form back to day/month/year, so "3-2-1"
                ' is shown as "1/2/3".
                Dim ris() As String = dati("P07_Data").Split("-")
                If ris.Length = 3 Then P07_Data.Text = ris(2) & "/" & ris(1) & "/" & ris(0)
            End If
        Else
            P07_Data.Text = ""
        End If
        If dati.ContainsKey("pathname") Then
            pathname = dati("pathname")
        Else

        End If
        If dati.ContainsKey("guidPrj") Then
            guidPrj = dati("guidPrj")
        Else

        End If
    End Sub

    Private Sub PanelUtente_DragDrop(sender As Object, e As DragEventArgs) Handles P07_Nome.DragDrop, PanelSottoscritto.DragDrop
        On Error Resume Next
        ' The dragged node's Tag holds the registry id. If the conversion fails, Resume Next skips
        ' the assignment, IdAnag stays 0 and the next line exits.
        Dim IdAnag As Integer = CInt(e.Data.GetData("DevComponents.AdvTree.Node").tag)
        If IdAnag <= 0 Then Exit Sub
        Dim anag As New Archivi.Elementi.clAnagrafica
        anag.RetrieveFromDbSqlce(IdAnag, False)
        ' Both handled senders lead to the same fill, so the drop acts the same on the panel and
        ' on the name box.
        Select Case True
            Case sender Is PanelSottoscritto, sender Is P07_Nome
                MettiSottoScritto(anag)
            Case Else
        End Select
        Return
    End Sub
    ''' <summary>
    ''' A company uses its business name and office contacts, and a person uses first name plus
    ''' surname and home contacts. The residence is built as "address - postcode city". Email and
    ''' the register fields are filled the same way for both.
    ''' </summary>
    Sub MettiSottoScritto(anag As Archivi.Elementi.clAnagrafica)
        If anag.Impresa Then
            P07_Nome.Text = anag.RagioneSociale
            P07_Residenza.Text = anag.indirizzo_studio & " - " & anag.cap_studio & " " & anag.citta_studio
            P07_Tel.Text = anag.tel_studio
            P07_Cell.Text = anag.cell_studio
            P07_Email.Text = anag.email
        Else
            P07_Nome.Text = anag.Nome & " " & anag.Cognome
            P07_Residenza.Text = anag.indirizzo_abitazione & " - " & anag.cap_abitazione & " " & anag.citta_abitazione
            P07_Tel.Text = anag.tel_abitazione
            P07_Cell.Text = anag.cell_abitazione
            P07_Email.Text = anag.email
        End If
        P07_Iscritto.Text = anag.iscrizionealboprofessionale
        P07_Numero.Text = anag.Niscrizionealboprofessionale
    End Sub
    ''' <summary>
    ''' Accepting every effect on DragEnter and DragOver is what lets the DragDrop handler fire on
    ''' both controls.
    ''' </summary>
    Private Sub PanelUtente_DragOver(sender As Object, e As DragEventArgs) Handles P07_Nome.DragOver, PanelSottoscritto.DragOver
        e.Effect = DragDropEffects.All
    End Sub
    Private Sub PanelUtente_DragEnter(sender As Object, e As DragEventArgs) Handles P07_Nome.DragEnter, PanelSottoscritto.DragEnter
        e.Effect = DragDropEffects.All
    End Sub
End Class
