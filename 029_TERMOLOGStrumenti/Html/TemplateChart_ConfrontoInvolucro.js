Highcharts.chart('@VAR_CONTAINER_INVOLUCRO', {
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    chart: { type: 'column' },
    title: { text: 'Involucro' },
    xAxis: { categories: [@VAR_CATEGORIE_INVOLUCRO] },
    plotOptions: { column: { stacking: 'normal' } },
    series: [@VAR_SERIE_INVOLUCRO]
});
