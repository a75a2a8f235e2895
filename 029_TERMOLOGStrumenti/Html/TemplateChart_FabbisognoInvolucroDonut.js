Highcharts.chart('container', {
    chart: { type: 'pie' },
    title: { text: 'Zone' },
    series: [{ name: 'H', innerSize: '50%', data: [@VAR_SERIE_H] }]
});
