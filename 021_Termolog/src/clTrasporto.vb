' Runs the Fabbisogno_ calculation steps and manages their numbered text logs. The base steps are
' empty overridable methods meant for derived classes. CalcolaTutto resets the log counter,
' deletes earlier logs, calls Azzera and then the four Fabbisogno_ steps in a fixed order.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio


Public Class clTrasporto

    Protected Edificio As Edificio
    Protected progettoCorrente As clProgetto
    Protected folderTemp As String = ""
    Public GUID As String = ""
    Public QuantoCalcolo As E_QUANTO_CALCOLO
    Public SupUtileTotale As Double = 0
    Protected AbilitaTXT As Boolean = False
    Protected swrScrivi As System.IO.StreamWriter
    ''' <summary>
    ''' Log sequence number; CreaNomeTxt increments it and CalcolaTutto resets it.
    ''' </summary>
    Protected nProgr As Integer = 0
    Public CalcoloValido As Boolean = False
    Public mostraStato As Boolean = False
    Protected frm As frmStatus
    Public ZoneRiscaldate As clCollezione_ZoneRiscaldate

    ''' <summary>
    ''' The counter goes up before the name is built, so the first call after a reset gives the
    ''' results folder plus "\11300TRA_001_" and the dynamic part. No extension is added here.
    ''' </summary>
    Protected Function CreaNomeTxt(ByVal parteDinamica As String) As String
        On Error Resume Next
        nProgr += 1
        Dim nomeTxt As String = Programma.Folder_Temp_Risultati(folderTemp) & "\"
        nomeTxt &= "11300TRA_" & nProgr.ToString("000") & "_" & parteDinamica
        CreaNomeTxt = nomeTxt
    End Function

    Protected Overridable Sub Azzera()
    End Sub

    Protected Overridable Sub Fabbisogno_Ascensori()
    End Sub

    Protected Overridable Sub Fabbisogno_Montacarichi()
    End Sub

    Protected Overridable Sub Fabbisogno_Montascale()
    End Sub

    Protected Overridable Sub Fabbisogno_ScaleMobili()
    End Sub


    Public Overridable Sub CalcolaTutto()
        On Error Resume Next
        ' Each run numbers its logs again from 001, after removing the logs of any earlier run.
        nProgr = 0
        Cancella_TXT_Vecchi()
        Azzera()

        Fabbisogno_Ascensori()
        Fabbisogno_Montacarichi()
        Fabbisogno_Montascale()
        Fabbisogno_ScaleMobili()

    End Sub

    Public Sub New(_Edificio As Edificio, _progettoCorrente As clProgetto,
         _folderTemp As String, _GUID As String, _QuantoCalcolo As E_QUANTO_CALCOLO)
        On Error Resume Next
        Me.Edificio = _Edificio
        Me.progettoCorrente = _progettoCorrente
        Me.folderTemp = _folderTemp
        Me.GUID = _GUID
        Me.QuantoCalcolo = _QuantoCalcolo
        ' The log setting is read once, at construction.
        Me.AbilitaTXT = Programma.AbilitaSalvataggioTXT()
        ' Logs are also removed at construction, not only when CalcolaTutto runs.
        Cancella_TXT_Vecchi()
    End Sub

    Protected Sub Cancella_TXT_Vecchi_Folder(folder As String)
        On Error Resume Next
        ' Nothing is deleted from an empty folder; otherwise only top-level files matching
        ' 11300TRA_*.txt are removed.
        If System.IO.Directory.GetFiles(folder).Length > 0 Then
            Dim elencoFiles() As String =
                 System.IO.Directory.GetFiles(folder, "11300TRA_*.txt", IO.SearchOption.TopDirectoryOnly)
            Programma.EliminaFiles(elencoFiles)
        End If
    End Sub

    Protected Sub Cancella_TXT_Vecchi()
        On Error Resume Next
        Cancella_TXT_Vecchi_Folder(folderTemp)
        ' Logs are cleared both in the temporary folder and in the results folder derived from it,
        ' which is where CreaNomeTxt places new logs.
        Cancella_TXT_Vecchi_Folder(Programma.Folder_Temp_Risultati(folderTemp))
    End Sub

    Protected Overridable Sub CaricaDati()
    End Sub
End Class
