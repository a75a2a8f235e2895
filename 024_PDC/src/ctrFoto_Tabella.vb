' Builds a form table of rows, each a ctrFoto_Riga holding a prompt text, a SI value and a text
' value, in one of three fixed layouts chosen by an enum. new_load records the layout, removes any
' rows left from an earlier load and rebuilds header labels and rows. After that, the indexed
' properties read and write each row's SI value and text by position. new_load must run before the
' properties, because the row list is created only there, and registra hands the recorded layout
' on to registraTabella.
Option Strict Off
Imports TXTextControl.DocumentServer
Imports TERMOLOG.Strumenti
Imports Syncfusion.DataSource.Extensions
Imports Syncfusion.WinForms.ListView.Enums
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi

Public Class ctrFoto_Tabella
  ''' <summary>
  ''' Picks the layout: VINCOLI builds 13 rows, A and B build 6 each, with different header texts.
  ''' </summary>
  Public Enum E_GREEN_FOTO_TABELLA
    VINCOLI
    A
    B
  End Enum
  ''' <summary>
  ''' Rows in on-screen order, top to bottom; its indexes are the ones the properties take. It stays
  ''' Nothing until new_load runs.
  ''' </summary>
  Private listaRighe As List(Of ctrFoto_Riga)
  ''' <summary>
  ''' Set by new_load and read by registra, so the layout loaded is the one passed on later.
  ''' </summary>
  Private quale As E_GREEN_FOTO_TABELLA

  ''' <summary>
  ''' Default property, so the control itself can be indexed. With Option Strict Off it is typed
  ''' Object and the value goes to setSi unconverted.
  ''' </summary>
  Default Public Property rigaSi(riga As Integer)
    Get
      ' An index past the last row reads as False rather than failing. With VINCOLI, index 12
      ' reads row "13." and index 13 returns False. A negative index is not checked here, so
      ' callers must pass zero or more.
      If (listaRighe.Count - 1) < riga Then Return False Else Return listaRighe(riga).getSi()
    End Get
    Set(value)
      ' A write past the last row is silently ignored.
      If (listaRighe.Count - 1) >= riga Then listaRighe(riga).setSi(value)
    End Set
  End Property

  Public Property rigaDenominazione(riga As Integer)
    Get
      ' Past the last row the text reads as an empty string, matching the False default of rigaSi.
      If (listaRighe.Count - 1) < riga Then Return "" Else Return listaRighe(riga).getText()
    End Get
    Set(value)
      ' The Object value is converted with CStr before it reaches setText.
      If (listaRighe.Count - 1) >= riga Then listaRighe(riga).setText(CStr(value))
    End Set
  End Property

  Sub new_load(quale As E_GREEN_FOTO_TABELLA)
    Me.quale = quale
    inizializzaTabella(quale)
  End Sub
  ''' <summary>
  ''' Uses the layout stored by new_load, so it must follow a call to new_load.
  ''' </summary>
  Sub registra()
    registraTabella(quale)
  End Sub

#Region "FUNZIONI PRIVATE"
  ''' <summary>
  ''' Removes only row controls, so header labels and TableLayoutPanel1 stay in place across
  ''' reloads.
  ''' </summary>
  Private Sub pulisciControlli()
    ' Walks backwards so that RemoveAt shifts only items already visited and no control is
    ' skipped.
    For x As Integer = Controls.Count - 1 To 0 Step -1
      Dim ctrRiga = TryCast(Controls.Item(x), ctrFoto_Riga)
      If Not ctrRiga Is Nothing Then
        Controls.RemoveAt(x)
        ' Disposed after removal, so the control is no longer in the collection when it is
        ' released.
        ctrRiga.Dispose()
      End If
    Next
  End Sub

  Private Sub inizializzaTabella(quale As E_GREEN_FOTO_TABELLA)
    ' Any error is skipped and the next statement runs, so a failure in one row leaves the others
    ' still built.
    On Error Resume Next
    ' A fresh list is made before the old controls are disposed, so the properties never reach a
    ' disposed row.
    listaRighe = New List(Of ctrFoto_Riga)()
    pulisciControlli()
    ' Set visible again on every load because layout B hides this header.
    lblHead2.Visible = True
    Select Case quale
      Case E_GREEN_FOTO_TABELLA.VINCOLI
        lblTitolo.Text = "TABELLA  1 - AREE SENSIBILI E/O VINCOLATE"
        lblHead1.Text = "Indicare se il progetto ricade totalmente/parzialmente o non ricade neppure parzialmente all’interno delle zone/aree di seguito riportate¹"
        lblHead2.Text = "SI"
        lblHead3.Text = "NO"
        lblHead4.Text = "Denominazione"
        lblNote.Visible = True
        ' Row constructor arguments and the False passed to settaDati are shared by all 13 rows
        ' here. Layout B passes different values.
        Dim ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("13. Aree soggette ad altri vincoli/fasce di rispetto/servitù (aereoportuali, ferroviarie, stradali, infrastrutture energetiche, idriche, comunicazioni, ecc.)", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        ' Rows are built from last to first and each is inserted at index 0, so the list ends in
        ' ascending order: index 0 is row "1." and index 12 is row "13.".
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("12. Zona sismica (in base alla classificazione sismica del territorio regionale ai sensi delle OPCM 3274/2003 e 3519/2006) ", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        ' WinForms docks controls from the back of the z-order first, and Controls.Add puts each
        ' new row at the back. The last one added ("1.") is therefore docked first and shown at
        ' the top, matching list index 0.
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("11. Aree a rischio individuate nei Piani per l’Assetto Idrogeologico e nei Piani di Gestione del Rischio di Alluvioni", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("10. Aree sottoposte a vincolo idrogeologico (R.D. 3267/1923) ", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("9. Siti contaminati (Parte Quarta, Titolo V del D.Lgs. 152/2006)", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("8. Territori con produzioni agricole di particolare qualità e tipicità (art. 21 D.Lgs. 228/2001)", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("7. Zone di importanza paesaggistica, storica, culturale o archeologica", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("6. Zone a forte densità demografica", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("5. Zone in cui si è già verificato, o nelle quali si ritiene che si possa verificare, il mancato rispetto degli standard di qualità ambientale pertinenti al progetto stabiliti dalla legislazione comunitaria", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("4. Riserve e parchi naturali, zone classificate o protette ai sensi della normativa naevlarix (L.394/1991) e regionale, zone classificate o protette dalla normativa comunitaria (siti della Rete Natura 2000, direttive 2009/147/CE e 92/43/CEE) ", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("3. Zone montuose e forestali", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("2. Zone costiere ", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("1. Zone umide, zone riparie, foci dei fiumi", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
      ' Same reverse build: "Mitigazione" is added last, so it is index 0 and on top, and
      ' "Protezione" is index 5.
      Case E_GREEN_FOTO_TABELLA.A
        lblTitolo.Text = "CHECKLIST DI CONTROLLO DNSH"
        lblHead1.Text = "Indicare quali tra gli obiettivi ambientali che seguono richiedono una valutazione di fondo DNSH"
        lblHead2.Text = "SI"
        lblHead3.Text = "NO"
        lblHead4.Text = "In questa colonna sono riassunte le motivazioni per cui non si ritiene una valutazione di fondo. Nel caso invece l’impatto fosse significativo, si rimanda alla tabella successiva"
        lblNote.Visible = False
        Dim ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("Protezione e ripristino della biodiversità e degli ecosistemi", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("Prevenzione e riduzione dell’inquinamento, dell’aria, dell’acqua o del suolo", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("Economia circolare, compresa la prevenzione al riciclaggio dei rifiuti", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("Uso sostenibile e protezione delle acque e delle risorse marine", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("Adattamento ai cambiamenti climatici", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(True, True)
        ctr.settaDati("Mitigazione dei cambiamenti climatici", False, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
      ' Six question rows built in the same reverse order as layout A, so both layouts map the
      ' same index to the same objective.
      Case E_GREEN_FOTO_TABELLA.B
        lblTitolo.Text = "TABELLA B DELLA LISTA DI CONTROLLO DNSH"
        lblHead1.Text = "Domande"
        lblHead2.Text = ""
        lblHead3.Text = "NO"
        lblHead4.Text = "Motivazione" & vbNewLine & "Descrizione in modo approfondito delle motivazioni per le quali la misura non produce danni significativi all’obiettivo ambientale o produce miglioramenti sullo stato ambientale del contesto interessato"
        ' This table has no SI column, so its header is hidden. It is made visible again when
        ' another table is loaded later.
        lblHead2.Visible = False
        lblNote.Visible = False
        ' Unlike the other layouts, each row here uses False as the first constructor argument and
        ' True in settaDati.
        Dim ctr = New ctrFoto_Riga(False, True)
        ctr.settaDati("Protezione e ripristino della biodiversità e degli ecosistemi – Ci si attende che la misura:" & vbNewLine & "i) Nuoccia in misura significativa alla buona condizione e alla resilienza degli ecosistemi; o" & vbNewLine & "ii) Nuoccia allo stato di conservaizone degli habitate  lella specie, compresi quelli di interesse per l’Unione?", True, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(False, True)
        ctr.settaDati("Prevenzione e riduzione dell’inquinamento, dell’aria, dell’acqua o del suolo – Ci si attende che la misura comporti un aumento significativo delle emissioni di inquinanti nell’aria, nell’acqua o nel suolo? ", True, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(False, True)
        ctr.settaDati("Economia circolare, compresa la prevenzione al riciclaggio dei rifiuti – Ci si attende che la misura: " & vbNewLine & "i) Comporti un aumento significativo della produzione, dell’incenerimento o dello smalitimento dei rifiuti ad eccezione dell’incenerimento di rifiuti pericolosi non riciclabili: o" & vbNewLine & "ii) Comporti inefficienze significative, non minimizzate da misure adeguate, nell’uso diretto o indiretto di risorse naturali in qualunque fase del loro ciclo di vita; o" & vbNewLine & "iii) Causi un danno ambientale significativo e a lungo termine sotto il profilo dell’economia circolare (art. 27 Tassonomia)?", True, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(False, True)
        ctr.settaDati("Uso sostenibile e protezione delle acque e delle risorse marine – Ci si attende che la misura nuoccia: " & vbNewLine & "i) Al buono stato o al buon potenziale ecologico di corpi idrici, comprese le acque di superficie e sotterranee; o" & vbNewLine & "ii) Al buono stato ecologico delle acque marine?", True, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(False, True)
        ctr.settaDati("Adattamento ai cambiamenti climatici – Ci si attende che la misura conduca a un peggioramento degli effetti negativi del clima futuro previsto su sé stessa o sulle persone, sulla natura o sugli attivi?", True, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ctr = New ctrFoto_Riga(False, True)
        ctr.settaDati("Mitigazione dei cambiamenti climatici – Ci si attende che la misura comporti significative emissioni di gas a effetto serra?", True, "")
        ctr.Dock = DockStyle.Top
        Me.Controls.Add(ctr)
        listaRighe.Insert(0, ctr)
        ' Processes pending window messages so the long multi-line prompts get their final layout
        ' before their label heights are read.
        Application.DoEvents()
        For Each el In listaRighe
          ' Fits each row to its wrapped prompt plus a 6-pixel margin. For example, a label 58
          ' pixels tall gives a 64-pixel row. Only layout B resizes its rows this way.
          el.Height = el.lblColonna1.Height + 6
        Next
    End Select
    ' Moves the header panel to the back of the z-order, where docking handles it before the rows,
    ' whose Controls.Add calls had placed them behind it.
    TableLayoutPanel1.SendToBack()
    TableLayoutPanel1.Refresh()
  End Sub

  Private Sub registraTabella(quale As E_GREEN_FOTO_TABELLA)

  End Sub

#End Region


End Class
