' Turns a flat array of update records into a tree of versions, modules and items, and renders
' that tree as DotNetBar panels. Changelog groups the records into Versione objects, newest date
' first. Each Versione picks its modules in order of Posizione, and each Modulo keeps its own
' records as Novità items. Call CreateControl on a Versione only after the Changelog constructor
' has read the data, since it walks the Moduli and Novità lists that reading fills. Each Modulo
' panel recomputes its item label heights whenever its width changes.
Imports TXTextControl
Imports DevComponents.DotNetBar
Namespace NovitàAggiornamento
#Region "CHANGELOG"
Public Class Changelog
    Public Property Versioni As List(Of Versione)

    ''' <summary>
    ''' With this constructor Versioni stays Nothing, so callers must not enumerate it.
    ''' </summary>
    Sub New()

    End Sub

    Sub New(lista As it.logical.www.clAggiornamento())
        LeggiAggiornamento(lista)
    End Sub

    Private Sub LeggiAggiornamento(lista As it.logical.www.clAggiornamento())
        On Error Resume Next

        Versioni = New List(Of Versione)
        ' Versioni is created before this check, so an empty or Nothing array gives an empty list
        ' rather than Nothing.
        If lista Is Nothing OrElse lista.Length <= 0 Then Return

        LeggiVersioni(lista)
    End Sub

    Private Sub LeggiVersioni(lista As it.logical.www.clAggiornamento())
        ' Distinct over (Versione, Data) pairs collapses the repeated pairs that every record of a
        ' release carries into one entry per release.
        Dim listaVersioni As Object = (From l In lista Order By l.Data Descending Select l.Versione, l.Data Distinct)

        For Each i As Object In listaVersioni
            Dim v As New Versione
            v.NrVersione = i.Versione
            v.Data = i.Data
            v.LeggiModuli(lista)
            Versioni.Add(v)
        Next
    End Sub

End Class

Public Class Versione
    Public Property NrVersione As String
    Public Property Data As DateTime

    Public Property Moduli As List(Of Modulo)

    Public Sub LeggiModuli(lista As it.logical.www.clAggiornamento())
        Moduli = New List(Of Modulo)

        ' With Distinct after Order By, each module name appears once, in the order of its lowest
        ' Posizione.
        Dim listafiltrata As Object = (From l In lista Where l.Versione = NrVersione Order By l.Posizione Select l.Modulo Distinct)
        For Each i As String In listafiltrata
            ' Holds every record of this version across all modules; Modulo.LeggiNovità does the
            ' filtering by module name.
            Dim moduloLista = (From l In lista Where l.Versione = NrVersione Select l).ToArray
            Dim m As New Modulo
            m.lx = i
            m.LeggiNovità(moduloLista)
            Moduli.Add(m)
        Next
    End Sub

    Function CreateControl() As DevComponents.DotNetBar.ExpandablePanel
        On Error Resume Next

        Dim ep As New DevComponents.DotNetBar.ExpandablePanel
        RibbonControl.initExpandable(ep, True, False, True)
        ' The date shows as day, full month name and year in the current culture.
        ep.TitleText = String.Format("<font size='14'>{0} {1}</font><br/><font color='Gray'>{2}: {3}</font>", "TERMOLOG", My.Resources.String9 & NrVersione, My.Resources.String10, Data.ToString("d MMMM yyyy"))
        ep.TitleHeight = 45
        ep.AutoSize = True
        ep.Padding = New Windows.Forms.Padding(0, 0, 0, 20)

        For Each m As Modulo In Moduli
            Dim p As Windows.Forms.Panel = m.CreateControl
            ep.Controls.Add(p)

            p.Padding = New Windows.Forms.Padding(15, 10, 0, 0)
            p.Dock = DockStyle.Top
            ' With Dock Top, bringing each new panel to the front docks it below the earlier ones,
            ' so modules appear top to bottom in list order.
            p.BringToFront()
        Next

        Return ep
    End Function

End Class

Public Class Modulo
    Public Property lx As String = String.Empty
    Public Property Novità As List(Of Novità)

    Public Sub LeggiNovità(lista As it.logical.www.clAggiornamento())
        Novità = New List(Of Novità)

        Dim listafiltrata = (From l In lista Where l.Modulo = lx Order By l.Posizione)
        For Each i In listafiltrata
            Dim n As New Novità
            n.LeggiNovità(i)
            Novità.Add(n)
        Next
    End Sub

    Function CreateControl() As Windows.Forms.Panel
        On Error Resume Next

        Dim panel As New Windows.Forms.Panel
        panel.BackColor = Color.White
        panel.AutoSize = True

        Dim lbl As New Windows.Forms.Label
        lbl.Font = New Drawing.Font("Arial", 12)
        lbl.Text = lx
        lbl.AutoSize = True
        lbl.Margin = New Windows.Forms.Padding(3)
        panel.Controls.Add(lbl)

        lbl.Dock = DockStyle.Top


        For Each n As Novità In Novità
            Dim l As LabelX = n.CreateControl
            panel.Controls.Add(l)

            l.PaddingLeft = 10
            l.PaddingTop = 5
            l.Dock = DockStyle.Top
            l.BringToFront()
        Next


        ' The starting width is stored so that the first Resize only works if the width has
        ' actually changed.
        oldWidth = panel.Width
        AddHandler panel.Resize, AddressOf panel_Resize

        Return panel
    End Function

    ''' <summary>
    ''' There is one per Modulo, so calling CreateControl twice on one instance shares this value
    ''' between both panels.
    ''' </summary>
    Private oldWidth As Integer
    Private Sub panel_Resize(sender As Object, e As EventArgs)
        ' Height-only resizes do no work, including those caused by the label heights set below.
        If oldWidth = sender.Width Then Return


        oldWidth = sender.Width

        Using g As Drawing.Graphics = sender.CreateGraphics
            For Each c As Windows.Forms.Control In sender.Controls
                If TypeOf c Is LabelX Then
                    ' Width minus 10 matches the PaddingLeft of 10 that CreateControl gives each
                    ' item label.
                    c.Height = RensaTra.HelperUserControl.HelperTextBox.GetStringHeight(c.Text, c.Font, c.Width - 10, g)
                    c.Height += RensaTra.HelperUserControl.HelperTextBox.GetStringLines(c.Text, c.Font, c.Size, g) + 4
                End If
            Next
        End Using
    End Sub


End Class

Public Class Novità
    Public Property ID As Integer = 0
    Public Property Text As String = String.Empty
    Public Property Abbonamento As Boolean = False

    Public Sub LeggiNovità(agg As it.logical.www.clAggiornamento)
        On Error Resume Next
        ID = agg.id
        Text = agg.TestoTXT
        Abbonamento = agg.Abbonamento
    End Sub

    Public Function CreateControl() As DevComponents.DotNetBar.LabelX
        On Error Resume Next
        Dim l As New LabelX
        l.Font = New Drawing.Font("Arial", 10)
        ' Normalizes every break to CRLF first, so each line, for example "A" and "B" from "A\nB",
        ' gets its own Chr(149) prefix.
        l.Text = Chr(149) & " " & Text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf).Replace(vbCrLf, vbCrLf & Chr(149) & " ")
        If (Abbonamento) Then
            l.Text &= String.Format("<font color='RoyalBlue'> ({0})</font>", My.Resources.String8)
        End If

        l.AutoSize = False
        l.WordWrap = True
        l.Margin = New Windows.Forms.Padding(3)

        Return l
    End Function

End Class
#End Region
End Namespace
