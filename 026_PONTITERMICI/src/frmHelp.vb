''' <summary>
''' A help dialog that shows a title and up to two bulleted instruction lines for one drawing
''' operation, and remembers whether the user wants it shown again. The caller sets Aiuto before
''' showing the form, and frmHelp_Shown then picks the resource strings for that value. The
''' show/hide choice is stored in "help_ponti.txt" in the INI folder as "1" (hide) or "0" (show).
''' That file is written by the OK button and by Mostrare, and read by Mostra, so a caller can check
''' Mostra before opening the dialog at all.
''' </summary>
Public Class frmHelp
    Inherits RensaTra.LogicalForm

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Inserire le eventuali chiamate successive a InitializeComponent().
        On Error Resume Next
        ' Because of On Error Resume Next, if converting the icon fails the form is still built,
        ' just without the panel image.
        Panel1.BackgroundImage = System.Drawing.SystemIcons.Information.ToBitmap
    End Sub

    ''' <summary>
    ''' Values with no Case in frmHelp_Shown (for example Infittimento, the specchia values and
    ''' sceglipunto) leave the labels with the text set in the designer.
    ''' </summary>
    Public Enum E_AIUTO
        CallOut
        Testo
        Temperatura
        MisuraL
        MisuraU
        Infittimento
        Poligono
        TagliaPoligono
        TagliaPoligonoDuePunti
        ruotaperpunto
        traslaperpunto
        lineaDiCalcolo
        lineaDiCalcoloU
        IncollaPoligoni
        SpostaPunto
        InserisciOpaca
        specchiax
        specchiay
        specchia45
        specchiameno45
        specchiagenerico
        sceglipunto
        lineaCostruzione
    End Enum

    ''' <summary>
    ''' This is read only in the Shown handler, so it must be set before the form is displayed; if
    ''' it is never set it stays at CallOut, the first value (0).
    ''' </summary>
    Public Property Aiuto As E_AIUTO

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        ' If the write fails, for example because the INI folder is missing, the error is ignored
        ' and the dialog still closes with OK.
        On Error Resume Next
        Dim path As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "help_ponti.txt")

        ' A ticked box writes "1", which makes the next Mostra call return False.
        If chkHide.Checked Then
            IO.File.WriteAllText(path, "1")
        Else
            IO.File.WriteAllText(path, "0")
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    ''' <summary>
    ''' This sets the Cancel result and closes the form; it never writes the help file, so the
    ''' stored choice is left unchanged.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmHelp_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        On Error Resume Next
        ' This prefix is put before each instruction line but not before the title.
        Dim segno As String = " ● "
        Select Case Aiuto
            Case E_AIUTO.CallOut
                lblTitolo.Text = My.Resources.Aggiungi_un_b_callout_b_al_dis
                lblOp1.Text = segno & My.Resources._b_Primo_clic_b_sull_oggetto_c
                lblOp2.Text = segno & My.Resources._b_Secondo_clic_b_nel_punto_in

            Case E_AIUTO.Temperatura
                lblTitolo.Text = My.Resources.Aggiungi_una_linea_di_b_condiz
                lblOp1.Text = segno & My.Resources._b_Primo_clic_b_su_uno_dei_ver
                lblOp2.Text = segno & My.Resources._b_Secondo_clic_b_su_uno_dei_v

            Case E_AIUTO.Testo
                lblTitolo.Text = My.Resources.Aggiungi_un_b_testo_b_al_diseg
                lblOp1.Text = segno & My.Resources._b_Primo_clic_b_nel_punto_in_c
                ' Text insertion needs only one click, so the second line is hidden instead of
                ' filled.
                lblOp2.Visible = False

            Case E_AIUTO.MisuraL
                lblTitolo.Text = My.Resources._b_Misura_b_la_lunghezza_uno_o
                lblOp1.Text = segno & My.Resources._b_Clic_sinistro_b_aggiungi_un
                lblOp2.Text = segno & My.Resources._b_Clic_destro_b_visualizza_la

            Case E_AIUTO.MisuraU
                lblTitolo.Text = My.Resources._b_Misura_b_la_trasmittanza_lu
                lblOp1.Text = segno & My.Resources._b_Primo_clic_b_primo_punto_li
                lblOp2.Text = segno & My.Resources._b_Secondo_clic_b_secondo_punt

            Case E_AIUTO.Poligono
                lblTitolo.Text = My.Resources.Aggiungi_un_b_poligono_b_al_di
                lblOp1.Text = segno & My.Resources._b_Clic_sinistro_b_aggiungi_un
                lblOp2.Text = segno & My.Resources._b_Clic_destro_b_termina_l_ins

            Case E_AIUTO.TagliaPoligono
                lblTitolo.Text = My.Resources._b_Taglia_tutti_i_poligoni_o_s
                lblOp1.Text = segno & My.Resources._b_Primo_clic_b_nel_punto_in_c02
                lblOp2.Text = segno & My.Resources.Successivamente_ti_saranno_chi

            Case E_AIUTO.TagliaPoligonoDuePunti
                lblTitolo.Text = My.Resources._b_Taglia_tutti_i_poligoni_o_s
                lblOp1.Text = segno & My.Resources._b_Primo_clic_b_nel_punto_in_c0
                lblOp2.Text = segno & My.Resources.successivo2

            Case E_AIUTO.ruotaperpunto
                lblTitolo.Text = My.Resources.help_ruota1
                lblOp1.Text = segno & My.Resources.help_ruota2
                lblOp2.Visible = False

            Case E_AIUTO.traslaperpunto
                lblTitolo.Text = My.Resources.help_trasla1
                lblOp1.Text = segno & My.Resources.help_trasla2
                lblOp2.Text = segno & My.Resources.help_trasla3

            Case E_AIUTO.lineaDiCalcolo
                lblTitolo.Text = My.Resources.String6
                lblOp1.Text = segno & My.Resources._b_Primo_clic_b_su_uno_dei_ver
                lblOp2.Text = segno & My.Resources._b_Secondo_clic_b_su_uno_dei_v

            ' The U variant reuses exactly the same title and steps as lineaDiCalcolo.
            Case E_AIUTO.lineaDiCalcoloU
                lblTitolo.Text = My.Resources.String6
                lblOp1.Text = segno & My.Resources._b_Primo_clic_b_su_uno_dei_ver
                lblOp2.Text = segno & My.Resources._b_Secondo_clic_b_su_uno_dei_v

            Case E_AIUTO.IncollaPoligoni
                lblTitolo.Text = My.Resources.String10
                lblOp1.Text = segno & My.Resources.String11
                lblOp2.Text = segno & My.Resources.String12

            Case E_AIUTO.SpostaPunto
                lblTitolo.Text = My.Resources.String13
                lblOp1.Text = segno & My.Resources.String14
                lblOp2.Text = segno & My.Resources.String15

            Case E_AIUTO.InserisciOpaca
                lblTitolo.Text = My.Resources.String21
                lblOp1.Text = segno & My.Resources.String22

                ' Operations with a single step hide lblOp2, as in the Testo case.
                lblOp2.Visible = False
            Case E_AIUTO.lineaCostruzione
                lblTitolo.Text = My.Resources.String32
                lblOp1.Text = segno & My.Resources.String31

                lblOp2.Visible = False
        End Select

    End Sub
    ''' <summary>
    ''' This returns False only when the file exists and its whole content is exactly "1". A missing
    ''' file, a read error (txt stays Nothing, and Nothing = "1" is False) or content such as "1"
    ''' followed by a newline all return True.
    ''' </summary>
    Shared Function Mostra() As Boolean

        On Error Resume Next
        Dim path As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "help_ponti.txt")

        If IO.File.Exists(path) Then
            Dim txt As String = IO.File.ReadAllText(path)
            If txt = "1" Then
                Return False
            End If

        End If
        Return True
    End Function
    ''' <summary>
    ''' The parameter has the opposite sense to the stored flag: si = True writes "0", so Mostra
    ''' returns True afterwards; si = False writes "1". Any write error is silently ignored.
    ''' </summary>
    Shared Sub Mostrare(si As Boolean)

        On Error Resume Next
        Dim path As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "help_ponti.txt")

        If si Then
            IO.File.WriteAllText(path, "0")
        Else
            IO.File.WriteAllText(path, "1")
        End If

    End Sub

End Class
