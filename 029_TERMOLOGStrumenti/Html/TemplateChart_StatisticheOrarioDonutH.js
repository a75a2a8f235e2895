Highcharts.chart('container', {
    chart: { type: 'pie' },
    title: { text: 'Riscaldamento' },
    series: [{ innerSize: '50%', data: [@VAR_SERIE_H] }]
});
