' Stand-in for LOGICAL_Strumenti.clGlobal (the maker's shared state): the running program, the user's data for the
' STR cloud (kept in %APPDATA%/LOGICAL/DatiUtente.xml), the log (%APPDATA%/LOGICAL/log.txt).
Partial Public Module clGlobal
    Public Enum Programmi
        Computi
        CPM
        Antincendio
    End Enum

    Public Property Programma As Programmi
    Public ReadOnly Property Logger As New LogWriter(IO.Path.Combine(Cartella, "log.txt"))
    Private pDati As DatiUtenteSTR

    Private ReadOnly Property Cartella As String
        Get
            Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "LOGICAL")
        End Get
    End Property

    Public Sub SetProgramma(ByVal p As Programmi)
        Programma = p
    End Sub

    ''' <summary>The user's data; ricarica reads them again from their file.</summary>
    Public Function DatiUtente(Optional ByVal ricarica As Boolean = False) As DatiUtenteSTR
        If pDati Is Nothing OrElse ricarica Then pDati = DatiUtenteSTR.Leggi(IO.Path.Combine(Cartella, "DatiUtente.xml"))
        Return pDati
    End Function

    Public Sub SalvaDatiUtente()
        IO.Directory.CreateDirectory(Cartella)
        DatiUtente().Scrivi(IO.Path.Combine(Cartella, "DatiUtente.xml"))
    End Sub
End Module
