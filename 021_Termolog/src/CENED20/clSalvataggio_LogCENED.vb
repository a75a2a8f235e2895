Imports System.Xml.Serialization

Namespace CENED20

    ''' <summary>
    ''' The CENED engine's logs kept for one unit (written from its callers): primary energy per
    ''' carrier, the reference building's plant and APE indices. SalvaDati_Cened reads them from the copied
    ''' logs folder (the CSV files each log class names) and saves them in the project's temporary folder;
    ''' Carica reads the saved copy back.
    ''' </summary>
    <Serializable, XmlRoot("LogCENED")>
    Public Class clSalvataggio_LogCENED

        <XmlElement("CalcEnPrim")> Public Property CalcoloEnergiaPrimaria As New clCENED_Log_CalcoloEnergiaPrimaria
        <XmlElement("ImpEdRif")> Public Property ImpiantoEdificioRiferimento As New clCENED_Log_ImpiantoEdificioRiferimento
        <XmlElement("APEEdRif")> Public Property IndiciAPEEdificioRiferimento As New clCENED_Log_IndiciAPEEdificioRiferimento

        Private guidUI As String = ""

        Public Sub New()
        End Sub

        Public Sub New(_guidUI As String)
            guidUI = _guidUI
        End Sub

        ''' <summary>One file per unit in the temporary folder.</summary>
        Private ReadOnly Property NomeFileXML As String
            Get
                Return IO.Path.Combine(ClGlobal.folderTemp, "LogCENED_" & guidUI & ".xml")
            End Get
        End Property

        ''' <summary>Reads the three logs from the CSV files of the last CENED calculation and saves them.</summary>
        Public Sub SalvaDati_Cened()
            On Error Resume Next
            CalcoloEnergiaPrimaria.CaricaDaCSV_Cened()
            ImpiantoEdificioRiferimento.CaricaDaCSV_Cened()
            IndiciAPEEdificioRiferimento.CaricaDaCSV_Cened()
            Using w As New IO.StreamWriter(NomeFileXML)
                Dim xs As New XmlSerializer(GetType(clSalvataggio_LogCENED))
                xs.Serialize(w, Me)
            End Using
        End Sub

        ''' <summary>Loads the saved logs of the unit; False when none were saved or the file cannot be read.</summary>
        Public Function Carica() As Boolean
            Try
                If Not IO.File.Exists(NomeFileXML) Then Return False
                Dim letto As clSalvataggio_LogCENED
                Using r As New IO.StreamReader(NomeFileXML)
                    Dim xs As New XmlSerializer(GetType(clSalvataggio_LogCENED))
                    letto = CType(xs.Deserialize(r), clSalvataggio_LogCENED)
                End Using
                CalcoloEnergiaPrimaria = letto.CalcoloEnergiaPrimaria
                ImpiantoEdificioRiferimento = letto.ImpiantoEdificioRiferimento
                IndiciAPEEdificioRiferimento = letto.IndiciAPEEdificioRiferimento
                Return True
            Catch ex As Exception
                Strumenti.LogWriter.Log.WriteException(ex)
                Return False
            End Try
        End Function
    End Class

End Namespace
