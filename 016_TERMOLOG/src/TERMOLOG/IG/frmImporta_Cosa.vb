' Lets the user pick which kind of file to import. One of five buttons records the choice in cosa
' and closes the dialog with an OK result, so the caller reads cosa afterwards.
Namespace TERMOLOG.IG
Public Class frmImporta_Cosa
    Inherits RensaTra.LogicalForm


#Enable Warning BC42105 ' Funzione senza valori restituiti possibilità di un'espressione senza effetto 
#Enable Warning BC42106 ' Funzione senza valori restituiti possibilità di un'espressione senza effetto
    Public Enum E_COSA_IMPORTO
        nulla
        dxf
        pdf
        ifc
        gbxml
        immagine
    End Enum
    ''' <summary>
    ''' nulla means no choice. It stays so if the dialog closes without any of the five buttons.
    ''' </summary>
    Public cosa As E_COSA_IMPORTO = E_COSA_IMPORTO.nulla

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' One handler serves all five buttons. Select Case True compares sender with each button by
    ''' reference, so btnDWG maps to dxf.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles btnDWG.Click, btnImmagine.Click, btnIFC.Click, btnPDF.Click, btngbXML.Click

        Select Case True
            Case sender Is Me.btnDWG : cosa = E_COSA_IMPORTO.dxf
            Case sender Is Me.btnPDF : cosa = E_COSA_IMPORTO.pdf
            Case sender Is Me.btnIFC : cosa = E_COSA_IMPORTO.ifc
            Case sender Is Me.btngbXML : cosa = E_COSA_IMPORTO.gbxml
            Case sender Is Me.btnImmagine : cosa = E_COSA_IMPORTO.immagine
        End Select
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
End Namespace
