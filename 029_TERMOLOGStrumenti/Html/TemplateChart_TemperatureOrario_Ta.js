Highcharts.chart('container', {
    chart: { width: @VAR_DIMENSIONE_X, height: @VAR_DIMENSIONE_Y },
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    title: { text: 'Temperatura dell\'aria' },
    xAxis: { categories: [@VAR_CATEGORIE] },
    yAxis: { min: @VAR_MIN_TA, max: @VAR_MAX_TA, title: { text: '°C' } },
    series: [@VAR_SERIE_TA]
});
