' Command-line entry point: loads the project and its building from the working folder, refreshes
' derived data, reads the calculation input into a new engine given two integer arguments, sets
' every schedule hour's heating and cooling power from the general data, and runs evaluate.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.vano.PAR
Imports TERMOLOG.Archivi.vano
Imports TERMOLOG.Archivi.vanoStruttura
Module main
    <STAThread>
    Public Sub Main()
        Dim args() As String

        args = System.Environment.GetCommandLineArgs()
        ' args(0) is the executable, so fewer than four user arguments ends the program silently.
        If args.Length < 5 Then

            Exit Sub
        End If

        Dim fileInput As String = args(1)
        ClGlobal.folderTemp = args(2)
        ClGlobal.prog = New TERMOLOG.Archivi.clProgetto(args(2), False)

        ClGlobal.prog.Carica()

        Dim fileedificio As String = IO.Path.Combine(ClGlobal.folderTemp, "ignew.xml")

        'carica edificio da disco
        ClGlobal.edificio = New TERMOLOG.Archivi.Edificio.Edificio(False)
        Dim fstrA As New IO.StreamReader(fileedificio)
        Dim r As New Xml.XmlTextReader(fstrA)
        r.WhitespaceHandling = Xml.WhitespaceHandling.None
        ' Steps past the Progetto start tag so Edificio.ReadXml starts at the elements inside it.
        r.ReadStartElement("Progetto")

        ClGlobal.edificio.ReadXml(r)
        r.Close()
        fstrA.Close()


        ClGlobal.edificio.Livelli(0).Strutture.CreaDizionari(False)

        TERMOLOG.Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, True)

        Dim m As New EN_ISO_DIS_52016.clEN_ISO_DIS_52016(False, CInt(args(3)), CInt(args(4)))

        Dim fstr As New IO.StreamReader(fileInput)
        r = New Xml.XmlTextReader(fstr)

        m.ReadXml(r)

        r.Close()
        fstr.Close()

        ' Set after ReadXml, so the command-line values are the ones in effect when evaluate runs.
        m.general.socketTX = CInt(args(3))
        m.general.socketRX = CInt(args(4))

        ' The input file gives no hourly power: every hour gets the zone's heating and cooling power, as 024 sets them.
        For Each s In m.schedule
            s.FIH = CSng(m.general.Phi_H)
            s.FIC = CSng(-m.general.Phi_C)
        Next

        m.evaluate()
    End Sub
End Module
