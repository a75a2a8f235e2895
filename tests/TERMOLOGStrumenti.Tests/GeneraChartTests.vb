Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Chart
Imports Xunit

Public Class GeneraChartTests

    <Fact> Sub GeneraChart_Column_scrive_la_pagina_con_le_serie_dal_template_spedito()
        ' The Html folder the build puts beside the program (here beside the tests), installed in the user's folder as the
        ' README's start steps do.
        For Each f In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Html"))
            File.Copy(f, Path.Combine(Programma.Folder_PagineHtml(), Path.GetFileName(f)), True)
        Next
        Dim pagina = Path.Combine(Path.GetTempPath(), "chart55_" & Guid.NewGuid().ToString("N") & ".html")
        Dim serie = "{ name: 'mX,i', data: [412.5, 587.5], color: '#95CEFF' }, "

        Assert.True(ChartHelper.GeneraChart_Column(pagina, 600, 300, "Confronto tra millesimi", "", "", "'Scala A', 'Scala B'", serie))

        Dim html = File.ReadAllText(pagina)
        Assert.Contains(serie, html)
        Assert.Contains("'Scala A', 'Scala B'", html)
        Assert.Contains(Path.Combine(Programma.Folder_PagineHtml(), "highcharts.js"), html)
        Assert.DoesNotContain("@VAR_", html)
    End Sub

End Class
