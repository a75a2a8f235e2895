Imports Microsoft.Win32

''' <summary>
''' Licenza di un prodotto: chiave "Software\RalvaLin\SoftActivate_" &amp; prodotto in HKCU (licenza, fingerPrint),
''' convalidata dal server delle licenze con Soft_Activate.Valida.
''' </summary>
Public Class ClGestioneAbi32

    ''' <summary>Moduli: il bit (valore - 1) di moduliBin (byte 0 bit 0 = 1, ... byte 1 bit 7 = 16).</summary>
    Public Enum e_Moduli
        m_PontiFEM = 16
    End Enum

    Public Enum T_Abilitato
        NonAbilitato = 0
        Abilitato = 1
    End Enum

    Private ReadOnly prodotto As String
    Private ReadOnly verificaOnline As Boolean
    Private licenza As String = ""
    Private fingerPrint As String = ""

    Public Sub New(ByVal prodotto As String, ByVal verificaOnline As Boolean)
        Me.prodotto = prodotto
        Me.verificaOnline = verificaOnline
    End Sub

    Friend Sub LeggiLicenza()
        Using k As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\RalvaLin\SoftActivate_" & prodotto, False)
            If k Is Nothing Then Exit Sub
            licenza = Trim(CStr(k.GetValue("licenza", "")))
            fingerPrint = Trim(CStr(k.GetValue("fingerPrint", "")))
        End Using
    End Sub

    ''' <summary>Abilitato se il server conferma la licenza, la versione è almeno quella chiesta e il bit del modulo è acceso.</summary>
    Public Function Abilitato(ByVal modulo As e_Moduli, ByVal versione As Integer) As T_Abilitato
        If Not verificaOnline OrElse licenza = "" Then Return T_Abilitato.NonAbilitato
        Dim r As cl_Record = Soft_Activate.Valida(fingerPrint, licenza, True)
        If r Is Nothing OrElse r.versione < versione OrElse r.scadenza < Today Then Return T_Abilitato.NonAbilitato
        If modulo = 0 Then Return T_Abilitato.Abilitato
        If (r.moduliBin((modulo - 1) \ 8) And (1 << ((modulo - 1) Mod 8))) = 0 Then Return T_Abilitato.NonAbilitato
        Return T_Abilitato.Abilitato
    End Function

End Class
