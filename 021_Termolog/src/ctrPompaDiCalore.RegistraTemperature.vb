' Copies the heat pump's performance tables from four grids into istanzaGeneratore. The cold-side
' temperatures come from column 0 of gridCopGue and the hot-side temperatures from its row 1. The
' COP, useful power, PTU and PAux matrices come from the matching cells of gridCopGue, gridPutile,
' gridPTU and gridAUX. The temperature lists are built first because they fix the size of the
' matrices, and the two checks between them only warn the user.
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports DevComponents.DotNetBar
Imports DevComponents.Instrumentation
Imports RensaTra
Imports RensaTra.Calcoli
Imports RensaTra.Controlli
Imports Newtonsoft.Json
Imports Syncfusion.DataSource.Extensions
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Layout
Imports Syncfusion.Tools.Windows
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Computi
Imports TERMOLOG.Solare

Partial Public Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl

    'definizione istanza specifica caldaia

#Region "metodi interni per criteri_di_scelta"

    '" metodi interni per criteri_di_scelta"

    Private Function Registra_TFredda_TCalda_CopGue_PUtile_PTU_PAux() As Boolean 'Boolean

        ' Any step that raises an error is skipped and execution goes on, so a cell that cannot
        ' become a Double is not stored and the function still returns True.
        On Error Resume Next
        '24.0.15. sostituisce Redim Preserve che genera un errore 9 se l'array era già parzialmente maggiorato 
        'In questo modo si parte sempre da un array di dimensione maggiore o uguale alla precedente.
        'List
        istanzaGeneratore.TFredda = New List(Of Double)
        ' Rows 0 and 1 hold headings, so the values start at row 2; with RowCount 4, rows 2, 3 and
        ' 4 give three values.
        For ind_tf = 2 To gridCopGue.RowCount
            istanzaGeneratore.TFredda.Add(gridCopGue(ind_tf, 0).Text)
        Next

        istanzaGeneratore.TCalda = New List(Of Double)
        ' Reading stops at the first empty heading in row 1, so columns after a gap are ignored.
        For ind_tc = 1 To gridCopGue.ColCount
            If String.IsNullOrEmpty(gridCopGue(1, ind_tc).Text) Then
                Exit For
            End If
            istanzaGeneratore.TCalda.Add(gridCopGue(1, ind_tc).Text)
        Next
        '19.0.12   Da controllare le temperature e avvisare
        Dim frm As LogicalMsgBox
        If Not istanzaGeneratore.ControllaTemperaturePCaldo(False) Then
            'TERM-389
            frm = New LogicalMsgBox("Non hai specificato abbastanza condizioni di temperatura per il fluido termovettore. Se i dati di potenza e COP che hai fornito non coprono tutte le temperature di funzionamento del tuo impianto potresti ottenere risultati non corretti.", "APPROFONDISCI", "OK", 0)
            ' Whatever the dialog returns, execution carries on, and a result of OK opens the help
            ' page in the browser.
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Process.Start("https://www.vendor.example/faq.aspx?faq=750")
            End If
            frm.Dispose()

        End If

        '2023.0..003
        If Not istanzaGeneratore.ControllaTemperatureMedia() Then
            Using frmMedia = New LogicalMsgBox("Le condizioni di temperatura che hai indicato per il fluido termovettore non consentono di coprire la temperatura di mandata e/o ritorno a cui lavora il generatore. Se i dati di potenza e COP che hai fornito non coprono tutte le temperature di funzionamento del tuo impianto potresti ottenere dei risultati non corretti.", "APPROFONDISCI", "OK", 0)
                If frmMedia.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Process.Start("https://www.vendor.example/faq.aspx?faq=750")
                End If
            End Using
        End If

        ' Each matrix is sized from the two lists: three cold and two hot temperatures give
        ' indices 0..2 by 0..1.
        ReDim istanzaGeneratore.CopGue(istanzaGeneratore.TFredda.Count - 1, istanzaGeneratore.TCalda.Count - 1)
        ReDim istanzaGeneratore.PUtile(istanzaGeneratore.TFredda.Count - 1, istanzaGeneratore.TCalda.Count - 1)
        ReDim istanzaGeneratore.PTU(istanzaGeneratore.TFredda.Count - 1, istanzaGeneratore.TCalda.Count - 1)
        ReDim istanzaGeneratore.PAux(istanzaGeneratore.TFredda.Count - 1, istanzaGeneratore.TCalda.Count - 1)
        For riga As Integer = 0 To istanzaGeneratore.TFredda.Count - 1
            For colonna As Integer = 0 To istanzaGeneratore.TCalda.Count - 1
                ' The offsets +2 and +1 skip the heading rows and column, so matrix cell (0,0)
                ' reads grid cell (2,1) in all four grids.
                istanzaGeneratore.CopGue(riga, colonna) = gridCopGue(riga + 2, colonna + 1).Text
                istanzaGeneratore.PUtile(riga, colonna) = gridPutile(riga + 2, colonna + 1).Text
                istanzaGeneratore.PTU(riga, colonna) = gridPTU(riga + 2, colonna + 1).Text
                istanzaGeneratore.PAux(riga, colonna) = gridAUX(riga + 2, colonna + 1).Text
            Next
        Next

        Return True
    End Function

#End Region


End Class
