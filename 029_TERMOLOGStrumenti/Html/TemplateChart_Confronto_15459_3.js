Highcharts.chart('@VAR_CONTAINER_FLUSSO', {
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    chart: { type: 'line' },
    title: { text: 'Flusso di cassa cumulato' },
    xAxis: { plotLines: [@VAR_LINES_TR] },
    yAxis: { max: @VAR_MASSIMO_FLUSSO, title: { text: 'EUR' } },
    legend: { enabled: false },
    series: [@VAR_SERIE_FLUSSO]
});
