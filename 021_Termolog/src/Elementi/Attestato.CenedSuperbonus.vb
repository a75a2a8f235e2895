Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace Elementi
    Partial Public Class Attestato
        ''' <summary>
        ''' The Lombardy (CENED) certificate print of the unit GUID_UI: the 2013 APE print of that unit.
        ''' The CENED data of the review form are copied into the results before
        ''' (daIstanzaAPEHtmlARisultatiCENED), so the same fields carry them.
        ''' </summary>
        Public Sub Stampa_CERTIFICAZIONE_QUALIFICAZIONE_2013_Cened(ByVal GUID_UI As String)
            Stampa_CERTIFICAZIONE_QUALIFICAZIONE_2013(GUID_UI, False)
        End Sub

        ''' <summary>
        ''' Writes the APE XML for the tax deductions (root apeDetrazioni, BonusFiscaliAPEV12) to fileXML:
        ''' the format header and the emission date. The schema's sections hold no fields yet, so they
        ''' are written empty.
        ''' </summary>
        Public Sub EsportaCertificatoXML_Superbonus(fileXML As String, prg As clProgetto)
            If Not stato Is Nothing Then
                stato.Text = "Esportazione del file XML"
                stato.Refresh()
            End If
            Dim ape As New BonusFiscaliAPEV12.apeDetrazioni
            ape.info = New BonusFiscaliAPEV12.typeInfo
            ape.datiAttestato = New BonusFiscaliAPEV12.typeDatiAttestato
            ape.datiGenerali = New BonusFiscaliAPEV12.typeDatiGenerali
            ape.prestazioneGlobale = New BonusFiscaliAPEV12.typePrestazioneGlobale
            ape.prestazioneImpianti = New BonusFiscaliAPEV12.typePrestazioneImpianti
            ape.datiEnergetici = New BonusFiscaliAPEV12.typeDatiEnergetici
            ape.datiFabbricato = New BonusFiscaliAPEV12.typeDatiFabbricato
            ape.datiImpianti = New BonusFiscaliAPEV12.typeDatiImpianti
            ape.dataEmissione = Today

            Dim serializer As New Xml.Serialization.XmlSerializer(GetType(BonusFiscaliAPEV12.apeDetrazioni))
            Using writer As New IO.StreamWriter(fileXML, False, New Text.UTF8Encoding(False))
                serializer.Serialize(writer, ape)
            End Using
        End Sub
    End Class
End Namespace
