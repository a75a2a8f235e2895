' Fills a Word report template with the sizing and check data for one group of generators, then
' saves it as a .doc file in a temporary folder. The constructor stores the chapter, paragraph and
' output folder and chooses the template from the first row of table P03. Stampa re-reads tables
' P01, P03 and P04 from the shared project instance as JSON lists of string dictionaries, loads
' the template into a TextControl created in code and fills each application field from the P04
' row chosen by the paragraph number. It then adds header and footer and saves to nomeFileFinale.
' Both the constructor and Stampa run under On Error Resume Next, so a failing statement is
' skipped without any error being reported.
Imports System.IO
Imports Newtonsoft.Json
Imports TERMOLOG.Strumenti
Imports TXTextControl

Public Class dimDispGen_PerStampa

	''' <summary>
	''' The chapter number written into the "capitolo" field. The constructor sets it to "1" when
	''' the caller passes an empty chapter.
	''' </summary>
	Private p_Capitolo As String
	''' <summary>
	''' Holds two things: the text for the "paragrafo" field and the 1-based P04 row index used by
	''' Stampa. The same value also forms the suffix of the output file name.
	''' </summary>
	Private p_paragrafo As String
	Private p_cartellaTEMP As String

	''' <summary>
	''' Shared project instance that supplies the P01, P03 and P04 tables as JSON text.
	''' </summary>
	Private progetto_da_termopad As cl_inail = cl_inail.IstanzaINAIL

	Dim settings As New JsonSerializerSettings
	Private dizionario As Dictionary(Of String, String)
	''' <summary>
	''' The three table lists start empty, so Count checks and indexing work before any table is
	''' read. Each deserialization replaces the whole list. When a table's text fails the guard, the
	''' list keeps whatever it held before.
	''' </summary>
	Private P01 As List(Of Dictionary(Of String, String)) = New List(Of Dictionary(Of String, String))
	Private P03 As List(Of Dictionary(Of String, String)) = New List(Of Dictionary(Of String, String))
	Private P04 As List(Of Dictionary(Of String, String)) = New List(Of Dictionary(Of String, String))

	Dim id_registrati As String
	Dim guid As String
	''' <summary>
	''' Set once in the constructor from nomeTemplate(). It stays "" if that call throws, because
	''' the constructor resumes after errors.
	''' </summary>
	Private _nomeTemplate As String = ""
	Private _nomeFileFinale As String
	''' <summary>
	''' Full path of the output document. It is known as soon as the object is built, but the file
	''' exists only after Stampa has saved it.
	''' </summary>
	Public ReadOnly Property nomeFileFinale As String
		Get
			Return _nomeFileFinale
		End Get

	End Property

	''' <summary>
	''' Loads P03 into the field as a side effect and returns the template path. It picks the VC
	''' template when the first P03 row has P03_selVaso "002", and the VA template in every other
	''' case, including when P03 is empty.
	''' </summary>
	Public Function nomeTemplate() As String
		Dim dbg As String
		dbg = progetto_da_termopad.ReadTable("P03")
		' Accepts only non-empty text that is not the literal "null" and that starts with "{" or
		' "[". AndAlso makes sure dbg is not Nothing before any string method is called on it.
		If Not dbg Is Nothing _
			AndAlso (dbg <> "" And dbg <> "null" _
			And (dbg.StartsWith("{") Or dbg.StartsWith("["))) _
			Then
			' A single JSON object is wrapped in brackets so it deserializes as a list with one
			' row. For example, {"a":"1"} becomes [{"a":"1"}].
			If dbg.StartsWith("{") Then dbg = "[" + dbg + "]"
			P03 = JsonConvert.DeserializeObject(dbg, Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
		End If

		' AndAlso stops the index P03(0) from being evaluated when the list is empty.
		If P03.Count > 0 AndAlso P03(0)("P03_selVaso") = "002" Then
			Return Path.Combine(Programma.Folder_Templates(), "INAIL_Relazione_dim_dispositivi_INAIL _VC_4.doc")
		Else
			Return Path.Combine(Programma.Folder_Templates(), "INAIL_Relazione_dim_dispositivi_INAIL _VA_4.doc")
		End If
	End Function




	''' <summary>
	''' Builds the printer for one P04 row. paragrafo should be a number from 1 up to the row count,
	''' because Stampa converts it to an index.
	''' </summary>
	Public Sub New(cartellaTEMP As String,
									_idreg As String, _guid As String,
									Optional capitolo As String = "", Optional paragrafo As String = "")
		' Any failing step is skipped and the object is still created. This can leave
		' _nomeTemplate or _nomeFileFinale unset.
		On Error Resume Next
		id_registrati = _idreg
		guid = _guid
		If capitolo = "" Then capitolo = "1"
		p_Capitolo = capitolo
		p_paragrafo = paragrafo
		p_cartellaTEMP = cartellaTEMP
		' The template is fixed at construction time. Later changes to P03 do not switch the
		' template that Stampa loads.
		_nomeTemplate = nomeTemplate()
		' For example, paragraph "2" gives "DIMENSIONAMENTO DISPOSITIVI GENERATORI_2.doc" inside
		' the temporary folder.
		_nomeFileFinale = Path.Combine(p_cartellaTEMP, "DIMENSIONAMENTO DISPOSITIVI GENERATORI_" + paragrafo + ".doc")
		progetto_da_termopad = cl_inail.IstanzaINAIL
	End Sub

	''' <summary>
	''' Produces and saves the document. A field whose value raises an error, such as a missing
	''' dictionary key or a row index out of range, keeps its template text, and the loop moves on
	''' to the next field.
	''' </summary>
	Public Sub Stampa()
		On Error Resume Next
		Dim dbg As String
		' Each table is read with the same guard and wrapping used in nomeTemplate. P03 is read
		' again here, so the generator powers reflect the current project data.
		dbg = progetto_da_termopad.ReadTable("P01")
		If Not dbg Is Nothing _
			AndAlso (dbg <> "" And dbg <> "null" _
			And (dbg.StartsWith("{") Or dbg.StartsWith("["))) _
			Then
			If dbg.StartsWith("{") Then dbg = "[" + dbg + "]"
			P01 = JsonConvert.DeserializeObject(dbg, Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
		End If
		dbg = progetto_da_termopad.ReadTable("P03")
		If Not dbg Is Nothing _
			AndAlso (dbg <> "" And dbg <> "null" _
			And (dbg.StartsWith("{") Or dbg.StartsWith("["))) _
			Then
			If dbg.StartsWith("{") Then dbg = "[" + dbg + "]"
			P03 = JsonConvert.DeserializeObject(dbg, Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
		End If
		dbg = progetto_da_termopad.ReadTable("P04")
		If Not dbg Is Nothing _
			AndAlso (dbg <> "" And dbg <> "null" _
			And (dbg.StartsWith("{") Or dbg.StartsWith("["))) _
			Then
			If dbg.StartsWith("{") Then dbg = "[" + dbg + "]"
			P04 = JsonConvert.DeserializeObject(dbg, Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
		End If

		' The control is never placed on a form. CreateControl forces its handle to be created
		' before the template is loaded into it.
		Dim _TxT As New TextControl()
		_TxT.CreateControl()

		StampaGenerica.CaricaFile(_TxT, _nomeTemplate, False)

		' Converts the 1-based paragraph to a 0-based list index, so paragraph "3" selects P04(2).
		' If the conversion fails, the statement is skipped and i_riga keeps its default of 0.
		Dim i_riga As Integer = CType(p_paragrafo, Int32) - 1

		Dim stringa_valvole As String = ""

		' The first parameter of each field is its name. Both sides are upper-cased, so template
		' names match in any letter case. Fields whose names have no Case below are left
		' unchanged.
		For Each field As ApplicationField In _TxT.ApplicationFields
			Select Case field.Parameters(0).ToUpper
				Case "capitolo".ToUpper : field.Text = p_Capitolo
				Case "paragrafo".ToUpper : field.Text = p_paragrafo
				' P04_Rif_Gen holds the generator numbers of the group as comma-separated text.
				Case "nomgruppogeneratori".ToUpper : field.Text = "Generatore/i " + P04(i_riga)("P04_Rif_Gen")
				Case "descrcircgen".ToUpper : field.Text = "Generatore/i " + P04(i_riga)("P04_Rif_Gen")
				' Counts the comma-separated entries, so "1,3" gives 2. A trailing comma adds an
				' empty entry, so "1,3," gives 3.
				Case "numcircgen".ToUpper : field.Text = P04(i_riga)("P04_Rif_Gen").Split(",").Length
				' Val reads only the leading number and returns 0 for text that is not numeric. It
				' always uses "." as the decimal mark, so "12,5" gives 12.
				Case "vacirc".ToUpper : field.Text = Val(P04(i_riga)("P04_Cont_Acqua"))
				Case "vacircgen".ToUpper : field.Text = Val(P04(i_riga)("P04_Cont_Acqua"))
				Case "qfcircgen".ToUpper
					Dim potwatt As Double = 0
					' Adds up P03_PotFoc01 over the listed generators, treating each number as a
					' 1-based row of P03. Entries that are zero, non-numeric or larger than the
					' P03 count are skipped. With "1,3" and two P03 rows, only row 0 contributes.
					For Each generatore As String In P04(i_riga)("P04_Rif_Gen").Split(",")
						If Val(generatore) > 0 And Val(generatore) <= P03.Count Then
							potwatt += Val(P03(Val(generatore) - 1)("P03_PotFoc01"))
						End If
					Next
					field.Text = potwatt
				Case "qucircgen".ToUpper
					field.Text = Val(P04(i_riga)("P04_VC_PotGlob"))

				Case "MarcaVeAperto".ToUpper : field.Text = P04(i_riga)("P04_VC_Fabbricante")
				Case "ModVeAperto".ToUpper : field.Text = P04(i_riga)("P04_VC_Modello")
				Case "FormaVeAperto".ToUpper : field.Text = P04(i_riga)("P04_VC_Modello")
				Case "VtotVeAperto".ToUpper : field.Text = Val(P04(i_riga)("P04_VA_CapTot"))
				Case "VutileVeAperto".ToUpper : field.Text = Val(P04(i_riga)("P04_VA_CapUt"))
				Case "VutileVeminAperto".ToUpper : field.Text = Val(P04(i_riga)("P04_dVA_VolVA"))
				Case "VutileVeApertoVer".ToUpper
					' SI/NO checks like this one compare the installed value against a value
					' computed and stored in the buf_ keys. They print SI only when the comparison
					' holds.
					If Val(P04(i_riga)("P04_VA_CapUt")) >= Val(P04(i_riga)("P04_buf_dVA_VolVA")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If
				Case "TubSicDVeAperto".ToUpper : field.Text = Val(P04(i_riga)("P04_Vaso_VA_TSDiamMinIn"))
				Case "TubSicDminVeAperto".ToUpper : field.Text = Val(P04(i_riga)("P04_dDminTS"))
				Case "TubSicDVeApertoVer".ToUpper
					If Val(P04(i_riga)("P04_Vaso_VA_TSDiamMinIn")) >= Val(P04(i_riga)("P04_buf_dDminTS")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If

				Case "TubCarDVeAperto".ToUpper : field.Text = Val(P04(i_riga)("P04_Vaso_VA_TCDiamMinIn"))
				Case "TubCarDminVeAperto".ToUpper : field.Text = Val(P04(i_riga)("P04_dDminTCarico"))
				Case "TubCarDVeApertoVer".ToUpper
					If Val(P04(i_riga)("P04_Vaso_VA_TCDiamMinIn")) >= Val(P04(i_riga)("P04_buf_dDminTCarico")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If


				Case "marcavscircgen".ToUpper
					field.Text = P04(i_riga)("P04_VC_Fabbricante")
				Case "modvscircgen".ToUpper
					field.Text = P04(i_riga)("P04_VC_Modello")
				Case "numvscircgen".ToUpper
					field.Text = Val(P04(i_riga)("P04_VC_NValvole"))
				Case "HvsVsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_VC_DisVS"))
				Case "PtVsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_VC_PresTar"))

				Case "SpVsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_VC_SovrP"))
				Case "QtvVsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dVQtScar"))
				Case "DoVsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_VC_DiaOri"))
				Case "AoVsCircGen".ToUpper
					' Area from a diameter: (d/2)^2·π/100, shown with two decimals. For example, d
					' = 20 gives 100·π/100 = 3.14.
					field.Text = Format((Val(P04(i_riga)("P04_buf_dDverovs")) / 2) ^ 2 * Math.PI / 100, "0.00")
				Case "KVsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dK"))
				Case "PscVsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dPtnomscar"))

				Case "MarcaVeCircGen".ToUpper
					field.Text = P04(i_riga)("P04_VC_Fabbricante")
				Case "ModVeCircGen".ToUpper
					field.Text = P04(i_riga)("P04_VC_Modello")

				Case "TipoVeCircGen".ToUpper
					' Maps the vessel type code: "001" is self-pressurised, "002" is diaphragm,
					' and any other code, including an empty one, is printed as pre-pressurised.
					Select Case P04(i_riga)("P04_selVaso_VC")
						Case "001"
							field.Text = "Autopressurizzato"
						Case "002"
							field.Text = "A diaframma"
						Case Else
							field.Text = "Pre-pressurizzato"
					End Select

				Case "TipoPresVeCircGen".ToUpper
					' Only vessel type "003" gets a pressure-regime description. Every other type
					' prints "--".
					If P04(i_riga)("P04_selVaso_VC") = "003" Then
						Select Case P04(i_riga)("P04_selVaso_VC")
							Case "003"
								Select Case P04(i_riga)("P04_selTipoPre_VC_d_buf")
									Case "001"
										field.Text = "A pressione variabile"
									Case "002"
										field.Text = "A pressione costante e livello variabile"
									Case Else
										field.Text = "A pressione e livello costante"
								End Select
							Case Else
								field.Text = "--"
						End Select
					Else
						field.Text = "--"
					End If
				Case "Prr_VeCircGen".ToUpper
					' Prints "--" for type "001", and for type "003" when the regime code is
					' "002". All other cases print the stored value as raw text, without Val.
					If P04(i_riga)("P04_selVaso_VC") = "001" OrElse (P04(i_riga)("P04_selVaso_VC") = "003" AndAlso P04(i_riga)("P04_buf_selTipoPre_VC_d") = "002") Then
						field.Text = "--"
					Else
						field.Text = P04(i_riga)("P04_buf_dPpre")
					End If
				Case "Vn_VeCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_VC_CapTot"))
				Case "Pve_VeCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_VC_PresPT"))
				Case "Pr_VeCircGen".ToUpper
					If P04(i_riga)("P04_selVaso_VC") = "001" Then
						field.Text = Val(P04(i_riga)("P04_buf_dVCPr"))
					Else
						field.Text = "--"
					End If
				Case "Hve_VeCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dVCdsv"))
				Case "Ve_VeCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_Ve"))
				Case "P1_VeCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dVCP1"))
				Case "P2_VeCircGen".ToUpper
					' Math.Round uses banker's rounding by default, so 2.25 becomes 2.2 and 2.35
					' becomes 2.4.
					field.Text = Math.Round(Val(P04(i_riga)("P04_buf_dVCP2")), 1)
				Case "Vfrac_VeCircGen".ToUpper
					' Water and gas volumes apply only to type "003" with regime "001". The same
					' condition is repeated for the gas field below.
					If P04(i_riga)("P04_selVaso_VC") = "003" AndAlso P04(i_riga)("P04_buf_selTipoPre_VC_d") = "001" Then
						field.Text = Val(P04(i_riga)("P04_buf_dVH2O"))
					Else
						field.Text = "--"
					End If
				Case "Vfrgas_VeCircGen".ToUpper
					If P04(i_riga)("P04_selVaso_VC") = "003" AndAlso P04(i_riga)("P04_buf_selTipoPre_VC_d") = "001" Then
						field.Text = Val(P04(i_riga)("P04_buf_dVolGas"))
					Else
						field.Text = "--"
					End If

				Case "MarcaVicCircGen".ToUpper
					field.Text = P04(i_riga)("P04_buf_MarcaValvIntC")
				Case "ModVicCircGen".ToUpper
					field.Text = P04(i_riga)("P04_buf_ModelloValvIntC")
				Case "MisVicCircGen".ToUpper
					field.Text = P04(i_riga)("P04_buf_MisuraValvIntC")
				Case "Dp_VicCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dPvera"))
				Case "Dpamm_VicCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dPlim"))

				Case "MarcaVscCircGen".ToUpper
					' A discharge flow of zero, which Val also returns for empty or non-numeric
					' text, means "-" is printed for every field of this valve group.
					If Val(P04(i_riga)("P04_VSCPortata")) = 0 Then
						field.Text = "-"
					Else
						field.Text = P04(i_riga)("P04_buf_MarcaValvScarT")
					End If
				Case "ModVscCircGen".ToUpper
					If Val(P04(i_riga)("P04_VSCPortata")) = 0 Then
						field.Text = "-"
					Else
						field.Text = P04(i_riga)("P04_buf_ModelloValvScarT")
					End If
				Case "NumVscCircGen".ToUpper
					If Val(P04(i_riga)("P04_VSCPortata")) = 0 Then
						field.Text = "-"
					Else
						field.Text = ""
					End If
				Case "Qsc_VscCircGen".ToUpper
					If Val(P04(i_riga)("P04_VSCPortata")) = 0 Then
						field.Text = "-"
					Else
						field.Text = Val(P04(i_riga)("P04_VSCPortata"))
					End If
				Case "ReintVscCircGen".ToUpper
					If Val(P04(i_riga)("P04_VSCPortata")) = 0 Then
						field.Text = "-"
					Else
						Select Case P04(i_riga)("P04_sel_VSCrei")
							Case "001"
								field.Text = "Parziale"
							Case Else
								field.Text = "Totale"
						End Select
					End If

				Case "Pmin_VsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dPtvsmin"))
				Case "Pmax_VsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dPtvsmax"))
				Case "Pt_VerificaVsCircGen".ToUpper
					' The set pressure passes when it lies in the closed range from min to max,
					' with both ends included.
					If Val(P04(i_riga)("P04_VC_PresTar")) >= Val(P04(i_riga)("P04_buf_dPtvsmin")) _
						And Val(P04(i_riga)("P04_VC_PresTar")) <= Val(P04(i_riga)("P04_buf_dPtvsmax")) _
					Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If

				Case "QtvLim_VsCircGen".ToUpper
					' Divides the global power among the valves, so 600 with 2 valves gives 300.
					' If the valve count is 0 or missing, this Double division gives Infinity, or
					' NaN for 0/0, instead of raising an error.
					field.Text = Val(P04(i_riga)("P04_VC_PotGlob")) / Val(P04(i_riga)("P04_VC_NValvole"))
				Case "Qtv_VerificaVsCircGen".ToUpper
					' The same per-valve share as the limit printed above. Keep the two
					' expressions in step.
					If Val(P04(i_riga)("P04_buf_dVQtScar")) >= Val(P04(i_riga)("P04_VC_PotGlob")) / Val(P04(i_riga)("P04_VC_NValvole")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If
				Case "Q_VsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_VC_PorScar"))
				Case "QLim_VsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dVQvs")) / Val(P04(i_riga)("P04_VC_NValvole"))
				Case "Q_VerificaVsCircGen".ToUpper
					If Val(P04(i_riga)("P04_VC_PorScar")) >= Val(P04(i_riga)("P04_buf_dVQvs")) / Val(P04(i_riga)("P04_VC_NValvole")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If
				Case "SpVsCircGenbar".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dPtnomscar")) - Val(P04(i_riga)("P04_buf_dPtvs"))
				Case "SpLim_VsCircGen".ToUpper
					' The overpressure limit is 20% of the set pressure, but never less than 0.1.
					' A set pressure of 3 gives 0.6, and 0.4 gives 0.08, which is raised to 0.1.
					field.Text = Math.Max(Val(P04(i_riga)("P04_buf_dPtvs")) * 0.2, 0.1)
				Case "Sp_VerificaVsCircGen".ToUpper
					If Val(P04(i_riga)("P04_buf_dPtnomscar")) - Val(P04(i_riga)("P04_buf_dPtvs")) <= Math.Max(Val(P04(i_riga)("P04_buf_dPtvs")) * 0.2, 0.1) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If
				Case "ScVsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dPtvs")) - Val(P04(i_riga)("P04_buf_dPtchius"))
				Case "ScLim_VsCircGen".ToUpper
					' The closing limit uses the same 20% rule with a floor of 0.5. A set pressure
					' of 3 gives 0.6, and 2 gives 0.4, which is raised to 0.5.
					field.Text = Math.Max(Val(P04(i_riga)("P04_buf_dPtvs")) * 0.2, 0.5)
				Case "Sc_VerificaVsCircGen".ToUpper
					' The 0.0001 added to the 20% term lets a difference that equals the printed
					' limit still pass despite floating-point rounding. The printed limit above
					' has no such margin.
					If Val(P04(i_riga)("P04_buf_dPtvs")) - Val(P04(i_riga)("P04_buf_dPtchius")) <= Math.Max(Val(P04(i_riga)("P04_buf_dPtvs")) * 0.2 + 0.0001, 0.5) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If
				Case "DoLim_VsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dDminvs"))
				Case "Do_VerificaVsCircGen".ToUpper
					' This check uses a strict ">", so an orifice exactly equal to the minimum
					' prints NO.
					If Val(P04(i_riga)("P04_VC_DiaOri")) > Val(P04(i_riga)("P04_buf_dDminvs")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If
				Case "PscLim_VsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dPgn"))
				Case "Psc_VerificaVsCircGen".ToUpper
					If Val(P04(i_riga)("P04_buf_dPtnomscar")) < Val(P04(i_riga)("P04_buf_dPgn")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If
				Case "NumMinVsCircGen".ToUpper
					' At least two valves are required when the global power is above 500, and one
					' otherwise. The check below applies the same threshold.
					If Val(P04(i_riga)("P04_VC_PotGlob")) > 500 Then
						field.Text = 2
					Else
						field.Text = 1
					End If
				Case "Num_VerificaVsCircGen".ToUpper
					If Val(P04(i_riga)("P04_VC_NValvole")) >= IIf(Val(P04(i_riga)("P04_VC_PotGlob")) > 500, 2, 1) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If
				Case "AtubVsCircGen".ToUpper
					' Both areas are divided by 100 for display only. The check compares the raw
					' stored values.
					field.Text = Val(P04(i_riga)("P04_buf_dAveraEsp")) / 100
				Case "AtubLimVsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dAminEsp")) / 100
				Case "Atub_VerificaVsCircGen".ToUpper
					If Val(P04(i_riga)("P04_buf_dAveraEsp")) >= Val(P04(i_riga)("P04_buf_dAminEsp")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If
				Case "DscVsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dDveroScar"))
				Case "DscLimVsCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dDminScar"))
				Case "Dsc_VerificaVsCircGen".ToUpper
					If Val(P04(i_riga)("P04_buf_dDveroScar")) >= Val(P04(i_riga)("P04_buf_dDminScar")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If

				Case "PtpPrCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dPressostato_Pvera"))
				Case "PtpLimPrCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dPressostato_Pmax"))
				Case "Ptp_VerificaPrCircGen".ToUpper
					If Val(P04(i_riga)("P04_buf_dPressostato_Pvera")) < Val(P04(i_riga)("P04_buf_dPressostato_Pmax")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If

				Case "ScalaManCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_DCfino"))
				Case "ScalaManLimCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dManPmax"))
				Case "PtpPrUmCircGen".ToUpper
					field.Text = P04(i_riga)("P04_DCMan")
				Case "Scala_VerificaManCircGen".ToUpper
					If Val(P04(i_riga)("P04_DCfino")) < Val(P04(i_riga)("P04_buf_dManPmax")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If

				Case "P1Lim_VeCircGen".ToUpper
					' The fixed 1.5 shown here is also hard-coded in the check below, so the two
					' must be changed together.
					field.Text = 1.5
				Case "P1Verifica_VeCircGen".ToUpper
					If Val(P04(i_riga)("P04_buf_dVCP1")) >= 1.5 Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If
				Case "PrLim_VeCircGen".ToUpper
					' The 0.15 limit and its check apply only to vessel type "001". All other
					' types print "--".
					If P04(i_riga)("P04_selVaso_VC") = "001" Then
						field.Text = 0.15
					Else
						field.Text = "--"
					End If
				Case "PrVerifica_VeCircGen".ToUpper
					If P04(i_riga)("P04_selVaso_VC") = "001" Then
						If Val(P04(i_riga)("P04_buf_dVCPr")) >= 0.15 Then
							field.Text = "SI"
						Else
							field.Text = "NO"
						End If
					Else
						field.Text = "--"
					End If
				Case "VnLim_VeCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dVol"))
				Case "VnVerifica_VeCircGen".ToUpper
					If Val(P04(i_riga)("P04_VC_CapTot")) >= Val(P04(i_riga)("P04_buf_dVol")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If
				Case "PveLim_VeCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dVCPtargamin"))
				Case "PveVerifica_VeCircGen".ToUpper
					If Val(P04(i_riga)("P04_VC_PresPT")) >= Val(P04(i_riga)("P04_buf_dVCPtargamin")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If
				Case "Dint_VeCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dDveroEspV"))
				Case "DintLim_VeCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dDminEsp"))
				Case "DintVerifica_VeCircGen".ToUpper
					If Val(P04(i_riga)("P04_buf_dDveroEspV")) >= Val(P04(i_riga)("P04_buf_dDminEsp")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If
				Case "R_VeCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dRveroEsp"))
				Case "RLim_VeCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_dRminEsp"))
				Case "RVerifica_VeCircGen".ToUpper
					If Val(P04(i_riga)("P04_buf_dRveroEsp")) >= Val(P04(i_riga)("P04_buf_dRminEsp")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If

				Case "DpVerifica_VicCircGen".ToUpper
					' The pressure drop passes when it is no greater than the admissible value.
					If Val(P04(i_riga)("P04_buf_dPvera")) <= Val(P04(i_riga)("P04_buf_dPlim")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If


				Case "QscLim_VscCircGen".ToUpper
					field.Text = Val(P04(i_riga)("P04_buf_QminScarico"))
				Case "QscVerifica_VscCircGen".ToUpper
					If Val(P04(i_riga)("P04_buf_QScaricoVera")) >= Val(P04(i_riga)("P04_buf_QminScarico")) Then
						field.Text = "SI"
					Else
						field.Text = "NO"
					End If

			End Select
		Next
		' Header and footer are added after all fields are filled, and the file is written to the
		' path fixed in the constructor.
		StampaGenerica.Aggiungi_Intestazione_PieDiPagina(_TxT, True, "")
		StampaGenerica.SalvaDOC(_TxT, _nomeFileFinale)

		' Runs even when earlier statements failed, because Resume Next carries execution through
		' to this line, so the control is always released.
		_TxT.Dispose()
	End Sub

End Class
