Highcharts.chart('container', {
    chart: { type: 'pie', width: @VAR_DIMENSIONE_X, height: @VAR_DIMENSIONE_Y },
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    title: { text: '@VAR_TITOLO' },
    subtitle: { text: '@VAR_SOTTOTITOLO' },
    tooltip: { valueSuffix: ' @VAR_UM' },
    plotOptions: { pie: { startAngle: -90, endAngle: 90, center: ['50%', '75%'], size: '110%' } },
    series: [{ innerSize: '50%', data: [@VAR_SERIE] }]
});
