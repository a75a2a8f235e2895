' Shows a building's fan-coil units in an editable grid, grouped by level, and writes user edits
' back to the unit objects. The caller sets pImpianto and pEdificio, then calls New_Load, which
' rebuilds every row from the plant's object collection. Each unit row keeps its unit GUID in the
' room cell's Tag and its room GUID in the code cell's Tag; the edit and mouse handlers use these
' to find the unit, and checkValori uses them to group rows by room. checkValori marks in red any
' room whose load shares do not add up to 100.
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports RensaTra
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Impianti
Public Class ctrElencoVentilconvettore

   ''' <summary>
   ''' Plant that supplies the units and rooms; it must be set before New_Load, because every grid
   ''' rebuild reads it.
   ''' </summary>
   Public pImpianto As clImpianto2
   ''' <summary>
   ''' Building whose levels give the grouping and order of the rows; it must also be set before
   ''' New_Load.
   ''' </summary>
   Public pEdificio As TERMOLOG.Archivi.Edificio.Edificio

   ' Larghezza delle colonne
   Private Const cwPic = 100
   Private Const cwGra = 160

   ''' <summary>
   ''' Grid column indices. Column 0 holds row headers and is hidden, so the data columns start at
   ''' 1.
   ''' </summary>
   Private Enum e_col
      locale = 1
      terminale = 2
      elementi = 3
      carico = 4
      maggiorazione = 5
      L = 6
      potenza = 7
   End Enum

   Public Sub New()

      ' This call is required by the Windows Form Designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.
      Call initGridVentilConvettori()
   End Sub

   Private Sub initGridVentilConvettori()

      ' Any failing statement is skipped and execution continues, so a missing resource or grid
      ' error leaves the layout partly set up instead of raising.
      On Error Resume Next

      Me.Padding = New Padding(5)

      Me.foglioVENT.SuspendLayout()
      Me.foglioVENT.BeginUpdate()

      ' ============================================ STAMPA DELLA GRIGLIA

      TERMOLOG.Strumenti.Griglia.initGriglia(Me.foglioVENT, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
      Call TERMOLOG.Strumenti.Griglia.PulisciGriglia(Me.foglioVENT)


      With Me.foglioVENT

         ' Seven data columns, one for each e_col value.
         .ColCount = 7
         .DefaultRowHeight = 28

         .Item(0, e_col.locale).Text = My.Resources.Resources.Locale.ToUpper
         .Item(0, e_col.terminale).Text = My.Resources.Resources.Codice.ToUpper
         .Item(0, e_col.elementi).Text = "ELEMENTI"
         .Item(0, e_col.carico).Text = My.Resources.Resources.Carico.ToUpper & "[%]"
         .Item(0, e_col.maggiorazione).Text = My.Resources.Resources.Magg.ToUpper & "[%]"
         .Item(0, e_col.L).Text = "L [mm]"
         .Item(0, e_col.potenza).Text = "POTENZA[W]"

         .RowHeights(0) = 50
         .Model.Cols.Hidden(0) = True

         Dim c As Integer
         ' Every data column starts 100 pixels wide and centred. calcolaLColonne later stretches
         ' column 1 to fill the rest of the width.
         For c = 1 To .ColCount
            .ColStyles(c).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            .Item(0, c).Font.Bold = True
            .Item(0, c).TextColor = Color.SlateGray

            .ColWidths(c) = cwPic
         Next

         .ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

         .ColStyles(e_col.terminale).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

         .ColStyles(e_col.terminale).CellTipText = "Codice del ventilconvettore"
         .ColStyles(e_col.elementi).CellTipText = "Numero di elementi: scrivi tu il numero di fan-coil (lucchetto aperto), oppure lascia in bianco (lucchetto chiuso)"
         .ColStyles(e_col.carico).CellTipText = "Percentuale di carico affidato al ventilconvettore"
         .ColStyles(e_col.maggiorazione).CellTipText = "Percentuale di maggiorazione del carico"
         .ColStyles(e_col.L).CellTipText = "Ingombro longitudinale del ventilconvettore"
         .ColStyles(e_col.potenza).CellTipText = "Potenza nominale [W]"

         .ListBoxSelectionMode = SelectionMode.None

         .Properties.DisplayHorzLines = True
         .Properties.DisplayVertLines = False
         ' Cells are read-only by default. MostraVentilConvettori turns only the elements, load
         ' and increase cells of unit rows into text boxes.
         .BaseStylesMap("Standard").StyleInfo.CellType = "Static"

         .Font = fontNuovo12

      End With

      Me.foglioVENT.EndUpdate()
      Me.foglioVENT.ResumeLayout()
      Me.foglioVENT.Refresh()

      ' Image order matters: index 0 is the open lock, meaning the element count was typed in, and
      ' index 1 is the closed lock, meaning it was left blank. The rebuild, edit and click code
      ' all test these indices.
      Dim lst As New ImageList
      lst.Images.Add(My.Resources.Resources.unlock_16)
      lst.Images.Add(My.Resources.Resources.lock_16)
      Me.foglioVENT.TableStyle.ImageList = lst

      Me.foglioVENT.EndUpdate()
      Me.foglioVENT.ResumeLayout()
      Me.foglioVENT.Refresh()

   End Sub

   Public Sub New_Load()
      Call MostraVentilConvettori()
   End Sub

   Private Sub MostraVentilConvettori()

      On Error Resume Next

      With Me.foglioVENT

         .BeginUpdate()

         ' Clearing the rows makes each call a full rebuild, so it can also be used to throw away
         ' a rejected edit.
         .RowCount = 0

         ' The panel stays visible only if no level has any unit; the first non-empty level hides
         ' it.
         Me.PanelEx1.Visible = True

         Dim iL As Integer
         Dim cv As clVentilconvettore

         Dim rowIndex As Integer

         For iL = 0 To Me.pEdificio.Livelli.Count - 1

            Dim collVENT As List(Of clVentilconvettore) = Me.pImpianto.collOggetti.GetVentilConvettori(False, Me.pEdificio.Livelli(iL).Nome)
            ' Levels with no units get no header row.
            If collVENT.Count = 0 Then Continue For

            Me.PanelEx1.Visible = False

            ' -----------------------------------------------

            .RowCount += 1
            rowIndex = .RowCount
            .Item(rowIndex, e_col.locale).Text = Me.pEdificio.Livelli(iL).Nome
            .RowHeights(rowIndex) = 35

            .RowStyles(rowIndex).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.DashDot, Color.Gray, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)
            .Item(rowIndex, e_col.locale).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Bottom

            ' A level header row has an empty room key in its code cell, so checkValori does not
            ' group it as a room.
            .Item(rowIndex, e_col.terminale).Tag = ""

            ' ---------------------------------------------------------------------
            ' Mostro le ventilconvettori
            ' ---------------------------------------------------------------------

            For Each cv In collVENT

               .RowCount += 1
               rowIndex = .RowCount

               ' A unit with no room is shown in red as unassigned. Its empty room key keeps it
               ' out of the per-room totals.
               If cv.GUID_Locale = "" Then
                  .Item(rowIndex, e_col.locale).Text = "non assegnato"
                  .Item(rowIndex, e_col.locale).TextColor = Color.Red
                  .Item(rowIndex, e_col.terminale).Tag = ""
               Else
                  .Item(rowIndex, e_col.locale).Text = Me.pImpianto.collLocali.Find(cv.GUID_Locale).NomeLocale
                  ' The room GUID is the key checkValori uses to add up the load shares of units
                  ' in the same room.
                  .Item(rowIndex, e_col.terminale).Tag = cv.GUID_Locale
               End If

               .Item(rowIndex, e_col.terminale).CellValue = cv.codice
               .Item(rowIndex, e_col.elementi).CellValue = cv.numElementi
               .Item(rowIndex, e_col.carico).CellValue = cv.Percentuale
               .Item(rowIndex, e_col.maggiorazione).CellValue = cv.Maggiorazione

               .Item(rowIndex, e_col.L).CellValue = cv.a.ToString("N0")
               .Item(rowIndex, e_col.potenza).CellValue = cv.QNom.ToString("N0")

               ' The unit GUID in this Tag marks a row as a unit row. The edit handlers use it to
               ' look the unit up and skip rows that lack it.
               .Item(rowIndex, e_col.locale).Tag = cv.GUID

               .Item(rowIndex, e_col.elementi).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox

               .Item(rowIndex, e_col.carico).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
               .Item(rowIndex, e_col.maggiorazione).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox

               .Item(rowIndex, e_col.carico).BackColor = Color.FromArgb(240, 240, 240)
               .Item(rowIndex, e_col.maggiorazione).BackColor = Color.FromArgb(240, 240, 240)

               .Item(rowIndex, e_col.carico).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
               .Item(rowIndex, e_col.maggiorazione).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox

               ' A positive element count is shown with the open lock; zero shows "-" with the
               ' closed lock.
               If cv.numElementi > 0 Then
                  .Item(rowIndex, e_col.elementi).ImageIndex = 0
               Else
                  .Item(rowIndex, e_col.elementi).ImageIndex = 1
                  .Item(rowIndex, e_col.elementi).Text = "-"
               End If

            Next ' cv

         Next ' iL

         ' ============================================= BORDI VERTICALI

         Dim i As Integer
         ' Column 0 is hidden, so the left border goes on column 1 of every row.
         For i = 1 To .RowCount
            .Item(i, 1).Borders.Left = TERMOLOG.Strumenti.Griglia.bordoGriglia
         Next

         .Item(0, 1).Borders.Left = TERMOLOG.Strumenti.Griglia.bordoGrigio220

         ' =======================================================================

         Call Me.calcolaLColonne()

         Me.foglioVENT.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

         .VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
         .EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.None

         .EndUpdate()
         .Refresh()

         ' Totals are checked after each rebuild, so bad room sums show up as soon as the grid
         ' loads.
         Call checkValori()

      End With

   End Sub

   ''' <summary>
   ''' Gives column 1 whatever width the other visible columns leave free. For example, with six
   ''' 100-pixel columns in a 900-pixel grid and a 17-pixel scrollbar, column 1 gets 900 - 600 - 17
   ''' = 283.
   ''' </summary>
   Private Sub calcolaLColonne()

      On Error Resume Next

      Dim n As Integer
      Dim iWidth As Single

      For n = 1 To Me.foglioVENT.ColCount
         If n > 1 Then
            If Not Me.foglioVENT.GetColHidden(n) Then
               iWidth += Me.foglioVENT.ColWidths(n)
            End If
         End If
      Next

      Me.foglioVENT.ColWidths(1) = Me.foglioVENT.Width - iWidth - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth

   End Sub

   ''' <summary>
   ''' Adds up the load percentages of the unit rows in each room. A room passes when its sum is
   ''' within 0.1 of 100; every row of a failing room is painted red. Returns False if any room
   ''' fails. With two units at 60 and 30 the sum is 90, so both rows turn red; at 60 and 40 they
   ''' stay grey.
   ''' </summary>
   Public Function checkValori() As Boolean

      On Error Resume Next

      Dim r As Integer
      Dim iTot As Single
      Dim cKey As String

      Dim PCOLL As New Dictionary(Of String, Single)
      Dim PLocale As New Dictionary(Of String, List(Of Integer))

      With Me.foglioVENT
         .BeginUpdate()
         For r = 1 To .RowCount

            ' The colours of all unit rows are reset first, so rows fixed by an earlier edit lose
            ' their red.
            If .Item(r, e_col.locale).Tag <> "" Then

               .Item(r, e_col.carico).BackColor = Color.FromArgb(240, 240, 240)
               .Item(r, e_col.carico).TextColor = Strumenti.CostantiColori.NERO80

            End If

            cKey = ""
            cKey = .Item(r, e_col.terminale).Tag
            ' A unit row with an empty room key is an unassigned unit: its load cell is forced to
            ' 100 and it joins no room total.
            If cKey = "" Then
               If .Item(r, e_col.locale).Tag <> "" Then
                  .Item(r, e_col.carico).CellValue = cwPic
               End If
            Else
               iTot = .Item(r, e_col.carico).CellValue
               If Not PCOLL.ContainsKey(cKey) Then
                  PCOLL.Add(cKey, 0)
                  PLocale.Add(cKey, New List(Of Integer))
               End If

               PCOLL(cKey) += iTot

               PLocale(cKey).Add(r)

            End If

         Next

         Dim St As Boolean = True
         Dim pLoc As KeyValuePair(Of String, Single)
         For Each pLoc In PCOLL
            If Math.Abs(pLoc.Value - cwPic) > 0.1 Then
               St = False
            Else
               ' Rooms that pass are dropped from the row map, so only rows of failing rooms are
               ' painted next.
               PLocale.Remove(pLoc.Key)
            End If
         Next

         For Each pRighe As KeyValuePair(Of String, List(Of Integer)) In PLocale
            For Each iRow As Integer In pRighe.Value
               .Item(iRow, e_col.carico).BackColor = Color.Red
               .Item(iRow, e_col.carico).TextColor = Color.White
            Next
         Next

         .EndUpdate()
         .Refresh()
         Return St

      End With

   End Function

   ''' <summary>
   ''' Applies the edited text to the current row, or to every row of the first selected range, and
   ''' copies it into the matching unit.
   ''' </summary>
   Private Sub foglioVENT_CurrentCellEditingComplete(sender As Object, e As System.EventArgs) Handles foglioVENT.CurrentCellEditingComplete

      On Error Resume Next

      With Me.foglioVENT

         Dim colIndex As Integer = .CurrentCell.ColIndex
         Dim rowIndex As Integer = .CurrentCell.RowIndex
         Dim guid As String
         Dim iTopCambio As Integer
         Dim iBottomCambio As Integer

         If .Selections.Ranges.Count > 0 Then
            iTopCambio = .Selections.Ranges(0).Top
            iBottomCambio = .Selections.Ranges(0).Bottom
         Else
            iTopCambio = rowIndex
            iBottomCambio = rowIndex
         End If

         Dim cValore As String = .CurrentCell.Renderer.ControlText

         ' Only numbers are accepted, except in the elements column, where "" or "-" means no
         ' typed count. On rejection the grid is rebuilt, which discards the typed text.
         If Not (colIndex = e_col.elementi AndAlso (cValore = "" OrElse cValore = "-")) AndAlso Not IsNumeric(cValore) Then
            MessageBox.Show("Inserire un valore numerico")
            Call MostraVentilConvettori()
            Exit Sub
         End If

         For rowIndex = iTopCambio To iBottomCambio

            guid = .Item(rowIndex, e_col.locale).Tag

            ' Level header rows carry no unit GUID and are skipped.
            If guid = "" Then Continue For

            .Item(rowIndex, colIndex).CellValue = cValore

            Dim cv As clVentilconvettore = Me.pImpianto.collOggetti.Find(guid)

            ' If a GUID has no unit, the whole handler stops, and any later rows in the selection
            ' are left unchanged.
            If cv Is Nothing Then Exit Sub

            Select Case colIndex

               Case e_col.elementi

                  ' A blank or "-" count sets the closed lock and an element count of 0. Any
                  ' number sets the open lock and is stored as the count.
                  If cValore = "" OrElse cValore = "-" Then
                     .Item(rowIndex, e_col.elementi).ImageIndex = 1
                     .Item(rowIndex, e_col.elementi).Text = "-"
                     cv.numElementi = 0
                  Else
                     .Item(rowIndex, e_col.elementi).ImageIndex = 0
                     cv.numElementi = cValore
                  End If

               Case e_col.carico
                  cv.Percentuale = cValore
                  ' Totals are rechecked after each load change, so the red marking follows the
                  ' edit at once.
                  Call checkValori()

               Case e_col.maggiorazione
                  ' Edits in other columns only change the grid cell; no unit property is updated.
                  cv.Maggiorazione = cValore


            End Select

         Next

      End With

   End Sub

   ''' <summary>
   ''' Toggles the element-count lock when the click lands on the lock icon. A point 16 pixels to
   ''' the left of the click is tested: if it falls in an earlier column while the click is in the
   ''' elements column, the click was within the first 16 pixels of that cell.
   ''' </summary>
   Private Sub foglioVENT_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles foglioVENT.MouseUp

      On Error Resume Next

      With Me.foglioVENT

         Dim pt As Point = New Point(e.X - 16, e.Y)
         Dim pt1 As Point = New Point(e.X, e.Y)

         Dim row1 As Integer
         Dim col1 As Integer
         .PointToRowCol(pt1, row1, col1)

         Dim row2 As Integer
         Dim col2 As Integer
         .PointToRowCol(pt, row2, col2)

         ' Both points must be in the same row, or the click is ignored.
         If row1 <> row2 Then Exit Sub


         Dim cTextValueRange As String
         Dim iTopCambio As Integer
         Dim iBottomCambio As Integer

         If .Selections.Ranges.Count > 0 Then
            iTopCambio = .Selections.Ranges(0).Top
            iBottomCambio = .Selections.Ranges(0).Bottom
         Else
            iTopCambio = row1
            iBottomCambio = row1
         End If

         cTextValueRange = .CurrentCell.Renderer.ControlText

         For i As Integer = iTopCambio To iBottomCambio

            Dim guid As String = .Item(i, e_col.locale).Tag
            If guid = "" Then Continue For
            Dim cv As clVentilconvettore = Me.pImpianto.collOggetti.Find(guid)

            ' The toggle applies to every unit row in the selection. Open becomes closed with a
            ' count of 0; closed becomes open with a starting count of 1.
            If col1 = e_col.elementi And col2 < e_col.elementi Then

               If .Item(i, e_col.elementi).ImageIndex = 0 Then

                  .Item(i, e_col.elementi).Text = "-"
                  .Item(i, e_col.elementi).ImageIndex = 1
                  cv.numElementi = 0

               Else

                  .Item(i, e_col.elementi).Text = 1
                  .Item(i, e_col.elementi).ImageIndex = 0
                  cv.numElementi = 1

               End If

            End If

         Next

      End With

   End Sub

End Class
End Namespace
