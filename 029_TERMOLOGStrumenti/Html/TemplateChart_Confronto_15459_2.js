Highcharts.chart('@VAR_CONTAINER_ANDAMENTO', {
    exporting: { libURL: '@VAR_CARTELLA_DLL' },
    chart: { type: 'column' },
    title: { text: 'Costi e benefici annuali' },
    xAxis: { categories: [@VAR_CATEGORIE_ANDAMENTO] },
    yAxis: { title: { text: 'EUR' } },
    series: [@VAR_SERIE_ANDAMENTO]
});
