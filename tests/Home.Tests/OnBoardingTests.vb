Imports System.IO
Imports Xunit

' 023's first-run wizard, as the home program (006) starts it when the first-run marker is missing.
Public Class OnBoardingTests

    <Fact>
    Public Sub Registra_WritesTheFirstRunMarkerTheHomeStartReads()
        Dim marker = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI(), "onboarding.xml")
        If File.Exists(marker) Then File.Delete(marker)
        Using f As New OnBoardingTERMOLOG.frmMain()
            f.Registra()
        End Using
        Assert.True(File.Exists(marker))
    End Sub

    <Fact>
    Public Sub LicencePage_WithoutAKey_ListsNoModuleButTheLicenceNotFound()
        Using f As New OnBoardingTERMOLOG.frmMain()
            Dim lista = DirectCast(f.Controls.Find("ListBox1", True).Single(), ListBox)
            Dim riga As String = Assert.Single(lista.Items.Cast(Of String)())
            Assert.False(riga.StartsWith("●"))
        End Using
    End Sub
End Class
