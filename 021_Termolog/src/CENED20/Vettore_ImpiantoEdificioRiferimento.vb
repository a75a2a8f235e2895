' Holds, for one energy carrier chosen by Tipo, fifteen twelve-month arrays of energy values read
' from a CSV-derived DataTable, and derives a yearly total and a CO2 figure from them. CaricaDati
' first resets every array to twelve zeros. It then asks GetValori, once per variable name, for
' that variable's values, passing the key pair INDICE with the numeric value of Tipo, and copies
' them only when exactly twelve come back. EnergiaTotale adds all fifteen arrays over all twelve
' months, and CO2 multiplies that total by the fixed per-carrier factor from FattoreCO2. Tipo must
' be set, through the constructor or the property, before CaricaDati runs; otherwise INDICE is
' sent as 0 (NC).
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports TERMOLOG.DatiClimaticiRegione
Imports TERMOLOG.DestinazioneUso
Imports TERMOLOG.Destinazione

Namespace CENED20

    ''' <summary>
    ''' CLASSE PER LEGGERE IL FILE "EdificioRiferimento\VetImpEdRif.csv"
    ''' </summary>
    <Serializable>
    <XmlRoot("VetImpEdRif")> Public Class Vettore_ImpiantoEdificioRiferimento

#Region "COMBUSTIBILI VETTORI ENERETICI"
        ''' <summary>
        ''' NC is 0 and the other members count up from 1 in declaration order, so Gas_naturale is
        ''' 1, Gasolio is 3, Teleraffrescamento is 10 and Eolico is 16. That integer is what
        ''' GetValori sends as INDICE, so reordering or inserting members changes which CSV rows
        ''' each carrier reads.
        ''' </summary>
        Public Enum COMBUSTIBILE_VETTORE
            NC = 0
            <Description("GAS")> Gas_naturale
            <Description("GPL")> GPL
            <Description("GASO")> Gasolio
            <Description("OLIO")> Olio_combustibile
            <Description("CARB")> Carbone
            <Description("BIO_S ")> Biomasse_solide
            <Description("BIO_L ")> Biomasse_liquide_e_gassose
            <Description("EL")> Energia_elettrica
            <Description("TH")> Teleriscaldamento
            <Description("TC")> Teleraffrescamento
            <Description("RSU")> RSU_teleriscaldamento
            <Description("SOL")> Solare_termico
            <Description("FV")> Fotovoltaico
            <Description("FREE_C ")> Calore_esterno_free_cooling
            <Description("PDC")> Calore_esterno_pdc
            <Description("EOLICO")> Eolico
        End Enum
        ''' <summary>
        ''' RESTITUISCE O IMPOSTA IL COMBUSTIBILE VETTORE
        ''' </summary>
        <XmlAttribute("v")> Public Property Tipo As COMBUSTIBILE_VETTORE

        ''' <summary>
        ''' valori "eh_del" 1 - gennaio ~ 12 - dicembre (350:353)
        ''' </summary>
        <XmlArray("v1")> <XmlArrayItem("i")> Public eh_del(11) As Single
        ''' <summary>
        ''' valori "ew_del" 1 - gennaio ~ 12 - dicembre (358:361) 
        ''' </summary>
        <XmlArray("v2")> <XmlArrayItem("i")> Public ew_del(11) As Single
        ''' <summary>
        ''' valori "ec_del" 1 - gennaio ~ 12 - dicembre (366:369) 
        ''' </summary>
        <XmlArray("v3")> <XmlArrayItem("i")> Public ec_del(11) As Single

        ''' <summary>
        ''' valori "eh_prod_el_del" 1 - 12 [MJ] (380:383) 
        ''' </summary>
        <XmlArray("v4")> <XmlArrayItem("i")> Public eh_prod_el_del(11) As Single
        ''' <summary>
        ''' valori "ew_prod_el_del" 1 - 12 [MJ] (388:391) 
        ''' </summary>
        <XmlArray("v5")> <XmlArrayItem("i")> Public ew_prod_el_del(11) As Single
        ''' <summary>
        ''' valori "ec_prod_el_del" 1 - 12 [MJ] (396:399) 
        ''' </summary>
        <XmlArray("v6")> <XmlArrayItem("i")> Public ec_prod_el_del(11) As Single
        ''' <summary>
        ''' valori "ev_prod_el_del" 1 - 12 [MJ] (400:403) 
        ''' </summary>
        <XmlArray("v7")> <XmlArrayItem("i")> Public ev_prod_el_del(11) As Single
        ''' <summary>
        ''' valori "el_prod_el_del" 1 - 12 [MJ] (404:407) 
        ''' </summary>
        <XmlArray("v8")> <XmlArrayItem("i")> Public el_prod_el_del(11) As Single
        ''' <summary>
        ''' valori "et_prod_el_del" 1 - 12 [MJ] (408:411) 
        ''' </summary>
        <XmlArray("v9")> <XmlArrayItem("i")> Public et_prod_el_del(11) As Single

        ''' <summary>
        ''' valori "eh_tot_el_del" [MJ] (448:451) 
        ''' </summary>
        <XmlArray("v10")> <XmlArrayItem("i")> Public eh_tot_el_del(11) As Single
        ''' <summary>
        ''' valori "ew_tot_el_del" [MJ] (452:455) 
        ''' </summary>
        <XmlArray("v11")> <XmlArrayItem("i")> Public ew_tot_el_del(11) As Single
        ''' <summary>
        ''' valori "ev_tot_el_del" [MJ] (456:459) 
        ''' </summary>
        <XmlArray("v12")> <XmlArrayItem("i")> Public ev_tot_el_del(11) As Single
        ''' <summary>
        ''' valori "ec_tot_el_del" [MJ] (460:463) 
        ''' </summary>
        <XmlArray("v13")> <XmlArrayItem("i")> Public ec_tot_el_del(11) As Single
        ''' <summary>
        ''' valori "el_tot_el_del" [MJ] (464:467) 
        ''' </summary>
        <XmlArray("v14")> <XmlArrayItem("i")> Public el_tot_el_del(11) As Single
        ''' <summary>
        ''' valori "et_tot_el_del" [MJ] (468:471) 
        ''' </summary>
        <XmlArray("v15")> <XmlArrayItem("i")> Public et_tot_el_del(11) As Single

        ''' <summary>
        ''' The parameterless constructor lets XmlSerializer create the object and then fill Tipo
        ''' from attribute "v". Tipo stays NC until then.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' crea il vettore
        ''' </summary>
        ''' <param name="vettore">combustibile vettore</param>
        Public Sub New(vettore As COMBUSTIBILE_VETTORE)
            ' The carrier set here drives both the INDICE filter used by CaricaDati and the factor
            ' used by CO2.
            Me.Tipo = vettore
        End Sub


