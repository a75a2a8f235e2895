Imports TERMOLOG.Archivi
Imports Xunit

Public Class StruttureTests

    ''' <summary>The OCR structure wizard reads layer values typed in Italian style: thousands dots dropped, the decimal comma made a point, units left out.</summary>
    <Fact> Sub Valori_letti_dalla_tabella_OCR_con_virgola_decimale_e_separatore_delle_migliaia()
        Assert.Equal("1234.5", Termolog.ctrWizard_OCRColonne.sitemaStringaNumerica("1.234,5 kg/m³"))
        Assert.Equal("0.035", Termolog.ctrWizard_OCRColonne.sitemaStringaNumerica("λ = 0,035"))
        Assert.Equal(0.0, Val(Termolog.ctrWizard_OCRColonne.sitemaStringaNumerica("n.d.")))
    End Sub

    ''' <summary>The wizard's last page saves the table read (name, thickness in cm, λ) as a new wall of the archive, its layers in mm.</summary>
    <Fact> Sub Parete_creata_in_archivio_dalla_tabella_degli_strati()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        If ClGlobal.prog Is Nothing Then
            Dim d = IO.Path.Combine(IO.Path.GetTempPath(), "strutt_" & Guid.NewGuid().ToString("N"))
            IO.Directory.CreateDirectory(d)
            ClGlobal.prog = New clProgetto(d, True)
        End If
        Dim g As New Syncfusion.Windows.Forms.Grid.GridControl With {.RowCount = 3, .ColCount = 3}
        g(2, 1).CellValue = "Intonaco di calce" : g(2, 2).CellValue = "1,5" : g(2, 3).CellValue = "0,70"
        g(3, 1).CellValue = "Laterizio forato" : g(3, 2).CellValue = "25 cm" : g(3, 3).CellValue = "0,36"
        Dim config As New Dictionary(Of Termolog.ctrWizard_OCRColonne.E_COLONNA_OCR, Integer) From {
            {Termolog.ctrWizard_OCRColonne.E_COLONNA_OCR.NOME, 1},
            {Termolog.ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM, 2},
            {Termolog.ctrWizard_OCRColonne.E_COLONNA_OCR.LAMBDA, 3}}

        Using c As New Termolog.ctrWizard_OCRCreaStruttura(Termolog.frmTermolog.E_QUALE_STRUTTURA.E_PARETE, True)
            Assert.True(c.crea(g, config))
        End Using

        Dim o As New Global.TERMOLOG.Archivi.Elementi.Opaca
        o.RetrieveFromId(db, Global.TERMOLOG.Archivi.Elementi.clCollezioneOpache.LastID(db), False, Nothing)
        Dim strati = o.Materiali.Where(Function(m) Not m.isAdduttanza).ToList()
        Assert.Equal(2, strati.Count)
        Assert.Equal(15.0, strati(0).Spessore, 3)
        Assert.Equal(250.0, strati(1).Spessore, 3)
        Assert.Equal(0.36, strati(1).Lambda, 3)
    End Sub

End Class
