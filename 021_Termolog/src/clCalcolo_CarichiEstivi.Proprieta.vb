' Holds the shared state of a summer cooling-load calculation for one building of a project: the
' building and project references, a temporary folder, lookup tables, hourly weather data, and
' result objects for the with-storage and without-storage variants. The constructor only stores
' references and progress controls, reads the TXT-saving switch and deletes old TXT files.
' CaricaDati then fills the cooled-zone collection, the weather data and every table, and finally
' maps each room Id to its design temperature. The function_f11 to function_f23 helpers turn a
' value epsilon into a fixed coefficient by range lookup, and every routine runs under On Error
' Resume Next, so a failing step is skipped silently.
Imports System.IO
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Collections.Generic
Imports System.Net.Mail
Imports System.Drawing.Drawing2D
Imports RensaTra


Imports System.Data.OleDb

Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Calcoli
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Progetto

Imports System.Windows.Forms

<Serializable()>
Partial Public Class clCalcolo_CarichiEstivi

    Public Edificio As Archivi.Edificio.Edificio
    Dim progettoCorrente As Archivi.clProgetto
    Dim folderTemp As String = ""

    ' ======================================= variabili miste
    Protected AbilitaTXT As Boolean = False
    Dim swrScrivi As System.IO.StreamWriter
    Dim Con_Accumulo As Boolean
    Dim nProgr As Integer = 0
    'Con_SENZA_Accumulo o Con_Accumulo

    'Collezione con raffrescamento
    Public Property ZoneRiscaldate_conRAFF As Archivi.Edificio.clCollezione_ZoneRiscaldate

    Dim dictionaryFINESTRE As New Dictionary(Of Integer, Archivi.Elementi.Finestra)
    Dim dictionaryOPACHE As New Dictionary(Of Integer, Archivi.Elementi.Opaca)
    Dim istanzaINVOLUCRO As clInvolucro

    ''' <summary>
    ''' The result holders are created by auto-property initialisers, so they exist as soon as the
    ''' object is built, before any calculation writes into them.
    ''' </summary>
    Public Property outPRO_C_Ext As New clCalcolo_CarichiEstivi_OUTPUT_DatiEsterni
    Public Property outPRO_C_Irr As New clCalcolo_CarichiEstivi_OUTPUT_Irr

    ''' <summary>
    ''' Two parallel result objects, one per variant, so both outcomes can be kept side by side
    ''' after the calculation.
    ''' </summary>
    Public Property outPRO_C_Con_Accumulo As New clCalcolo_CarichiEstivi_OUTPUT
    Public Property outPRO_C_Senza_Accumulo As New clCalcolo_CarichiEstivi_OUTPUT

    Public Property dictionaryUI_Con_Accumulo As New Dictionary(Of String, clCalcolo_CarichiEstivi_OUTPUT)
    Public Property dictionaryUI_Senza_Accumulo As New Dictionary(Of String, clCalcolo_CarichiEstivi_OUTPUT)

    Public Property RisultatiImportanti As clRisultatiImportanti_CarichiEstivi

    '----------------------------------------------------------------------------------
    Const Roa As Double = 1.225
    Const Cpa As Double = 1.005
    Const R As Double = 2.501
    '----------------------------------------------------------------------------------

    'Array Tabella 3.22 Lambda=5-10
    Dim array_Tabella322_A(2, 2, 23) As Double
    'Array Tabella 3.22 Lambda=10-15
    Dim array_Tabella322_B(2, 2, 23) As Double
    'Array Tabella 3.22 Lambda=15-25
    Dim array_Tabella322_C(2, 2, 23) As Double
    'array_TABELLA_3_17
    Dim array_Tabella317(7, 2, 23) As Double
    'array_TABELLA_3_18
    Dim array_Tabella318(7, 2, 23) As Double
    'array_TABELLA_3_19
    Dim array_Tabella319(7, 2, 23) As Double
    'array_TABELLA_3_20
    Dim array_Tabella320(7, 2, 23) As Double
    'array_TABELLA_3_21
    Dim array_Tabella321_Con(7, 2, 23) As Double
    ''' <summary>
    ''' Table 3.21 is kept in two copies, one for the with-storage case and one for without; like
    ''' the 3.17 to 3.20 arrays each holds 8 x 3 x 24 values, because VB array bounds are inclusive.
    ''' </summary>
    Dim array_Tabella321_Senza(7, 2, 23) As Double
    'array dizionario temperatura progetto
    Dim dizionarioTProgettoC As New Dictionary(Of Integer, Double)

    'TEMPERATURE ESTERNE
    'SO, NO,N,SE,E,NE, orizzontale e tabella38
    Dim array_Tabella38(7, 3, 23) As Double
    'Sc, C, Pia Pz
    Dim array_Tabella39(3, 4, 23) As Double
    ''' <summary>
    ''' A 21 x 21 grid, index 0 to 20 in both dimensions, filled right after the Table 3.8 and 3.9
    ''' loaders in CaricaDati.
    ''' </summary>
    Dim array_Correzione_Tab38_Tab39(20, 20) As Double

    'TABELLA DATI METEO 8761 righe
    'Giorno_Prec, Ora_Prec,  Giorno_Att, Ora_Att, Gen,  Dir, Rad, Text
    Dim HashtableDatiMeteo As New System.Collections.Hashtable
    ''' <summary>
    ''' Upper bound 8760 gives 8761 slots, index 0 to 8760, one more than the 8760 hours of a
    ''' 365-day year.
    ''' </summary>
    Dim arrayDatiMeteo(8760) As STRUCT_DATO_METEREOLOGICO

    Public mostraStato As Boolean = True
    Private frm As Strumenti.frmStatus
    Private progressBar As Object = Nothing
    Private lblStato As System.Windows.Forms.Label = Nothing

    ''' <summary>
    ''' Returns the progress control passed to the constructor when there is one; only if none was
    ''' passed and a status form exists does it fall back to the form's ProgressBar1, otherwise
    ''' Nothing. It is typed Object, so any control can be passed.
    ''' </summary>
    Private ReadOnly Property Progress As Object
        Get
            If progressBar Is Nothing AndAlso frm IsNot Nothing Then
                Return frm.ProgressBar1
            Else
                Return progressBar
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same precedence for the status label: the explicit label first, then the form's lblStato,
    ''' else Nothing, so callers must check for Nothing before writing text.
    ''' </summary>
    Private ReadOnly Property Stato As System.Windows.Forms.Label
        Get
            If lblStato Is Nothing AndAlso frm IsNot Nothing Then
                Return frm.lblStato
            Else
                Return lblStato
            End If
        End Get
    End Property


    ''' <summary>
    ''' Construction performs no calculation and loads no data; CaricaDati must run before any
    ''' table, weather array or the design-temperature dictionary is read, otherwise they hold zeros
    ''' or are empty.
    ''' </summary>
    Public Sub New(ByVal _Edificio As Archivi.Edificio.Edificio,
                    ByVal _progettoCorrente As Archivi.clProgetto,
                   ByVal _folder As String,
                   Optional ByVal _progressBar As Object = Nothing,
                   Optional ByVal label As System.Windows.Forms.Label = Nothing)

        ' With Resume Next, a failure in AbilitaSalvataggioTXT leaves AbilitaTXT False and the old
        ' TXT files are still deleted.
        On Error Resume Next
        Me.Edificio = _Edificio
        Me.progettoCorrente = _progettoCorrente
        Me.folderTemp = _folder
        Me.progressBar = _progressBar
        Me.lblStato = label
        AbilitaTXT = Strumenti.Programma.AbilitaSalvataggioTXT()

        'CANCELLA i TXT datati precedentemente
        Cancella_TXT_Vecchi()
    End Sub


    Private Sub CaricaDati()
        On Error Resume Next
        ' The zone collection is rebuilt from the database on each call, with no filter, for this
        ' building; it must come first because the loop at the end walks its rooms.
        ZoneRiscaldate_conRAFF = New clCollezione_ZoneRiscaldate(Me.progettoCorrente, folderTemp, False)
        ZoneRiscaldate_conRAFF.RetrieveFromDB_CalcoloProgetto_C(clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Me.Edificio, "", True, True)

        Lettura_CSV_DatiMeteo_StazioneMeteo()

        CaricaDati_Tabella_3_8_PARETE()
        CaricaDati_Tabella_3_9_COPERTURA_PAVIMENTO()
        CaricaDati_Correzione_Tabelle_3_8__3_9()

        CaricaDati_Tabella_3_17()
        CaricaDati_Tabella_3_18()
        CaricaDati_Tabella_3_19()
        CaricaDati_Tabella_3_20()

        CaricaDati_Tabella_3_21_Con()
        CaricaDati_Tabella_3_21_Senza()

        CaricaDati_Tabella_3_22_A()
        CaricaDati_Tabella_3_22_B()
        CaricaDati_Tabella_3_22_C()

        ' Cleared before refilling so a second CaricaDati call does not collide with the keys of
        ' the previous one.
        dizionarioTProgettoC.Clear()

        Dim i As Integer
        For i = 0 To ZoneRiscaldate_conRAFF.Count - 1

            Dim j As Integer
            For j = 0 To ZoneRiscaldate_conRAFF(i).collLocali.Count - 1
                With ZoneRiscaldate_conRAFF(i).collLocali.Item(j)
                    ' Dictionary.Add throws on a repeated room Id; under Resume Next that room is
                    ' skipped, so the first room with a given Id keeps its design temperature.
                    dizionarioTProgettoC.Add(.Id, .TProgetto_C)
                End With
            Next
        Next

    End Sub


    ''' <summary>
    ''' Case clauses are tested in order and the first match wins, so a boundary value belongs to
    ''' the lower range: epsilon = 1.23 matches "1.065 To 1.23" and returns -0.0288748, not
    ''' -0.0260542, and exactly 6.2 falls in "4.5 To 6.2". A value matching no clause, such as NaN,
    ''' leaves the function at its default 0.
    ''' </summary>
    Private Function function_f23(ByVal epsilon As Double) As Double
        On Error Resume Next
        Select Case epsilon
            Case Is < 1.065
                function_f23 = -0.0220213
            Case 1.065 To 1.23
                function_f23 = -0.0288748
            Case 1.23 To 1.5
                function_f23 = -0.0260542
            Case 1.5 To 1.95
                function_f23 = -0.0139754
            Case 1.95 To 2.8
                function_f23 = 0.0012448
            Case 2.8 To 4.5
                function_f23 = 0.0558651
            Case 4.5 To 6.2
                function_f23 = 0.1310694
            Case Is > 6.2
                function_f23 = 0.2506212
        End Select
    End Function

    ''' <summary>
    ''' Same eight epsilon ranges and first-match rule as function_f23; only the coefficients
    ''' differ, e.g. epsilon 0.9 gives 0.0721249 and epsilon 3.0 gives -0.8230357.
    ''' </summary>
    Private Function function_f22(ByVal epsilon As Double) As Double
        On Error Resume Next
        Select Case epsilon
            Case Is < 1.065
                function_f22 = 0.0721249
            Case 1.065 To 1.23
                function_f22 = 0.065965
            Case 1.23 To 1.5
                function_f22 = -0.0639588
            Case 1.5 To 1.95
                function_f22 = -0.1519229
            Case 1.95 To 2.8
                function_f22 = -0.4620442
            Case 2.8 To 4.5
                function_f22 = -0.8230357
            Case 4.5 To 6.2
                function_f22 = -1.127234
            Case Is > 6.2
                function_f22 = -1.3765031
        End Select
    End Function

    ''' <summary>
    ''' Same ranges; the coefficient peaks at 0.2877813 in the 2.8 to 4.5 range and falls on either
    ''' side, so the result is not monotonic in epsilon.
    ''' </summary>
    Private Function function_f21(ByVal epsilon As Double) As Double
        On Error Resume Next
        Select Case epsilon
            Case Is < 1.065
                function_f21 = -0.0596012
            Case 1.065 To 1.23
                function_f21 = -0.0189325
            Case 1.23 To 1.5
                function_f21 = 0.055414
            Case 1.5 To 1.95
                function_f21 = 0.1088631
            Case 1.95 To 2.8
                function_f21 = 0.2255647
            Case 2.8 To 4.5
                function_f21 = 0.2877813
            Case 4.5 To 6.2
                function_f21 = 0.2642124
            Case Is > 6.2
                function_f21 = 0.1561313
        End Select
    End Function

    ''' <summary>
    ''' Same ranges; every result here is negative, lowest (-0.4118494) in the 2.8 to 4.5 range.
    ''' </summary>
    Private Function function_f13(ByVal epsilon As Double) As Double
        On Error Resume Next
        Select Case epsilon
            Case Is < 1.065
                function_f13 = -0.0620636
            Case 1.065 To 1.23
                function_f13 = -0.1513752
            Case 1.23 To 1.5
                function_f13 = -0.2210958
            Case 1.5 To 1.95
                function_f13 = -0.295129
            Case 1.95 To 2.8
                function_f13 = -0.3616149
            Case 2.8 To 4.5
                function_f13 = -0.4118494
            Case 4.5 To 6.2
                function_f13 = -0.3589221
            Case Is > 6.2
                function_f13 = -0.2504286
        End Select
    End Function

    ''' <summary>
    ''' Same ranges; for example epsilon 5.0 returns -1.5999137, while anything above 6.2 returns
    ''' -0.3272588.
    ''' </summary>
    Private Function function_f12(ByVal epsilon As Double) As Double
        On Error Resume Next
        Select Case epsilon
            Case Is < 1.065
                function_f12 = 0.5877285
            Case 1.065 To 1.23
                function_f12 = 0.6825954
            Case 1.23 To 1.5
                function_f12 = 0.4868735
            Case 1.5 To 1.95
                function_f12 = 0.1874525
            Case 1.95 To 2.8
                function_f12 = -0.3920403
            Case 2.8 To 4.5
                function_f12 = -1.2367284
            Case 4.5 To 6.2
                function_f12 = -1.5999137
            Case Is > 6.2
                function_f12 = -0.3272588
        End Select
    End Function

    ''' <summary>
    ''' Same ranges; all six helpers share the edges 1.065, 1.23, 1.5, 1.95, 2.8, 4.5 and 6.2, so
    ''' moving one edge means changing it in all six functions to keep them consistent.
    ''' </summary>
    Private Function function_f11(ByVal epsilon As Double) As Double
        On Error Resume Next
        Select Case epsilon
            Case Is < 1.065
                function_f11 = -0.0083117
            Case 1.065 To 1.23
                function_f11 = 0.1299457
            Case 1.23 To 1.5
                function_f11 = 0.3296958
            Case 1.5 To 1.95
                function_f11 = 0.5682053
            Case 1.95 To 2.8
                function_f11 = 0.873028
            Case 2.8 To 4.5
                function_f11 = 1.1326077
            Case 4.5 To 6.2
                function_f11 = 1.0601591
            Case Is > 6.2
                function_f11 = 0.677747
        End Select
    End Function

End Class
