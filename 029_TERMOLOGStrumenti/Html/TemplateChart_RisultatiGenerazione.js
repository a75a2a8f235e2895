Highcharts.chart('container', {
    chart: { type: 'column', width: @VAR_DIMENSIONE_X, height: @VAR_DIMENSIONE_Y },
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    title: { text: '@VAR_TITOLO' },
    subtitle: { text: '@VAR_SOTTOTITOLO' },
    xAxis: { categories: ['Gen', 'Feb', 'Mar', 'Apr', 'Mag', 'Giu', 'Lug', 'Ago', 'Set', 'Ott', 'Nov', 'Dic'] },
    yAxis: { title: { text: 'kWh' } },
    series: [@VAR_SERIE]
});
