Imports System.Data.SqlServerCe

Namespace Elementi
    ''' <summary>
    ''' The opaque structures' collection (continued): the batch update of code, description and path that 021's
    ''' structure list (ctrStruttureLista) writes back, as its neighbours clCollezionePrecalcolate/Finestre do.
    ''' </summary>
    Partial Public Class clCollezioneOpache

        ''' <summary> aggiorna Codice,Descrizione e Percorso su database </summary>
        ''' <param name="nomeDB"> nome database</param>
        ''' <param name="idCodDesc"> Item1=id struttura,Item2=codice,item3=Descrizione,Item4=percorso</param>
        Public Shared Sub AggiornaBatch(nomeDB As String, idCodDesc As List(Of Tuple(Of Integer, String, String, String)))
            ' A failing update is skipped and the loop continues with the next tuple.
            On Error Resume Next
            Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim cmd As SqlCeCommand = cnn.CreateCommand
            For Each item As Tuple(Of Integer, String, String, String) In idCodDesc
                cmd.CommandText = "UPDATE Struttura SET codice=@codice,descrizione=@descrizione,percorso=@percorso WHERE IdStruttura=@id"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@codice", If(item.Item2, ""))
                cmd.Parameters.AddWithValue("@descrizione", If(item.Item3, ""))
                cmd.Parameters.AddWithValue("@percorso", If(item.Item4, ""))
                cmd.Parameters.AddWithValue("@id", item.Item1)
                cmd.ExecuteNonQuery()
            Next
            cnn.Close()
        End Sub

        ''' <summary>
        ''' Fills cmb with the structures of kind tipo, by name; the items are the Opaca objects.
        ''' formato is the number format the caller shows their U with.
        ''' </summary>
        Public Shared Sub FillCombo(cmb As System.Windows.Forms.ComboBox, nomeDB As String, tipo As Opaca.E_TIPO, formato As String)
            Dim coll As New clCollezioneOpache
            coll.RetrieveFromDBFast(nomeDB, CType(tipo, ETIPOSTRUTTURA), E_ORDINAOPACHE.Descrizione_asc)
            cmb.Items.Clear()
            For Each o As Opaca In coll
                cmb.Items.Add(o)
            Next
        End Sub

    End Class
End Namespace
