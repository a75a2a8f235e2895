Imports RensaTra.Controlli

Namespace Lookup
Public Class LookupSerieTubi

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        ModalitaDropDown = Modalità.Maschera
        Me.SetAssemblyRicerca(Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Archivi.UcRicercaSerieTubi")
        Me.SetAssemblyModifica(Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Archivi.UcEditSerieTubo")
    End Sub

    ''' <summary>
    ''' Column names are set before the base load so it searches on DescrizioneSerie and keys rows
    ''' by IDSerie.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Me.CampoRicerca = "DescrizioneSerie"
        Me.CampoID = "IDSerie"
        MyBase.OnLoad(e)
    End Sub
End Class
End Namespace
