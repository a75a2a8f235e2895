' Provides an editing panel for a storage battery record, kept in a clBatteriaAccumulo that is
' loaded from and saved to the archive database. Nuovo, Modifica and Duplica fill the input
' controls while dataListener is suspended, so that filling the form does not mark it as modified.
' After that, any user edit raised through dataListener sets Modificato. Salva checks the fields,
' copies the controls back into the record, writes it and then hands over to the base class.
' Elimina deletes the record by its idDB.
Imports RensaTra.Controlli
Imports RensaTra.SearchAndEdit
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports RensaTra

Public Class UcEditBatteriaAccumulo
    Inherits EditControlBase

    ''' <summary>
    ''' Database name read once at construction and passed to every archive query on batteries.
    ''' </summary>
    Dim nomeDB As String = ""
    Dim accumulatore As clBatteriaAccumulo

    Private WithEvents dataListener As DataChangeListener

    Public Sub New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().
        If Not Me.DesignMode Then
            ' Ricavo il nome del file dati corrente
            nomeDB = Programma.Nome_db
            ' These objects are created only at runtime, so the designer never touches the
            ' database or the listener.
            accumulatore = New clBatteriaAccumulo
            dataListener = New DataChangeListener
            dataListener.RegistraControllo(Me)
        End If
    End Sub

    Public Overrides Sub Nuovo()
        MyBase.Nuovo()

        accumulatore = New Elementi.clBatteriaAccumulo
        ' Suspending the listener keeps the programmatic field reset from raising DataChanged and
        ' flagging the new record as modified.
        dataListener.SospendiListener()

        InitCampiControllo()

        dataListener.AttivaListener()

        txtMarca.Focus()
    End Sub

    Public Overrides Sub Modifica(ByVal IDElemento As Integer)
        MyBase.Modifica(IDElemento)

        accumulatore.readFromDB(IDElemento)

        dataListener.SospendiListener()

        WriteCampiToControllo()

        dataListener.AttivaListener()

        txtMarca.Focus()
    End Sub

    Public Overrides Sub Duplica(ByVal IDElemento As Integer)
        MyBase.Duplica(IDElemento)

        ' The record is loaded first and then shown, so the controls display the source record's
        ' values.
        accumulatore.readFromDB(IDElemento)
        dataListener.SospendiListener()

        WriteCampiToControllo()

        ' Clearing the ID means the copy is no longer tied to the source record, and CheckCampi
        ' and writeOnDB receive 0.
        accumulatore.idDB = 0

        ' Imposto il nome del prodotto copiando esplicitamente la stringa in modo tale da rendere "autonoma" la variabile
        Dim sTmp As String = "Copia di " & accumulatore.Modello
        ' The prefix is 9 characters, so a 45-character model gives 54 characters. Remove(49) then
        ' keeps the first 49. The new name is set while the listener is still suspended.
        If sTmp.Length > 50 Then
            txtModello.Text = sTmp.Remove(49)
        Else
            txtModello.Text = sTmp
        End If

        dataListener.AttivaListener()

        txtModello.Focus()
    End Sub

    Public Overrides Function Salva() As Boolean
        Cursor.Current = Cursors.WaitCursor

        Try
            ' Required fields are checked before the uniqueness check, and the record is changed
            ' only when both pass.
            If Not HelperUserControl.HelperTextBox.CampiObbligatoriCompilati(Me) Then
                MsgBox(My.Resources.Uno_o_più_campi_obbligatori_no, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Return False
            End If

            If Not CheckCampi() Then
                Return False
            End If

            ReadCampiFromControllo()

            accumulatore.writeOnDB(Nothing)

            ' IDElemento is set before MyBase.Salva runs, so the base class sees the saved ID. A
            ' zero ID becomes -1.
            IDElemento = IIf(accumulatore.idDB = 0, -1, accumulatore.idDB)
            Dim res As Boolean = MyBase.Salva()

            Return res

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    Public Overrides Function Elimina() As Boolean
        Cursor.Current = Cursors.WaitCursor

        Try
            ' The base deletion runs only when the database delete returns True.
            Dim res As Boolean = ArchivioGenerale.DABatterieAccumulo.Delete(nomeDB, CInt(accumulatore.idDB))
            If Not res Then
                Return False
            Else
                res = MyBase.Elimina()
                Return res
            End If

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    Private Function CheckCampi() As Boolean
        Dim nome As String = txtModello.Text

        ' The check uses the text typed in txtModello and the record's current ID.
        If ArchivioGenerale.DABatterieAccumulo.EsisteNomeBatteria(nomeDB, CInt(accumulatore.idDB), nome) Then
            Dim msg As String = String.Format(My.Resources.In_archivio_è_già_presente_un_, nome)
            MsgBox(msg, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Return False
        End If

        Return True
    End Function

    Private Sub InitCampiControllo()
        txtMarca.Text = ""
        txtModello.Text = ""
        txtCapacita.Value = 0
        txtCicli.Value = 0
        txtCosto.Value = 0
        txtEfficienza.Value = 0
        txtL.Value = 0
        txtH.Value = 0
        txtP.Value = 0
        txtPotenza.Value = 0
    End Sub

    ''' <summary>
    ''' Any exception is logged and swallowed, so the controls may be only partly filled.
    ''' </summary>
    Private Sub WriteCampiToControllo()
        Try
            txtMarca.Text = accumulatore.Marca
            txtModello.Text = accumulatore.Modello
            txtCapacita.Value = accumulatore.Capacita
            txtCicli.Value = accumulatore.Cicli
            txtCosto.Value = accumulatore.Costo
            txtEfficienza.Value = accumulatore.Efficienza
            txtL.Value = accumulatore.Base
            txtH.Value = accumulatore.Altezza
            txtP.Value = accumulatore.Profondita
            txtPotenza.Value = accumulatore.Potenza

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Private Sub ReadCampiFromControllo()
        accumulatore.Marca = txtMarca.Text

        accumulatore.Capacita = txtCapacita.Value
        accumulatore.Cicli = txtCicli.Value
        accumulatore.Costo = txtCosto.Value
        accumulatore.Efficienza = txtEfficienza.Value

        accumulatore.Base = txtL.Value
        accumulatore.Altezza = txtH.Value

        accumulatore.Profondita = txtP.Value
        accumulatore.Potenza = txtPotenza.Value

        accumulatore.Modello = txtModello.Text
    End Sub

    ''' <summary>
    ''' Ctrl+S and Escape are the only keys forwarded as shortcuts.
    ''' </summary>
    Private Function IsShortcutDaGestire(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean

        If e.Control AndAlso e.KeyCode = Keys.S Then
            Return True
        ElseIf e.KeyCode = Keys.Escape Then
            Return True
        End If

        Return False
    End Function


    ''' <summary>
    ''' Every notification marks the control as modified, whatever the modificato argument says.
    ''' </summary>
    Private Sub DataChanged(ByVal controllo As Control, ByVal modificato As Boolean) Handles dataListener.DataChanged
        MyBase.Modificato = True
    End Sub

    ''' <summary>
    ''' Only txtModello is wired to forward shortcuts.
    ''' </summary>
    Private Sub TextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles txtModello.KeyDown

        If IsShortcutDaGestire(e) Then
            MyBase.RaiseKeyDownShortcut(e)
        End If

    End Sub
End Class
