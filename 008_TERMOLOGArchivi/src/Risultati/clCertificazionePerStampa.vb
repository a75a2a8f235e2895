Namespace Risultati.Stampa

    ''' <summary>
    ''' A certificate's results as the prints and exports read them (the APE, the declarations, the results page): the
    ''' certificate output of the unit, pass and scenario given, read from the file the calculation saved for them as it is
    ''' made (its callers read it straight away; none loads it).
    ''' </summary>
    Public Class clCertificazionePerStampa
        Inherits clCertificazione_OUTPUT

        Public Sub New(ByVal _Nome_Certificazione_ As String, ByVal _FolderTemp_ As String, ByVal _GUID_Certificazione_ As String,
                       ByVal _StoCalcolandoConComuneTORINO_Legge_192_ As Boolean, ByVal _StoCalcolandoConComuneTRENTO_Legge_192_ As Boolean,
                       ByVal _StoCalcolando_SCENARIO_MIGLIORATO_ As Boolean, ByVal _StoCalcolando_SCENARIO_TAILORED_ As Boolean,
                       ByVal _GUID_SCENARIO_ As String, ByVal _CosaCalcolo_ As ClGlobal.E_COSA_CALCOLO)
            MyBase.New(_Nome_Certificazione_, _FolderTemp_, _GUID_Certificazione_, _StoCalcolandoConComuneTORINO_Legge_192_, _StoCalcolandoConComuneTRENTO_Legge_192_,
                       _StoCalcolando_SCENARIO_MIGLIORATO_, _StoCalcolando_SCENARIO_TAILORED_, _GUID_SCENARIO_, _CosaCalcolo_)
            CaricaDaXML()
        End Sub

    End Class

End Namespace
