Highcharts.chart('container', {
    chart: { width: @VAR_DIMENSIONE_X, height: @VAR_DIMENSIONE_Y },
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    title: { text: 'Temperatura operativa' },
    xAxis: { categories: [@VAR_CATEGORIE] },
    yAxis: { min: @VAR_MIN_TOP, max: @VAR_MAX_TOP, title: { text: '°C' } },
    series: [@VAR_SERIE_TOP]
});
