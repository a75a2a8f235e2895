' Adds up, for each thermal zone, the heat output of the panel and convector radiators placed
' inside the zone's outline, and also computes mesh volumes, renames zone references on
' structures, keeps a warnings dictionary and runs the heat loss steps in sequence. The radiator
' pass walks every level. It gathers thermostatic valve GUIDs and zone structures, then tests each
' radiator's scaled position against each zone polygon. After the level loop, the gathered valve
' GUIDs are passed to a per-zone terminal cleanup.
Imports WW.Math
Imports WW.Cad.Geom
Imports WW.Math.Geometry
Imports WW.wlsDesign
Imports WW
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports WW.Dxf

Imports devDept.Eyeshot 'x eyeshot 2021

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Imports System.Data.SqlServerCe

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

#Region "VarGlobali"

#End Region

    Public Sub Dispersioni_SalvaRadiatori()
        ' Any error makes execution carry on at the next statement, so a failing level or zone
        ' does not stop the loop or the final cleanup.
        On Error Resume Next
        Dim dbLocal As SqlCeConnection = Nothing
        ' Keyed by the zone's idZona text and holding the summed radiator output for that zone.
        Dim dik_enteGenerante_Pbottone As New Dictionary(Of String, Double)

        Dim mandata As Double
        Dim ritorno As Double
        Dim poligonoZona As WW.Math.Geometry.Polygon2D


        Dim temppLlim As Double
        Dim temppRiscaldamento As Double
        Dim temppConv As Double
        Dim temppNcoeff As Double
        Dim temppPt As Double
        Dim deltaTempDim As Double
        Dim temppNElementi As Integer
        Dim temppbool As Boolean

        Dim dik_guidZone_Struttura As New Dictionary(Of String, TERMOLOG.Archivi.ElementiGrafici.Struttura)
        ' Valve GUIDs are gathered across all levels, because this list is never cleared inside
        ' the level loop.
        Dim listGuidValvole As New List(Of String)
        Dim conBottoni As Boolean

        For l = 0 To pEdificio.Livelli.Count - 1
            conBottoni = pEdificio.Livelli(l).Bottoni.Count > 0
            ' Zones are collected per level, so the map is emptied before each level is scanned.
            dik_guidZone_Struttura.Clear()

            For s = 0 To pEdificio.Livelli(l).Strutture.Count - 1
                Select Case pEdificio.Livelli(l).Strutture(s).Tipo
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SplineValvolaTermostatica
                        listGuidValvole.Add(pEdificio.Livelli(l).Strutture(s).GUID)
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ZonaTermica
                        ' Zone structures are only stored on levels that have at least one
                        ' radiator button, since otherwise nothing can fall inside them.
                        If conBottoni Then
                            dik_guidZone_Struttura.Add(pEdificio.Livelli(l).Strutture(s).GUID, pEdificio.Livelli(l).Strutture(s))
                        End If

                End Select
            Next

            If conBottoni Then

                ' The connection is opened once, on the first level with buttons, and closed once
                ' after all levels are done.
                If dbLocal Is Nothing Then
                    clHelperDBSqlCE.ApriConnessione(dbLocal, pnomeDB, True)

                    Dim cd As SqlCeCommand = dbLocal.CreateCommand()
                End If

                For Each itemZone In dik_guidZone_Struttura

                    Dim str As TERMOLOG.Archivi.ElementiGrafici.Struttura = itemZone.Value


                    Dim grafica As TERMOLOG.Archivi.ElementiGrafici.Primitiva = str.Grafica


                    poligonoZona = grafica.GetPoligono(0, 0, New System.Drawing.RectangleF, False, False)

                    If pEdificio.Livelli(l).Bottoni.Count > 0 Then
                        temppConv = 0
                        temppRiscaldamento = 0
                        temppLlim = 0
                        temppNcoeff = 0

                        temppNElementi = 0
                        temppbool = False


                        For i = 0 To pEdificio.Livelli(l).Bottoni.Count - 1
                            Dim bott As TERMOLOG.Archivi.Edificio.Bottone = pEdificio.Livelli(l).Bottoni(i)
                            If bott.Tipo = TERMOLOG.Archivi.Edificio.Bottone.ETIPO_BOTTONE.Radiatore_Piastra Or bott.Tipo = TERMOLOG.Archivi.Edificio.Bottone.ETIPO_BOTTONE.Radiatore_Vettore Then
                                ' Button coordinates are divided by the level's background scale
                                ' and Y is negated, to match the coordinate frame of the zone
                                ' polygon.
                                Dim pt As New WW.Math.Point2D(bott.X / pEdificio.Livelli(l).SfondoDXF.Scala, -bott.Y / pEdificio.Livelli(l).SfondoDXF.Scala)

                                If poligonoZona.IsInside(pt) Then

                                    ' B is the radiator's coefficient derived from its rated
                                    ' output Pt at a 50 degree temperature difference, so B = Pt /
                                    ' 50^n.
                                    bott.B = bott.Pt / 50 ^ bott.EsponentiCurva

                                    ' Mean water temperature minus 20. For example, supply 70 and
                                    ' return 60 give 65 - 20 = 45.
                                    Dim deltaTemp As Double = (bott.TMandata + bott.TRitorno) / 2 - 20
                                    ' This equals Pt*(deltaTemp/50)^n. With Pt = 1000, n = 1.3 and
                                    ' deltaTemp = 45 it gives about 1000*0.872 = 872 per element.
                                    Dim potTemp As Double = bott.B * deltaTemp ^ (bott.EsponentiCurva)

                                    temppPt = bott.Pt
                                    temppNcoeff = bott.EsponentiCurva
                                    temppRiscaldamento = bott.B
                                    temppLlim = potTemp

                                    ' Each radiator adds its per-element output times its element
                                    ' count. In the example, 10 elements add about 8720.
                                    temppConv += potTemp * bott.Nelementi
                                    deltaTempDim = deltaTemp
                                    temppNElementi += bott.Nelementi

                                    mandata = bott.TMandata
                                    ritorno = bott.TRitorno
                                    temppbool = True

                                End If
                            End If
                        Next

                        ' Only zones that contain at least one radiator get an entry.
                        If temppbool Then

                            ' If two zone structures share the same idZona, the later one replaces
                            ' the earlier total rather than adding to it.
                            If dik_enteGenerante_Pbottone.ContainsKey(str.idZona.ToString) Then
                                dik_enteGenerante_Pbottone(str.idZona.ToString) = temppConv
                            Else
                                dik_enteGenerante_Pbottone.Add(str.idZona.ToString, temppConv)
                            End If
                        End If
                    End If

                Next
            End If
        Next

        If Not dbLocal Is Nothing Then
            clHelperDBSqlCE.ChiudiDB(dbLocal)
        End If


        Dim numZone As Integer = progettoCorrente.IstanzaProprieta.gb_numZone

        ' gb_Zone is read from index 1 through gb_numZone.
        For idZona = 1 To numZone

            TERMOLOG.Archivi.cl_Ramificazione.Terminale_Pulisci(CInt(progettoCorrente.IstanzaProprieta.gb_Zone(idZona).id), pFolderTemp, listGuidValvole)
        Next


    End Sub

    ''' <summary>
    ''' Returns 0 for entities that do not expose faces. Otherwise it regenerates the tessellation
    ''' at 0.0001 tolerance and sums the volume of every polygon mesh of every face.
    ''' </summary>
    Private Shared Function Dispersioni_CalcolaLocaliConCopertura_lcolaVolume(ByVal z As devDept.Eyeshot.Entities.Solid) As Double
        On Error Resume Next

        'Volume di una mesh
        ' Calcola il volume delle mesh (Solidi con forma arbitraria)

        Dim VolMesh As New devDept.Geometry.VolumeProperties

        If TypeOf (z) Is devDept.Eyeshot.Entities.IFace Then
            z.Regen(0.0001)

            ' aggiungere le facce
            '=================

            ' ciclo per ogni faccia
            Dim fffValue As devDept.Eyeshot.Entities.IFace = z
            For ff As Integer = 0 To fffValue.GetPolygonMeshes().Length - 1


                ' le singole facce
                '-------------------
                Dim tps As devDept.Geometry.IndexTriangle() = fffValue.GetPolygonMeshes()(ff).Triangles
                Dim vps As devDept.Geometry.Point3D() = fffValue.GetPolygonMeshes()(ff).Vertices

                ' Each face mesh adds its triangles to one running VolumeProperties, so the result
                ' is the total over all faces.
                VolMesh.Add(vps, tps)

            Next

            Dispersioni_CalcolaLocaliConCopertura_lcolaVolume = VolMesh.Volume

        Else
            Dispersioni_CalcolaLocaliConCopertura_lcolaVolume = 0
        End If

    End Function
    ''' <summary>
    ''' Every structure on every level whose Verso equals the old name gets the new name in both
    ''' Verso and NomeZNR.
    ''' </summary>
    Public Sub Dispersioni_AggiornaTabellaConNomeZonaNONModificata_ContemplaVERSO(ByVal newNomeZonaN As String, ByVal oldNomeZonaN As String)

        ' Because errors are skipped, the cursor is still reset to the default at the end even if
        ' a structure fails.
        On Error Resume Next
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        For i = 0 To pEdificio.Livelli.Count - 1


            For s = 0 To pEdificio.Livelli(i).Strutture.Count - 1

                Dim st As TERMOLOG.Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(i).Strutture(s)

                If st.Verso = oldNomeZonaN Then
                    st.Verso = newNomeZonaN
                    st.NomeZNR = newNomeZonaN
                End If
                st = Nothing
            Next

        Next

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub Dispersioni_Avvertimenti_Add(ByVal chiave As String, ByVal livello As Integer)
        ' A key that is already present keeps its first level, and later adds with the same key
        ' are ignored.
        If Not pAvvertimenti.ContainsKey(chiave) Then pAvvertimenti.Add(chiave, livello)
    End Sub

    Private Sub Dispersioni_Avvertimenti_Elimina(ByVal chiave As String)
        ' Removing a key that is not present does nothing.
        If pAvvertimenti.ContainsKey(chiave) Then pAvvertimenti.Remove(chiave)
    End Sub

    Public Sub Dispersioni_Calcola()
        ' If one step fails, the following steps still run.
        On Error Resume Next
        ' Transmittances and thicknesses are updated first. Structures are then associated with
        ' rooms, and orientation is derived last.
        Dispersioni_AggiornaTrasmittanzaESpessoriH1eH2()
        Dispersioni_AssociaStruttureLocale()
        Dispersioni_RicavaOrientamento()

    End Sub


End Class
End Namespace
