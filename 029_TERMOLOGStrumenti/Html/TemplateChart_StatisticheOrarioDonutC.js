Highcharts.chart('container', {
    chart: { type: 'pie' },
    title: { text: 'Raffrescamento' },
    series: [{ innerSize: '50%', data: [@VAR_SERIE_C] }]
});
