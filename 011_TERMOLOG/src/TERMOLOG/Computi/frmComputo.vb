Imports System.IO

Namespace TERMOLOG.Computi
''' <summary>
''' The window TERMOLOG.Computi.exe opens (see Main): the bill of quantities of one measure (or the collective one of
''' several, nomePreventivo "...|Collettivo" with the GUIDs in guidComputo), kept in folderTemp as prev_&lt;guid&gt;.xml.
''' Instructions the wizard wrote in folderTemp (Computo_CIC.txt, Computo_CIC_Mite.txt) build it. OK stores it
''' (exit code 0), Annulla leaves it as it was (exit code 1).
''' </summary>
Public Class frmComputo
    Inherits Form

    Private WithEvents ctrCompilaComputo1 As ctrCompilaComputo
    Private ReadOnly attendere As Form
    Private ReadOnly collettivo As New List(Of String)
    Private WithEvents btnOk As New Button With {.Text = "OK", .Dock = DockStyle.Right}
    Private WithEvents btnAnnulla As New Button With {.Text = "Annulla", .Dock = DockStyle.Right}

    Public Sub New(ByVal nomeProgetto As String, ByVal nomePreventivo As String, ByVal folderTemp As String, ByVal guidComputo As String,
                   ByVal raggruppatori As String, ByVal massimali As String, ByVal miteAttivo As Boolean, ByVal attendere As Form)
        Me.attendere = attendere
        Text = "TERMOLOG Computi"
        ClientSize = New Size(1100, 700)
        StartPosition = FormStartPosition.CenterScreen
        If nomePreventivo.EndsWith("|Collettivo") Then
            collettivo.AddRange(guidComputo.Split({"|"c}, StringSplitOptions.RemoveEmptyEntries))
            guidComputo = ""
        End If
        ctrCompilaComputo1 = New ctrCompilaComputo(nomeProgetto, nomePreventivo, folderTemp, guidComputo, raggruppatori, massimali, miteAttivo)
        ctrCompilaComputo1.Dock = DockStyle.Fill
        Dim pulsanti As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        pulsanti.Controls.AddRange({btnOk, btnAnnulla})
        Controls.AddRange({ctrCompilaComputo1, pulsanti})
        AcceptButton = btnOk
        CancelButton = btnAnnulla
        If File.Exists(Path.Combine(folderTemp, "Computo_CIC_Mite.txt")) Then ctrCompilaComputo1.leggiDatiMite(Path.Combine(folderTemp, "Computo_CIC_Mite.txt"))
        If collettivo.Count > 0 Then
            ctrCompilaComputo1.generaComputoCollettivo(collettivo)
        ElseIf File.Exists(Path.Combine(folderTemp, "Computo_CIC.txt")) Then
            ctrCompilaComputo1.generaComputoDaTXT(Path.Combine(folderTemp, "Computo_CIC.txt"))
        End If
        ctrCompilaComputo1.New_Load()
        Environment.ExitCode = 1
    End Sub

    Public ReadOnly Property Computo As ctrCompilaComputo
        Get
            Return ctrCompilaComputo1
        End Get
    End Property

    Private Sub frmComputo_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If attendere IsNot Nothing Then attendere.Hide()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ctrCompilaComputo1.Registra()
        Environment.ExitCode = 0
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        DialogResult = DialogResult.Cancel
    End Sub
End Class
End Namespace
