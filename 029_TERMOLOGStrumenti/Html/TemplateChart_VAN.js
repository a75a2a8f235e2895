Highcharts.chart('container', {
    chart: { type: 'line', width: @VAR_DIMENSIONE_X, height: @VAR_DIMENSIONE_Y },
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    title: { text: '@VAR_TITOLO' },
    xAxis: { categories: [@VAR_CATEGORIE] },
    yAxis: { min: @VAR_MINIMO, max: @VAR_MASSIMO, title: { text: 'EUR' } },
    series: [@VAR_SERIE]
});
