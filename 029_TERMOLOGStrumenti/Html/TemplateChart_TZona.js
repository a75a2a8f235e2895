Highcharts.chart('container', {
    chart: { type: 'line' },
    title: { text: '' },
    xAxis: { title: { text: 'h' } },
    yAxis: { min: @VAR_MINIMO, max: @VAR_MASSIMO, title: { text: '°C' }, plotBands: [@VAR_BANDS], plotLines: [@VAR_LINES] },
    plotOptions: { @VAR_PLOT_OPTIONS },
    series: [@VAR_SERIE]
});
