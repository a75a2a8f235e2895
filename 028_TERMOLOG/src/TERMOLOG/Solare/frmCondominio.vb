' Lets the user edit the photovoltaic system's condominium units, then realigns the bills' POD
' references with the edited units. Shown builds a POD-to-GUID dictionary before any edit.
' FormClosing saves and uses that dictionary to rewrite matching bill PODs, so Shown must run
' first.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione

Namespace TERMOLOG.Solare
''' <summary>
''' Wrapper ad alto livello per gestire il condominio in formato contabilizzazione
''' </summary>
Public Class frmCondominio
    Public foldertemp As String

    Private dizionario As Dictionary(Of String, String)
    Private Sub frmCondominio_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        On Error Resume Next

        ctrDatiProgettoFotovoltaico.CreaCondominioMinimo(clGlobal.impiantoSolareF.NumUnita, 0, 0)
        ' This is taken before the user edits anything, so the keys are the POD values as they
        ' stand now. FormClosing looks bills up by these old values.
        dizionario = clGlobal.impiantoSolareF.Condominio.getDizionarioPODUnita()
        Me.CtrGestoreCondominio1.FolderTemp = Me.foldertemp
        Me.CtrGestoreCondominio1.unCondominio = clGlobal.impiantoSolareF.Condominio
        Me.CtrGestoreCondominio1.New_Load("")
        Me.CtrGestoreCondominio1.Espandi()
    End Sub
    Private Sub frmCondominio_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        CtrGestoreCondominio1.Salva()
        ' With no bills there is nothing to realign once the save is done.
        If clGlobal.impiantoSolareF.Bollette.Count = 0 Then Exit Sub
        For j As Integer = 0 To clGlobal.impiantoSolareF.Bollette.Count - 1
            For t As Integer = 0 To clGlobal.impiantoSolareF.Bollette(j).Count - 1
                With clGlobal.impiantoSolareF.Bollette(j)
                    If (.Item(t).POD <> "") Then
                        If dizionario.ContainsKey(.Item(t).POD) Then
                            Dim unAppartamento As Contabilizzazione.Appartamento = clGlobal.impiantoSolareF.Condominio.GetElementoByGUID(dizionario(.Item(t).POD))
                            If unAppartamento IsNot Nothing Then
                                'NOTA: nel momento in cui il pod viene utilizzato, lo trasformo da GUID 
                                'CodicePOD.
                                .Item(t).POD = unAppartamento.CodicePOD
                            End If
                        End If
                    End If
                End With
            Next
        Next


    End Sub
End Class
End Namespace
