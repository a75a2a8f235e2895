' Wizard step that shows up to four terminal grids (radiators, radiant panels, fan coils, direct
' terminals), depending on the current project's generators. New_load scans the generators, sets
' each grid's visibility and the visible count, then calls sistema, which splits the height below
' PanelInfo evenly among the visible grids. Both buttons save all four grids through Registra
' before raising Avanti or Indietro, and every resize re-runs sistema.
Imports PDC.ProgettoPDC

Public Class ctrWizardImpianti_Terminali

    Public Modificato As Boolean

    Public Event Avanti(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Indietro(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub initForm()
        sistema()
    End Sub

    ''' <summary>
    ''' Divisor used by sistema; it starts at 1 so that sizing before New_load gives the whole free
    ''' height to each grid.
    ''' </summary>
    Dim pNumElementiVisibili As Integer = 1

    Public Sub New_load()
        On Error Resume Next
        Dim haRadiatori As Boolean
        Dim haFanCoil As Boolean
        Dim haPannelli As Boolean
        Dim haTERMINALI As Boolean

        ' Generators whose system is not PDCAcqua only switch on the direct-terminals grid;
        ' PDCAcqua ones set flags according to their terminal type.
        For Each Generatore As clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori
            If Generatore.Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAcqua Then
                Select Case Generatore.tipoTerminali
                    Case clWizardImpianti_Generatore.E_TERMINALI.PANNELLIRADIANTI
                        haPannelli = True
                    Case clWizardImpianti_Generatore.E_TERMINALI.PANNELLIRADIANTIERADIATORI
                        haPannelli = True : haRadiatori = True
                    Case clWizardImpianti_Generatore.E_TERMINALI.VENTILCONVETTORIOFANCOIL
                        haFanCoil = True
                    Case clWizardImpianti_Generatore.E_TERMINALI.VENTILCONVETTORIERADIATORI
                        haFanCoil = True : haRadiatori = True
                    Case clWizardImpianti_Generatore.E_TERMINALI.RADIATORI
                        haRadiatori = True
                End Select

                ' The labels are rewritten for each PDCAcqua generator, so the last such generator
                ' in the list decides which label shows.
                If Generatore.MantieneTerminali = 0 Then
                    Me.Label1.Visible = True
                    Me.Label2.Visible = False
                Else
                    Me.Label1.Visible = False
                    Me.Label2.Visible = True
                End If
            Else
                haTERMINALI = True
            End If
        Next

        Me.CtrTerminaliDiretti1.Visible = haTERMINALI
        ' Every grid is loaded even when hidden, since Registra and sistema later act on all four.
        Me.CtrTerminaliDiretti1.New_Load("")

        Me.CtrRadiatoriGriglia1.Visible = haRadiatori
        Me.CtrRadiatoriGriglia1.New_Load("")
        Me.CtrPannelliGriglia1.Visible = haPannelli
        Me.CtrPannelliGriglia1.New_Load("")
        Me.CtrFanCoilGriglia1.Visible = haFanCoil
        Me.CtrFanCoilGriglia1.New_Load("")


        ' Fixes the z-order: direct terminals at index 0 (front), then fan coils, panels, and
        ' radiators at the back.
        Me.Controls.SetChildIndex(CtrRadiatoriGriglia1, 3)
        Me.Controls.SetChildIndex(CtrPannelliGriglia1, 2)
        Me.Controls.SetChildIndex(CtrFanCoilGriglia1, 1)
        Me.Controls.SetChildIndex(CtrTerminaliDiretti1, 0)

        ' Recounted from the flags; with no generators it stays 0 and sistema keeps the full
        ' height undivided.
        pNumElementiVisibili = 0
        If haRadiatori Then pNumElementiVisibili += 1
        If haFanCoil Then pNumElementiVisibili += 1
        If haPannelli Then pNumElementiVisibili += 1
        If haTERMINALI Then pNumElementiVisibili += 1
        sistema()
    End Sub

    Public Sub Registra()
        Me.CtrFanCoilGriglia1.Registra()
        Me.CtrPannelliGriglia1.Registra()
        Me.CtrRadiatoriGriglia1.Registra()
        Me.CtrTerminaliDiretti1.Registra()

    End Sub

    Public Sub GoBack()
        Me.btnIndietro.PerformClick()
    End Sub
    Public Sub GoForward()
        Me.btnAvanti.PerformClick()
    End Sub
    Public Sub sistema()
        On Error Resume Next

        Dim newSizeHeight As Integer = Me.Height - PanelInfo.Height
        ' Example: Height 700, PanelInfo 100, three visible grids gives 600 / 3 = 200 each.
        If pNumElementiVisibili > 0 Then newSizeHeight = newSizeHeight / pNumElementiVisibili

        ' Shares of 100 or less leave the grid heights as they were, e.g. four grids in 400 free
        ' pixels.
        If newSizeHeight > 100 Then
            Me.CtrFanCoilGriglia1.Height = newSizeHeight
            Me.CtrPannelliGriglia1.Height = newSizeHeight
            Me.CtrRadiatoriGriglia1.Height = newSizeHeight
            Me.CtrTerminaliDiretti1.Height = newSizeHeight
        End If

        If Not Me.DesignMode Then
            CtrFanCoilGriglia1.sistemaColonne()
            CtrPannelliGriglia1.sistemaColonne()
            CtrRadiatoriGriglia1.sistemaColonne()
            CtrTerminaliDiretti1.sistemaColonne()
        End If

    End Sub

    ''' <summary>
    ''' Reports the focus of the radiator grid only.
    ''' </summary>
    Public Function hafocus() As Boolean
        Return CtrRadiatoriGriglia1.Focused
    End Function

    Private Sub btnAvanti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvanti.Click, btnIndietro.Click
        ' Saves before either event is raised, so handlers of Avanti or Indietro see the grids'
        ' data already stored.
        Registra()

        Select Case True
            Case sender Is btnAvanti
                RaiseEvent Avanti(Me, New System.EventArgs)
            Case sender Is btnIndietro
                RaiseEvent Indietro(Me, New System.EventArgs)
            Case Else


        End Select
    End Sub

    Private Sub ctrWizardImpianti_Terminali_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        sistema()
    End Sub
End Class
