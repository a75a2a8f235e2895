' The start of TERMOLOG.PontiTermiciArchivi.exe "<db>" "<temp>" <kind> <new> <id>, as PONTITERMICI starts it: the archive
' viewer of structures and materials (021's frmView, the one Strutture > Archivio opens) on the database given, showing
' the kind of element <kind> names (frmView.ETIPOSTRUTTURA: 0 walls, 2 floors, 7 glazing ...).
Module Avvio
    Public Sub Main(args As String())
        Application.EnableVisualStyles()
        Dim cosa As Integer = If(args.Length > 2, CInt(args(2)), 0)
        Using f As New Termolog.frmView(args(0), Nothing, New TERMOLOG.Archivi.clProgetto, CType(cosa, Termolog.frmView.ETIPOSTRUTTURA), Nothing, If(args.Length > 1, args(1), IO.Path.GetTempPath()))
            Application.Run(f)
        End Using
    End Sub
End Module
