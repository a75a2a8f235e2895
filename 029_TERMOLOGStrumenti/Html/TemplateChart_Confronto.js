Highcharts.chart('@VAR_CONTAINER_RITORNO', {
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    chart: { type: 'bar' },
    title: { text: 'Tempo di ritorno' },
    xAxis: { categories: [''] },
    yAxis: { title: { text: 'anni' } },
    legend: { enabled: false },
    series: [{ name: 'Tempo di ritorno', data: [@VAR_SERIE_RITORNO] }]
});
