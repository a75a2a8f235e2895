Imports TERMOLOG.Archivi.Elementi
Imports RensaTra.Controlli
Imports TERMOLOG.Strumenti


Namespace Lookup
Public Class LookupComune


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.AutoValidazione = True
        ModalitaDropDown = Modalità.TextBox
        ' The search and edit controls live in the TERMOLOG.ArchiviUI assembly, not in this one,
        ' so they are located by that assembly name.
        Me.SetAssemblyRicerca("TERMOLOG.ArchiviUI", "ArchiviUI.Comune.UcRicercaComune")
        Me.SetAssemblyModifica("TERMOLOG.ArchiviUI", "ArchiviUI.Comune.UcEditComune")
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Me.CampoRicerca = "Comune"
        Me.CampoID = "IDComune"
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>Ottiene il Comune attualmente selezionato o Nothing se l'ID è 0.</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ComuneSelezionato() As Comune
        Get
            If ID <= 0 Then
                Return Nothing
            End If
            Dim A As New Comune
            ' Reads from the database named by Programma.Nome_db on every access.
            A.RetrieveFromDbSqlCE(ID, Programma.Nome_db())
            Return A
        End Get
    End Property
End Class
End Namespace
