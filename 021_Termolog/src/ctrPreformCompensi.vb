' Prepares a professional-fee calculation for one building unit and hands the inputs to whoever
' listens. new_load must run first: it adds up the gross area of the zones linked to the named
' unit, fills in default values, and shows only the checkbox for the requested job. It also stores
' the diagnosis flag and the unit name for later. The confirm button raises avviaCompensi with the
' parsed area, the cost per m², a selection string, the save flag and the unit name. The cancel
' button only raises annulla.
Imports RensaTra
Imports TERMOLOG.Archivi

Public Class ctrPreformCompensi

    Public Enum PreformCompensi_COSA
        APE
        L10
    End Enum

    Public Event avviaCompensi(ByVal superficie As Single, ByVal costoMQ As Single, ByVal selezione As String, ByVal salvaFile As Boolean, ByVal nomeUnità As String)
    Public Event annulla()

    Private diagnosi As Boolean
    Private nomeUnità As String
    Public Sub new_load(ByVal cosa As PreformCompensi_COSA, ByVal diagnosi As Boolean, ByVal nomeUnità As String)

        Dim supLordaUnità As Double
        Dim guidUnità As String = String.Empty

        ' If several units share the name, the GUID of the last match is kept.
        For n = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            If ClGlobal.edificio.UnitàImmobiliari.Item(n).Nome = nomeUnità Then
                guidUnità = ClGlobal.edificio.UnitàImmobiliari.Item(n).GUID
            End If
        Next

        'TROVO TUTTE LE ZONE CHE HANNO QUESTA UNITA'
        For g = 1 To prog.IstanzaProprieta.gb_numZone
            With prog.IstanzaProprieta.gb_Zone(g)
                ' Only the "intero edificio" name is compared case-insensitively, and with it
                ' every zone's area is summed.
                If .GUIDUI_ZR = guidUnità OrElse nomeUnità.ToLower = "intero edificio" Then
                    supLordaUnità += .SLorda
                End If
            End With
        Next
        txtSupLorda.Value = supLordaUnità

        'AZZERO LE VARIABILI
        txtValoreMQ.Text = "1500"
        chkApe.Visible = False
        chkL10.Visible = False

        ' A diagnosis overrides cosa: only the L10 checkbox is shown, and dammiStringaSelezione
        ' reports it as "Diagnosi".
        If diagnosi Then
            chkL10.Visible = True

            lblTitolo.Text = "Calcola il compenso per la diagnosi energetica"
            lblDesc.Text = "Valuta la tua parcella professionale per la realizzazione della diagnosi " &
                           "energetica ed emetti fattura con Fatture in Cloud"

        Else
            Select Case cosa
                Case PreformCompensi_COSA.APE
                    chkApe.Visible = True

                    lblTitolo.Text = "Calcola il compenso per l’APE"

                    lblDesc.Text = "Valuta la tua parcella professionale per la redazione dell’Attestato di " &
                                   "Prestazione Energetica ed emetti fattura con Fatture in Cloud"

                Case PreformCompensi_COSA.L10
                    chkL10.Visible = True

                    lblTitolo.Text = "Calcola il compenso per la relazione ex Legge 10"

                    lblDesc.Text = "Valuta la tua parcella professionale per la relazione tecnica progettuale ex " &
                                   "Legge 10 ed emetti fattura con Fatture in Cloud"

            End Select
        End If

        ' Kept because Button1_Click and dammiStringaSelezione read these values after loading.
        Me.diagnosi = diagnosi
        Me.nomeUnità = nomeUnità

        chkApe.Image = My.Resources.ape_pre2
        chkL10.Image = My.Resources.progetto_termotecnico2

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        RaiseEvent avviaCompensi(leggiNumero(txtSupLorda.Text), leggiNumero(txtValoreMQ.Text), dammiStringaSelezione, chkSalva.Checked, nomeUnità)

    End Sub

    ''' <summary>
    ''' Parses with the current culture first, so under Italian settings "1.500,5" gives 1500.5.
    ''' Otherwise Val reads only leading digits with a dot decimal, giving 0 for text such as "abc".
    ''' </summary>
    Private Function leggiNumero(ByVal testo As String) As Single
        Dim valore As Double
        If Double.TryParse(testo, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, valore) Then
            Return CSng(valore)
        End If
        Return CSng(Val(testo))
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        RaiseEvent annulla()
    End Sub

    ''' <summary>
    ''' The selection is built from which checkboxes are visible, not whether they are checked. For
    ''' example, a diagnosis yields "Diagnosi;", trimmed to "Diagnosi", and nothing visible yields
    ''' an empty string.
    ''' </summary>
    Private Function dammiStringaSelezione() As String
        Dim selezione As String = ""

        If chkApe.Visible = True Then
            selezione &= "ape;"
        End If

        If chkL10.Visible = True Then
            If diagnosi Then
                selezione &= "Diagnosi;"
            Else
                selezione &= "l10;"
            End If
        End If

        If selezione.Length > 0 Then
            selezione = selezione.Substring(0, selezione.Length - 1)
        End If
        Return selezione
    End Function

End Class
