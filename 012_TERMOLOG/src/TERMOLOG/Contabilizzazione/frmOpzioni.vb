' Options dialog that loads accounting settings from Strumenti.Programma when shown and saves them
' only when OK is clicked. Three tree flags share one pipe-separated string of "1"/"0" fields,
' which the shared Albero_Mostra also reads by E_COSA position.
Namespace TERMOLOG.Contabilizzazione
Public Class frmOpzioni

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Mostra()
        ' If the stored string has fewer than three fields, the missing indexes raise, and the
        ' affected checkboxes keep their current state.
        On Error Resume Next
        CheckBox1.Checked = Strumenti.Programma.Get_WizardContabilizzazione
        ' The checkbox is the inverse of the system-Word setting, and Registra negates it back.
        chkWPInterno.Checked = (Not Strumenti.Programma.UsaWpSistema_WORD)

        Dim contenuto As String = Strumenti.Programma.Get_OpzioniContabilizzazione
        If contenuto <> "" Then
            Dim arr() = contenuto.Split("|")
            chkAlbero_EsponiVettori.Checked = (arr(0) = "1")
            chkAlbero_EsponiGeneratori.Checked = (arr(1) = "1")
            chkAlbero_SingoloClick.Checked = (arr(2) = "1")
        End If
    End Sub

    Private Sub Registra()
        On Error Resume Next

        Strumenti.Programma.Set_WizardContabilizzazione(CheckBox1.Checked)
        Strumenti.Programma.Set_UsaWPSistema_WORD(Not chkWPInterno.Checked)

        ' Field order must match E_COSA, and the trailing "|" is harmless. For example, "1|0|1|"
        ' splits into "1", "0", "1", "".
        Dim contenuto As String = IIf(chkAlbero_EsponiVettori.Checked, "1", "0") & "|"
        contenuto &= IIf(chkAlbero_EsponiGeneratori.Checked, "1", "0") & "|"
        contenuto &= IIf(chkAlbero_SingoloClick.Checked, "1", "0") & "|"
        Strumenti.Programma.Set_OpzioniContabilizzazione(contenuto)
    End Sub

    Private Sub frmOpzioni_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Mostra()
    End Sub

    Public Shared Function Albero_Mostra(ByVal Cosa As E_COSA, Optional valoreDefault As Boolean = True) As Boolean
        On Error Resume Next
        Dim contenuto As String = Strumenti.Programma.Get_OpzioniContabilizzazione
        If contenuto <> "" Then
            Dim arr() = contenuto.Split("|")
            Dim quanti As Integer = arr.Length
            ' For example, with stored "1|0" and Cosa = SINGOLO_CLIC (2), the length 2 is not
            ' greater than 2, so valoreDefault is returned.
            If quanti > Cosa AndAlso Not String.IsNullOrEmpty(arr(Cosa)) Then
                Return (arr(Cosa) = "1")
            Else
                Return valoreDefault
            End If
        Else
            Return valoreDefault
        End If
    End Function

    ''' <summary>
    ''' Each value is a field index in the stored options string.
    ''' </summary>
    Public Enum E_COSA As Integer
        ELENCO_VETTORI = 0
        ELENCO_GENERATORI = 1
        SINGOLO_CLIC = 2
    End Enum

End Class
End Namespace
