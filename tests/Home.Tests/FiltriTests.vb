Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' The parts' file dialogs take their filter from a My.Resources text alone: a text without its "description|pattern"
' pairs makes the dialog throw, and the save, open or export behind it is skipped. One filter of each part.
Public Class FiltriTests

    <Fact>
    Public Sub FiltroDiOgniParte_EAccettatoDaUnFileDialog()
        For Each r In {({"Termolog", "Termolog.My.Resources.Resources", "Attestato_APE_xml_xml"}),
                       ({"PONTITERMICI", "PONTITERMICI.My.Resources.Resources", "PONTE_TERMICO_PntX_PntX"}),
                       ({"TERMOLOG.Impianti", "TERMOLOG.My.Resources.Resources", "Impianto_ImY_ImY"}),
                       ({"TERMOLOG.Solare", "My.Resources.Resources", "Progetto_Solare_Termico_slrx_s"}),
                       ({"TERMOLOG.Strumenti", "TERMOLOG.Strumenti.My.Resources.Resources", "File_Excel_compatibile_xls_xls"}),
                       ({"UNI15459", "UNI15459.My.Resources.Resources", "Modello_di_analisi_van_van"}),
                       ({"TERMOLOG.Archivi", "TERMOLOG.Archivi.My.Resources.Resources", "Contatto_VCard_vcf_vcf"})}
            Dim filtro = CStr(Assembly.Load(r(0)).GetType(r(1), True).GetProperty(r(2), BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Nothing))
            Using d As New SaveFileDialog
                d.Filter = filtro
                Assert.Equal(filtro, d.Filter)
            End Using
        Next
    End Sub

End Class
