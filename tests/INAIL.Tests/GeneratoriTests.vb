Imports System.Reflection
Imports TERMOLOG.INAIL
Imports Xunit

Public Class GeneratoriTests

    ' Enter in the generators' search box while the list is still loading: the search waits for the load instead of
    ' starting the busy worker again.
    <Fact>
    Public Sub InvioNellaRicercaMentreLaListaSiCarica()
        Using f As New Form With {.Size = New Size(1200, 800)}, generatori As New ctrGeneratori
            f.Controls.Add(generatori)
            f.Show()
            generatori.New_Load()
            Dim interno = BindingFlags.NonPublic Or BindingFlags.Instance
            Assert.True(CType(GetType(ctrGeneratori).GetProperty("BackgroundWorker1", interno).GetValue(generatori), ComponentModel.BackgroundWorker).IsBusy)
            Dim invio = GetType(ctrGeneratori).GetMethod("txtCerca_KeyDown", interno)
            invio.Invoke(generatori, {generatori, New KeyEventArgs(Keys.Return)})
        End Using
    End Sub

End Class