#End Region

        ''' <summary>
        ''' This private overload without a parameter always uses the instance's current Tipo, so
        ''' CO2 needs no argument.
        ''' </summary>
        Private ReadOnly Property FattoreCO2 As Single
            Get
                ' This resolves to the shared overload below because an argument is given; it does
                ' not call this property again.
                Return FattoreCO2(Tipo)
            End Get
        End Property

        ''' <summary>
        ''' RESTITUISCE IL FATTORE CO2 DEL VETTORE ENERGETICO
        ''' </summary>
        ''' <param name="Tipo">combustibile vettore</param>
        Public Shared ReadOnly Property FattoreCO2(Tipo As COMBUSTIBILE_VETTORE) As Single
            Get
                ' Only six carriers have a nonzero factor. Both biomass members return 0
                ' explicitly, and every other member (NC, Olio_combustibile, Carbone, RSU, solar,
                ' PV, free cooling, PDC, Eolico) falls to Case Else and returns 0. For all of
                ' these, CO2 is 0 whatever energy was loaded. For example, Gasolio with a total of
                ' 1000 gives 1000 × 0.2642 = 264.2.
                Select Case Tipo
                    Case COMBUSTIBILE_VETTORE.Gas_naturale : Return 0.1998
                    Case COMBUSTIBILE_VETTORE.GPL : Return 0.2254
                    Case COMBUSTIBILE_VETTORE.Gasolio : Return 0.2642
                    Case COMBUSTIBILE_VETTORE.Biomasse_solide : Return 0
                    Case COMBUSTIBILE_VETTORE.Biomasse_liquide_e_gassose : Return 0
                    Case COMBUSTIBILE_VETTORE.Energia_elettrica : Return 0.4332
                    Case COMBUSTIBILE_VETTORE.Teleriscaldamento : Return 0.36
                    Case COMBUSTIBILE_VETTORE.Teleraffrescamento : Return 0.1688
                    Case Else
                        Return 0
                End Select
            End Get
        End Property

        ''' <summary>
        ''' RESTUTUISCE L'ENERGIA PRIMARIA
        ''' </summary>
        Public ReadOnly Property EnergiaTotale As Single
            Get
                'TOTALE
                Dim energia As Single = 0
                'SOMMATORIA DELL'ENERGIA
                For i As Int16 = 0 To 11
                    ' Each pass adds month i of all fifteen arrays, so the result is the annual
                    ' sum over every category; arrays that CaricaDati left at zero add nothing.
                    ' For example, if only eh_del holds 100 in every month, the result is 1200.
                    energia += eh_del(i) + ew_del(i) + ec_del(i) + eh_prod_el_del(i) + ew_prod_el_del(i) + ec_prod_el_del(i) + ev_prod_el_del(i) + el_prod_el_del(i) + et_prod_el_del(i) + eh_tot_el_del(i) + ew_tot_el_del(i) + ev_tot_el_del(i) + ec_tot_el_del(i) + el_tot_el_del(i) + et_tot_el_del(i)
                Next
                'RESTITUISCE
                Return energia
            End Get
        End Property

        ''' <summary>
        ''' RESTITUISCE IL CO2
        ''' </summary>
        Public ReadOnly Property CO2 As Single
            Get
                ' For example, Energia_elettrica with EnergiaTotale 1200 gives 1200 × 0.4332 ≈
                ' 519.84.
                Return Me.EnergiaTotale * FattoreCO2
            End Get
        End Property


        ''' <summary>
        ''' carica i dati dalla tabella 
        ''' </summary>
        '''<revisionHistory><revision date = "03/2020" > Analisi Congruenza</revision></revisionHistory>
        Public Sub CaricaDati(dati As DataTable)
            'Gestione errore
            On Error Resume Next

            'RIDIMENSIONA LE PROPRIETA'
            ReDim eh_del(11)
            ' The ReDims run before the empty-table check, so a null or empty table leaves every
            ' array at twelve zeros instead of keeping values from an earlier load or a
            ' deserialized copy.
            ReDim ew_del(11)
            ReDim ec_del(11)
            ReDim eh_prod_el_del(11)
            ReDim ew_prod_el_del(11)
            ReDim ec_prod_el_del(11)
            ReDim ev_prod_el_del(11)
            ReDim el_prod_el_del(11)
            ReDim et_prod_el_del(11)
            ReDim eh_tot_el_del(11)
            ReDim ew_tot_el_del(11)
            ReDim ev_tot_el_del(11)
            ReDim ec_tot_el_del(11)
            ReDim el_tot_el_del(11)
            ReDim et_tot_el_del(11)

            'VERIFICA LA CORRETTA LETTURA DEL CSV
            If dati Is Nothing OrElse dati.Rows.Count = 0 Then Exit Sub

            ' The same list variable is reused for every variable name. Each block writes only its
            ' own array, so the block order does not matter. Because of On Error Resume Next, a
            ' failing statement is skipped and execution continues with the next one.
            Dim elenco As List(Of String)

            'INIZIA CON LE DICHIARAZIONI
            elenco = GetValori(dati, "eh_del")
            ' The list must hold exactly twelve monthly values; with 11 or 13 the array stays at
            ' zeros. Val reads only the leading number and always uses a dot as the decimal
            ' separator. For example, "12.5" gives 12.5, "12,5" gives 12 and non-numeric text
            ' gives 0.
            If elenco IsNot Nothing AndAlso elenco.Count = 12 Then
                For i As Integer = 0 To 11
                    eh_del(i) = Val(elenco(i))
                Next
            End If

            elenco = GetValori(dati, "ew_del")
            If elenco IsNot Nothing AndAlso elenco.Count = 12 Then
                For i As Integer = 0 To 11
                    ew_del(i) = Val(elenco(i))
                Next
            End If

            elenco = GetValori(dati, "ec_del")
            If elenco IsNot Nothing AndAlso elenco.Count = 12 Then
                For i As Integer = 0 To 11
                    ec_del(i) = Val(elenco(i))
                Next
            End If

            elenco = GetValori(dati, "eh_prod_el_del")
            If elenco IsNot Nothing AndAlso elenco.Count = 12 Then
                For i As Integer = 0 To 11
                    eh_prod_el_del(i) = Val(elenco(i))
                Next
            End If

            elenco = GetValori(dati, "ew_prod_el_del")
            If elenco IsNot Nothing AndAlso elenco.Count = 12 Then
                For i As Integer = 0 To 11
                    ew_prod_el_del(i) = Val(elenco(i))
                Next
            End If

            elenco = GetValori(dati, "ec_prod_el_del")
            If elenco IsNot Nothing AndAlso elenco.Count = 12 Then
                For i As Integer = 0 To 11
                    ec_prod_el_del(i) = Val(elenco(i))
                Next
            End If

            elenco = GetValori(dati, "ev_prod_el_del")
            If elenco IsNot Nothing AndAlso elenco.Count = 12 Then
                For i As Integer = 0 To 11
                    ev_prod_el_del(i) = Val(elenco(i))
                Next
            End If

            elenco = GetValori(dati, "el_prod_el_del")
            If elenco IsNot Nothing AndAlso elenco.Count = 12 Then
                For i As Integer = 0 To 11
                    el_prod_el_del(i) = Val(elenco(i))
                Next
            End If

            elenco = GetValori(dati, "et_prod_el_del")
            If elenco IsNot Nothing AndAlso elenco.Count = 12 Then
                For i As Integer = 0 To 11
                    et_prod_el_del(i) = Val(elenco(i))
                Next
            End If

            ' The tot_el_del arrays load exactly like the ones above, and EnergiaTotale adds them
            ' to the same running sum as the del and prod_el_del arrays.
            elenco = GetValori(dati, "eh_tot_el_del")
            If elenco IsNot Nothing AndAlso elenco.Count = 12 Then
                For i As Integer = 0 To 11
                    eh_tot_el_del(i) = Val(elenco(i))
                Next
            End If

            elenco = GetValori(dati, "ew_tot_el_del")
            If elenco IsNot Nothing AndAlso elenco.Count = 12 Then
                For i As Integer = 0 To 11
                    ew_tot_el_del(i) = Val(elenco(i))
                Next
            End If

            elenco = GetValori(dati, "ev_tot_el_del")
            If elenco IsNot Nothing AndAlso elenco.Count = 12 Then
                For i As Integer = 0 To 11
                    ev_tot_el_del(i) = Val(elenco(i))
                Next
            End If

            elenco = GetValori(dati, "ec_tot_el_del")
            If elenco IsNot Nothing AndAlso elenco.Count = 12 Then
                For i As Integer = 0 To 11
                    ec_tot_el_del(i) = Val(elenco(i))
                Next
            End If

            elenco = GetValori(dati, "el_tot_el_del")
            If elenco IsNot Nothing AndAlso elenco.Count = 12 Then
                For i As Integer = 0 To 11
                    el_tot_el_del(i) = Val(elenco(i))
                Next
            End If

            elenco = GetValori(dati, "et_tot_el_del")
            If elenco IsNot Nothing AndAlso elenco.Count = 12 Then
                For i As Integer = 0 To 11
                    et_tot_el_del(i) = Val(elenco(i))
                Next
            End If

        End Sub

        ''' <summary>
        ''' Wraps the shared base GetValori, passing an empty second argument and the key pair
        ''' INDICE set to Tipo's integer as text. The Catch turns any exception into Nothing, which
        ''' CaricaDati treats as "leave this array at zero".
        ''' </summary>
        Private Function GetValori(dati As DataTable, variabile As String) As List(Of String)
            'RESITUISCE I VALORI USANDO Tipo COME FILTRO
            Try
                ' CStr(CInt(Tipo)) sends the enum's number, not its name or Description. For
                ' example, Teleriscaldamento becomes "9".
                Return clCENED_Log_csv.GetValori(dati, String.Empty, variabile, New KeyValuePair(Of String, String)("INDICE", CStr(CInt(Tipo))))
            Catch
                Return Nothing
            End Try
        End Function

    End Class

End Namespace
