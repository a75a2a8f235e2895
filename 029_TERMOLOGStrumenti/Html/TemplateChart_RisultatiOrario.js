var categorie = [@VAR_CATEGORIE];
Highcharts.chart('container', {
    chart: { type: 'line', width: @VAR_DIMENSIONE_X, height: @VAR_DIMENSIONE_Y },
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    title: { text: '@VAR_TITOLO' },
    subtitle: { text: '@VAR_SOTTOTITOLO' },
    xAxis: { type: 'datetime', categories: categorie.length ? categorie : undefined },
    yAxis: @VAR_ASSE_Y,
    plotOptions: { @VAR_PLOT_OPTIONS },
    series: [@VAR_SERIE]
});
