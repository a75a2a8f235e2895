' A dialog for choosing a wind region (A to E), an altitude band and a distance-from-sea band,
' which turns the three combo indices into one integer through a fixed lookup table. Each combo's
' selection-change handler recomputes the value from all three current indices and stores it in
' ZonaVentoSelectedIndex, so the property always reflects the latest combination. The distance
' handler also enables altitude only for the inland option, and it resets the region for the
' non-coastal options before recomputing. OK sets the dialog result and closes the form.
Namespace Comune
Public Class frm_Calcola_Zona_Vento

    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' This runs on every activation, not only the first display, so focus goes back to the region
    ''' list each time the dialog regains focus.
    ''' </summary>
    Private Sub frm_Calcola_Zona_Vento_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        cmbRegioneVento.Focus()
    End Sub

    Private Sub frm_Calcola_Zona_Vento_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' calcola_ZonaVento relies on the order of these items: region index 0 to 4 is A to E,
        ' altitude index 0 to 6 follows the bands listed below, and distance index 0 to 2 is
        ' coastal, subcoastal, inland. Reordering or inserting items changes every result.
        cmbRegioneVento.Items.Add("A")
        cmbRegioneVento.Items.Add("B")
        cmbRegioneVento.Items.Add("C")
        cmbRegioneVento.Items.Add("D")
        cmbRegioneVento.Items.Add("E")

        cmbAltitudine.Items.Add("300 m")
        cmbAltitudine.Items.Add("500 m")
        cmbAltitudine.Items.Add("800 m")
        cmbAltitudine.Items.Add("1200 m")
        cmbAltitudine.Items.Add("1500 m")
        cmbAltitudine.Items.Add("2000 m")
        cmbAltitudine.Items.Add("> 2000 m")

        cmbDistanzaMare.Items.Add("FASCIA COSTIERA <= 20 km")
        cmbDistanzaMare.Items.Add("FASCIA SUBCOSTIERA <= 40 km")
        cmbDistanzaMare.Items.Add("ENTROTERRA > 20 km (* regione A > 40 km)")


        ' Widens the drop-down beyond the combo itself so the long distance labels can be read.
        cmbDistanzaMare.DropDownWidth = 250
    End Sub

    ''' <summary>
    ''' An unselected combo passes -1 here, which makes calcola_ZonaVento fall through to its final
    ''' return of 0.
    ''' </summary>
    Private Sub cmbRegioneVento_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRegioneVento.SelectedIndexChanged
        ZonaVentoSelectedIndex = calcola_ZonaVento(cmbDistanzaMare.SelectedIndex, cmbRegioneVento.SelectedIndex, cmbAltitudine.SelectedIndex)
    End Sub

    Private Sub cmbDistanzaMare_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDistanzaMare.SelectedIndexChanged

        ' Altitude is consulted only for the third (inland) option. When the combo is disabled it
        ' keeps its old selection, but the lookup ignores altitude for distance 0 and 1.
        If cmbDistanzaMare.SelectedIndex = 2 Then
            cmbAltitudine.Enabled = True
        Else
            cmbAltitudine.Enabled = False
        End If

        ' If the subcoastal or inland option is chosen while a region other than A is selected,
        ' the region is forced back to A. Setting SelectedIndex raises the region handler, so the
        ' value is computed there and then again just below.
        If cmbDistanzaMare.SelectedIndex > 0 And cmbRegioneVento.SelectedIndex > 0 Then
            cmbRegioneVento.SelectedIndex = 0
        End If

        ZonaVentoSelectedIndex = calcola_ZonaVento(cmbDistanzaMare.SelectedIndex, cmbRegioneVento.SelectedIndex, cmbAltitudine.SelectedIndex)
    End Sub

    Private Sub cmbAltitudine_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAltitudine.SelectedIndexChanged
        ZonaVentoSelectedIndex = calcola_ZonaVento(cmbDistanzaMare.SelectedIndex, cmbRegioneVento.SelectedIndex, cmbAltitudine.SelectedIndex)
    End Sub


    ''' <summary>
    ''' Written only by the three selection handlers. It stays at the Integer default of 0 until one
    ''' of them runs.
    ''' </summary>
    Public Property ZonaVentoSelectedIndex As Integer


    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' Setting DialogResult before closing lets a caller that opened the form with ShowDialog
        ' receive OK.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' The outer switch is on distance, and the inner switches are on altitude (inland only) and
    ''' region. For example, inland (2) with "1200 m" (3) and region D (3) returns 3, coastal (0)
    ''' with region E (4) returns 3, and subcoastal (1) returns 1 for any region.
    ''' </summary>
    Private Function calcola_ZonaVento(ByVal distanzaMare As Integer, ByVal regioneVento As Integer, altitudine As Integer) As Integer

        Select Case distanzaMare

            Case 0
                Select Case regioneVento
                    Case 0
                        Return 2
                    Case 1
                        Return 1
                    Case 2
                        Return 2
                    Case 3
                        Return 2
                    Case 4
                        Return 3
                End Select

            Case 1
                Return 1

            Case 2
                Select Case altitudine
                    Case 0
                        Select Case regioneVento
                            Case 0
                                Return 0
                            Case 1
                                Return 0
                            Case 2
                                Return 2
                            Case 3
                                Return 2
                            Case 4
                                Return 2
                        End Select

                    Case 1
                        Select Case regioneVento
                            Case 0
                                Return 0
                            Case 1
                                Return 1
                            Case 2
                                Return 1
                            Case 3
                                Return 2
                            Case 4
                                Return 2
                        End Select

                    Case 2
                        Select Case regioneVento
                            Case 0
                                Return 1
                            Case 1
                                Return 1
                            Case 2
                                Return 2
                            Case 3
                                Return 2
                            Case 4
                                Return 2
                        End Select

                    Case 3
                        Select Case regioneVento
                            Case 0
                                Return 1
                            Case 1
                                Return 2
                            Case 2
                                Return 2
                            Case 3
                                Return 3
                            Case 4
                                Return 3
                        End Select
                    Case 4
                        Select Case regioneVento
                            Case 0
                                Return 2
                            Case 1
                                Return 2
                            Case 2
                                Return 2
                            Case 3
                                Return 3
                            Case 4
                                Return 3
                        End Select

                    Case 5
                        Select Case regioneVento
                            Case 0
                                Return 2
                            Case 1
                                Return 3
                            Case 2
                                Return 3
                            Case 3
                                Return 3
                            Case 4
                                Return 3
                        End Select

                    Case 6
                        Select Case regioneVento
                            Case 0
                                Return 3
                            Case 1
                                Return 3
                            Case 2
                                Return 3
                            Case 3
                                Return 3
                            Case 4
                                Return 3
                        End Select


                End Select

        End Select

        ' Reached when a needed index is -1 or out of range, such as no distance chosen yet or
        ' coastal with no region. These cases give 0, which cannot be told apart from a real 0
        ' result.
        Return 0
    End Function

End Class
End Namespace
