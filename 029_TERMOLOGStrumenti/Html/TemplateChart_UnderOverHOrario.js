Highcharts.chart('container', {
    chart: { width: @VAR_DIMENSIONE_X, height: @VAR_DIMENSIONE_Y },
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    title: { text: '' },
    xAxis: { categories: [@VAR_CATEGORIE] },
    yAxis: [{ title: { text: '°C' } }, { title: { text: 'h' }, opposite: true }],
    series: [@VAR_SERIE]
});
