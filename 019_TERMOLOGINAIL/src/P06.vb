' Edits one set of form fields: it loads them from a JSON string-to-string map and returns them as
' a new map for saving. new_load must run before Mostra, because it fills the shared dati field
' that Mostra copies into the controls. Mostra also restores the hidden pathname and guidPrj
' values, which Registra writes back so they survive a load-and-save round trip. Dates are stored
' as year-month-day and shown as day/month/year. The referente fields can also be filled by
' dropping a tree node whose tag is a record id.
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports System.Windows.Forms

Public Class P06
    Public Event MostraAnagrafica(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Holds the last loaded values between new_load and Mostra; Registra builds its own map and
    ''' never changes this one.
    ''' </summary>
    Dim dati As New Dictionary(Of String, String)
    ''' <summary>
    ''' Not shown in any control; it is carried from Mostra to Registra unchanged.
    ''' </summary>
    Dim pathname As String = ""
    Dim guidPrj As String = ""
    '
    Friend Sub new_load(json As String)
        ' The result can be Nothing, and Mostra checks for that before it reads any key.
        dati = JsonConvert.DeserializeObject(json, Type.GetType("System.Collections.Generic.Dictionary`2[System.String,System.String]"))
    End Sub
    '
    Public Function Registra() As Dictionary(Of String, String)

        ' restituisce un dictionary con i dati raccolti ai fini del salvataggio
        On Error Resume Next
        ' This local map hides the field of the same name, so saving leaves the loaded data
        ' untouched.
        Dim dati As New Dictionary(Of String, String)

        'data 1
        If P06_dataEsisto.Text <> "" Then
            ' The day-first text is reversed into year-month-day, e.g. 07-03-2024 becomes
            ' 2024-03-07.
            Dim vet11 As String() = P06_dataEsisto.Value.ToString("dd-MM-yyyy").Replace("/", "-").Split("-")
            ' If the text does not split into three parts, no key is added at all, which is
            ' different from the empty value added for an empty field.
            If vet11.Length = 3 Then
                dati.Add("P06_dataEsisto", vet11(2) + "-" + vet11(1) + "-" + vet11(0))
            End If
        Else
            dati.Add("P06_dataEsisto", "")

        End If

        dati.Add("P06_Matricola", P06_Matricola.Text)
        dati.Add("P06_Referente", P06_Referente.Text)
        dati.Add("P06_ReferenteTel", P06_ReferenteTel.Text)
        dati.Add("P06_ReferenteCell", P06_ReferenteCell.Text)
        dati.Add("P06_ReferenteEmail", P06_ReferenteEmail.Text)
        dati.Add("P06_Loc", P06_Loc.Text)

        If P06_Data.Text <> "" Then
            ' Unlike the date above, this reads the typed text, so either 07/03/2024 or 07-03-2024
            ' gives 2024-03-07.
            Dim vet12 As String() = P06_Data.Text.Replace("/", "-").Split("-")
            If vet12.Length = 3 Then
                dati.Add("P06_Data", vet12(2) + "-" + vet12(1) + "-" + vet12(0))
            End If
        Else
            dati.Add("P06_Data", "")

        End If

        dati.Add("pathname", pathname)
        dati.Add("guidPrj", guidPrj)
        ' Always saved as an empty string.
        dati.Add("P06JSON", "")

        Return dati
    End Function
    '
    Public Sub Mostra()
        ' mette in nuda che il database ha salvato in precedenza
        On Error Resume Next
        If IsNothing(dati) Then
            dati = New Dictionary(Of String, String) ' evita exception in ToString
        End If

        ' Turns the stored year-month-day back into day/month/year, e.g. 2024-03-07 becomes
        ' 07/03/2024. A stored empty value clears the picker.
        If dati.ContainsKey("P06_dataEsisto") Then
            If dati("P06_dataEsisto") <> "" Then
                Dim vet11 As String() = dati("P06_dataEsisto").Split("-")
                If vet11.Length = 3 Then
                    Me.P06_dataEsisto.Text = vet11(2) + "/" + vet11(1) + "/" + vet11(0)
                End If
            Else
                Me.P06_dataEsisto.Text = ""
            End If
        Else
            Me.P06_dataEsisto.Text = ""
        End If

        If dati.ContainsKey("P06_Matricola") Then
            Me.P06_Matricola.Text = dati("P06_Matricola")
        Else
            Me.P06_Matricola.Text = ""
        End If

        If dati.ContainsKey("P06_Referente") Then
            Me.P06_Referente.Text = dati("P06_Referente")
        Else
            Me.P06_Referente.Text = ""
        End If

        If dati.ContainsKey("P06_ReferenteTel") Then
            Me.P06_ReferenteTel.Text = dati("P06_ReferenteTel")
        Else
            Me.P06_ReferenteTel.Text = ""
        End If

        If dati.ContainsKey("P06_ReferenteCell") Then
            Me.P06_ReferenteCell.Text = dati("P06_ReferenteCell")
        Else
            Me.P06_ReferenteCell.Text = ""
        End If


        If dati.ContainsKey("P06_ReferenteEmail") Then
            Me.P06_ReferenteEmail.Text = dati("P06_ReferenteEmail")
        Else
            Me.P06_ReferenteEmail.Text = ""
        End If

        If dati.ContainsKey("P06_Loc") Then
            Me.P06_Loc.Text = dati("P06_Loc")
        Else
            Me.P06_Loc.Text = ""
        End If

        If dati.ContainsKey("P06_Data") Then
            If dati("P06_Data") <> "" Then
                Dim vet11 As String() = dati("P06_Data").Split("-")
                If vet11.Length = 3 Then
                    Me.P06_Data.Text = vet11(2) + "/" + vet11(1) + "/" + vet11(0)
                End If
            Else
                Me.P06_Data.Text = ""
            End If
        Else
            Me.P06_Data.Text = ""
        End If

        ' Restoring these two fields lets Registra write the same values back.
        If dati.ContainsKey("pathname") Then
            pathname = dati("pathname")
        Else
            pathname = ""
        End If


        If dati.ContainsKey("guidPrj") Then
            guidPrj = dati("guidPrj")
        Else
            guidPrj = ""
        End If


    End Sub


#Region "Gestione introduzione campi da visualizzatore utenti"

    Private Sub PanelUtente_DragDrop(sender As Object, e As DragEventArgs) Handles Panel1.DragDrop, P06_Referente.DragDrop

        On Error Resume Next
        ' The dragged node's tag is read as a record id; with errors ignored, a failed read leaves
        ' it 0, and the method then exits.
        Dim idNodo As Integer = e.Data.GetData("DevComponents.AdvTree.Node").tag
        If idNodo <= 0 Then Exit Sub
        Dim ana As New clAnagrafica
        ' Loads the person or company for that id before any field is filled.
        ana.RetrieveFromDbSqlce(idNodo, False)

        ' The first case whose expression is True runs; drops on either control fill the referente
        ' fields, and the Case Else does nothing.
        Select Case True
            Case sender Is Panel1, sender Is P06_Referente
                MettiProgettista(ana)
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' Fills only the referente fields, leaving Matricola, Loc and the dates as they were.
    ''' </summary>
    Sub MettiProgettista(ByVal anag As clAnagrafica)
        ' A company shows its RagioneSociale, and a person shows Nome and Cognome joined by a
        ' space.
        If anag.Impresa Then
            P06_Referente.Text = anag.RagioneSociale
        Else
            P06_Referente.Text = anag.Nome + " " + anag.Cognome
        End If

        P06_ReferenteCell.Text = anag.cell_studio
        P06_ReferenteTel.Text = anag.tel_studio
        P06_ReferenteEmail.Text = anag.email
    End Sub
    Private Sub PanelUtente_DragOver(sender As Object, e As DragEventArgs) Handles Panel1.DragOver, P06_Referente.DragOver
        ' Accepting every effect lets a drop reach the DragDrop handler on both controls.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub PanelUtente_DragEnter(sender As Object, e As DragEventArgs) Handles Panel1.DragEnter, P06_Referente.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub btnFindUtente_Click(sender As Object, e As EventArgs) Handles btnFindUtente.Click
        ' The search itself is left to whoever handles this event.
        RaiseEvent MostraAnagrafica(Me, e)
    End Sub
#End Region

End Class
