' Declares part of the main form: a toolbar button and a text editor control whose events handlers
' can catch through Handles clauses, plus named codes and a callback signature taking a field
' name.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private WithEvents ToolStripButton14 As System.Windows.Forms.ToolStripButton
    Public WithEvents textControl1 As TXTextControl.TextControl

    ''' <summary>
    ''' The values run 1 to 11, then jump to 15 and 16, so code that indexes by them must tolerate
    ''' the gap from 12 to 14.
    ''' </summary>
    Enum E_TC
        nriga = 1
        codice = 2
        descrizione = 3
        a = 4
        b = 5
        c = 6
        d = 7
        quantita = 8
        um = 9
        prezzo = 10
        totale = 11
        flag = 15
        idvoce = 16
    End Enum

    Public Delegate Sub CampoCliccatoEventHandler(ByVal nomecampo As String)

End Class
