Imports Xunit
Imports PONTITERMICI

Public Class FormsTests
    Private Shared Function Ctl(f As Control, name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    <Fact>
    Public Sub SplashOpens()
        Using f As New frmSplash()
            f.Show() : Application.DoEvents() : f.Close()
        End Using
    End Sub

    ' save: the name typed in the save dialog is cleaned for a file name and confirmed
    <Fact>
    Public Sub SaveNameConfirmed()
        Using f As New frmSalva()
            f.Show()
            Dim txt = Ctl(f, "txtNome")
            txt.Text = "Ponte 1"
            CType(Ctl(f, "OK_Button"), Button).PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Assert.Equal("Ponte 1", txt.Text)
        End Using
    End Sub

    ' data entry: the move dialog's offsets start at zero and read back what is typed
    <Fact>
    Public Sub MoveOffsetsEntered()
        Using f As New frmTrasla()
            Assert.Equal(0.0, f.DeltaX)
            f.DeltaY = 2.5
            Assert.Equal(2.5, f.DeltaY)
        End Using
    End Sub

    ' wizard: the unheated-zone step gives 1 only for its third choice
    <Fact>
    Public Sub ZnrStepPosition()
        Using c As New ctrWizard_ZNR()
            c.Balcone()
            c.ZNRInterno = True
            Assert.Equal(1, c.Dove)
            c.ZNRInterno = False
            c.InternoZNR = True
            Assert.Equal(0, c.Dove)
        End Using
    End Sub

    ' drawing: frmMain's drawing control builds its whole designer, so its Load finds the DXF viewer
    <Fact>
    Public Sub DrawingLoadsViewer()
        Using f As New Form(), c As New ctrDisegno()
            f.Controls.Add(c) : f.Show() : Application.DoEvents()
            Dim v = CType(GetType(ctrDisegno).GetProperty("DxfViewer1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(c), TERMOLOG.DXF_Viewer.DXFViewer)
            Assert.Equal(TERMOLOG.DXF_Viewer.DXFViewer.E_APPLICAZIONE.PontiFEM, v.Applicazione)
        End Using
    End Sub
End Class
