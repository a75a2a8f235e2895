' Stand-in for LOGICAL_Archivio.Base.DBItemArchRel: a DBItem kept both in the program's archive and in a project's
' report database (Preferito/Protetto flags, name clash check, copy from one database to the other).
Imports System.Data.SqlServerCe
Imports LOGICAL_Strumenti.Enumeratori.Archivio

Namespace Base
    <Serializable()>
    Public Class DBItemArchRel
        Inherits DBItem

        Public Sub New(ByVal tabellaDB As TABELLA, Optional ByVal primaryKey As String = "ID")
            MyBase.New(tabellaDB, primaryKey)
        End Sub

        Public Overrides Property Preferito As Boolean
        Public Overrides Property Protetto As Boolean

        Public Overrides Sub Init()
            MyBase.Init()
            Preferito = False
            Protetto = False
        End Sub

        ''' <summary>A copy is the user's own item: new, and not protected as the shipped ones are.</summary>
        Public Overrides Sub Duplica()
            MyBase.Duplica()
            Protetto = False
        End Sub

        Public Overrides Function CommandParameters() As SqlCeCommand
            Dim cmd = MyBase.CommandParameters()
            cmd.Parameters.Add("@Preferito", SqlDbType.Bit)
            cmd.Parameters.Add("@Protetto", SqlDbType.Bit)
            Return cmd
        End Function

        ''' <summary>True when another row of the table (other ID) has this Nome.</summary>
        Public Function Duplicato() As Boolean
            Try
                Using cmd = Connection.Comando("SELECT COUNT(*) FROM " & NomeTabella & " WHERE Nome=@Nome AND " & NomeID & "<>@ID")
                    cmd.Parameters.AddWithValue("@Nome", If(Nome, ""))
                    cmd.Parameters.AddWithValue("@ID", ID)
                    Return CInt(cmd.ExecuteScalar()) > 0
                End Using
            Finally
                Connection.Chiudi()
            End Try
        End Function

        ''' <summary>
        ''' Takes every column value of origine (through its parameters) and writes them as a new row on this item's
        ''' connection; mantieniGUID keeps origine's GUID, so the two rows stay matched.
        ''' </summary>
        Public Sub ImportaDaArchivio(ByVal origine As DBItemArchRel, ByVal mantieniGUID As Boolean, Optional ByVal chiudiConnessione As Boolean = True)
            Dim cmd = origine.CommandParameters()
            origine.RiempiParametri(cmd.Parameters)
            Init()
            For Each p As SqlCeParameter In cmd.Parameters
                LeggiParametro(p.ParameterName.TrimStart("@"c), p.Value)
            Next
            ID = 0
            If Not mantieniGUID Then GUID = System.Guid.NewGuid().ToString()
            WriteOnDB(chiudiConnessione)
        End Sub

        ''' <summary>Writes this item (of the report database) as a new row of destinazione's database.</summary>
        Public Sub EsportaDaRelazione(ByVal destinazione As DBItemArchRel, ByVal mantieniGUID As Boolean, Optional ByVal chiudiConnessione As Boolean = True)
            destinazione.ImportaDaArchivio(Me, mantieniGUID, chiudiConnessione)
        End Sub
    End Class
End Namespace
