' Shows one thermal structure's data in labels and text boxes. New_Load first fills the fields
' held by the EN ISO 52016 structure object: name and code, area, orientation, solar and
' transmittance factors, and class. It then looks in the project's global structure list for the
' entry with the same id and overlays type icon, thickness, U values and side. Finally it switches
' the visible fields between window and opaque layouts.
Imports TERMOLOG.Archivi

Public Class ctrMotoreOrario_DatiStruttura
    ''' <summary>
    ''' Dati locali e globali struttura
    ''' </summary>
    Sub New_Load(Struttura As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Structure)
        ' With Resume Next, a failing statement is skipped and the next one runs, so some fields
        ' can stay empty or stale.
        On Error Resume Next
        SetDatiStruttura(Struttura)

        ' The list is 1-based up to gb_numStrutture, and only the first matching id is applied.
        ' With no match, the project fields and the window/opaque visibility are left untouched.
        For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            If ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).id = Struttura.Id Then
                SetDatiStruttura(ClGlobal.prog.IstanzaProprieta.gb_Strutture(i))
                Exit For
            End If
        Next
    End Sub

    Private Sub SetDatiStruttura(Struttura As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Structure)
        On Error Resume Next
        With Struttura
            lblNome.Text = String.Format("{0} ({1})", .Name, .Codice)

            txtArea.Text = Format(.Aeli, Strumenti.Formattazione.FormatArea)
            txtOrientamento.Text = .Orientamento_From_Gamma
            'Shading esterno/interno - Che dovrebbe essere il multiplo tra gli shading 
            txtAsol.Text = Format(.asol_eli, "#,##0.0")
            txtGgl.Text = Format(.gw_eli, "#,##0.00")
            txtKeli.Text = Format(.km_eli, "#,##0.000")
            txtClasse.Text = .Class.ToString

        End With
    End Sub

    Private Sub SetDatiStruttura(Struttura As clProprietaProgetto.STRUTTURA_STRUTTURE)
        On Error Resume Next
        With Struttura
            picTipo.Image = clProprietaProgetto.Icona_TipologiaStruttura(Struttura)
            ' Prefixes the text set by the other overload, so this one must run after it, once.
            lblNome.Text = clProprietaProgetto.Stringa_TipologiaStruttura(Struttura) & ": " & lblNome.Text

            txtSpessore.Text = Format(.spessore, Strumenti.Formattazione.FormatSpessori)
            txtU.Text = Format(.U, Strumenti.Formattazione.FormatU)
            txtUw.Text = Format(.Uw, Strumenti.Formattazione.FormatU)
            txtVerso.Text = .verso
            SetIsFinestra(.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA)
        End With
    End Sub

    ''' <summary>
    ''' A window shows only Uw and ggl. An opaque structure shows thickness, asol, km and class
    ''' instead.
    ''' </summary>
    Private Sub SetIsFinestra(isFinestra As Boolean)
        On Error Resume Next
        lblSpessore.Visible = Not isFinestra
        txtSpessore.Visible = Not isFinestra
        lblSpessoreUM.Visible = Not isFinestra

        lblAsol.Visible = Not isFinestra
        txtAsol.Visible = Not isFinestra

        lblKeli.Visible = Not isFinestra
        txtKeli.Visible = Not isFinestra
        lblKeliUM.Visible = Not isFinestra

        lblClasse.Visible = Not isFinestra
        txtClasse.Visible = Not isFinestra

        lblUw.Visible = isFinestra
        txtUw.Visible = isFinestra
        lblUwUM.Visible = isFinestra

        lblGgl.Visible = isFinestra
        txtGgl.Visible = isFinestra
    End Sub

End Class
