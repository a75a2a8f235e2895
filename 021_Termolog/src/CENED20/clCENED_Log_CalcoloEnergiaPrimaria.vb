' Loads the primary-energy CSV into eight per-carrier objects, each built with its own carrier
' type, and sums their CO2. FileCSV gives the file's relative location, and CaricaDati hands the
' same table to every carrier object in turn. CO2 adds the eight objects' CO2 values.
Imports System.Xml.Serialization
Imports TERMOLOG.DatiClimaticiRegione

Namespace CENED20

    ''' <summary>
    ''' CLASSE PER LEGGERE IL FILE "EnergiaPrimaria\CalcoloEnergiaPrimaria.csv"
    ''' </summary>
    <Serializable>
    <XmlRoot("CalcEnPrim")> Public Class clCENED_Log_CalcoloEnergiaPrimaria
        Inherits clCENED_Log_csv

        ''' <summary>
        ''' Ritorna il percorso del file csv
        ''' </summary>
        ''' <revisionHistory><revision date="03/2020">Analisi congruenza</revision></revisionHistory>
        Protected Overrides ReadOnly Property FileCSV As String
            Get
                ' Path.Combine with two relative parts returns a relative path, for example
                ' EnergiaPrimaria\CalcoloEnergiaPrimaria.csv on Windows.
                Return IO.Path.Combine("EnergiaPrimaria", "CalcoloEnergiaPrimaria.csv")
            End Get
        End Property

        ''' <summary>
        ''' carica i dati dalla tabella
        ''' </summary>
        ''' <revisionHistory><revision date="03/2020">Analisi congruenza</revision></revisionHistory>
        Protected Overrides Sub CaricaDati(dati As DataTable)
            'Gestione errore
            On Error Resume Next

            'DATI DAL LOG
            Gas_naturale.CaricaDati(dati)
            ' Because of On Error Resume Next above, an error while loading one carrier moves on
            ' to the next call, so the later carriers still load.
            GPL.CaricaDati(dati)
            Gasolio.CaricaDati(dati)
            Biomasse_solide.CaricaDati(dati)
            Biomasse_liquide_e_gassose.CaricaDati(dati)
            Energia_elettrica.CaricaDati(dati)
            Teleriscaldamento.CaricaDati(dati)
            Teleraffrescamento.CaricaDati(dati)

        End Sub

        ''' <summary>
        ''' Each property starts with an object already bound to its carrier, so deserializing or
        ''' loading does not need to set the type. The element names x2NN reuse the carrier's enum
        ''' value as NN; for example, Gasolio is 3 and maps to x203.
        ''' </summary>
        <XmlElement("x201")> Public Property Gas_naturale As New Vettore_CalcoloEnergiaPrimaria(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.Gas_naturale)
        <XmlElement("x202")> Public Property GPL As New Vettore_CalcoloEnergiaPrimaria(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.GPL)
        <XmlElement("x203")> Public Property Gasolio As New Vettore_CalcoloEnergiaPrimaria(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.Gasolio)
        <XmlElement("x206")> Public Property Biomasse_solide As New Vettore_CalcoloEnergiaPrimaria(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.Biomasse_solide)
        <XmlElement("x207")> Public Property Biomasse_liquide_e_gassose As New Vettore_CalcoloEnergiaPrimaria(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.Biomasse_liquide_e_gassose)
        <XmlElement("x208")> Public Property Energia_elettrica As New Vettore_CalcoloEnergiaPrimaria(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.Energia_elettrica)
        <XmlElement("x209")> Public Property Teleriscaldamento As New Vettore_CalcoloEnergiaPrimaria(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.Teleriscaldamento)
        <XmlElement("x210")> Public Property Teleraffrescamento As New Vettore_CalcoloEnergiaPrimaria(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.Teleraffrescamento)

        ''' <summary>
        ''' RESTITUISCE IL CO2
        ''' </summary>
        Public ReadOnly Property CO2 As Single
            Get
                ' The sum covers exactly these eight properties. Adding another carrier property
                ' requires adding it here and to CaricaDati, or it is neither loaded nor counted.
                Return Gas_naturale.CO2 + GPL.CO2 + Gasolio.CO2 + Biomasse_solide.CO2 + Biomasse_liquide_e_gassose.CO2 + Energia_elettrica.CO2 + Teleriscaldamento.CO2 + Teleraffrescamento.CO2
            End Get
        End Property

    End Class


End Namespace
