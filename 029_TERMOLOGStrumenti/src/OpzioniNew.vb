''' <summary>
''' Holds the program's option set as one object made of nested setting groups and stores it in a
''' LiteDB file. The constructor fills every group with defaults, so a fresh instance is a complete
''' configuration named "default". Salva writes Programma.opzioniGenerali into opzioni.db under
''' Programma.Folder_INI(), first deleting the existing "default" document. Carica reads that same
''' document back. Both shared methods open and close the database on each call, and Carica can
''' return Nothing, which callers must handle.
''' </summary>
Public Class OpzioniNew
    ''' <summary>
    ''' LiteDB maps a property named _id to the document key, so Upsert in Salva inserts or updates
    ''' according to this value.
    ''' </summary>
    Public Property _id As LiteDB.ObjectId
    Public Property Nome As String
    Public Property Comune As datiComune
    Public Property legge10 As opzioniLegge10
    Public Property impianti As opzioniimpianti
    Public Property IG As opzioniIG
    Public Property strutture As browserStrutture
    Public Property abilitazioni As listaabilitazioni
    Public Sub New()
        ' Nome must stay "default" because Salva and Carica look the document up by this exact
        ' value.
        Nome = "default"
        Comune = New datiComune
        Comune.Comune = "Roma"
        Comune.CoordinateSessagesimali = True
        Comune.Latitudine = 41.89193
        Comune.Longitudine = 12.51133
        Comune.CAP = "00100"
        Comune.Provincia = "RM"
        Comune.Catastale = "H501"


        ' Only some fields are set here; DettagliInserimentoIG and every
        ' Selettore_Preferiti/Migliorate flag stay False.
        IG = New opzioniIG
        IG.FinestraProprieta = 0
        IG.ElencoStrutture = 0
        IG.ElencoStruttureNonMettereMigliorate = True
        IG.Selettore_H = 650
        IG.Selettore_W = 250

        ' WarningNAS is not assigned here and keeps its initializer value True.
        legge10 = New opzioniLegge10
        legge10.AutoSave = True
        legge10.AutoSave_Minuti = 10
        legge10.WarningCopiaPntx = True
        legge10.WarningRipristinoFile = True
        legge10.WarningAbaco = True
        legge10.AnteprimaDWG = True
        legge10.AnteprimaImg = True
        legge10.WarningMiTE = True
        legge10.InterlineaLarga = False
        legge10.WarningCENED = True

        impianti = New opzioniimpianti
        impianti.WarnVerificaTerminali = True

        strutture = New browserStrutture
        ' Only percorso is set; the naming templates keep their initializer values.
        strutture.percorso = ""

        abilitazioni = New listaabilitazioni

    End Sub


    Public Class listaabilitazioni
        ''' <summary>
        ''' Each entry is one string of the form key;password, joined by aggiungi and split back
        ''' apart by the other methods.
        ''' </summary>
        Public Property email_pwd As List(Of String) = New List(Of String)
        ''' <summary>
        ''' The pair is added only when that exact string is absent, so repeating a pair is ignored.
        ''' The same email with a new password becomes a second entry: a@x;p1 then a@x;p2 leaves two
        ''' entries.
        ''' </summary>
        Public Sub aggiungi(email As String, pwd As String) 'salva la mail e la password per il login
            ' Recreates the list if it was set to Nothing.
            If email_pwd Is Nothing Then email_pwd = New List(Of String)
            Dim str As String = email + ";" + pwd
            If email_pwd IsNot Nothing AndAlso Not email_pwd.Contains(str) Then email_pwd.Add(str)
        End Sub
        ''' <summary>
        ''' Scans entries in insertion order and returns the text between the first and second
        ''' semicolons of the first entry whose leading part equals email. With a@x;p1 and a@x;p2
        ''' stored, it returns p1. It returns an empty string when nothing matches, and a password
        ''' containing a semicolon comes back cut at it.
        ''' </summary>
        Public Function getPwdFromEmail(email As String) As String 'ritorna la password associata alla mail
            ' Runtime errors in the loop, such as indexing a missing field, do not propagate to
            ' the caller.
            On Error Resume Next
            For Each str As String In email_pwd
                If str.Split(";")(0) = email Then
                    Return str.Split(";")(1)
                End If
            Next
            Return ""
        End Function
        ''' <summary>
        ''' Removes the first entry whose part before the first semicolon equals nSerie and returns
        ''' True. When nothing matches, it returns False and leaves the list unchanged.
        ''' </summary>
        Public Function eliminaNumeroDiSerie(nSerie As String) As Boolean 'elimina dalla lista il numero di serie inserito come parametro
            On Error Resume Next
            Dim email As String = ""
            For Each str As String In email_pwd
                If str.Split(";")(0) = nSerie Then
                    ' The whole stored string is kept so List.Remove can find it by value.
                    email = str 'stringa da eliminare
                    Exit For
                End If

            Next
            If email <> "" Then email_pwd.Remove(email)
            Return email <> ""
        End Function

        ''' <summary>
        ''' Returns the leading part of every entry, in list order and including repeats. Unlike the
        ''' methods above it has no error suppression, so a Nothing list raises an exception.
        ''' </summary>
        Public Function getListaNumeriDiSerie() As List(Of String)
            Dim lista As New List(Of String)
            For Each str As String In Me.email_pwd
                lista.Add(str.Split(";")(0))
            Next
            Return lista
        End Function

    End Class
    ''' <summary>
    ''' Holds a path plus a code template and a name template per structure type, each with
    ''' bracketed placeholders. pareti_codice uses [n] while the other codes use [n3].
    ''' </summary>
    Public Class browserStrutture
        Public Property percorso As String
        Public Property pareti_codice As String = "PAR[n]"
        Public Property pareti_nome As String = "Parete [verso] - [spessore]"
        Public Property serramenti_codice As String = "SER[n3]"
        Public Property serramenti_nome As String = "Finestra [l]x[h]"
        Public Property cassonetti_codice As String = "CAS[n3]"
        Public Property cassonetti_nome As String = "Cassonetto [l]x[h]"
        Public Property pavimenti_codice As String = "PAV[n3]"
        Public Property pavimenti_nome As String = "Pavimento [verso] - [spessore]"
        Public Property soffitti_codice As String = "SOF[n3]"
        Public Property soffitti_nome As String = "Soffitto [verso] - [spessore]"
        Public Property coperture_codice As String = "COP[n3]"
        Public Property coperture_nome As String = "Copertura [verso] - [spessore]"
        Public Property porte_codice As String = "POR[n3]"
        Public Property porte_nome As String = "Porta [l]x[h]"
        Public Property vetri_codice As String = "VET[n3]"
        Public Property vetri_nome As String = "Elemento vetrato [l]x[h]"
        Public Property duplica_apri As Boolean
    End Class
    Public Class datiComune
        Public Property Comune As String
        Public Property CAP As String
        Public Property Provincia As String
        ''' <summary>
        ''' Defaults to True here and is set True again by the OpzioniNew constructor.
        ''' </summary>
        Public Property CoordinateSessagesimali As Boolean = True
        Public Property Latitudine As Double
        Public Property Longitudine As Double
        Public Property Catastale As String

    End Class

    Public Class opzioniimpianti
        Public Property WarnVerificaTerminali As Boolean = True
    End Class
    Public Class opzioniLegge10
        Public Property AutoSave As Boolean
        Public Property AutoSave_Minuti As Integer
        Public Property WarningNAS As Boolean = True
        Public Property WarningCopiaPntx As Boolean = True
        Public Property WarningRipristinoFile As Boolean = True
        Public Property WarningAbaco As Boolean = True
        Public Property AnteprimaDWG As Boolean = True
        Public Property AnteprimaImg As Boolean = True
        Public Property WarningMiTE As Boolean = True
        Public Property InterlineaLarga As Boolean
        Public Property WarningCENED As Boolean = True
    End Class

    Public Class opzioniIG
        Public Property DettagliInserimentoIG As Boolean
        Public Property FinestraProprieta As Integer
        Public Property ElencoStrutture As Integer
        Public Property ElencoStruttureNonMettereMigliorate As Boolean
        Public Property Selettore_W As Integer
        Public Property Selettore_H As Integer

        Public Property Selettore_Preferiti_Ser As Boolean
        Public Property Selettore_Migliorate_Ser As Boolean
        Public Property Selettore_Preferiti_Por As Boolean
        Public Property Selettore_Migliorate_Por As Boolean
        Public Property Selettore_Preferiti_Luc As Boolean
        Public Property Selettore_Migliorate_Luc As Boolean

        Public Property Selettore_Preferiti_Fin As Boolean
        Public Property Selettore_Migliorate_Fin As Boolean
        Public Property Selettore_Preferiti_Par As Boolean
        Public Property Selettore_Migliorate_Par As Boolean
        Public Property Selettore_Preferiti_Pav As Boolean
        Public Property Selettore_Migliorate_Pav As Boolean
        Public Property Selettore_Preferiti_Sof As Boolean
        Public Property Selettore_Migliorate_Sof As Boolean
        Public Property Selettore_Preferiti_Cop As Boolean
        Public Property Selettore_Migliorate_Cop As Boolean
    End Class

    ''' <summary>
    ''' Deletes only the first document named "default", whatever Nome the saved object has. The
    ''' delete runs before Upsert so that an in-memory object with a different _id does not leave
    ''' the old default stored beside the new one.
    ''' </summary>
    Public Shared Sub Salva()
        Dim file As String = IO.Path.Combine(Programma.Folder_INI(), "opzioni.db")
        Using dati As LiteDB.LiteDatabase = New LiteDB.LiteDatabase(connectionString:=file)
            Dim liste As LiteDB.ILiteCollection(Of OpzioniNew) = dati.GetCollection(Of OpzioniNew)()
            ' Creates the non-unique index on Nome if absent; it serves the lookup on the next
            ' line.
            liste.EnsureIndex("Nome", False)
            Dim risultato As OpzioniNew = liste.Query().Where(Function(x) x.Nome.Equals("default")).FirstOrDefault()
            If (risultato IsNot Nothing) Then
                liste.Delete(risultato._id)
            End If
            liste.Upsert(Programma.opzioniGenerali)
        End Using
    End Sub
    ''' <summary>
    ''' Returns the first document named "default", or Nothing when there is none or the query
    ''' throws. Errors from opening the file or ensuring the index lie outside the Try and do
    ''' propagate.
    ''' </summary>
    Public Shared Function Carica() As OpzioniNew
        Dim file As String = IO.Path.Combine(Programma.Folder_INI(), "opzioni.db")
        Using dati As LiteDB.LiteDatabase = New LiteDB.LiteDatabase(connectionString:=file)
            Dim liste As LiteDB.ILiteCollection(Of OpzioniNew) = dati.GetCollection(Of OpzioniNew)()
            liste.EnsureIndex("Nome", False)
            Try
                Dim risultato As OpzioniNew = liste.Query().Where(Function(x) x.Nome.Equals("default")).FirstOrDefault()
                If (risultato IsNot Nothing) Then Return risultato
            Catch ex As Exception

            End Try

        End Using
        ' Reached when no default document was found or the query failed.
        Return Nothing
    End Function
End Class
