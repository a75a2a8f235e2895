Imports Microsoft.Win32

''' <summary>
''' Attivazione di TERMOLOG dal modulo di abilitazione: numero di serie e codice nel registro (chiave di Termolog),
''' la licenza solo dopo la conferma del server delle licenze.
''' </summary>
Partial Public Class ClGestioneAbi32

    ''' <summary>Forma delle credenziali: numero di serie di sole cifre, codice di sole lettere e cifre.</summary>
    Public Shared Function validaLogin(ByVal codAbi As String, ByVal nSerie As String) As Boolean
        Return nSerie <> "" AndAlso codAbi <> "" AndAlso nSerie.All(AddressOf Char.IsDigit) AndAlso codAbi.All(AddressOf Char.IsLetterOrDigit)
    End Function

    ''' <summary>Scrive numero di serie, codice e licenza scuole da attivare; nessuna licenza.</summary>
    Public Shared Sub PreparaRegistry(ByVal nSerie As String, ByVal codAbi As String, ByVal scuole As Boolean)
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(Chiave("Termolog"))
            k.SetValue("NumeroSerie", nSerie)
            k.SetValue("CodiceAbilitazione", codAbi)
            k.SetValue("Scuole", If(scuole, "1", "0"))
        End Using
    End Sub

    Public Shared Sub LeggiCredenziali(ByRef nSerie As String, ByRef codAbi As String)
        Dim g As New ClGestioneAbi32("Termolog", False)
        g.LeggiLicenza()
        nSerie = g.NumeroSerieReg
        codAbi = g.CodiceAbilitazione
    End Sub

    ''' <summary>
    ''' Chiede al server delle licenze la licenza "numero di serie-codice" per l'impronta di questo computer (prodotto 0:
    ''' TERMOLOG); solo se il server la conferma la scrive nel registro.
    ''' </summary>
    Public Shared Sub AttivaProdotto(ByVal nSerie As String, ByVal codAbi As String, ByVal prodotto As Integer)
        Dim licenza As String = nSerie & "-" & codAbi
        Dim impronta As String = Soft_Activate.getFingerPrint()
        If Soft_Activate.Valida(impronta, licenza, True) Is Nothing Then Exit Sub
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(Chiave("Termolog"))
            k.SetValue("licenza", licenza)
            k.SetValue("fingerPrint", impronta)
        End Using
    End Sub

    ''' <summary>Scadenza (aaaaMMgg) e moduli (esadecimali) della licenza nel registro confermata dal server; altrimenti 0 e "".</summary>
    Public Shared Sub LeggiRegistry(ByRef scadenza As Integer, ByRef opzioni As String)
        scadenza = 0 : opzioni = ""
        Dim g As New ClGestioneAbi32("Termolog", True)
        g.LeggiLicenza()
        If g.licenza = "" Then Exit Sub
        Dim r As cl_Record = Soft_Activate.Valida(g.fingerPrint, g.licenza, True)
        If r Is Nothing Then Exit Sub
        scadenza = CInt(r.scadenza.ToString("yyyyMMdd"))
        opzioni = BitConverter.ToString(r.moduliBin).Replace("-", "")
    End Sub

    ''' <summary>Segna (o toglie) l'aggiornamento della licenza in sospeso letto da GetLicenzaInAggiornamento.</summary>
    Public Shared Sub MettiLicenzaInAggiornamento(ByVal inAggiornamento As Boolean)
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(Chiave("Termolog"))
            k.SetValue("aggiornamento", If(inAggiornamento, "1", "0"))
        End Using
    End Sub

    ''' <summary>Scadenza della licenza letta (confermata dal server come in LeggiRegistry); senza licenza valida Date.MinValue.</summary>
    Public ReadOnly Property datascadenza As Date
        Get
            If licenza = "" Then Return Date.MinValue
            Dim r As cl_Record = Soft_Activate.Valida(fingerPrint, licenza, True)
            Return If(r Is Nothing, Date.MinValue, r.scadenza)
        End Get
    End Property

End Class
