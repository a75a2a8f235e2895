' Lets the user apply default settings from the graphics-defaults form to objects already in the
' plant. Two handlers only enable or show input fields. Most link handlers follow the same
' pattern: call PreparaStat, walk ClGlobal.impi.collOggetti while stepping ProgressBar1 and
' repainting PanelGrafica, give each matching object the database id stored in a text box's Tag,
' reload it and restore its GUID, then call ChiudiStat to hide the progress panel. LinkLabel10
' works on Impianto.collOggetti instead, copying drawing attributes from the current template
' object to every object of the same type.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Impianti

Partial Public Class frmDefaultGrafico
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Called at the end of each batch handler, so the progress panel disappears once the loop over
    ''' the plant's objects has finished.
    ''' </summary>
    Private Sub ChiudiStat()
        PanelProgress.Visible = False
    End Sub


    Private Sub cmbVelocita_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVelocita.SelectedIndexChanged
        ' With Resume Next, a failing statement is skipped and the handler goes on. In the batch
        ' handlers, this also means a non-numeric Tag in CInt does not stop the loop.
        On Error Resume Next

        ' Only the second entry (index 1) enables the circuit and ring inputs. Any other index,
        ' including -1 when nothing is selected, disables them.
        Dim n As Boolean = (cmbVelocita.SelectedIndex = 1)

        Label18.Enabled = n
        Label20.Enabled = n

        Label25.Enabled = n
        Label27.Enabled = n

        txtCircuitoPrinc.Enabled = n
        txtAnelli.Enabled = n
    End Sub

    Private Sub chkVelocita_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVelocita.CheckedChanged
        On Error Resume Next

        ' The checkbox shows or hides the min/max speed fields and their labels together.
        Dim n As Boolean = chkVelocita.Checked

        Label16.Visible = n
        Label17.Visible = n
        Label40.Visible = n
        Label41.Visible = n

        txtMin.Visible = n
        txtMax.Visible = n
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        On Error Resume Next

        Dim Generatore1 As clGeneratore
        ' GetGeneratore may return Nothing, in which case nothing is loaded.
        Generatore1 = ClGlobal.impi.collOggetti.GetGeneratore
        If (Not Generatore1 Is Nothing) Then

            Generatore1.idDB = CInt(txtGen.Tag)
            ' Me.Tag holds the current GUID during the reload, and the GUID is written back
            ' afterwards. The object therefore keeps the identity it has in the drawing, whatever
            ' the database load assigns.
            Me.Tag = Generatore1.GUID
            Generatore1.RetrieveFromDB(Programma.Nome_db, Generatore1.idDB)
            Generatore1.GUID = Me.Tag
        End If
    End Sub


    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        On Error Resume Next


        PreparaStat()
        ' The bar advances once for every object in the collection, not only for the ones that
        ' match.
        For I As Integer = 0 To ClGlobal.impi.collOggetti.Count - 1
            ProgressBar1.Increment(1)
            PanelGrafica.Refresh()
            If ClGlobal.impi.collOggetti(I).isTubo Then
                Dim v As clTubo = ClGlobal.impi.collOggetti(I)
                ' Only level-0 pipes take txtT1's id. LinkLabel5 does the same for level-1 pipes
                ' using txtT2.
                If v.LivelloTubazione = 0 Then
                    v.idDB = CInt(txtT1.Tag)
                    Me.Tag = v.GUID
                    v.readFromDB(v.idDB, Nothing)
                    v.GUID = Me.Tag
                End If
            End If
        Next
        ChiudiStat()
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        On Error Resume Next

        PreparaStat()
        For I As Integer = 0 To ClGlobal.impi.collOggetti.Count - 1
            ProgressBar1.Increment(1)
            PanelGrafica.Refresh()
            If ClGlobal.impi.collOggetti(I).isTubo Then
                Dim v As clTubo = ClGlobal.impi.collOggetti(I)
                If v.LivelloTubazione = 1 Then
                    v.idDB = CInt(txtT2.Tag)
                    Me.Tag = v.GUID
                    v.readFromDB(v.idDB, Nothing)
                    v.GUID = Me.Tag
                End If
            End If
        Next
        ChiudiStat()
    End Sub

    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        On Error Resume Next

        PreparaStat()
        For I As Integer = 0 To ClGlobal.impi.collOggetti.Count - 1
            ProgressBar1.Increment(1)
            PanelGrafica.Refresh()
            ' Every collector gets the same id from txtColl and is reloaded one at a time, keeping
            ' its GUID as in the pipe handlers.
            If ClGlobal.impi.collOggetti(I).isCollettore Then
                Dim v As clCollettore = ClGlobal.impi.collOggetti(I)
                v.idDB = CInt(txtColl.Tag)
                Me.Tag = v.GUID
                v.readFromDB(v.idDB, Nothing)
                v.GUID = Me.Tag
            End If
        Next
        ChiudiStat()
    End Sub

    Private Sub LinkLabel7_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked
        On Error Resume Next

        PreparaStat()
        For I As Integer = 0 To ClGlobal.impi.collOggetti.Count - 1
            ProgressBar1.Increment(1)
            PanelGrafica.Refresh()
            If ClGlobal.impi.collOggetti(I).isRadiatore Then
                Dim v As clRadiatore = ClGlobal.impi.collOggetti(I)
                v.idDB = CInt(txtRad.Tag)
                Me.Tag = v.GUID
                v.readFromDB(v.idDB, Nothing)
                v.GUID = Me.Tag
            End If
        Next
        ChiudiStat()
    End Sub

    Private Sub LinkLabel8_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel8.LinkClicked
        On Error Resume Next

        PreparaStat()
        For I As Integer = 0 To ClGlobal.impi.collOggetti.Count - 1
            ProgressBar1.Increment(1)
            PanelGrafica.Refresh()
            If ClGlobal.impi.collOggetti(I).isVentilConvettore Then
                Dim v As clVentilconvettore = ClGlobal.impi.collOggetti(I)
                v.idDB = CInt(txtVent.Tag)
                Me.Tag = v.GUID
                v.readFromDB(v.idDB, Nothing)
                v.GUID = Me.Tag
            End If
        Next
        ChiudiStat()
    End Sub

    Private Sub LinkLabel9_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel9.LinkClicked
        On Error Resume Next

        PreparaStat()
        ' The template panel is read from the database only once, using the id of the first panel
        ' found, and is then reused. For example, with three panels there is one read and three
        ' copies.
        Dim pan As clPannello = Nothing
        For I As Integer = 0 To ClGlobal.impi.collOggetti.Count - 1
            ProgressBar1.Increment(1)
            PanelGrafica.Refresh()
            If ClGlobal.impi.collOggetti(I).isPannello Then
                Dim v As clPannello = ClGlobal.impi.collOggetti(I)
                v.idDB = CInt(txtPann.Tag)
                If pan Is Nothing Then
                    pan = New clPannello
                    pan.readFromDB(v.idDB, Nothing)
                End If
                ' If the lookup returned no positive id, no panel is changed. Only the listed
                ' dimensional and catalogue fields are copied; each panel keeps its own id, GUID
                ' and other data.
                If pan.idDB > 0 Then
                    v.Di = pan.Di
                    v.De = pan.De
                    v.LambDat = pan.LambDat
                    v.Marca = pan.Marca
                    v.Modello = pan.Modello
                    v.Passi = pan.Passi

                End If
            End If
        Next
        ChiudiStat()
    End Sub

    Private Sub LinkLabel10_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel10.LinkClicked
        On Error Resume Next
        ' Any answer other than Yes leaves both the defaults and the drawing untouched.
        If MsgBox("Applico al disegno corrente?", vbYesNo + vbQuestion, My.Resources.ATTENZIONE) = vbYes Then

            ' The defaults are saved first, and then they are applied to the existing objects.
            Registra_DefaultGrafica()

            ' The template's object type selects the targets: every object in Impianto.collOggetti
            ' whose TipoOggetto matches receives the template's drawing settings.
            Dim a As Integer = CInt(oggetto.tipooggetto)

            For n As Integer = 0 To Impianto.collOggetti.Count - 1
                If Impianto.collOggetti(n).TipoOggetto = a Then

                    With Impianto.collOggetti(n).istanzaDisegno

                        ' Comment offsets, rotation, line style, colours, text visibility and font
                        ' are overwritten. The objects' data is not touched.
                        .Commento_SpostaX = oggetto.istanzaDisegno.Commento_SpostaX
                        .Commento_SpostaY = oggetto.istanzaDisegno.Commento_SpostaY
                        .Colore = oggetto.istanzadisegno.colore
                        .ColoreLineaCommento = oggetto.istanzadisegno.colorelineacommento
                        .NascondiTesto = oggetto.istanzadisegno.nasconditesto
                        .Commento = oggetto.istanzaDisegno.commento
                        .SpessoreLineaCommento = oggetto.istanzaDisegno.SpessoreLineaCommento
                        .LineaCommento = oggetto.istanzaDisegno.lineacommento
                        .RuotaCommento = oggetto.istanzaDisegno.RuotaCommento
                        .SpessoreLinea = oggetto.istanzaDisegno.spessorelinea
                        .ColoreTesto = oggetto.istanzadisegno.coloretesto
                        .Font = oggetto.istanzaDisegno.font

                    End With
                End If
            Next
        End If

    End Sub


    Private Sub LinkLabel11_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel11.LinkClicked
        On Error Resume Next


        PreparaStat()
        For I As Integer = 0 To ClGlobal.impi.collOggetti.Count - 1
            ProgressBar1.Increment(1)
            PanelGrafica.Refresh()
            If ClGlobal.impi.collOggetti(I).isRadiatore Then
                Dim v As clRadiatore = ClGlobal.impi.collOggetti(I)
                ' Only the valve reference is set on each radiator. Nothing is read from the
                ' database here, unlike the radiator model handler above.
                v.ID_DB_Valvola = CInt(txtVal.Tag)
            End If
        Next
        ChiudiStat()

    End Sub


    Private Sub LinkLabel12_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel12.LinkClicked
        On Error Resume Next

        PreparaStat()
        For I As Integer = 0 To ClGlobal.impi.collOggetti.Count - 1
            ProgressBar1.Increment(1)
            PanelGrafica.Refresh()
            If ClGlobal.impi.collOggetti(I).isRadiatore Then
                Dim v As clRadiatore = ClGlobal.impi.collOggetti(I)
                ' Same pattern as the valve handler, setting the detentore id from txtDet on every
                ' radiator.
                v.ID_DB_Detentore = CInt(txtDet.Tag)
            End If
        Next
        ChiudiStat()

    End Sub


    Private Sub cmbOggetto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOggetto.SelectedIndexChanged
        ' The apply-to-drawing link appears only after an object type has been chosen.
        LinkLabel10.Visible = True
    End Sub


End Class

End Namespace
