Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' The Glaser check window of a structure (frm_Verifica).
Public Class FinestraVerificaTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Return o.GetType().GetField(nome, Tutti).GetValue(o)
    End Function

    Private Shared Sub Evento(c As Control, metodo As String, e As EventArgs)
        c.GetType().GetMethod(metodo, Tutti).Invoke(c, {e})
    End Sub

    Private Shared Function Immagine(c As Control) As Byte()
        Using b As New Drawing.Bitmap(c.Width, c.Height), g = Drawing.Graphics.FromImage(b), ms As New IO.MemoryStream
            Evento(c, "OnPaint", New PaintEventArgs(g, c.ClientRectangle))
            b.Save(ms, Drawing.Imaging.ImageFormat.Png)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>The archive's wall P1 opened in the check window, as frm_Progetta opens it.</summary>
    Private Shared Sub ConVerifica(prova As Action(Of Termolog.frm_Verifica))
        ClGlobal.prog = New clProgetto
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "i96a_" & Guid.NewGuid.ToString("N"))).FullName
        ClGlobal.folderTemp = cartella
        Dim db = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Termolog.frm_Verifica).Assembly.Location), "Archivi", "ArchivioGenerale.sdf")
        Try
            Using f As New Termolog.frm_Verifica(1, db, ClGlobal.prog, cartella)
                f.Show()
                Application.DoEvents()
                prova(f)
            End Using
        Finally
            IO.Directory.Delete(cartella, True)
        End Try
    End Sub

    ''' <summary>After the boundary conditions are confirmed in their editor, choosing another month draws that month.</summary>
    <Fact> Sub Glaser_dopo_le_condizioni_al_contorno_il_mese_scelto_si_ridisegna()
        ConVerifica(Sub(f)
                        Dim conferma As New Timer With {.Interval = 200}
                        AddHandler conferma.Tick, Sub()
                                                      For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x Is Termolog.frmCC).ToList()
                                                          m.BeginInvoke(New Action(Sub() m.DialogResult = DialogResult.OK))
                                                      Next
                                                  End Sub
                        conferma.Start()
                        Try
                            Evento(f.Controls.Find("LinkLabel1", True).Single, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(New LinkLabel.Link()))
                        Finally
                            conferma.Dispose()
                        End Try
                        Dim mese = CType(f.Controls.Find("cmbToolMese", True).Single, ComboBox)
                        Dim grande = f.Controls.Find("PicGLASER", True).Single
                        mese.SelectedIndex = 6
                        Dim luglio = Immagine(grande)
                        mese.SelectedIndex = 0
                        Assert.NotEqual(luglio, Immagine(grande))
                    End Sub)
    End Sub

    ''' <summary>Painting the twelve monthly pictures leaves the pointer's height as the mouse set it, so each readout
    ''' stays beside the pointer.</summary>
    <Fact> Sub Glaser_dipingere_le_miniature_non_sposta_la_lettura()
        ConVerifica(Sub(f)
                        Dim grande = f.Controls.Find("PicGLASER", True).Single
                        ' a click on the single view goes to the twelve months; the pointer then rests on the thickest layer
                        Evento(grande, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
                        Dim strato = CType(Campo(f, "p_DiagT"), TERMOLOG.Archivi.Draw.DrawTemperatura).Strati.OrderBy(Function(x) x.x1 - x.x2).First
                        Evento(grande, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, CInt((strato.x1 + strato.x2) / 2), 50, 0))
                        Dim gennaio = f.Controls.Find("pct01", True).Single
                        For i = 1 To 3
                            Immagine(gennaio)
                        Next
                        Assert.Equal(50.0F, CSng(Campo(f, "p_y")))
                    End Sub)
    End Sub

End Class
