' Loads quantity take-off data for one intervention from two text files in a temporary folder and
' totals it into a dictionary of named quantities. It lists those totals in a tree view and lets
' the user evaluate formulas against them. The constructor stores the intervention GUID and
' folder, then calls mostra. mostra reads the GUID list file, groups the QTO lines by category in
' a first pass, and in a second pass sums values and door and window grouping figures. The
' resulting dictionary stays in a field so the button handler can pass it to clInterprete.
Imports System.IO

Imports TERMOLOG.Strumenti
Imports LOGICAL.STR.TeamSystem.Interop
Imports TERMOLOG.Strumenti.ModuleStrumenti

Imports LOGICAL.Strumenti
Imports LOGICAL.ControlliBase.Form.pers
Imports LOGICAL.Controlli.Forms
Imports Syncfusion.Grid.Windows

Namespace TERMOLOG.Computi
''' <summary>
''' mostra runs once, from the constructor, so the totals reflect the files as they were when the
''' form was created.
''' </summary>
Public Class frmQTOTest

	''' <summary>
	''' Used to build both file names, QTO_&lt;guid&gt;.txt and QTOGUID_&lt;guid&gt;.txt.
	''' </summary>
	Private pGUIDIntervento As String
	Private pFolderTemp As String
	''' <summary>
	''' Keys read from the QTOGUID file, one per line. A QTO line counts towards the _intervento
	''' totals and groupings only when the part of its key before '#' is in this list.
	''' </summary>
	Private listaGUIDStruttureIntervento As List(Of String)
	''' <summary>
	''' Maps each lowercased property name to its summed value. mostra fills it and ButtonX1_Click
	''' passes it to the interpreter, so every key a formula can use is lowercase.
	''' </summary>
	Private dizionarioProprietà As Dictionary(Of String, Single)

	''' <summary>
	''' Category buckets from the first pass, each mapping a key from the second field of a QTO line
	''' to the raw lines with that key. Walls are keyed only by the part before '#' and the other
	''' categories by the whole field, so a door or window bucket is found only when a grouping id
	''' equals that field exactly.
	''' </summary>
	Private pdictPareti As Dictionary(Of String, List(Of String))
	Private pdictSoffitti As Dictionary(Of String, List(Of String))
	Private pdictPavimenti As Dictionary(Of String, List(Of String))
	Private pdictCoperture As Dictionary(Of String, List(Of String))
	Private pdictPorte As Dictionary(Of String, List(Of String))
	Private pdictSerramenti As Dictionary(Of String, List(Of String))
	Private pdictBalconi As Dictionary(Of String, List(Of String))


	Public Sub New(guidIntervento As String, folderTemp As String)
		MyBase.New()

		InitializeComponent()
		initControlli()

		pGUIDIntervento = guidIntervento
		pFolderTemp = folderTemp
		' The two fields must be set before this call, because mostra builds both file paths from
		' them.
		mostra()
	End Sub


	Private Sub initControlli()

	End Sub

	''' <summary>
	''' Reads the GUID list first, because the second QTO pass filters on it. It then reads the QTO
	''' file twice, because grouping lookups in the second pass need the door and window buckets
	''' from the first pass to be complete. Expected line layout:
	''' category|key[#grouping&amp;grouping...]|property|value.
	''' </summary>
	Private Sub mostra()

		' All collections are recreated here, so a missing QTO file still leaves an empty,
		' non-null dictionary for ButtonX1_Click.
		listaGUIDStruttureIntervento = New List(Of String)
		dizionarioProprietà = New Dictionary(Of String, Single)

		pdictPareti = New Dictionary(Of String, List(Of String))
		pdictSoffitti = New Dictionary(Of String, List(Of String))
		pdictPavimenti = New Dictionary(Of String, List(Of String))
		pdictCoperture = New Dictionary(Of String, List(Of String))
		pdictPorte = New Dictionary(Of String, List(Of String))
		pdictSerramenti = New Dictionary(Of String, List(Of String))
		pdictBalconi = New Dictionary(Of String, List(Of String))

		' Holds the distinct second-field values already handled for groupings, so a key's
		' groupings are not counted once per property line.
		Dim listaGUIDStruttureElaborate As New List(Of String)


		Dim nomeFileQTO As String = Path.Combine(pFolderTemp, "QTO_" & pGUIDIntervento & ".txt")

		Dim nomeFileGUID As Object = Path.Combine(pFolderTemp, "QTOGUID_" & pGUIDIntervento & ".txt")
		' Without the GUID file the list stays empty, so no line matches and only the plain
		' per-property totals are produced.
		If File.Exists(nomeFileGUID) Then
			Using sr_GUID As StreamReader = My.Computer.FileSystem.OpenTextFileReader(nomeFileGUID)
			While sr_GUID.Peek <> -1
				Dim line_GUID As String = sr_GUID.ReadLine()
				listaGUIDStruttureIntervento.Add(line_GUID)
			End While
			End Using
		End If


		If File.Exists(nomeFileQTO) Then
			Dim sr As StreamReader = My.Computer.FileSystem.OpenTextFileReader(nomeFileQTO)
			Try
			Dim line As String

			While sr.Peek <> -1
				line = sr.ReadLine()

				' Splits on '|' into items(0) category, items(1) key, items(2) property and
				' items(3) value. A line with fewer than two fields throws here. Lines whose
				' category matches no case are skipped in this pass but are still summed in the
				' second.
				Dim items As String() = line.Split(New Char() {"|"})

				Select Case items(0)
					Case "Pareti"
						If Not pdictPareti.ContainsKey(items(1).Split(New Char() {"#"})(0)) Then
							pdictPareti.Add(items(1).Split(New Char() {"#"})(0), New List(Of String))
						End If
						pdictPareti.Item(items(1).Split(New Char() {"#"})(0)).Add(line)
					Case "Soffitti"
						If Not pdictSoffitti.ContainsKey(items(1)) Then
							pdictSoffitti.Add(items(1), New List(Of String))
						End If
						pdictSoffitti.Item(items(1)).Add(line)
					Case "Pavimenti"
						If Not pdictPavimenti.ContainsKey(items(1)) Then
							pdictPavimenti.Add(items(1), New List(Of String))
						End If
						pdictPavimenti.Item(items(1)).Add(line)
					Case "Coperture"
						If Not pdictCoperture.ContainsKey(items(1)) Then
							pdictCoperture.Add(items(1), New List(Of String))
						End If
						pdictCoperture.Item(items(1)).Add(line)
					Case "Porte"
						If Not pdictPorte.ContainsKey(items(1)) Then
							pdictPorte.Add(items(1), New List(Of String))
						End If
						pdictPorte.Item(items(1)).Add(line)
					Case "Serramenti"
						If Not pdictSerramenti.ContainsKey(items(1)) Then
							pdictSerramenti.Add(items(1), New List(Of String))
						End If
						pdictSerramenti.Item(items(1)).Add(line)
					Case "Balconi"
						If Not pdictBalconi.ContainsKey(items(1)) Then
							pdictBalconi.Add(items(1), New List(Of String))
						End If
						pdictBalconi.Item(items(1)).Add(line)
				End Select
			End While

			' The file is reopened rather than rewound, so the second pass starts again from the
			' first line with the buckets now complete.
			sr.Close()
			sr = My.Computer.FileSystem.OpenTextFileReader(nomeFileQTO)

			While sr.Peek <> -1
				line = sr.ReadLine()

				Dim items As String() = line.Split(New Char() {"|"})

				' Every line, whatever its category, adds to the lowercased property total. Val
				' reads the leading number with '.' as the decimal separator and returns 0 for
				' text, so a value of "2,5" counts as 2.
				If Not dizionarioProprietà.ContainsKey(items(2).ToLower()) Then
					dizionarioProprietà.Add(items(2).ToLower(), Val(items(3)))
				Else
					dizionarioProprietà.Item(items(2).ToLower()) += Val(items(3))
				End If

				' Element 0 is the key checked against the GUID list, and element 1, when present,
				' is the '&'-separated list of groupings.
				Dim items_intervento_raggruppamenti As String() = items(1).Split(New Char() {"#"})
				If listaGUIDStruttureIntervento.Contains(items_intervento_raggruppamenti(0)) Then

					' Groupings are processed only on the first line of each distinct key. Every
					' line still adds to the _intervento sum below.
					Dim primaRigaChiave As Boolean = Not listaGUIDStruttureElaborate.Contains(items(1))
					If primaRigaChiave Then
						listaGUIDStruttureElaborate.Add(items(1))
					End If

					If primaRigaChiave AndAlso items_intervento_raggruppamenti.Length > 1 Then

						' Each grouping id is looked up as a door bucket first, then as a window
						' bucket, and an id found in neither adds nothing. The local totals below
						' restart at zero for every grouping.
						Dim items_raggruppamenti As String() = items_intervento_raggruppamenti(1).Split(New Char() {"&"})
						For i As Integer = 0 To items_raggruppamenti.Length - 1

							Dim Numero_Porte_Raggruppamento As Integer = 0
							Dim Porta_Area_Raggruppamento As Single = 0
							Dim Porta_Larghezza_Raggruppamento As Single = 0
							Dim Architrave_Porta_Raggruppamento As Single = 0
							Dim Porta_Altezza_Raggruppamento As Single = 0
							Dim Porta_Intradosso_Raggruppamento As Single = 0
							Dim Porta_Imbotte_Raggruppamento As Single = 0
							Dim Porta_Soglia_Raggruppamento As Single = 0

							Dim Numero_Serramenti_Raggruppamento As Integer = 0
							Dim Serramenti_Area_Raggruppamento As Single = 0
							Dim Numero_Architravi As Integer = 0
							Dim Architravi_lunghezza_Raggruppamento As Single = 0
							Dim Serramenti_Imbotte_Raggruppamento As Single = 0
							Dim Serramenti_ImbotteArea_Raggruppamento As Single = 0
							Dim Numero_Davanzali_Raggruppamento As Integer = 0
							Dim Serramenti_Davanzali_Lunghezza As Single = 0


							' Area feeds both the area and imbotte totals. Width is summed into
							' architrave and soglia but assigned to Porta_Larghezza, so with
							' several width lines the last one wins for the perimeter. Example:
							' width 0.9 and height 2.1 give intradosso 0.9*2 + 2.1*2 = 6.0.
							If pdictPorte.ContainsKey(items_raggruppamenti(i)) Then
								Numero_Porte_Raggruppamento += 1
								For Each line_raggruppamento As String In pdictPorte.Item(items_raggruppamenti(i))
									Dim items_raggruppamento As String() = line_raggruppamento.Split(New Char() {"|"})
									Select Case items_raggruppamento(2).ToLower()
										Case "Porta_Area".ToLower()
											Porta_Area_Raggruppamento += Val(items_raggruppamento(3))
											Porta_Imbotte_Raggruppamento += Val(items_raggruppamento(3))
										Case "Porta_Larghezza".ToLower()
											Porta_Larghezza_Raggruppamento = Val(items_raggruppamento(3))
											Architrave_Porta_Raggruppamento += Val(items_raggruppamento(3))
											Porta_Soglia_Raggruppamento += Val(items_raggruppamento(3))
										Case "Porta_Altezza".ToLower()
											Porta_Altezza_Raggruppamento = Val(items_raggruppamento(3))
									End Select
								Next
								Porta_Intradosso_Raggruppamento = Porta_Larghezza_Raggruppamento * 2 + Porta_Altezza_Raggruppamento * 2

								' Each key is created at 0 before the += below, which would
								' otherwise throw KeyNotFoundException on the first door.
								If Not dizionarioProprietà.ContainsKey("Numero_Porte_Raggruppamento".ToLower()) Then dizionarioProprietà.Add("Numero_Porte_Raggruppamento".ToLower(), 0)
								If Not dizionarioProprietà.ContainsKey("Porta_Area_Raggruppamento".ToLower()) Then dizionarioProprietà.Add("Porta_Area_Raggruppamento".ToLower(), 0)
								If Not dizionarioProprietà.ContainsKey("Architrave_Porta_Raggruppamento".ToLower()) Then dizionarioProprietà.Add("Architrave_Porta_Raggruppamento".ToLower(), 0)
								If Not dizionarioProprietà.ContainsKey("Porta_Intradosso_Raggruppamento".ToLower()) Then dizionarioProprietà.Add("Porta_Intradosso_Raggruppamento".ToLower(), 0)
								If Not dizionarioProprietà.ContainsKey("Porta_Imbotte_Raggruppamento".ToLower()) Then dizionarioProprietà.Add("Porta_Imbotte_Raggruppamento".ToLower(), 0)
								If Not dizionarioProprietà.ContainsKey("Porta_Soglia_Raggruppamento".ToLower()) Then dizionarioProprietà.Add("Porta_Soglia_Raggruppamento".ToLower(), 0)

								dizionarioProprietà.Item("Numero_Porte_Raggruppamento".ToLower()) += Numero_Porte_Raggruppamento
								dizionarioProprietà.Item("Porta_Area_Raggruppamento".ToLower()) += Porta_Area_Raggruppamento
								dizionarioProprietà.Item("Architrave_Porta_Raggruppamento".ToLower()) += Architrave_Porta_Raggruppamento
								dizionarioProprietà.Item("Porta_Intradosso_Raggruppamento".ToLower()) += Porta_Intradosso_Raggruppamento
								dizionarioProprietà.Item("Porta_Imbotte_Raggruppamento".ToLower()) += Porta_Imbotte_Raggruppamento
								dizionarioProprietà.Item("Porta_Soglia_Raggruppamento".ToLower()) += Porta_Soglia_Raggruppamento

							ElseIf pdictSerramenti.ContainsKey(items_raggruppamenti(i)) Then
								Numero_Serramenti_Raggruppamento += 1
								Numero_Architravi += 1
								Numero_Davanzali_Raggruppamento += 1

								For Each line_raggruppamento As String In pdictSerramenti.Item(items_raggruppamenti(i))
									Dim items_raggruppamento As String() = line_raggruppamento.Split(New Char() {"|"})
									Select Case items_raggruppamento(2).ToLower()
										Case "Serramento_Area".ToLower()
											Serramenti_Area_Raggruppamento += Val(items_raggruppamento(3))
										Case "Serramento_Larghezza".ToLower()
											Architravi_lunghezza_Raggruppamento += Val(items_raggruppamento(3))
											Serramenti_Davanzali_Lunghezza += Val(items_raggruppamento(3))
										Case "Serramento_Altezza".ToLower()

									End Select
								Next

								' Uses the same create-at-zero-then-add pattern as the door keys.
								If Not dizionarioProprietà.ContainsKey("Numero_Serramenti_Raggruppamento".ToLower()) Then dizionarioProprietà.Add("Numero_Serramenti_Raggruppamento".ToLower(), 0)
								If Not dizionarioProprietà.ContainsKey("Serramenti_Area_Raggruppamento".ToLower()) Then dizionarioProprietà.Add("Serramenti_Area_Raggruppamento".ToLower(), 0)
								If Not dizionarioProprietà.ContainsKey("Numero_Architravi".ToLower()) Then dizionarioProprietà.Add("Numero_Architravi".ToLower(), 0)
								If Not dizionarioProprietà.ContainsKey("Architravi_lunghezza_Raggruppamento".ToLower()) Then dizionarioProprietà.Add("Architravi_lunghezza_Raggruppamento".ToLower(), 0)
								If Not dizionarioProprietà.ContainsKey("Serramenti_Imbotte_Raggruppamento".ToLower()) Then dizionarioProprietà.Add("Serramenti_Imbotte_Raggruppamento".ToLower(), 0)
								If Not dizionarioProprietà.ContainsKey("Serramenti_ImbotteArea_Raggruppamento".ToLower()) Then dizionarioProprietà.Add("Serramenti_ImbotteArea_Raggruppamento".ToLower(), 0)
								If Not dizionarioProprietà.ContainsKey("Numero_Davanzali_Raggruppamento".ToLower()) Then dizionarioProprietà.Add("Numero_Davanzali_Raggruppamento".ToLower(), 0)
								If Not dizionarioProprietà.ContainsKey("Serramenti_Davanzali_Lunghezza".ToLower()) Then dizionarioProprietà.Add("Serramenti_Davanzali_Lunghezza".ToLower(), 0)

								dizionarioProprietà.Item("Numero_Serramenti_Raggruppamento".ToLower()) += Numero_Serramenti_Raggruppamento
								dizionarioProprietà.Item("Serramenti_Area_Raggruppamento".ToLower()) += Serramenti_Area_Raggruppamento
								dizionarioProprietà.Item("Numero_Architravi".ToLower()) += Numero_Architravi
								dizionarioProprietà.Item("Architravi_lunghezza_Raggruppamento".ToLower()) += Architravi_lunghezza_Raggruppamento
								dizionarioProprietà.Item("Serramenti_Imbotte_Raggruppamento".ToLower()) += Serramenti_Imbotte_Raggruppamento
								dizionarioProprietà.Item("Serramenti_ImbotteArea_Raggruppamento".ToLower()) += Serramenti_ImbotteArea_Raggruppamento
								dizionarioProprietà.Item("Numero_Davanzali_Raggruppamento".ToLower()) += Numero_Davanzali_Raggruppamento
								dizionarioProprietà.Item("Serramenti_Davanzali_Lunghezza".ToLower()) += Serramenti_Davanzali_Lunghezza

							End If
						Next

					End If

					' Runs for every matching line, not only the first line of its key, so these
					' totals equal the plain totals restricted to listed keys. Example: two lines
					' of property X with values 3 and 4 give x_intervento 7.
					If Not dizionarioProprietà.ContainsKey((items(2) & "_Intervento").ToLower()) Then
						dizionarioProprietà.Add((items(2) & "_Intervento").ToLower(), Val(items(3)))
					Else
						dizionarioProprietà.Item((items(2) & "_Intervento").ToLower()) += Val(items(3))
					End If


				End If

			End While

			' Counts distinct balcony keys, not lines. Add throws ArgumentException if a QTO line
			' already used the property name Numero_Balconi, in any case.
			dizionarioProprietà.Add("Numero_Balconi".ToLower(), pdictBalconi.Count)

			Finally
			' Closes whichever reader sr holds at that point, the reopened one after the second
			' pass, even if parsing throws.
			sr.Close()
			End Try

			' The buckets are needed only during loading, while the dictionary keeps the totals.
			listaGUIDStruttureElaborate.Clear()
			pdictPareti.Clear()
			pdictSoffitti.Clear()
			pdictPavimenti.Clear()
			pdictCoperture.Clear()
			pdictPorte.Clear()
			pdictSerramenti.Clear()

			' Adds one node per total, shown as "key value".
			For Each kvp As KeyValuePair(Of String, Single) In dizionarioProprietà
				TreeView1.Nodes.Add(kvp.Key & " " & kvp.Value.ToString())
			Next

		End If


	End Sub

	Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click

		' An empty box gives no lines and shows a message. Otherwise every line goes to
		' clInterprete together with the totals from mostra, and risultato is shown in TextBoxX2.
		Dim lista_testi As List(Of String) = TextBoxX1.Lines.ToList()
		If lista_testi.Count = 0 Then
			MsgBox("digita la formula")
		Else

			Dim interprete As New clInterprete(lista_testi, dizionarioProprietà)
			interprete.interpreta()
			TextBoxX2.Text = interprete.risultato.ToString()

		End If
	End Sub

End Class
End Namespace
