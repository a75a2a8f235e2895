Highcharts.chart('container', {
    chart: { type: 'column', width: @VAR_DIMENSIONE_X, height: @VAR_DIMENSIONE_Y },
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    title: { text: '@VAR_TITOLO' },
    subtitle: { text: '@VAR_SOTTOTITOLO' },
    xAxis: { categories: ['Pareti', 'Pavimenti', 'Soffitti', 'Porte', 'Serramenti', 'Ponti termici', 'Terreno'] },
    yAxis: { title: { text: 'W/K' } },
    series: [@VAR_SERIE_STRUTTURA]
});
