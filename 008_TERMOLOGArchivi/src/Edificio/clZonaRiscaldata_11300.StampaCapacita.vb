' Converts a zone's building-use subcategories between enum values and per-category list
' positions, and turns the stored list choices for floors, external walls, insulation and plaster
' into printable Italian labels. It also builds a Word report of the zone's annual schedules from
' a template, and deep-copies the zone through binary serialization. The report path is fixed:
' load the template, collect this zone's schedulings that are in use and give them codes, fill the
' template fields by parameter name, then save to a temporary file named after the zone.
Imports System.Xml.Serialization
Imports System.Math
Imports TERMOLOG.Strumenti.UtilityHTML
Imports System.Runtime.Serialization.Formatters.Binary
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Strumenti

Namespace Edificio
Partial Public Class clZonaRiscaldata_11300
	Implements ICloneable

#Region "EN 11300 ClasseA1, ClasseA2 IMPIANTI TERMICI NEL SETTORE RESIDENZIALE; clasee B IMPIANTI TERMICI NEL SETTORE TERZIARIO"

	Public Enum E_CASO_VENTILAZIONE
		A = 0
		B
		C
	End Enum

	''' <summary>
	''' The result is a position within the subcategory's own category, so different categories
	''' share indices: residential and libraries give 0 and 1 just as they do in other groups. Any
	''' subcategory not listed falls out of the Select and returns 0.
	''' </summary>
	Public Shared Function SubClassificazione_DaEnum_aIndex(ByVal _SubClassificazione_ As clProgetto.E_SUBCLASSIFICAZIONE) As Integer
		On Error Resume Next
		Select Case _SubClassificazione_
			Case clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali
				Return 0
			Case clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi
				Return 1
			Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Luoghi_di_culto_mostre_musei
				Return 0
			Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Biblioteche
				Return 1
			Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti
				Return 0
			Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Bar
				Return 1
			Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche
				Return 2
		End Select
	End Function

	''' <summary>
	''' The category is required because indices overlap between categories. For example, (E_4_3, 1)
	''' gives Bar but (E_4_2, 1) gives Biblioteche. An unlisted category or index returns the enum's
	''' zero value.
	''' </summary>
	Public Shared Function SubClassificazione_DaIndex_aEnum(ByVal classificazione As clProgetto.E_CLASSIFICAZIONE, ByVal indexSubClassificazione As Integer) As clProgetto.E_SUBCLASSIFICAZIONE
		On Error Resume Next
		Select Case classificazione
			Case clProgetto.E_CLASSIFICAZIONE.E_1_1
				Select Case indexSubClassificazione
					Case 0
						Return clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali
					Case 1
						Return clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi
				End Select
			Case clProgetto.E_CLASSIFICAZIONE.E_4_2
				Select Case indexSubClassificazione
					Case 0
						Return clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Luoghi_di_culto_mostre_musei
					Case 1
						Return clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Biblioteche
				End Select
			Case clProgetto.E_CLASSIFICAZIONE.E_4_3
				Select Case indexSubClassificazione
					Case 0
						Return clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti
					Case 1
						Return clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Bar
					Case 2
						Return clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche
				End Select
		End Select
	End Function

	''' <summary>
	''' Declared without a return type, so the result is an Object; an index outside 0 to 2 returns
	''' Nothing.
	''' </summary>
	Public Function Stampa_CapacitaTermicaTabellare_Pavimenti()
		On Error Resume Next
		Select Case cmbPavimenti_11300
			Case 0
				Return "Tessile"
			Case 1
				Return "Legno"
			Case 2
				Return "Piastrelle"
		End Select
	End Function
    ''' <summary>
    ''' The label depends on three choices. Interior insulation gives "Qualsiasi" whatever the
    ''' plaster and wall. With absent or external insulation, gypsum offers two wall classes and
    ''' mortar offers three. So insulation 1, gypsum 0 and wall 2 match no case and return Nothing.
    ''' </summary>
    Public Function Stampa_CapacitaTermicaTabellare_ParetiEsterne() As String
        On Error Resume Next
        Select Case cmbIsolamento_11300
            Case 0 'Interno
                Return "Qualsiasi"
            Case 1 'Assente/Esterno
                Select Case cmbIntonaco_11300
                    Case 0 'Gesso
                        Select Case cmbParetiEsterne_11300
                            Case 0 'Leggera/Blocchi
                                Return "Parete leggera/Blocchi"
                            Case 1 'Medio/Pesante
                                Return "Parete di peso medio/pesante"
                        End Select
                    Case 1 'Malta
                        Select Case cmbParetiEsterne_11300
                            Case 0 'Leggera/Blocchi
                                Return "Parete leggera/Blocchi"
                            Case 1 'Media
                                Return "Parete di peso medio"
                            Case 2 'Pesante
                                Return "Parete pesante"
                        End Select
                End Select
        End Select
    End Function
    Public Function Stampa_CapacitaTermicaTabellare_Isolamento() As String
        On Error Resume Next
        Select Case cmbIsolamento_11300
            Case 0 'Interno
                Return "Interno"
            Case 1 'Assente/Esterno
                Return "Assente/Esterno"
        End Select
    End Function
    Public Function Stampa_CapacitaTermicaTabellare_Intonaco() As String
        On Error Resume Next
        Select Case cmbIntonaco_11300
            Case 0
                Return "Gesso"
            Case 1
                Return "Malta"
        End Select
    End Function


    Public Function StampaSchedule() As String
        On Error Resume Next
        'verificare presenza di documento word template
        Dim pathTemplateIDRAULICO As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Diagnosi_Cap10_schedule_annuale.doc")

        ' The zone GUID in the file name keeps reports of different zones apart in the shared
        ' temporary folder.
        Dim pathTemp As String = IO.Path.Combine(ClGlobal.folderTemp, "schedule_" & Me.GUID & ".doc")

        'cancellare file temporaneo precedente
        If IO.File.Exists(pathTemp) Then
            ' Deleting first means that a failed save leaves no file at this path, rather than an
            ' earlier report.
            IO.File.Delete(pathTemp)
        End If

        'caricare il file template
        Using textControl As New TXTextControl.TextControl
            ' The control is not hosted on a form, so its handle is created explicitly before
            ' anything is loaded.
            textControl.CreateControl()
            Dim loadSettings As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord}
            textControl.Selection.Load(pathTemplateIDRAULICO, TXTextControl.StreamType.MSWord, loadSettings)

            Dim definiti = ClGlobal.getScheduling()
            ' Cloning and then clearing gives an empty collection of the same type, ready to hold
            ' only the schedulings in use.
            Dim usati As clSchedulings = definiti.Clone
            usati.Clear()
            For Each scheduling In definiti.FindZona(Me.GUID)
                If Not scheduling.Usato Then
                    Continue For
                End If
                ' Codes follow the order of use, numbered from 1, so unused schedulings leave no
                ' gaps in the sequence.
                scheduling.Codice = RensaTra.Excel.CSVReader.GetColumnName(CUInt(usati.Count + 1))
                usati.Add(scheduling)
            Next

            'sostituzione tag
            For Each Field As TXTextControl.ApplicationField In textControl.ApplicationFields
                ' Both sides are upper-cased, so template parameter names match regardless of
                ' case.
                Select Case Field.Parameters(0).ToUpper
                    Case "nomeUI".ToUpper
                        ' The zone's parent unit is looked up by GUID_UI to print its name.
                        Field.Text = ClGlobal.edificio.UnitàImmobiliari.Find(Me.GUID_UI).Nome
                    Case "nomezona".ToUpper
                        Field.Text = Me.Descrizione
                    Case "Sutile".ToUpper
                        Field.Text = Me.SupUtile.ToString("N2")
                    Case "Capacitamobili".ToUpper
                        Field.Text = Me.capacita_termica_areica_kJ_m2K.ToString("N2")
                    Case "fcint".ToUpper
                        Field.Text = Me.inEN_ISO_DIS_52016.f_int_c.ToString("N2")
                    Case "fcsol".ToUpper
                        Field.Text = Me.inEN_ISO_DIS_52016.f_sol_c.ToString("N2")
                    Case "fh".ToUpper
                        Field.Text = Me.inEN_ISO_DIS_52016.f_H_c.ToString("N2")
                    Case "fc".ToUpper
                        Field.Text = Me.inEN_ISO_DIS_52016.f_C_c.ToString("N2")
                    Case "MeseSchedule".ToUpper
                        Field.Text = ""
                        ' The field is emptied and the cursor moved to where it started, so the
                        ' table at that position is the one filled with the monthly values of the
                        ' used schedulings.
                        textControl.InputPosition = New TXTextControl.InputPosition(Field.Start)
                        Dim tableSchedule As TXTextControl.Table = textControl.Tables.GetItem
                        usati.SostituisciCampi_Stampa(textControl, tableSchedule)
                    Case "schedulesingolo".ToUpper
                        Field.Text = ""
                        textControl.InputPosition = New TXTextControl.InputPosition(Field.Start)
                        ' Each used scheduling is printed to its own document, which is inserted
                        ' at the cursor and then deleted. A scheduling whose file was not produced
                        ' is skipped.
                        For Each scheduling In usati
                            Dim pathTempSingolo = scheduling.Stampa()
                            If IO.File.Exists(pathTempSingolo) Then
                                textControl.Selection.Load(pathTempSingolo, TXTextControl.StreamType.MSWord, loadSettings)
                                IO.File.Delete(pathTempSingolo)
                            End If
                        Next

                End Select
            Next
            ' Saving happens inside the Using block, while the control still holds the filled
            ' document.
            GestoreTxtControl.SalvaFile(textControl, pathTemp)
        End Using

        Return pathTemp
    End Function
#End Region


#Region "Clone Oggetti Classe"
	''' <summary>
	''' Deep copy: the whole object graph is serialized into memory and read back, so every
	''' referenced type must be serializable.
	''' </summary>
	Public Function Clone() As Object Implements System.ICloneable.Clone
		Dim _memoryStream As New System.IO.MemoryStream
		Dim _binaryFormatter As New BinaryFormatter
		_binaryFormatter.Serialize(_memoryStream, Me)
		' Serialize leaves the stream at its end, so it is rewound before deserializing.
		_memoryStream.Seek(0, IO.SeekOrigin.Begin)
		Dim obj As clZonaRiscaldata_11300 = _binaryFormatter.Deserialize(_memoryStream)
		_memoryStream.Close()
		Return obj
	End Function

#End Region

	''' <summary>
	''' Values 5 and 6 are the combined intermediate classes that follow the five single structure
	''' classes.
	''' </summary>
	Public Enum E_STRUTTURA_CONSIP

		MoltoLeggera = 0
		Leggera = 1
		Media = 2
		Pesante = 3
		MoltoPesante = 4
		Leggera_Media = 5
		Media_Pesante = 6

	End Enum

	''' <summary>
	''' Members are grouped by the category prefix in their names, and numbering runs from 0 to 17
	''' without gaps across groups, so one integer identifies both the category and the activity.
	''' </summary>
	Public Enum E_UMDEUM_TIPO_ATTIVITA
		[E_1_E_2_E_3_E_7_Seduto_in_attività_leggera] = 0

		[E_1_E_2_E_3_E_7_Seduto_in_attività_media] = 1
		[E_1_E_2_E_3_E_7_In_cammino] = 2

		[E_4_1_E_4_2_Seduto_a_riposo] = 3
		[E_4_1_E_4_2_In_cammino] = 4


		[E_4_3_Ristoranti_Bar_Seduto_a_riposo] = 5
		[E_4_3_Ristoranti_Bar_In_cammino] = 6

		[E_4_3_Sale_da_ballo_discoteche_In_cammino] = 7
		[E_4_3_Sale_da_ballo_discoteche_Danza_moderata] = 8
		[E_4_3_Sale_da_ballo_discoteche_Attività_atletica] = 9

		[E_5_In_piedi_lavoro_leggero] = 10
		[E_5_In_cammino] = 11
		[E_5_In_movimento] = 12


		[E_6_In_cammino] = 13
		[E_6_Attività_atletica] = 14

		[E_8_In_cammino] = 15
		[E_8_In_piedi_lavoro_medio] = 16
		[E_8_In_piedi_lavoro_pesante] = 17
	End Enum

End Class


End Namespace
