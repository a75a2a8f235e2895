' Adds to SACECertificato2016 the summing of generator input energy and auxiliary energy per
' service, and the flags that decide which services count as present. CalcolaQgnINelTot walks the
' active plants whose service matches and sums a per-generator calculation, while
' getQauxTotPerVettoreServizio reads seasonal auxiliary totals already computed for one plant and
' generator and divides them by 3.6. The five read-only properties first check the project-wide
' not-equipped flag, then choose between a whole-building answer and one from ui, using intero and
' the number of units in ClGlobal.edificio.
Imports TERMOLOG.Archivi.Edificio
Imports ClGlobal = TERMOLOG.Archivi.ClGlobal

Partial Public Class SACECertificato2016


    ''' <summary>
    ''' Plants match only on exact service value, so asking for H skips HC plants and asking for HC
    ''' skips H plants; a service with no branch below, such as HW, adds nothing and returns 0, as
    ''' does a project with no active plants.
    ''' </summary>
    Private Function CalcolaQgnINelTot(ByVal servizio As Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica) As Double
        Dim tot As Double = 0
        For Each cen In ed.Get_CentraliTermiche_Attive(prg)
            If cen.Servizio <> servizio Then Continue For
            ' Indices come from generatori_XML and the same index goes to the calculation,
            ' together with that generator's PompaElettrica flag; the third argument is always
            ' False here.
            For i = 0 To cen.generatori_XML.Count - 1
                Select Case servizio
                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                        tot += CalcolaQgnIn_EL_H(cen, i, False, cen.generatori_XML(i).PompaElettrica)
                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        tot += CalcolaQgnIn_EL_W(cen, i, False, cen.generatori_XML(i).PompaElettrica)
                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                        tot += CalcolaQgnIn_EL_C(cen, i, False, cen.generatori_XML(i).PompaElettrica)
                End Select
            Next

        Next
        Return tot
    End Function

    ''' <summary>
    ''' Reads generatori_CALCOLO(ngen) of each stored plant whose GUID equals cen.GUID, so ngen must
    ''' be a valid index there and the seasonal Qaux values must already be computed before this is
    ''' called.
    ''' </summary>
    Private Function getQauxTotPerVettoreServizio(ByVal combustibile As String, ByVal servizio As Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica, ByVal cen As Archivi.cl_CentraleTermica, ByVal ngen As Integer) As Double
        Dim QauxH As Double = 0
        Dim QauxW As Double = 0
        Dim QauxH_raff_H As Double = 0
        Dim QauxC As Double = 0
        For Each c In DettagliImpianto.CentraliTermiche

            ' Every entry sharing the GUID adds its values again, and if none matches all totals
            ' stay 0.
            If c.GUID <> cen.GUID Then Continue For

            Select Case servizio

                ' For the combined service, both the outH and the outC seasonal totals go into
                ' a single sum.
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                    QauxH_raff_H += c.generatori_CALCOLO(ngen).outH.Qaux_Stagionale
                    QauxH_raff_H += c.generatori_CALCOLO(ngen).outC.Qaux_Stagionale
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                    QauxH += c.generatori_CALCOLO(ngen).outH.Qaux_Stagionale
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    QauxW += c.generatori_CALCOLO(ngen).outW.Qaux_Stagionale
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                    QauxH += c.generatori_CALCOLO(ngen).outH.Qaux_Stagionale
                    QauxW += c.generatori_CALCOLO(ngen).outW.Qaux_Stagionale

                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                    QauxC += c.generatori_CALCOLO(ngen).outC.Qaux_Stagionale
            End Select

        Next
        ' Each total is divided by 3.6: for HW with outH 7.2 and outW 3.6 the result is (7.2 +
        ' 3.6) / 3.6 = 3, while for HC both outH and outC are already in QauxH_raff_H; unlisted
        ' services return 0.
        Select Case servizio
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                Return QauxH / 3.6
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Return QauxW / 3.6
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                Return QauxC / 3.6
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                Return QauxH_raff_H / 3.6
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                Return (QauxH + QauxW) / 3.6
            Case Else
                Return 0
        End Select
    End Function

    Private ReadOnly Property VentilazioneMeccanica() As Boolean
        Get
            If prg.EdificioNonDotatoDiImpianto_VENT_2013 Then
                Return False
            Else
                'il caso dell'unità singola
                If intero AndAlso ClGlobal.edificio.UnitàImmobiliari.Count <> 1 Then
                    ' Reached only when the not-equipped flag is False, so a whole building with
                    ' other than one unit, zero included, always gets True.
                    Return Not prg.EdificioNonDotatoDiImpianto_VENT_2013
                Else
                    ' Single unit, or intero False: the answer comes from ui, which must be set
                    ' before this property is read.
                    Return ui.VentilazioneMeccanica(prg)
                End If
            End If
        End Get

    End Property

    Private ReadOnly Property HaACS As Boolean
        Get
            If ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
                Return False
            Else
                'il caso dell'unità singola
                If intero AndAlso ClGlobal.edificio.UnitàImmobiliari.Count <> 1 Then
                    ' The flag is False on this branch, so the result is True whatever
                    ' E_Residenziale says.
                    Return Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 OrElse ClGlobal.prog.E_Residenziale
                Else
                    ' A residential unit counts as having ACS even when ui reports it absent.
                    Return Not ui.ACSassente(ClGlobal.prog) OrElse ui.E_Residenziale(ClGlobal.prog)
                End If
            End If
        End Get
    End Property

    Private ReadOnly Property HaRAFF As Boolean
        Get
            If ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                Return False
            Else
                'il caso dell'unità singola
                If intero AndAlso ClGlobal.edificio.UnitàImmobiliari.Count <> 1 Then
                    Return Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013
                Else
                    Return Not ui.RAFFassente(ClGlobal.prog)
                End If
            End If
        End Get
    End Property

    Private ReadOnly Property HaILL As Boolean
        Get
            If ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
                Return False
            Else
                'il caso dell'unità singola
                If intero AndAlso ClGlobal.edificio.UnitàImmobiliari.Count <> 1 Then
                    ' With the flag False this reduces to not residential, so a residential whole
                    ' building never has ILL.
                    Return Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso Not ClGlobal.prog.E_Residenziale
                Else
                    Return Not ui.ILLAssente(ClGlobal.prog) AndAlso Not ui.E_Residenziale(ClGlobal.prog)
                End If
            End If
        End Get
    End Property

    Private ReadOnly Property HaTRAS As Boolean
        Get
            If ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013 Then
                Return False
            Else
                'il caso dell'unità singola
                If intero AndAlso ClGlobal.edificio.UnitàImmobiliari.Count <> 1 Then
                    Return Not ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013 AndAlso Not ClGlobal.prog.E_Residenziale
                Else
                    ' Unlike the other unit checks, TRAAssente also receives the building, and
                    ' residential units always yield False.
                    Return Not ui.TRAAssente(ClGlobal.edificio, ClGlobal.prog) AndAlso Not ui.E_Residenziale(ClGlobal.prog)
                End If
            End If
        End Get
    End Property

End Class
