Highcharts.chart('container', {
    chart: { type: 'column', polar: true },
    title: { text: 'Orientamento' },
    xAxis: { categories: ['N', 'NE', 'E', 'SE', 'S', 'SO', 'O', 'NO'] },
    plotOptions: { column: { stacking: 'normal' } },
    series: [@VAR_SERIE_ORIENTAMENTO]
});
