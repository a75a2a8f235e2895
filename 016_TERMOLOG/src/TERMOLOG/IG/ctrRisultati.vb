Namespace TERMOLOG.IG
''' <summary>
''' The general-results page of IG's side bar: a grid IG fills with the results (written here:
''' IG names it; the results controls of parts 014/017 sit above this part).
''' </summary>
Public Class ctrRisultati
    Inherits UserControl

    Public gridRisultati As New Syncfusion.Windows.Forms.Grid.GridControl With {.Dock = DockStyle.Fill}

    Public Sub New()
        Controls.Add(gridRisultati)
    End Sub
End Class
End Namespace
