Highcharts.chart('@VAR_CONTAINER_IMPIANTO', {
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    chart: { type: 'column' },
    title: { text: 'Energia primaria' },
    xAxis: { categories: ['EPH', 'EPC', 'EPW', 'EPV', 'EPL', 'EPT'] },
    plotOptions: { column: { stacking: 'normal' } },
    series: [@VAR_SERIE_IMPIANTO]
});
