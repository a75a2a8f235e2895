Highcharts.chart('@VAR_CONTAINER_IP', {
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    chart: { type: 'bar' },
    title: { text: 'Indice di profitto' },
    xAxis: { categories: [''] },
    yAxis: { title: { text: 'IP' } },
    legend: { enabled: false },
    series: [{ name: 'IP', data: [@VAR_SERIE_IP] }]
});
