Highcharts.chart('container', {
    chart: { type: 'column', width: @VAR_DIMENSIONE_X, height: @VAR_DIMENSIONE_Y },
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    title: { text: '' },
    xAxis: { categories: [@VAR_CATEGORIE] },
    yAxis: [{ max: @VAR_MAX_H, title: { text: 'h' } }, { max: @VAR_MAX_P, title: { text: 'kW' }, opposite: true }],
    series: [@VAR_SERIE]
});
