''' <summary>
''' On first display, initialises the embedded control through New_Load, then runs Calcola_Val15459.
''' </summary>
Public Class frmMain

    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CtrCalcola154591.New_Load(Nothing, "")
        CtrCalcola154591.Calcola_Val15459()
    End Sub
End Class
