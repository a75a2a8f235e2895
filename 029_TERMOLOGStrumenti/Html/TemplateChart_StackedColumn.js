Highcharts.chart('container', {
    chart: { type: 'column', width: @VAR_DIMENSIONE_X, height: @VAR_DIMENSIONE_Y },
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    title: { text: '@VAR_TITOLO' },
    subtitle: { text: '@VAR_SOTTOTITOLO' },
    xAxis: { categories: [@VAR_CATEGORIE] },
    yAxis: { title: { text: '@VAR_UM' } },
    plotOptions: { column: { stacking: 'normal' } },
    series: [@VAR_SERIE]
});
