Imports Nevron.Diagram

Namespace TERMOLOG.RetiGas
''' <summary> Funzioni grafiche: disegno degli elementi della rete e composizione delle maschere di input </summary>
Public Module FunzioniGrafiche

    Public Const LATO As Single = 30

    ''' <summary> Un elemento (contatore, apparecchio, pezzo speciale) come riquadro centrato in (x, y) </summary>
    Public Function CreaShapeElemento(ByVal layer As NLayer, ByVal tipo As String, ByVal x As Single, ByVal y As Single) As NShape
        Dim s As New NShape(ShapeType.Shape2D, New RectangleF(x - LATO / 2, y - LATO / 2, LATO, LATO))
        Dim e As tElemento = Tools.GetElementoFromString(tipo, s)
        e.Nome = NomeNuovo(e)
        e.TagMeToShape()
        s.Text = e.Nome
        layer.AddChild(s)
        Return s
    End Function

    ''' <summary> Un tubo (o un altro elemento lineare) dal centro di da al centro di a, collegato alle porte dei due </summary>
    Public Function CreaShapeCollegamento(ByVal layer As NLayer, ByVal da As NShape, ByVal a As NShape, Optional ByVal tipo As String = "tTubo") As NShape
        Dim p1 As PointF = Centro(da), p2 As PointF = Centro(a)
        Dim s As New NShape(ShapeType.Shape1D, New RectangleF(p1.X, p1.Y, p2.X - p1.X, p2.Y - p1.Y))
        Dim e As tElemento = Tools.GetElementoFromString(tipo, s)
        e.Nome = NomeNuovo(e)
        e.TagMeToShape()
        s.Text = e.Nome
        s.Connect(da.Ports.Nodes(0))
        s.Connect(a.Ports.Nodes(0))
        layer.AddChild(s)
        Return s
    End Function

    Public Function Centro(ByVal s As NShape) As PointF
        Return New PointF(s.Bounds.X + s.Bounds.Width / 2, s.Bounds.Y + s.Bounds.Height / 2)
    End Function

    Private Function NomeNuovo(ByVal e As tElemento) As String
        Select Case True
            Case TypeOf e Is tContatore : Return tContatore.getNome()
            Case TypeOf e Is tTubo : Return tTubo.getNome()
            Case TypeOf e Is tCurva : Return tCurva.getNome()
            Case TypeOf e Is tT : Return tT.getNome()
            Case TypeOf e Is tCroce : Return tCroce.getNome()
            Case TypeOf e Is tGiuntoDielettrico : Return tGiuntoDielettrico.getNome()
            Case TypeOf e Is tRiduttorePressione : Return tRiduttorePressione.getNome()
            Case TypeOf e Is tValvola : Return tValvola.getNome()
            Case TypeOf e Is tPresaPressione : Return tPresaPressione.getNome()
        End Select
        Return e.GetType.Name.Substring(1)
    End Function

    ''' <summary> Aggiunge una riga "etichetta: campo" alla maschera, sotto le precedenti </summary>
    Public Function AggiungiCampo(Of T As {Control, New})(ByVal frm As Form, ByVal etichetta As String, ByVal testo As String) As T
        Dim y As Integer = 12 + frm.Controls.OfType(Of Label).Count * 28
        frm.Controls.Add(New Label With {.Text = etichetta, .Left = 12, .Top = y + 3, .Width = 150})
        Dim c As New T With {.Left = 170, .Top = y, .Width = 160, .Text = testo}
        frm.Controls.Add(c)
        Return c
    End Function

    ''' <summary> Pulsanti OK e Annulla in fondo alla maschera </summary>
    Public Sub AggiungiOkAnnulla(ByVal frm As Form, ByVal ok As EventHandler)
        Dim y As Integer = 20 + frm.Controls.OfType(Of Label).Count * 28
        Dim bOk As New Button With {.Text = "OK", .Left = 170, .Top = y, .Width = 75}
        Dim bAnn As New Button With {.Text = "Annulla", .Left = 255, .Top = y, .Width = 75, .DialogResult = DialogResult.Cancel}
        AddHandler bOk.Click, ok
        frm.Controls.AddRange({bOk, bAnn})
        frm.AcceptButton = bOk
        frm.CancelButton = bAnn
        frm.FormBorderStyle = FormBorderStyle.FixedDialog
        frm.StartPosition = FormStartPosition.CenterParent
        frm.MaximizeBox = False : frm.MinimizeBox = False
        frm.ClientSize = New Size(350, y + 40)
    End Sub
End Module
End Namespace
