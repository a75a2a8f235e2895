' Shows a dialog listing scheduling models that are stored as records in a file under the INI
' folder, and lets the user delete the selected one or pick one for the caller. Records are
' separated by carriage returns, and the first "|" field of each record is the model name.
' MostraModelli reloads the combo when the form is built and after each deletion. The caller reads
' nomeModelloSelezionato after the dialog closes with OK.
Imports TERMOLOG.Strumenti

Public Class frmSelezioneModelloSchedule

    Public Sub New()
        InitializeComponent()
        MostraModelli()
    End Sub

    Private Sub ButtonX1_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX1.Click
        cancellaModello()
    End Sub

    Private Sub cancellaModello()
        ' A failing statement jumps to the handler at the end, which puts back the content read
        ' and tells the user, so errors never reach the click handler.
        On Error GoTo ErroreCancellazione
        Dim nome As String = cmbModelli.Text
        Dim nomefile As String = System.IO.Path.Combine(Programma.Folder_INI, "modelli_scheduling.xml")
        Dim contenuto As String = ""
        Dim vetRighe As String()
        Dim vetParms As String()
        Dim righeCanc As New List(Of String)
        Dim scrittura As Text.StringBuilder
        If System.IO.File.Exists(nomefile) Then
            contenuto = System.IO.File.ReadAllText(nomefile)
            ' Records are written below with a trailing vbCr, so the last piece is empty and is
            ' skipped as a blank name.
            vetRighe = contenuto.Split(vbCr)

            For i As Integer = 0 To vetRighe.Length - 1
                vetParms = vetRighe(i).Split("|")
                ' Every record whose name equals the selection is dropped, so duplicates all go,
                ' along with blank-name pieces.
                If vetParms(0) = "" Or vetParms(0) = nome Then
                    Continue For
                End If
                righeCanc.Add(vetRighe(i))
            Next
        End If

        ' Reached even when the file is missing, in which case an empty file is written.
        System.IO.File.Delete(nomefile)
        scrittura = New System.Text.StringBuilder

        For Each riga As String In righeCanc
            scrittura.Append(riga)
            scrittura.Append(vbCr)
        Next

        System.IO.File.WriteAllText(nomefile, scrittura.ToString)

        MostraModelli()
        Exit Sub

ErroreCancellazione:
        ' The old content is put back only if something was read, so an empty original file is
        ' left as the failed write left it.
        If contenuto <> "" Then
            ripristinaModelli(nomefile, contenuto)
        End If
        MsgBox("Impossibile aggiornare i modelli: " & Err.Description, MsgBoxStyle.Exclamation)
        MostraModelli()

    End Sub

    Private Sub ripristinaModelli(nomefile As String, contenuto As String)
        Try
            System.IO.File.WriteAllText(nomefile, contenuto)
        Catch
        End Try
    End Sub

    Private Sub MostraModelli()
        ' Failing statements are skipped, so the enable step below still runs after a bad read.
        On Error Resume Next

        Dim nomefile As String = System.IO.Path.Combine(Programma.Folder_INI, "modelli_scheduling.xml")
        Dim contenuto As String = ""
        Dim vetRighe As String()
        Dim vetParms As String()

        cmbModelli.Items.Clear()

        If System.IO.File.Exists(nomefile) Then
            contenuto = System.IO.File.ReadAllText(nomefile)
            vetRighe = contenuto.Split(vbCr)

            For i As Integer = 0 To vetRighe.Length - 1
                vetParms = vetRighe(i).Split("|")
                If vetParms(0) = "" Then
                    Continue For
                End If
                cmbModelli.Items.Add(vetParms(0))
            Next
        End If
        ' With no models, the combo is disabled and nothing can be selected.
        cmbModelli.Enabled = (cmbModelli.Items.Count > 0)
        If cmbModelli.Items.Count > 0 Then
            cmbModelli.SelectedIndex = 0
        End If

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Function nomeModelloSelezionato() As String

        ' An empty string tells the caller that no model is selected.
        If cmbModelli.SelectedIndex <> "-1" Then
            Return cmbModelli.Text
        End If
        Return ""
    End Function
End Class
