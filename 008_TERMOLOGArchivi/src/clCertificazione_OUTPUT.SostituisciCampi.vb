Partial Public Class clCertificazione_OUTPUT
    ''' <summary>
    ''' Writes the certificate's results into the fields of the loaded certificate document. A field
    ''' takes the value of the certificate's result of the same name (Ep_H_nren, Ep_W_ren, Qhnd, SNetta_H,
    ''' the global indices Ep_gl_nren, Ep_gl_ren, CO2_gl ...), matched without regard to case; numbers
    ''' print with two decimals. Fields with other names keep their text (prog: the project printed, as
    ''' callers pass it).
    ''' </summary>
    Public Sub SostituisciCampiCertificazione(ByVal txText As TXTextControl.TextControl, ByVal prog As clProgetto)
        On Error Resume Next
        Dim cerca = Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase
        For Each campo As TXTextControl.ApplicationField In txText.ApplicationFields
            Dim risultato = Me.GetType.GetProperty(campo.Parameters(0), cerca)
            If risultato Is Nothing OrElse risultato.GetIndexParameters.Length > 0 Then Continue For
            Dim valore As Object = risultato.GetValue(Me, Nothing)
            Select Case Type.GetTypeCode(risultato.PropertyType)
                Case TypeCode.Double, TypeCode.Single, TypeCode.Decimal
                    campo.Text = Format(CDbl(valore), "#,##0.00")
                Case TypeCode.String, TypeCode.Int32, TypeCode.Int16, TypeCode.Byte
                    campo.Text = CStr(valore)
            End Select
        Next
    End Sub
End Class
