Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
''' <summary>
''' Lists the thermal bridges associated with a wall (written here: ctrParete names it and the files
''' do not hold it). Mostra takes the bridges of the wall's level whose GUIDStrutturaAssociata names
''' the wall; a click on one raises SelezionaElemento with its GUID as sender.
''' </summary>
Public Class ctrPontiAssociati
    Inherits UserControl

    Public Event SelezionaElemento(sender As Object, e As EventArgs)

    Private WithEvents lista As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HeaderStyle = ColumnHeaderStyle.Nonclickable}

    Public Sub New()
        lista.Columns.Add("Ponti termici", 250)
        Controls.Add(lista)
        Height = 100
    End Sub

    Public Sub Mostra(struttura As ElementiGrafici.Struttura)
        lista.Items.Clear()
        If struttura Is Nothing OrElse ClGlobal.edificio Is Nothing Then Exit Sub
        For Each s As ElementiGrafici.Struttura In ClGlobal.edificio.Livelli(struttura.IdLivello).Strutture
            If s.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE AndAlso ("|" & s.GUIDStrutturaAssociata & "|").Contains("|" & struttura.GUID & "|") Then
                lista.Items.Add(New ListViewItem(s.Codice & " " & s.Nome) With {.Tag = s.GUID})
            End If
        Next
    End Sub

    Private Sub lista_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lista.SelectedIndexChanged
        If lista.SelectedItems.Count > 0 Then RaiseEvent SelezionaElemento(lista.SelectedItems(0).Tag, e)
    End Sub
    ''' <summary>Clears the selected bridge (the structure window calls it before showing another wall).</summary>
    Public Sub NoSelezione()
        lista.SelectedItems.Clear()
    End Sub
End Class
End Namespace
