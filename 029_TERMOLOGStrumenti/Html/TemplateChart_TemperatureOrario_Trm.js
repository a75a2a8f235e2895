Highcharts.chart('container', {
    chart: { width: @VAR_DIMENSIONE_X, height: @VAR_DIMENSIONE_Y },
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    title: { text: 'Temperatura media radiante' },
    xAxis: { categories: [@VAR_CATEGORIE] },
    yAxis: { min: @VAR_MIN_TRM, max: @VAR_MAX_TRM, title: { text: '°C' } },
    series: [@VAR_SERIE_TRM]
});
