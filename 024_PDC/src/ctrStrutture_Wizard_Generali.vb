Imports TERMOLOG.Archivi.Elementi

''' <summary>
''' First page of the structures wizard: the building's age (year, or "not known" with the period), its type, how it is
''' built, which parts were insulated or replaced, and which kinds of structures to create.
''' </summary>
Public Class ctrStrutture_Wizard_Generali
    Inherits UserControl

    Private ReadOnly pannello As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .AutoScroll = True}
    Private ReadOnly txtAnno As New NumericUpDown With {.Minimum = 0, .Maximum = 2100, .Width = 80}
    Private ReadOnly chkNonConosco As New CheckBox With {.Text = "Non conosco l'anno di costruzione", .AutoSize = True}
    Private ReadOnly cmbEpoca As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 200}
    Private ReadOnly cmbEdilizia As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 200}
    Private ReadOnly cmbCostruttiva As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 200}
    Private ReadOnly chkOpache As New CheckBox With {.Text = "Pareti isolate", .AutoSize = True}
    Private ReadOnly chkSolai As New CheckBox With {.Text = "Solai isolati", .AutoSize = True}
    Private ReadOnly chkCopertura As New CheckBox With {.Text = "Copertura isolata", .AutoSize = True}
    Private ReadOnly chkSerramenti As New CheckBox With {.Text = "Serramenti sostituiti", .AutoSize = True}
    Private ReadOnly chkCrea As CheckBox() = {
        New CheckBox With {.Text = "Pareti", .AutoSize = True}, New CheckBox With {.Text = "Soffitti", .AutoSize = True},
        New CheckBox With {.Text = "Pavimenti", .AutoSize = True}, New CheckBox With {.Text = "Coperture", .AutoSize = True},
        New CheckBox With {.Text = "Porte", .AutoSize = True}, New CheckBox With {.Text = "Serramenti", .AutoSize = True}}

    Sub New()
        Controls.Add(pannello)
        pannello.Controls.Add(New Label With {.Text = "Anno di costruzione", .AutoSize = True})
        pannello.Controls.AddRange({txtAnno, chkNonConosco, cmbEpoca})
        pannello.Controls.Add(New Label With {.Text = "Tipologia edilizia", .AutoSize = True})
        pannello.Controls.Add(cmbEdilizia)
        pannello.Controls.Add(New Label With {.Text = "Tipologia costruttiva", .AutoSize = True})
        pannello.Controls.Add(cmbCostruttiva)
        pannello.Controls.AddRange({chkOpache, chkSolai, chkCopertura, chkSerramenti})
        pannello.Controls.Add(New Label With {.Text = "Strutture da creare", .AutoSize = True})
        pannello.Controls.AddRange(chkCrea)
        cmbEpoca.Items.AddRange([Enum].GetNames(GetType(clWizardStrutture.EPOCA_COSTRUZIONE)))
        cmbEdilizia.Items.AddRange([Enum].GetNames(GetType(clWizardStrutture.TIPO_EDILIZIA)))
        cmbCostruttiva.Items.AddRange([Enum].GetNames(GetType(clWizardStrutture.TIPO_COSTRUTTIVA)))
        AddHandler chkNonConosco.CheckedChanged, Sub() AggiornaAnno()
    End Sub

    Private Sub AggiornaAnno()
        txtAnno.Enabled = Not chkNonConosco.Checked
        cmbEpoca.Enabled = chkNonConosco.Checked
    End Sub

    Public Sub New_Load(w As clWizardStrutture)
        txtAnno.Value = Math.Max(txtAnno.Minimum, Math.Min(txtAnno.Maximum, w.AnnoCostruzione))
        chkNonConosco.Checked = w.NonConoscoAnno
        cmbEpoca.SelectedIndex = w.EpocaCostruzione
        cmbEdilizia.SelectedIndex = w.TipologiaEdiliza
        cmbCostruttiva.SelectedIndex = w.TipologiaCostruttiva
        chkOpache.Checked = w.IsolamentoOpache
        chkSolai.Checked = w.IsolamentoSolai
        chkCopertura.Checked = w.IsolamentoCopertura
        chkSerramenti.Checked = w.SerramentiSostituiti
        Dim crea = {w.CreaPareti, w.CreaSoffitti, w.CreaPavimenti, w.CreaCopertura, w.CreaPorte, w.CreaSerramenti}
        For i = 0 To chkCrea.Length - 1
            chkCrea(i).Checked = crea(i)
        Next
        AggiornaAnno()
    End Sub

    ''' <summary>A year is needed unless it is not known; at least one kind of structure must be chosen.</summary>
    Public Function Controlla() As Boolean
        If Not chkNonConosco.Checked AndAlso txtAnno.Value < 1000 Then
            MsgBox("Indicare l'anno di costruzione", MsgBoxStyle.Exclamation)
            Return False
        End If
        If Not chkCrea.Any(Function(c) c.Checked) Then
            MsgBox("Selezionare almeno un tipo di struttura da creare", MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    Public Sub Registra(w As clWizardStrutture)
        w.NonConoscoAnno = chkNonConosco.Checked
        If chkNonConosco.Checked Then
            w.EpocaCostruzione = cmbEpoca.SelectedIndex
        Else
            w.AnnoCostruzione = CInt(txtAnno.Value)
            w.EpocaCostruzione = clWizardStrutture.ClasseEpocaCostruzione(w.AnnoCostruzione)
        End If
        w.TipologiaEdiliza = cmbEdilizia.SelectedIndex
        w.TipologiaCostruttiva = cmbCostruttiva.SelectedIndex
        w.IsolamentoOpache = chkOpache.Checked
        w.IsolamentoSolai = chkSolai.Checked
        w.IsolamentoCopertura = chkCopertura.Checked
        w.SerramentiSostituiti = chkSerramenti.Checked
        w.CreaPareti = chkCrea(0).Checked
        w.CreaSoffitti = chkCrea(1).Checked
        w.CreaPavimenti = chkCrea(2).Checked
        w.CreaCopertura = chkCrea(3).Checked
        w.CreaPorte = chkCrea(4).Checked
        w.CreaSerramenti = chkCrea(5).Checked
    End Sub
End Class
