Imports System.Data.SqlServerCe

Namespace Elementi
    Partial Public Class clCollezioneMateriali

        ''' <summary>
        ''' Stores the external surface resistance the user computed (frm_ResistenzaSuperficiale) as an
        ''' adduttanza of norm "ADDUTTANZE UTENTE", one per flow direction, and returns its IdMateriale.
        ''' </summary>
        Public Shared Function AggiornaAdduttanzeE(nomeDB As String, tm As Double, epsilon As Double, direzione As Integer, vento As Double, testoDirezione As String, r As Double) As Integer
            Return AggiornaAdduttanza(nomeDB, "Adduttanza esterna utente (flusso " & testoDirezione.ToLower & ")", tm, epsilon, direzione, vento, r)
        End Function

        ''' <summary>As AggiornaAdduttanzeE, for the internal surface resistance.</summary>
        Public Shared Function AggiornaAdduttanzeI(nomeDB As String, tm As Double, epsilon As Double, direzione As Integer, vento As Double, testoDirezione As String, r As Double) As Integer
            Return AggiornaAdduttanza(nomeDB, "Adduttanza interna utente (flusso " & testoDirezione.ToLower & ")", tm, epsilon, direzione, vento, r)
        End Function

        ' Updates the row of that description (adding it when missing): the conductance 1/r goes in lambda, as
        ' for the standard adduttanze.
        Private Shared Function AggiornaAdduttanza(nomeDB As String, descrizione As String, tm As Double, epsilon As Double, direzione As Integer, vento As Double, r As Double) As Integer
            Const NORMA As String = "ADDUTTANZE UTENTE"
            Dim id As Integer = 0
            Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim cmd As SqlCeCommand = cnn.CreateCommand
            cmd.CommandText = "SELECT IdMateriale FROM Materiali WHERE Norma=@norma AND Descrizione=@descrizione"
            cmd.Parameters.AddWithValue("@norma", NORMA)
            cmd.Parameters.AddWithValue("@descrizione", descrizione)
            Dim v As Object = cmd.ExecuteScalar()
            If v Is Nothing OrElse IsDBNull(v) Then
                id = GetNewID(nomeDB)
                cmd.CommandText = "INSERT INTO Materiali (IdMateriale,Codice,Descrizione,Tipo,Categoria,Norma,ro,Capacità,spessore,deltaa,deltau,MuA,MuU,Preferito,Protetto,Visibile,Bloccato,Cloud,Rinnovabile,Rivestimento,DistanzaProduzione,Simbolo,ColoreFill,ColoreLinea,TipoFill,costo) " &
                    "VALUES (@id,'',@descrizione,0,'Adduttanze',@norma,0,0,0,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0)"
                cmd.Parameters.AddWithValue("@id", id)
                cmd.ExecuteNonQuery()
            Else
                id = CInt(v)
            End If
            cmd.Parameters.Clear()
            cmd.CommandText = "UPDATE Materiali SET lambda=@lambda,Tm_rse_rsi=@tm,Epsilon_rse_rsi=@epsilon,cmbDirezioneFlusso_rse_rsi=@direzione,VelocitaVento_rse_rsi=@vento,DataModifica=@data WHERE IdMateriale=@id"
            cmd.Parameters.AddWithValue("@lambda", If(r > 0, 1 / r, 0))
            cmd.Parameters.AddWithValue("@tm", tm)
            cmd.Parameters.AddWithValue("@epsilon", epsilon)
            cmd.Parameters.AddWithValue("@direzione", direzione)
            cmd.Parameters.AddWithValue("@vento", vento)
            cmd.Parameters.AddWithValue("@data", Now)
            cmd.Parameters.AddWithValue("@id", id)
            cmd.ExecuteNonQuery()
            cnn.Close()
            Return id
        End Function

    End Class
End Namespace

Namespace Elementi
    Partial Public Class clCollezioneMateriali
        ''' <summary>Writes the dynamic stiffness (MN/m³) the acoustic panel computed into a material of the archive.</summary>
        Public Shared Sub AggiornaRigiditàDinamicaRelazione(nomeDB As String, id As Integer, rigidita As Double)
            Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim cmd As SqlCeCommand = cnn.CreateCommand
            cmd.CommandText = "UPDATE Materiali SET Rigidita=@rigidita WHERE IdMateriale=@id"
            cmd.Parameters.AddWithValue("@rigidita", rigidita)
            cmd.Parameters.AddWithValue("@id", id)
            cmd.ExecuteNonQuery()
            cnn.Close()
        End Sub
    End Class
End Namespace
