Imports System.IO
Imports Bralerex.WordProcessor
Imports TXTextControl
Imports Xunit

Public Class WordProcessorTests
    Private Shared Function NuovoFile(ByVal ext As String, Optional ByVal testo As String = Nothing) As String
        Dim f = Path.Combine(Path.GetTempPath(), "wp_" & Guid.NewGuid().ToString("N") & ext)
        If testo IsNot Nothing Then File.WriteAllText(f, testo)
        Return f
    End Function

    Private Shared Function Apri(Optional ByVal nome As String = Nothing) As frmMain
        Dim f As New frmMain With {.Nome = nome}
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Voce(ByVal f As frmMain, ByVal nome As String) As ToolStripItem
        Return f.MainMenuStrip.Items.OfType(Of ToolStripMenuItem)().SelectMany(Function(m) m.DropDownItems.Cast(Of ToolStripItem)()).First(Function(i) i.Name = nome)
    End Function

    Private Shared Sub Clicca(ByVal f As frmMain, ByVal nome As String)
        Voce(f, nome).PerformClick()
    End Sub

    ''' <summary>Runs azione on the next modal dialog while it is shown.</summary>
    Private Shared Sub AlProssimoDialogo(ByVal azione As Action(Of Form))
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal)
                               If d Is Nothing Then Return
                               t.Stop()
                               azione(d)
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Answers the next file dialog with this file.</summary>
    Private Shared Sub ScegliFile(ByVal nome As String)
        AlProssimoDialogo(Sub(d)
                              d.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = nome
                              CType(d.AcceptButton, Button).PerformClick()
                          End Sub)
    End Sub

    <Fact> Sub Finestra_si_apre_vuota_senza_nome()
        Using f = Apri()
            Assert.Equal("Logical Words - [untitled]", f.Text)
            Assert.Equal("", f.textControl1.Text)
        End Using
    End Sub

    <Fact> Sub Documento_aperto_scritto_salvato_e_riaperto()
        Dim nome = NuovoFile(".rtf")
        Using t As New TextControl
            t.Text = "Relazione tecnica"
            t.Save(nome, StreamType.RichTextFormat)
        End Using
        Using f = Apri(nome)
            Assert.Equal(nome, f.Text)
            f.textControl1.Select(0, 0)
            f.textControl1.SelectedText = "Rev. 2 - "
            Clicca(f, "mnuFile_Save")
        End Using
        Assert.StartsWith("{\rtf", File.ReadAllText(nome))
        Using f = Apri(nome)
            Assert.Equal("Rev. 2 - Relazione tecnica", f.textControl1.Text.TrimEnd())
        End Using
    End Sub

    <Fact> Sub Salva_con_nome_in_docx_e_riapre()
        Dim nome = NuovoFile(".docx")
        Using f = Apri()
            f.textControl1.Text = "Computo metrico"
            ScegliFile(nome)
            Clicca(f, "mnuFile_SaveAs")
            Assert.Equal(nome, f.Text)
        End Using
        Using f = Apri(nome)
            Assert.Equal("Computo metrico", f.textControl1.Text.TrimEnd())
        End Using
    End Sub

    <Fact> Sub Esporta_in_html_senza_cambiare_il_documento()
        Dim nome = NuovoFile(".txt", "Capitolato"), html = NuovoFile(".htm")
        Using f = Apri(nome)
            ScegliFile(html)
            Clicca(f, "mnuFile_Export")
            Assert.Equal(nome, f.Text)
        End Using
        Assert.Contains("Capitolato", File.ReadAllText(html))
    End Sub

    <Fact> Sub Intestazione_e_piede_creati_e_alternati_dai_pulsanti()
        Using f = Apri()
            Clicca(f, "mnuFormat_HeadersAndFooters")
            Dim hf = f.textControl1.HeadersAndFooters
            Assert.NotNull(hf.GetItem(HeaderFooterType.Footer))
            Dim barra = CType(f.Controls.Find("toolStrip1", True)(0), ToolStrip)
            Assert.True(barra.Items(16).Enabled)
            barra.Items(16).PerformClick()
            barra.Items(19).PerformClick()
            Assert.NotNull(hf.GetItem(HeaderFooterType.Header))
            Assert.Null(hf.GetItem(HeaderFooterType.Footer))
        End Using
    End Sub

    <Fact> Sub Intestazione_scritta_salvata_nell_intestazione_del_docx()
        Dim nome = NuovoFile(".docx")
        Using f = Apri()
            f.textControl1.Text = "Corpo"
            Clicca(f, "mnuFormat_HeadersAndFooters")
            Dim box = f.textControl1.Parent.Controls.OfType(Of Panel)().SelectMany(Function(c) c.Controls.OfType(Of TextBox)()).Single()
            Assert.True(box.Focused)
            box.Text = "Studio Rossi"
            ScegliFile(nome)
            Clicca(f, "mnuFile_SaveAs")
        End Using
        Using z = IO.Compression.ZipFile.OpenRead(nome)
            Dim leggi = Function(n As String) New StreamReader(z.GetEntry(n).Open()).ReadToEnd()
            Assert.Contains("Studio Rossi", String.Concat(z.Entries.Where(Function(e) e.FullName.StartsWith("word/header")).Select(Function(e) leggi(e.FullName))))
            Assert.DoesNotContain("Studio Rossi", leggi("word/document.xml"))
        End Using
    End Sub

    <Fact> Sub Inserisci_tabella_dal_menu_contestuale()
        Using f = Apri()
            AlProssimoDialogo(Sub(d)
                                  Dim n = d.Controls.OfType(Of NumericUpDown)().ToList()
                                  n(0).Value = 3
                                  n(1).Value = 4
                                  CType(d.AcceptButton, Button).PerformClick()
                              End Sub)
            ' The context menus are Friend: reached by reflection.
            CType(GetType(frmMain).GetProperty("ContextMenu_Text_InsertTable", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), ToolStripItem).PerformClick()
            Assert.Equal(1, f.textControl1.Tables.Count)
            Assert.Equal(3, f.textControl1.Text.Split(ChrW(10)).Count(Function(r) r.Count(Function(c) c = ChrW(9)) = 3))
        End Using
    End Sub

    <Fact> Sub Inserisci_sezione_su_nuova_pagina()
        Using f = Apri()
            f.textControl1.Text = "Prima"
            f.textControl1.Select(5, 0)
            Clicca(f, "mnuInsert_Section")
            Assert.Equal(2, f.textControl1.Sections.Count)
            Assert.Equal(2, f.textControl1.Pages)
            ' GetNumberOfPages counts only the pages of the caret's section.
            Assert.Equal(1, f.GetNumberOfPages())
        End Using
    End Sub

    <Fact> Sub Marcatori_di_destinazione_si_alternano()
        Using f = Apri()
            Clicca(f, "mnuFormat_DocumentTargetMarkers")
            Assert.False(f.textControl1.DocumentTargetMarkers)
        End Using
    End Sub

    <Fact> Sub Campo_inserito_con_testo_su_piu_righe()
        Using f = Apri()
            AlProssimoDialogo(Sub(d)
                                  Dim t = d.Controls.OfType(Of TextBox)().ToList()
                                  t(0).Text = "committente"
                                  t(1).Text = "Mario Rossi" & vbCrLf & "Via Roma 1"
                                  d.Controls.OfType(Of Button)().First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                              End Sub)
            Clicca(f, "CampoToolStripMenuItem")
            Dim campo = f.textControl1.TextFields.GetItem(0)
            Assert.Equal("committente", campo.Name)
            Assert.Equal("Mario Rossi" & vbLf & "Via Roma 1", campo.Text)
        End Using
    End Sub

    <Fact> Sub Salva_attivo_solo_con_modifiche_non_salvate()
        Using f = Apri(NuovoFile(".txt", "Testo"))
            Dim salva = Voce(f, "mnuFile_Save")
            Assert.False(salva.Enabled)
            f.textControl1.SelectedText = "Nuovo "
            Assert.True(salva.Enabled)
        End Using
    End Sub

    <Fact> Sub Salva_con_nome_annullato_lascia_il_documento()
        Dim nome = NuovoFile(".txt", "Originale")
        Using f = Apri(nome)
            AlProssimoDialogo(Sub(d) d.Close())
            Clicca(f, "mnuFile_SaveAs")
            Assert.Equal(nome, f.Text)
        End Using
    End Sub
    <Fact> Sub Stampa_bloccata_da_NonStampare_avvisa()
        Dim titolo As String = Nothing
        Using f = Apri()
            f.NonStampare = True
            AlProssimoDialogo(Sub(d)
                                  titolo = d.Text
                                  d.Close()
                              End Sub)
            Clicca(f, "mnuFile_Print")
        End Using
        Assert.Equal("Attenzione", titolo)
    End Sub
End Class
