Imports Newtonsoft.Json
Public Class datiGenerali

    Public Property codiceISTATRegione As String
    ''' <summary>
    ''' Json.NET reads and writes a Byte() as a Base64 string. Nothing here checks that the bytes
    ''' match formatoImmagine.
    ''' </summary>
    Public Property immagine As Byte()
    Public Property formatoImmagine As String
    Public Property codiceISTAT As String
    Public Property indirizzo As String
    Public Property piano As String
    Public Property interno As String
    Public Property zonaClimatica As String
    Public Property civico As String
    ''' <summary>
    ''' Coordinates are kept as text, and this class does no numeric parsing or range check on them.
    ''' </summary>
    Public Property latitudineGIS As String
    Public Property longitudineGIS As String
    Public Property annoCostruzione As String
    ''' <summary>
    ''' These flags stay False when the source omits them, so an absent value and an explicit false
    ''' look the same.
    ''' </summary>
    Public Property climatizzazioneInvernale As Boolean
    Public Property climatizzazioneEstiva As Boolean
    Public Property ventilazioneMeccanica As Boolean
    Public Property produzioneAcquaCaldaSanitaria As Boolean
    Public Property illuminazione As Boolean
    Public Property trasportoPersoneCose As Boolean
    Public Property datiCatastali As datiCatastali
    ''' <summary>
    ''' Areas and volumes default to 0 when absent, so a zero here cannot be told apart from a
    ''' missing value.
    ''' </summary>
    Public Property superficieUtileRisc As Double
    Public Property superficieUtileRaff As Double
    Public Property volumeLordoRisc As Double
    Public Property volumeLordoRaff As Double
    ''' <summary>
    ''' Destinazione d'uso
    ''' <list type="bullet">
    '''     <item>1 E.1 (1-6)</item>
    '''     <item>2 E.1 (7)</item>
    '''     <item>3 E.1 (8)</item>
    '''     <item>4 E.2</item>
    '''     <item>5 E.3</item>
    '''     <item>6 E.4</item>
    '''     <item>7 E.5</item>
    '''     <item>8 E.6</item>
    '''     <item>9 E.7</item>
    '''     <item>10 E.8</item>
    ''' </list>
    ''' </summary>
    Public Property destinazioneUso As Byte
    Public Property softwareUtilizzato As String
    ''' <summary>
    ''' Like destinazioneUso, tipologiaIntervento and motivazione, this is a Byte, so values are
    ''' limited to 0 to 255. An absent field stays 0, which none of the listed codes use.
    ''' </summary>
    Public Property classificazioneDPR412 As Byte
    ''' <summary>
    ''' <list type="bullet">
    '''     <item>1- Nuova costruzione</item>
    '''     <item>2- Ristrutturazione importante -primo livello</item>
    '''     <item>3- Ristrutturazione importante -secondo livello</item>
    '''     <item>4- Interventi di manutenzione straordinaria</item>
    '''     <item>5- Manutenzione ordinaria</item>
    ''' </list>
    ''' </summary>
    Public Property tipologiaIntervento As Byte
    ''' <summary>
    ''' <list type="bullet">
    '''     <item>1 - Riqualificazione energetica del singolo edificio</item>
    '''     <item>2 - Acquisto e vendita</item>
    '''     <item>3 - Ristrutturazione importante dell'interno edificio per provvedimento legislativo</item>
    '''     <item>4 - Attestato di prestazione energetica prerilasciato</item>
    '''     <item>5 - Superamento delle barriere architettoniche</item>
    '''     <item>6 - Accorpamento di piu' alloggi</item>
    '''     <item>7 - Suddivisione in piu' alloggi</item>
    '''     <item>14 - Ristrutturazione importante di primo livello</item>
    ''' </list>
    ''' </summary>
    Public Property motivazione As Byte

End Class
Public Class datiCatastali
    Public Property codiceCatastale As String
    Public Property comuneCatastale As String
    Public Property tipoCatasto As String
    Public Property sezione As String
    Public Property foglio As String
    Public Property particella As String
    ''' <summary>
    ''' Stays Nothing when the source has no subunit data, the same as datiCatastali on
    ''' datiGenerali.
    ''' </summary>
    Public Property subalterni As subalterni
End Class
Public Class subalterni
    ''' <summary>
    ''' subDA and subA are independent arrays. Nothing here keeps their lengths equal or pairs their
    ''' entries, and either may be Nothing.
    ''' </summary>
    Public Property subDA As String()
    Public Property subA As String()
End Class
''' <summary>
''' One heat-loss surface. Esposizone and inclinazione are kept as text: the degree mappings in
''' their summaries are not applied in this class. Superficie and trasmittanza get no range or sign
''' check.
''' </summary>
Public Class dispersione

    ''' <summary>
    ''' <list type="bullet">
    '''     <item>Copertura tetto</item>
    '''     <item>Parete nord opaca P1</item>
    '''     <item>Parete nord opaca P2</item>
    '''     <item>Parete est opaca P1</item>
    '''     <item>Parete est opaca P2</item>
    '''     <item>Parete sud opaca P1</item>
    '''     <item>Parete sud opaca P2</item>
    '''     <item>Parete ovest opaca P1</item>
    '''     <item>Parete ovest opaca P2</item>
    '''     <item>Parete nord finestrata P1</item>
    '''     <item>Parete nord finestrata P2</item>
    '''     <item>Parete nord verso isolato P1</item>
    '''     <item>Parete sud finestrata P1</item>
    '''     <item>Parete sud finestrata P2</item>
    '''     <item>Parete ovest finestrata P1</item>
    '''     <item>Parete ovest finestrata P2</item>
    '''     <item>Pareti sud soffitta (da inserire piano con locale soffitta)P1</item>
    '''     <item>Pareti nord soffitta (da inserire piano con locale soffitta)P1</item>
    '''     <item>Pareti est soffitta (da inserire piano con locale soffitta)P1</item>
    '''     <item>Pareti ovest soffitta (da inserire piano con locale soffitta)P1</item></list>
    ''' </summary>
    Public Property descrizione As String

    ''' <summary>
    ''' serve per identificare la superfici, mi da la superfici in mq
    ''' </summary>
    Public Property superficie As Double
    ''' <summary>
    ''' serve per identificare la trasmittanza della superfici, mi da la trasmittanza in W/m2°K
    ''' </summary>
    Public Property trasmittanza As Double


    ''' <summary>
    ''' Tutti i punti e le descrizioni presenti in questa lista sono associati ai seguenti valori
    ''' <list type="bullet">
    '''     <item>NORD -->  0</item>
    '''     <item>NORD-OVEST -->  0</item>
    '''     <item>NORD-EST -->  0</item>
    '''     <item>EST --> 90</item>
    '''     <item>OVEST --> 270</item>
    '''     <item>SUD --> 180</item>
    '''     <item>SUD-EST --> 180</item>
    '''     <item>SUD-OVEST --> 180</item></list>
    ''' </summary>
    Public Property esposizone As String


    ''' <summary>
    ''' Tutti i punti e le descrizioni presenti in questa lista sono associati ai seguenti valori
    ''' <list type="bullet">
    '''     <item>TETTO --> 0</item>
    '''     <item>TETTO-PIANO --> 0</item>
    '''     <item>TETTO-INCLINATO --> da 0 a 90</item>
    '''     <item>PARETE --> 90</item></list>
    ''' </summary>
    Public Property inclinazione As String
    Public Property locale As String
    Public Property verso As String
    Public Property tipo As String
    ''' <summary>
    ''' immateriale
    ''' </summary>
    Public Property idAmbienteConfinante As String

    ''' <summary>
    ''' id della descrizione della zona presa dal "sopralluogo"
    ''' </summary>
    Public Property zonaID As String
    ''' <summary>
    ''' descrizione della zona perr identificare 
    ''' <list type="bullet">
    '''     <item>0 --> non inserito</item>
    '''     <item>1 - U-Ponti Termici Pareti esterne su spazi non climatizzati</item>
    '''     <item>2 - K1-Ponti Termici Pareti esterne con temperatura di progetto invernale</item>
    '''     <item>3 - Intensità della corrente d’aria</item>
    '''     <item>4 - Temperatura superficiale di parete</item>
    '''     <item>5 - Classe attribuita al sito internet in prestampato</item>
    '''     <item>6 - Potenza imp. lamp. ottenuta dai catasti</item>
    '''     <item>7 - Potenza imp. lamp. ottenuta dal catalogo</item>
    '''     <item>8 - Potenza imp. lamp. fornita da chi commissiona</item>
    '''     <item>9 - Risultato desunto dal prestampato</item>
    '''     <item>11 - Ponti termici Copertura-Parete su interni a temperatura controllata</item>
    '''     <item>12 - Ponti termici Solaio a contatto col terreno-parete su interni a temperatura controllata</item>
    '''     <item>13 - Ponti termici Solaio-Parete su esterni e solaio-muro su interni a temperatura controllat </item>
    '''     <item>14 - U-Ponti Termici Pareti esterne con temperatura di progetto invernale</item>
    '''     <item>17 - Ponte termico per infissi nei punti in cui le strutture dell'edificio non sonostata acquisita da sopralluogo o proget</item>
    '''     <item>18 - Ponti termici con valore standard critici</item>
    ''' </list>
    ''' </summary>
    Public Property zonaDescrizione As String

    ''' <summary>
    ''' id della descrizione della stratigrafica presa dal "sopralluogo"
    ''' </summary>
    Public Property idComponenteStratigrafia As String

End Class
''' <summary>
''' Photovoltaic field made of individual panels. Its total area is derived from the panels, never
''' stored.
''' </summary>
Public Class fotovoltaico

    Public Property pannelli As pannello()
    ''' <summary>
    ''' Computed on every read and has no setter, so Json.NET writes it out but never reads it back
    ''' in. An empty array gives 0; panels of 1.6 and 1.7 m² give 3.3.
    ''' </summary>
    Public ReadOnly Property superficie As Double
        Get
            Dim x As Double = 0
            ' An unset pannelli counts as no panels and gives 0.
            If pannelli Is Nothing Then Return x
            For Each p In pannelli
                x += p.superficie
            Next
            Return x
        End Get
    End Property
End Class
''' <summary>
''' Unlike the text fields of the same role on dispersione, inclinazione and orientamento here are
''' plain numbers.
''' </summary>
Public Class pannello

    Public Property superficie As Double
    Public Property inclinazione As Double
    Public Property orientamento As Double
    ''' <summary>
    ''' Typed as Object, so it holds whatever the deserializer produces for this field. Callers must
    ''' check the runtime type before using it.
    ''' </summary>
    Public Property tipologia As Object

End Class
