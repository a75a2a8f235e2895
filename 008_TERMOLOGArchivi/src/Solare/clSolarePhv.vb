' Holds the inputs and results of a photovoltaic plant study: project and party details, panel and
' site parameters, a monthly load array and hourly result tables. Three shared helpers turn the
' plant-type, installation and support enumerations into display labels. Each helper returns
' String.Empty for any value it does not list. Because the class implements IXmlSerializable,
' XmlSerializer hands reading and writing to the class's own ReadXml and WriteXml instead of
' walking its public properties.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Solare.clSolare

Namespace Solare
    Partial Public Class clSolarePhv
        Implements Xml.Serialization.IXmlSerializable

        ' modificato il 20/02/2010

        Private p_pathPhvX As String

        ''' <summary>
        ''' An enum value outside the three listed cases, such as an integer cast to
        ''' E_TIPO_IMPIANTO, gives an empty label instead of an exception.
        ''' </summary>
        Public Shared Function ImpiantoToString(impianto As E_TIPO_IMPIANTO) As String
            Select Case impianto
                Case E_TIPO_IMPIANTO.GridConnected : Return "Grid connected"
                Case E_TIPO_IMPIANTO.StandAlone : Return "Stand alone"
                Case E_TIPO_IMPIANTO.Storage : Return "Storage"
                Case Else : Return String.Empty
            End Select
        End Function
        ''' <summary>
        ''' Uses the same pattern as ImpiantoToString, so an empty string means the installation
        ''' value had no label, not that the call failed.
        ''' </summary>
        Public Shared Function InstallazioneToString(installazione As E_INSTALLAZIONE) As String
            Select Case installazione
                Case E_INSTALLAZIONE.Integrati : Return "Integrati"
                Case E_INSTALLAZIONE.ParzialmenteIntegrati : Return "Parzialmente integrati"
                Case E_INSTALLAZIONE.Altro : Return "Altro"
                Case Else : Return String.Empty
            End Select
        End Function
        ''' <summary>
        ''' The labels cannot be built from the member names: Pensilina becomes "Su pensilina" and
        ''' PareteVerticale becomes "Parete esterna verticale".
        ''' </summary>
        Public Shared Function SupportoToString(supporto As E_SUPPORTO) As String
            Select Case supporto
                Case E_SUPPORTO.Metallico : Return "Metallico"
                Case E_SUPPORTO.Pensilina : Return "Su pensilina"
                Case E_SUPPORTO.PareteVerticale : Return "Parete esterna verticale"
                Case E_SUPPORTO.Altro : Return "Altro"
                Case Else : Return String.Empty
            End Select
        End Function
        ''' <summary>
        ''' The getter returns the array reference itself. ReadOnly only stops callers from
        ''' replacing the array, so they can still overwrite single months in place.
        ''' </summary>
        Public ReadOnly Property CaricoMensile() As Double()
            Get
                Return Me.p_CaricoMensile
            End Get
        End Property
        ''' <summary>
        ''' Reads and writes p_pathPhvX directly with no check, so Nothing or an empty value passes
        ''' straight through.
        ''' </summary>
        Public Property nomeFile() As String
            Get
                Return Me.p_pathPhvX
            End Get
            Set(Value As String)
                Me.p_pathPhvX = Value
            End Set
        End Property
        Public Property GUID As String
        Public Property angoloRispettoAlNord As Double
        Public Property Progetto As String

        Public Property Indirizzo As String
        Public Property Civico As String

        Public Property Committente As String
        Public Property Proprietario As String
        Public Property Progettista As String
        ''' <summary>
        ''' An unset Integer id stays 0, so a name can be present while its matching id is still 0.
        ''' </summary>
        Public Property IdCommittente As Integer
        Public Property IdProprietario As Integer
        Public Property IdProgettista As Integer
        Public Property Note As String
        Public Property FotoImpiantoFotovoltaico As String

        Public Property SchemiSelezionati As List(Of String)

        Public Property Provincia As String

        ' dichiarazioni di proprietà - 15/03/2007
        Property intRiflettivitàSuolo As Single  '  Di origine = cmbQuota_.SelectedIndex + 1
        ''' <summary>
        ''' The count comes from a 1-based selection, so a stored 0 can only be the default of a
        ''' value that was never set.
        ''' </summary>
        Property numPannelli As Integer       ' Di origine = Me.cmbNumPannelli_.SelectedIndex + 1

        ''' <summary>
        ''' Unlike the two properties above, this stores the raw zero-based index without adding 1,
        ''' so 0 is a real choice here.
        ''' </summary>
        Property cmbGradoVentilazione As Integer     ' Di origine = Me.cmbGradoVentilazione_.SelectedIndex
        Property dblEffPannello As Double      ' Di origine =  Me.TextBox14.Text
        Property dblVarEffTemp As Double       ' Di origine = Me.TextBox15.Text
        Property dblNOCT As Double             ' Di origine = Me.TextBox16.Text
        ' associate ma non utilizzate (andranno via?)
        Property dblEffInverter As Double      ' Di origine = Me.TextBox7.Text
        Property PotenzaEl_Ausiliari As Double ' Di origine = Me.TextBox17.Text

        ' 20/06/2016
        Private p_dblK As Double
        Private p_dblAngoloK As Double

#Region "VARIABILI NECESSARIE A MEC"
        Property AreaINPUT_o_MinimaNecessaria As Double
#End Region

        Private p_Sole As clSole

        Private p_EnergiaCaptataConvertitaAnnuale_UltimoCalcolato As Double

        Public coeff_Um As Double
        Public testo_Um As String


        '----------------------------------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------------------------------

        Private p_ftot As Single

        ''' <summary>
        ''' Each table maps an Integer key to a List(Of Double) of per-hour values.
        ''' </summary>
        Public calcoloOrario_EnergiaCaptata As Dictionary(Of Integer, List(Of Double))
        Public calcoloOrario_CaricoElettricoPartiComuni As Dictionary(Of Integer, List(Of Double))
        Public calcoloOrario_CaricoElettricoPartecipanti As Dictionary(Of Integer, List(Of Double))
        Public calcoloOrario_CaricoElettricoNonPartecipanti As Dictionary(Of Integer, List(Of Double))
        Public calcoloOrario_EnergiaCondivisa As Dictionary(Of Integer, List(Of Double))
        Public calcoloOrario_Autoconsumo As Dictionary(Of Integer, List(Of Double))
        ''' <summary>
        ''' Unlike the tables around it, this one keeps a single Double per key instead of a list.
        ''' Code that loops over all the hourly tables the same way must handle it separately.
        ''' </summary>
        Public calcoloOrario_AutoconsumoSfasato_Giornaliero As Dictionary(Of Integer, Double)
        Public calcoloOrario_Accumulabile As Dictionary(Of Integer, List(Of Double))
    End Class
End Namespace
