' Works out, for the structures of a building model, the data the heat-loss calculation needs:
' which unheated zone a structure touches, its archive properties, and its orientation.
' Dispersioni_CalcoloZNR writes stru.NomeZNR, and Dispersioni_GetStruttura later copies that name
' into Verso for zone-facing archive types, so for those structures the first must run before the
' second. Dispersioni_RicavaOrientamento reads Verso to choose which structures get an
' orientation. All of these read and write shared state (progettoCorrente, pEdificio, pDizioSerre,
' p_idLivelloCorrente, pSostenibilita), and every method runs under On Error Resume Next, so a
' failing statement is skipped and execution goes on.
Imports TERMOLOG.Archivi.ElementiGrafici

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

    ''' <summary>
    ''' Returns True at the first probe point that lies inside the polygon of locale, having set
    ''' stru.NomeZNR to the zone name for Math.Abs(locale.idZona), so a negative and a positive id
    ''' give the same name; returns False when no polygon can be built or no probe point falls
    ''' inside.
    ''' </summary>
    Private Function Dispersioni_CalcoloZNR(ByVal locale As Archivi.ElementiGrafici.Struttura, ByVal stru As Archivi.ElementiGrafici.Struttura) As Boolean
        On Error Resume Next

        Dim pointGrafica As Archivi.ElementiGrafici.Primitiva = locale.Grafica
        Dim x As Double = 0.0, y As Double = 0.0
        Dim _punto1, _punto2 As WW.Math.Point2D
        Dim _stPunto1, _stPunto2 As WW.Math.Vector2D

        Dim Poligono As WW.Math.Geometry.Polygon2D
        Dim Esterno As Boolean
        Dim ret As Boolean
        Dim st As New RectangleF
        ' With no polygon, no probe can be tested, so the structure is left without a zone name.
        Poligono = pointGrafica.GetPoligono(x, y, st, 0, 0)
        If Poligono Is Nothing Then Return False
        Esterno = False

        ' Probe points are tried in a fixed sequence of generators (CreaGangli, 2, 3, 4, 5, 5
        ' again, then 4 again), each tested on _punto1 and then _punto2; the first point inside
        ' the polygon wins, so changing the order can change which call assigns the name.
        stru.CreaGangli(_punto1, _punto2, 0.1, _stPunto1, _stPunto2)
        If Poligono.IsInside(_punto1) Then
            Esterno = True
            stru.NomeZNR = progettoCorrente.IstanzaProprieta.GetNomeZonaNon(Math.Abs(locale.idZona))
            Return True
        End If
        If Poligono.IsInside(_punto2) Then
            stru.NomeZNR = progettoCorrente.IstanzaProprieta.GetNomeZonaNon(Math.Abs(locale.idZona))
            Return True
        End If

        stru.CreaGangli2(_punto1, _punto2, 0.1, _stPunto1, _stPunto2)
        If Poligono.IsInside(_punto1) Then
            Esterno = True
            stru.NomeZNR = progettoCorrente.IstanzaProprieta.GetNomeZonaNon(Math.Abs(locale.idZona))
            Return True
        End If
        If Poligono.IsInside(_punto2) Then
            Esterno = True
            stru.NomeZNR = progettoCorrente.IstanzaProprieta.GetNomeZonaNon(Math.Abs(locale.idZona))
            Return True
        End If

        stru.CreaGangli3(_punto1, _punto2, 0.1, _stPunto1, _stPunto2)
        If Poligono.IsInside(_punto1) Then
            Esterno = True
            stru.NomeZNR = progettoCorrente.IstanzaProprieta.GetNomeZonaNon(Math.Abs(locale.idZona))
            Return True
        End If
        If Poligono.IsInside(_punto2) Then
            Esterno = True
            stru.NomeZNR = progettoCorrente.IstanzaProprieta.GetNomeZonaNon(Math.Abs(locale.idZona))
            Return True
        End If

        stru.CreaGangli4(_punto1, _punto2, 0.1, _stPunto1, _stPunto2)
        If Poligono.IsInside(_punto1) Then
            Esterno = True
            stru.NomeZNR = progettoCorrente.IstanzaProprieta.GetNomeZonaNon(Math.Abs(locale.idZona))
            Return True
        End If
        If Poligono.IsInside(_punto2) Then
            Esterno = True
            stru.NomeZNR = progettoCorrente.IstanzaProprieta.GetNomeZonaNon(Math.Abs(locale.idZona))
            Return True
        End If

        stru.CreaGangli5(_punto1, _punto2, 0.1, _stPunto1, _stPunto2)
        If Poligono.IsInside(_punto1) Then
            Esterno = True
            stru.NomeZNR = progettoCorrente.IstanzaProprieta.GetNomeZonaNon(Math.Abs(locale.idZona))
            Return True
        End If
        If Poligono.IsInside(_punto2) Then
            Esterno = True
            stru.NomeZNR = progettoCorrente.IstanzaProprieta.GetNomeZonaNon(Math.Abs(locale.idZona))
            Return True
        End If

        stru.CreaGangli5(_punto1, _punto2, 0.1, _stPunto1, _stPunto2)
        If Poligono.IsInside(_punto1) Then
            Esterno = True
            stru.NomeZNR = progettoCorrente.IstanzaProprieta.GetNomeZonaNon(Math.Abs(locale.idZona))
            Return True
        End If
        If Poligono.IsInside(_punto2) Then
            Esterno = True
            stru.NomeZNR = progettoCorrente.IstanzaProprieta.GetNomeZonaNon(Math.Abs(locale.idZona))
            Return True
        End If

        stru.CreaGangli4(_punto1, _punto2, 0.1, _stPunto1, _stPunto2)
        If Poligono.IsInside(_punto1) Then
            Esterno = True
            stru.NomeZNR = progettoCorrente.IstanzaProprieta.GetNomeZonaNon(Math.Abs(locale.idZona))
            Return True
        End If
        If Poligono.IsInside(_punto2) Then
            Esterno = True
            stru.NomeZNR = progettoCorrente.IstanzaProprieta.GetNomeZonaNon(Math.Abs(locale.idZona))
            Return True
        End If
        Return False


    End Function
    ''' <summary>
    '''  _Mod_Dispersioni2 Status [OK]
    ''' </summary>
    Public Sub Dispersioni_SetDispersioneNonSostituibile(ByVal GUIDdispersione As String, ByVal nonsostituibile As Boolean)
        On Error Resume Next
        Dim f As Archivi.ElementiGrafici.Struttura
        ' A GUID not found in pEdificio leaves every structure unchanged.
        f = pEdificio.GetStruttura(GUIDdispersione)
        If f Is Nothing = False Then
            f.NonSostituibile = nonsostituibile
        End If
    End Sub
    ''' <summary>
    '''  _Mod_Dispersioni2 Status [OK]
    ''' </summary>
    Private Sub Dispersioni_GetStruttura(ByRef stru As Archivi.ElementiGrafici.Struttura)
        ' Called ByRef; it fills stru from the project archive entry chosen by its table name and
        ' idDb.
        On Error Resume Next
        ' Nothing is turned into an empty string so the dictionary lookup below always gets a
        ' string key.
        If stru.TabellaDB Is Nothing Then
            stru.TabellaDB = ""
        End If
        Dim tipofinestra As Archivi.clProprietaProgetto.E_TIPO_STRUTTURA
        ' A table name with no known structure type leaves stru entirely untouched.
        If dizioTipiTabelle.ContainsKey(stru.TabellaDB) Then
            tipofinestra = dizioTipiTabelle(stru.TabellaDB)
        Else
            Exit Sub
        End If
        ' With no archive id only the name is cleared; U, Verso and the other fields keep their
        ' values.
        If stru.idDb <= 0 Then
            stru.Nome = ""
            Exit Sub
        End If

        ' Fields are reset before the lookup, so if the archive has no entry for idDb the
        ' structure ends with an empty name and code, U of 0 and, outside sostenibilita mode,
        ' Verso of "-".
        stru.Nome = ""
        stru.U = 0.0
        If Me.pSostenibilita = False Then
            stru.Verso = "-"
        End If
        stru.CodiceDb = ""
        Dim f As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.GetStruttura(tipofinestra, stru.idDb)
        If f Is Nothing Then
            Exit Sub
        End If
        With f
            stru.U = .U
            stru.Nome = .Nome
            ' Archive thickness is divided by 1000, e.g. 300 becomes 0.3.
            stru.Spessore = .spessore / 1000
            stru.CodiceDb = .Codice
            stru.VersoZNR = False
            stru.TipoZNR = 0
            stru.SchermoOpaca = .schermo_Opaca
            stru.Yie = .Yie

            If .Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                ' Window height and base are divided by 100, e.g. 120 becomes 1.2; these sizes are
                ' copied only for the FINESTRA type.
                stru.H = .altezza / 100
                stru.Lunghezza = .base / 100
                stru.FinestraNonRettangolare = .FinestraNonRettangolare
                stru.AreaFinestra = .Area
            End If


            ' In sostenibilita mode the direction mapping is skipped and Verso keeps whatever
            ' value it had before this call.
            If Me.pSostenibilita = True Then Exit Sub
            Dim _Verso As Archivi.ClGlobal.E_VERSO
            _Verso = Archivi.ClGlobal.VERSO_DaStringaAEnum(.verso)

            ' The archive direction string becomes an enum and back to the structure's Verso; an
            ' Esterno entry is stored as Nessuno, and any value with no case here leaves Verso at
            ' "-".
            Select Case _Verso
                Case Archivi.ClGlobal.E_VERSO.Esterno
                    stru.Verso = Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.Nessuno)
                Case Archivi.ClGlobal.E_VERSO.Nessuno
                    stru.Verso = Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.Nessuno)
                Case Archivi.ClGlobal.E_VERSO.Terreno
                    stru.Verso = Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.Terreno)
                Case Archivi.ClGlobal.E_VERSO.Verticale
                    stru.Verso = Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.Verticale)
                    ' The 0.45 default applies only when Btrg is still 0, so a value already on
                    ' the structure is kept.
                    If stru.Btrg = 0.0 Then
                        stru.Btrg = 0.45
                    End If
                Case Archivi.ClGlobal.E_VERSO.ZNRDanno, Archivi.ClGlobal.E_VERSO.ZNRDissipazione
                    ' For zone-facing types Verso becomes the zone name found by
                    ' Dispersioni_CalcoloZNR, and TipoZNR records the variant: 1 for
                    ' ZNRDissipazione, 0 for ZNRDanno, 2 for ZNRSolare.
                    stru.Verso = stru.NomeZNR
                    stru.VersoZNR = True
                    If _Verso = Archivi.ClGlobal.E_VERSO.ZNRDissipazione Then
                        stru.TipoZNR = 1
                    Else
                        stru.TipoZNR = 0
                    End If

                    If stru.Verso = "" Then stru.Verso = ""
                Case Archivi.ClGlobal.E_VERSO.ZNRSolare
                    stru.Verso = stru.NomeZNR
                    stru.VersoZNR = True

                    stru.TipoZNR = 2
                    If stru.Verso = "" Then stru.Verso = ""

            End Select
        End With


    End Sub
    ''' <summary>
    '''  _Mod_Dispersioni2 Status [OK]
    ''' </summary>
    Public Sub Dispersioni_RicavaOrientamento()
        ' Recomputes Orientamento (and, for some types, Beta, Gamma and the parent GUID) for the
        ' structures on every level of pEdificio.
        On Error Resume Next
        Dim gamma As Single
        Dim ix As Single
        Dim iy As Single
        Dim Angolo As Single
        Dim sinx As Single
        Dim siny As Single
        Dim a As Integer
        Dim rettangolazero As WW.Math.Vector2D
        Dim strutturaRicercata As Archivi.ElementiGrafici.Struttura
        Dim arraydiSupp As New Generic.List(Of Archivi.ElementiGrafici.Struttura)
        Dim sup As Archivi.ElementiGrafici.Struttura
        Dim Beta As Double
        Dim GUIDTestoMeas As String
        Dim altezza As Single
        Dim larghezza As Single
        Beta = 0.0
        ' pDizioSerre is rebuilt from the zones with TipoZNR 1, read 1-based up to gb_numZoneNon;
        ' if a name appears twice, Add raises an error that On Error Resume Next skips, so the
        ' first entry stays.
        pDizioSerre.Clear()
        Dim nziR As Integer = progettoCorrente.IstanzaProprieta.gb_numZoneNon
        For i As Integer = 1 To nziR
            If progettoCorrente.IstanzaProprieta.gb_ZoneNon(i).TipoZNR = 1 Then
                pDizioSerre.Add(progettoCorrente.IstanzaProprieta.gb_ZoneNon(i).Nome, True)
            End If
        Next

        ix = 0
        iy = 1
        Dim ang As Single
        ' The unit vector (0,1) is rotated by the building angle to give the reference direction;
        ' e.g. 90 degrees gives ang = π/2, sinx = 0·0 − 1·1 = −1, siny = 0·1 + 1·0 = 0, so the
        ' vector is (−1,0).
        ang = pEdificio.AngoloOrientamento * Math.PI / 180
        sinx = ix * Math.Cos(ang) - iy * Math.Sin(ang)
        siny = ix * Math.Sin(ang) + iy * Math.Cos(ang)
        rettangolazero = New WW.Math.Vector2D(sinx, siny)
        Dim cerca As String = ""
        Dim a2 As Boolean


        For i As Integer = 0 To pEdificio.Livelli.Count - 1
            arraydiSupp.Clear()
            For ii As Integer = 0 To pEdificio.Livelli(i).Strutture.Count - 1
                sup = pEdificio.Livelli(i).Strutture(ii)
                ' Every structure starts at "-", and only those facing "Esterno" or a zone listed
                ' in pDizioSerre with a True value get a real orientation.
                sup.Orientamento = "-"
                If sup.Verso = "Esterno" OrElse (sup.Verso <> "" AndAlso pDizioSerre.ContainsKey(sup.Verso) AndAlso pDizioSerre(sup.Verso)) Then

                    Select Case sup.Tipo
                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.FinestraRettangolo
                            ' A manually set Gamma takes priority over the orientation derived
                            ' from the building's reference vector.
                            If sup.GammaManuale = True Then
                                sup.Orientamento = Archivi.ElementiGrafici.Struttura.GetOrientazione(sup.Gamma)
                            Else
                                sup.Orientamento = sup.GetOrientazione(rettangolazero)
                            End If
                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete
                            ' A wall takes orientation and Beta from its parent structure on the
                            ' same level, looked up by GUIDMadre.
                            strutturaRicercata = pEdificio.Livelli(i).Strutture.GetStruttura(sup.GUIDMadre)
                            If Not strutturaRicercata Is Nothing Then
                                sup.Orientamento = strutturaRicercata.Orientamento
                                sup.Beta = strutturaRicercata.Beta
                            End If
                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.MISURABASE
                            ' Measure elements are put aside and resolved in the second pass,
                            ' after every structure on this level has had its orientation set.
                            arraydiSupp.Add(sup)
                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.MISURAPONTE
                            ix = sup.Grafica.Punti(0).X
                            iy = sup.Grafica.Punti(0).Y
                            ' The current level index is set before each hit test and reset to -1
                            ' after all levels; the hit test writes into cerca the GUID of the
                            ' opaque surface under the element's first point, and a non-empty
                            ' result becomes its parent.
                            p_idLivelloCorrente = i
                            a2 = (hitTest_SonoSuUnaOpacaSuperficialeAtXY2(ix, iy, cerca, , True, True, False))
                            If cerca <> "" Then
                                sup.GUIDMadre = cerca
                            End If
                            arraydiSupp.Add(sup)
                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.FinestraCurva
                            ' Curved windows take Beta from the rotation angle of their graphic,
                            ' then search for their parent surface at the first point the same
                            ' way.
                            sup.Beta = sup.Grafica.AngoloRotazione
                            ix = sup.Grafica.Punti(0).X
                            iy = sup.Grafica.Punti(0).Y
                            p_idLivelloCorrente = i
                            a2 = (hitTest_SonoSuUnaOpacaSuperficialeAtXY2(ix, iy, cerca, , True, True, False))
                            If cerca <> "" Then
                                sup.GUIDMadre = cerca
                            End If
                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PortaCurva
                            sup.Beta = sup.Grafica.AngoloRotazione
                            ix = sup.Grafica.Punti(0).X
                            iy = sup.Grafica.Punti(0).Y
                            p_idLivelloCorrente = i
                            a2 = hitTest_SonoSuUnaOpacaSuperficialeAtXY2(ix, iy, cerca, , True, True, False)
                            If cerca <> "" Then
                                sup.GUIDMadre = cerca
                            End If
                        Case Else
                            ' All other types compute their own Gamma and Beta.
                            sup.CalcolaGamma()
                            sup.CalcolaBeta(True)
                    End Select
                End If
            Next
            ' The deferred measure elements copy orientation and Beta from their parent, then
            ' recompute Gamma; one whose parent is not found keeps "-".
            For ii As Integer = 0 To arraydiSupp.Count - 1
                sup = arraydiSupp(ii)
                strutturaRicercata = pEdificio.Livelli(i).Strutture.GetStruttura(sup.GUIDMadre)
                If Not strutturaRicercata Is Nothing Then
                    sup.Orientamento = strutturaRicercata.Orientamento
                    sup.Beta = strutturaRicercata.Beta
                    sup.CalcolaGamma()
                End If
            Next
        Next
        p_idLivelloCorrente = -1
    End Sub
End Class
End Namespace
