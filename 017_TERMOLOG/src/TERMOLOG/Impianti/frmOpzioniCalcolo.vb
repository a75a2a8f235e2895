Namespace TERMOLOG.Impianti
    ''' <summary>The calculation options of the plant: the plant's own settings, shown and changed in place.</summary>
    Public Class frmOpzioniCalcolo
        Inherits Form

        Private ReadOnly griglia As New PropertyGrid With {.Dock = DockStyle.Fill}

        Public Sub New()
            Text = "Opzioni di calcolo"
            StartPosition = FormStartPosition.CenterParent
            Size = New Size(480, 560)
            Controls.Add(griglia)
        End Sub

        Public Property Impianto As Archivi.clImpianto2
            Get
                Return CType(griglia.SelectedObject, Archivi.clImpianto2)
            End Get
            Set(value As Archivi.clImpianto2)
                griglia.SelectedObject = value
            End Set
        End Property
    End Class
End Namespace
