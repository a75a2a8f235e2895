Highcharts.chart('container', {
    chart: { type: 'line', width: @VAR_DIMENSIONE_X, height: @VAR_DIMENSIONE_Y },
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    title: { text: '@VAR_TITOLO' },
    subtitle: { text: '@VAR_SOTTOTITOLO' },
    xAxis: { categories: [@VAR_CATEGORIE] },
    yAxis: { min: @VAR_MINIMO, title: { text: '@VAR_UM' } },
    plotOptions: { @VAR_PLOT_OPTIONS },
    series: [@VAR_SERIE]
});
