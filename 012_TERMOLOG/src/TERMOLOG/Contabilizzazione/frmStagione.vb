Namespace TERMOLOG.Contabilizzazione
''' <summary>
''' The dialog the season panels open to edit one object of the season: the condominium's general expenses, a
''' generator or an energy carrier (Come says which, Oggetto is the object). Its values are edited in place; OK
''' closes with DialogResult.OK, and the panels then show the object again.
''' </summary>
Public Class frmStagione
    Inherits Form

    Public Enum E_COMe
        SpeseGenerali
        Generatore
        Vettore
    End Enum

    Private ReadOnly griglia As New PropertyGrid With {.Dock = DockStyle.Fill, .ToolbarVisible = False}
    Private ReadOnly btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
    Private ReadOnly btnAnnulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}
    Private pCome As E_COMe

    Public Sub New()
        Dim piede As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        piede.Controls.Add(btnOK)
        piede.Controls.Add(btnAnnulla)
        Controls.Add(griglia)
        Controls.Add(piede)
        AcceptButton = btnOK
        CancelButton = btnAnnulla
        StartPosition = FormStartPosition.CenterParent
        Size = New Size(480, 520)
    End Sub

    Public Property Come As E_COMe
        Get
            Return pCome
        End Get
        Set(value As E_COMe)
            pCome = value
            Select Case value
                Case E_COMe.SpeseGenerali : Text = "Spese generali"
                Case E_COMe.Generatore : Text = "Generatore"
                Case E_COMe.Vettore : Text = "Vettore energetico"
            End Select
        End Set
    End Property

    Public Property Oggetto As Object
        Get
            Return griglia.SelectedObject
        End Get
        Set(value As Object)
            griglia.SelectedObject = value
        End Set
    End Property
End Class
End Namespace
