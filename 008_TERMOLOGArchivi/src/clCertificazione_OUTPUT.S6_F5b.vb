Partial Public Class clCertificazione_OUTPUT
    ''' <summary>
    ''' Writes the certificate's results into the fields of the loaded certificate document. A field
    ''' takes the value that the certificate saves under the same name (the element names of WriteXml:
    ''' Ep_H_nren, Ep_W_ren, Qhnd, SNetta_H ..., and the global indices Ep_gl_nren, Ep_gl_ren, CO2_gl), matched without regard to case; numbers print with
    ''' two decimals. Fields with other names keep their text (prog: the project printed, as callers pass it).
    ''' </summary>
    Public Sub SostituisciCampiCertificazione(ByVal txText As TXTextControl.TextControl, ByVal prog As clProgetto)
        On Error Resume Next

        Dim valori As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim testo As New System.Text.StringBuilder
        Using writer = System.Xml.XmlWriter.Create(testo)
            writer.WriteStartElement("Certificazione")
            WriteXml(writer)
            writer.WriteEndElement()
        End Using
        ' Only the leaf elements are values; the first of a repeated name is kept.
        For Each elemento In System.Xml.Linq.XElement.Parse(testo.ToString).Descendants
            If Not elemento.HasElements AndAlso Not valori.ContainsKey(elemento.Name.LocalName) Then valori.Add(elemento.Name.LocalName, elemento.Value.Trim)
        Next
        ' The global indices are computed, not saved: they print under their property names.
        valori("Ep_gl_nren") = Ep_gl_nren.ToString(Globalization.CultureInfo.InvariantCulture)
        valori("Ep_gl_ren") = Ep_gl_ren.ToString(Globalization.CultureInfo.InvariantCulture)
        valori("Ep_gl_Limite_nren_CER") = Ep_gl_Limite_nren_CER.ToString(Globalization.CultureInfo.InvariantCulture)
        valori("CO2_gl") = CO2_gl.ToString(Globalization.CultureInfo.InvariantCulture)

        For Each campo As TXTextControl.ApplicationField In txText.ApplicationFields
            Dim nome As String = campo.Parameters(0)
            If valori.ContainsKey(nome) Then
                Dim valore As String = valori(nome)
                Dim numero As Double
                If Double.TryParse(valore, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, numero) Then
                    campo.Text = Format(numero, "#,##0.00")
                Else
                    campo.Text = valore
                End If
            End If
        Next
    End Sub
End Class
