''' <summary>
''' Gestisce gli strumenti di google
''' </summary>
''' <remarks></remarks>
Public Module [google]
  'https://developers.google.com/maps/documentation/javascript/examples/marker-simple
  Const cURLgoogleAddress As String = "https://www.google.com/maps/search/?api=1&query={0}"
  Const cURLgoogleCoords As String = "https://www.google.com/maps/@?api=1&map_action=map&center={0}%2C{1}&zoom=19&basemap=satellite"

  ''' <summary>
  ''' Costruisce l'url di Google Maps per il geocoding. Verrà passato l'indirizzo o il comune e verrà restituito un url con tutte le informazioni utili all'identificazione 
  ''' del centro del comune o dell'indirizzo specificati
  ''' </summary>
  ''' <param name="comune">    Nome del comune da localizzare </param>
  ''' <param name="indirizzo"> Indirizzo da localizzare. Se indirizzo = vuoto, si intende fare riferimento al comune</param>
  ''' <param name="nCivico">   Numero civico. Se nCivico = vuoto, non lo si prenda in considerazione ai fini della localizzazione</param>
  ''' <returns>URL di google maps da passare direttamente ad un control di tipo WebView2 per la relativa visualizzazzione</returns>
  ''' <remarks>Questa funzione fa uso del metodo di geocoding standard https://developers.google.com/maps/faq?hl=it#geocoder
  ''' </remarks>
  Public Function URLMappa(ByVal comune As String, ByVal indirizzo As String, ByVal nCivico As String) As String
    ' A Nothing argument makes Replace fail, and the error is skipped. Nothing then compares equal
    ' to "", so it acts as empty.
    On Error Resume Next
    Dim pUrl = ""
    comune = comune.Replace(" ", "+")
    indirizzo = indirizzo.Replace(" ", "+")
    ' The full query needs both address and comune. A house number goes between them, e.g. "Via
    ' Roma", "5", "San Donato" gives query=Via+Roma,5,San+Donato. Only spaces are encoded.
    If Not indirizzo = "" And Not comune = "" Then
      If nCivico = "" Then
        pUrl = "https://www.google.com/maps/search/?api=1&query={0},{1}"
        pUrl = String.Format(pUrl, indirizzo, comune)
      Else
        pUrl = "https://www.google.com/maps/search/?api=1&query={0},{1},{2}"
        pUrl = String.Format(pUrl, indirizzo, nCivico, comune)
      End If
    Else
      ' An address without a comune, or both empty, returns an empty string.
      If indirizzo = "" And Not comune = "" Then
        pUrl = cURLgoogleAddress
        pUrl = String.Format(pUrl, comune)
      End If
    End If
    Return pUrl
  End Function

  ''' <summary>
  ''' """Restituisce l'url con le coordinate di google map per immagine satellitare 
  '''e con coordinate specificate nei parametri""" 
  ''' </summary>
  ''' <param name="Latitudine"></param>
  ''' <param name="Longitudine"></param>
  ''' <returns>Url valida da chiamare nel navigator nella pagina web ove viene immessa</returns>
  ''' <remarks></remarks>
  Public Function URLMappa(ByVal Latitudine As Double, ByVal Longitudine As Double) As String
    On Error Resume Next
    Dim pUrl = ""
    ' Str always uses a dot as decimal separator whatever the culture, and adds a leading space to
    ' positive numbers, hence Trim. For example 45.5 and 9.2 give center=45.5%2C9.2, where %2C is
    ' an encoded comma.
    pUrl = String.Format(cURLgoogleCoords, Str(Latitudine).Trim, Str(Longitudine).Trim)
    Return pUrl
  End Function

  ''' <summary>
  ''' """Dato un URL di google map per immagine satellitare con coordinate cerca di capire se 
  ''' esplicita de coordinate geografiche e le restituisce nei parametri """
  ''' </summary>
  ''' <param name="url">      Url generata con le URLMappa(...) </param>
  ''' <param name="Latitudine"></param>
  ''' <param name="Longitudine"></param>
  ''' <remarks></remarks>
  Public Sub EstraiCoordinateURLMappa(ByVal url As String, ByRef Latitudine As Double, ByRef Longitudine As Double)
    On Error Resume Next
    Latitudine = 0
    Longitudine = 0
    ' Any mismatch leaves both values at 0, so 0,0 also means "not found".
    If Not (url.ToLower.Contains("www.google.com/maps/")) Then Exit Sub
    If Not (url.Contains("@")) Then Exit Sub
    ' Reads the two comma-separated values right after "@", or after "center=" when present. For
    ' example ".../maps/@45.5,9.2,17z" gives 45.5 and 9.2, and a non-numeric part stays 0.
    Dim pTesto As String = url.Substring(url.IndexOf("@") + 1)
    If pTesto.Contains("center=") Then pTesto = pTesto.Substring(pTesto.IndexOf("center=") + 7).Replace("%2C", ",").Replace("%2c", ",")
    Dim pParametri() As String = pTesto.Split(","c, "&"c)
    If pParametri.Length < 2 Then Exit Sub
    If IsNumeric(pParametri(0)) Then
      Latitudine = Val(pParametri(0))
    End If
    If IsNumeric(pParametri(1)) Then
      Longitudine = Val(pParametri(1))
    End If
  End Sub


  ''' <summary>
  ''' Data Latitudine e Longitudine fa apparire in google map' a schermo interro le coordinate specificate
  ''' </summary>
  ''' <param name="Latitudine"></param>
  ''' <param name="Longitudine"></param>
  ''' <remarks></remarks>
  Public Sub Mappa(ByVal Latitudine As Double, ByVal Longitudine As Double)
    On Error Resume Next
    Dim pConnesso As Boolean = Programma.ConnessoInternet(True, "")
    If (pConnesso) Then
      Dim Url = String.Format(cURLgoogleCoords, Str(Latitudine).Trim, Str(Longitudine).Trim)
      ' On .NET Framework a URL passed to Process.Start opens in the default browser. When offline
      ' nothing happens.
      Process.Start(Url)
    Else
    End If
  End Sub

End Module
