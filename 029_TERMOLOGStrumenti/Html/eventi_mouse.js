document.addEventListener('mouseup', function (e) {
    window.chrome.webview.postMessage({ Key: 'mouseup', Value: { X: e.clientX, Y: e.clientY } });
});
