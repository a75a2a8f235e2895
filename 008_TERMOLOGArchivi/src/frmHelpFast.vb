''' <summary>
''' Short help shown beside the mouse while a command waits for clicks. The text comes in HTML
''' (line breaks and bold); a file name adds a link to that guide in the help folder.
''' </summary>
Partial Public Class frmHelpFast
    Inherits Form

    Public Enum E_HELP
        SCHEDULE
        GENERICO_SELEZIONA
        Help_TuboAdduzione
        Help_griglia_generica
        IMPIANTI_DEFINISCI_LOCALE_PER_PUNTI
        IMPIANTI_DEFINISCI_LOCALE_PER_PUNTO_INTERNO
        IMPIANTI_DEFINISCI_LOCALE_PER_PUNTO_INTERNO_DXF
        IMPIANTI_DISEGNA_TUBO
        IMPIANTO_COLLEGAMENTO
        IMPIANTO_COLLETTORE
        IMPIANTO_EMETTITORE
        IMPIANTO_GENERATORE
        IMPIANTO_MONTANTE
        IMPIANTO_RADIATORE
        IMPIANTO_VALVOLA
        IMPIANTO_curva
        IMPIANTO_rubinetto
        IMPIANTO_t
        Tubi_ComeH
        Tubi_Misura
        Tubi_Paralleli
        Tubi_Semplifica
        Tubi_Separa
        Tubi_Unisci
        Tubi_Verticali
    ' named by part 016 (IG)
    E_COPIA = 25
    E_RUOTA = 26
    E_SEZIONE = 27
    E_SONDA = 28
    E_SPECCHIA = 29
    E_TAGLIA = 30
        ' named by part 017 (the plant window)
        PANNELLO_A_SPIRALE = 31
        PANNELLO_A_SERPENTINA = 32
        TAGLIA = 33
        COPIA = 34
        SPECCHIA = 35
        RUOTA = 36
        SPOSTA_IN_ALTO = 37
        SPOSTA_IN_BASSO = 38
        PANNELLI_REGOLA = 39
        PANNELLI_INFITTISCI = 40
        PANNELLI_DISEGNO = 41
        PANNELLI_CORRENTE = 42
        PANNELLI_AREA_OCCUPATA_DA_PANNELLI = 43
        ' named by part 017 (the plant window's pipes and emitters)
        ADDUZIONE_ESTENDI = 44
        EMISSIONI_CONNETTI = 45
        ' named by 021's ventilation panel: the tutorial on setting up mechanical ventilation (the name is the help's title and its PDF)
        Impostazione_ventilazione_meccanica_CLICCA_QUI = 46
    End Enum

    Private Shared istanza As frmHelpFast
    Private lblTesto As New Label With {.Dock = DockStyle.Fill, .AutoSize = False}
    Private WithEvents lnkGuida As New LinkLabel With {.Dock = DockStyle.Bottom, .Text = "Apri la guida"}
    Private pFile As String

    Public Sub New()
        FormBorderStyle = FormBorderStyle.SizableToolWindow
        TopMost = True
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        Size = New Size(320, 160)
        Controls.Add(lblTesto)
        Controls.Add(lnkGuida)
    End Sub

    Public Property Argomento As E_HELP

    Public Shared Sub GetHelp(ByVal html As String, ByVal argomento As E_HELP, ByVal file As String)
        If Disattivato Then Return
        If istanza Is Nothing OrElse istanza.IsDisposed Then istanza = New frmHelpFast
        istanza.Argomento = argomento
        istanza.Text = argomento.ToString.Replace("_", " ")
        istanza.lblTesto.Text = System.Text.RegularExpressions.Regex.Replace(html.Replace("<br/>", vbCrLf), "<[^>]+>", "")
        istanza.pFile = file
        istanza.lnkGuida.Visible = Not String.IsNullOrEmpty(file)
        istanza.Location = Cursor.Position + New Size(16, 16)
        istanza.Show()
    End Sub

    Private Sub lnkGuida_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkGuida.LinkClicked
        Process.Start(IO.Path.Combine(Strumenti.Programma.Folder_Help, pFile))
    End Sub

End Class
