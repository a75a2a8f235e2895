' Editing commands for the building model on the current level: they retype selected walls or
' floor slabs, realign selected walls, recompute structure codes and merge two collinear walls
' into one. Each command reads the level from Livelli_LivelloCorrente, walks
' pEdificio.Livelli(piano).Strutture, and changes selected structures or the walls passed in.
' Undo_Push is called before the first change, so a single undo step restores the whole batch, and
' after changes helper_CalcolaIntersezioniFraMuri and then Aggiorna recompute wall intersections
' and refresh. A wall is the segment from Grafica.Punti(0) to Grafica.Punti(1), and structures
' linked to it through GUIDMadre keep a DistanzadaP1 offset that the merge rebases.
Imports System.Data.Odbc
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.Editors.DateTimeAdv
Imports Newtonsoft.Json
Imports Syncfusion.Data
Imports Syncfusion.Windows.Forms.BarCode
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ArchivioElementi
Imports TERMOLOG.Archivi.Clima
Imports TERMOLOG.Archivi.Dipendenze
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Strumenti
Imports WW.Math
Imports WW.Math.Geometry
Imports DateTime = System.DateTime

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl
#Region "EDIFICIO"
#Region "EDIFICIO"
#End Region
#End Region
#Region "Modifica"
#Region "Modifica/Trasforma in aggetto"
    ''' <summary>
    ''' Retypes every selected external or internal wall on the current level by setting Tipo to 17;
    ''' other types and unselected walls are left untouched.
    ''' </summary>
    Public Sub Modifica_Trasforma_Parete_In_Aggetto_Verticale()
        On Error Resume Next
        Dim piano As Integer = Livelli_LivelloCorrente()
        Dim Struttura As Struttura
        ' Prima stays True until the first matching structure, so Undo_Push runs once before any
        ' change and the recalculation below runs only if something changed.
        Dim Prima As Boolean = True
        For k As Integer = 0 To pEdificio.Livelli(piano).Strutture.Count - 1
            Struttura = pEdificio.Livelli(piano).Strutture(k)
            If Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO_ESTERNO Or Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO_INTERNO Then
                If Struttura.Grafica.Selezionata = True Then
                    If Prima Then
                        Undo_Push(True)
                        Prima = False
                    End If
                    Struttura.Tipo = 17
                End If
            End If
        Next
        If Not Prima Then
            helper_CalcolaIntersezioniFraMuri(False, -1)
            Aggiorna(False)
        End If
    End Sub
    ''' <summary>
    ''' Retypes selected structures of the four listed floor and slab kinds to Tipo 18, giving a
    ''' zero thickness a default of 0.3 and setting Altezza to 0.
    ''' </summary>
    Public Sub Modifica_Trasforma_Slab_In_Aggetto_Orizzontale()
        On Error Resume Next
        Dim Piano As Integer = Livelli_LivelloCorrente()
        Dim Struttura As Struttura
        Dim Prima As Boolean = True
        For k As Integer = 0 To pEdificio.Livelli(Piano).Strutture.Count - 1
            Struttura = pEdificio.Livelli(Piano).Strutture(k)
            If Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO_VERSO_TERRENO Or
               Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO_VERSO_AMBIENTENONRISCALDATO_VERSOESTERNO Or
               Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOLAIO_VERSO_AMBIENTE_NONCONDIZIONATO Or
               Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO_SU_PORTICO Then
                If Struttura.Grafica.Selezionata = True Then
                    If Prima Then
                        Undo_Push(True)
                        Prima = False
                    End If
                    Struttura.Tipo = 18
                    ' Only a zero thickness is replaced; an existing nonzero Spessore is kept.
                    If Struttura.Spessore = 0 Then Struttura.Spessore = 0.3
                    Struttura.Altezza = 0
                End If
            End If
        Next
        If Not Prima Then
            helper_CalcolaIntersezioniFraMuri(False, -1)
            Aggiorna(False)
        End If
    End Sub
    ''' <summary>
    ''' Unlike the other commands this always pushes an undo step, even if CalcolaCodici changes
    ''' nothing, and always returns True.
    ''' </summary>
    Public Function Modifica_Ricalcola_Codici_Strutture() As Boolean
        On Error Resume Next
        Undo_Push(True)
        pEdificio.CalcolaCodici()
        Aggiorna(False)
        Return True
    End Function
#End Region
#Region "Modifica/Muri"
    ''' <summary>
    ''' Makes each selected wall parallel to the first selected wall while keeping its start point
    ''' and its length; returns False only when no first wall is recorded.
    ''' </summary>
    Public Function Modifica_AllineaParetiSelezionate() As Boolean
        On Error Resume Next
        If pGUIDPrimaStrutturaSelezionata = "" Then
            MsgBox(My.Resources.Seleziona_gli_elementi_da_unir, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If
        Dim Piano As Integer = Livelli_LivelloCorrente()
        Dim Prima As Boolean = True
        Dim Struttura0 As Struttura = pEdificio.Livelli(Piano).Strutture.Find(pGUIDPrimaStrutturaSelezionata)
        Dim X1, Y1 As Single
        ' D is the unit direction of the reference wall, from its first to its second point.
        Dim D As Vector2D = New WW.Math.Vector2D(Struttura0.Grafica.Punti(1).X - Struttura0.Grafica.Punti(0).X, Struttura0.Grafica.Punti(1).Y - Struttura0.Grafica.Punti(0).Y)
        D.Normalize()
        Dim D1 As Vector2D
        Dim l As Single
        Dim Struttura As Struttura
        For k As Integer = 0 To pEdificio.Livelli(Piano).Strutture.Count - 1
            Struttura = pEdificio.Livelli(Piano).Strutture(k)
            ' The reference wall itself is never moved.
            If Struttura.GUID = pGUIDPrimaStrutturaSelezionata Then Continue For
            If Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO_ESTERNO Or Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO_INTERNO Then
                If Struttura.Grafica.Selezionata = True Then
                    ' Length is read before the end point moves, so the wall keeps its size.
                    l = Struttura.Grafica.Lunghezza
                    If Prima Then
                        Undo_Push(True)
                        Prima = False
                    End If
                    X1 = Struttura.Grafica.Punti(1).X : Y1 = Struttura.Grafica.Punti(1).Y
                    D1 = New WW.Math.Vector2D(Struttura.Grafica.Punti(1).X - Struttura.Grafica.Punti(0).X, Struttura.Grafica.Punti(1).Y - Struttura.Grafica.Punti(0).Y)
                    ' The sign of the dot product keeps the wall's sense: a wall pointing roughly
                    ' along D is laid along D, one pointing against it along -D. Example:
                    ' reference (0,0)-(2,0) gives D=(1,0); wall (5,5)-(5.1,8) has length about
                    ' 3.0017 and dot 0.1, so its end becomes about (8.0017,5).
                    If Vector2D.DotProduct(D, D1) > 0 Then
                        Struttura.Grafica.Punti(1) = New System.Drawing.PointF(l * D.X + Struttura.Grafica.Punti(0).X, l * D.Y + Struttura.Grafica.Punti(0).Y)
                    Else
                        Struttura.Grafica.Punti(1) = New System.Drawing.PointF(-l * D.X + Struttura.Grafica.Punti(0).X, -l * D.Y + Struttura.Grafica.Punti(0).Y)
                    End If
                    ' A zero-length result, as for a wall that already had zero length, is undone
                    ' by restoring the end point saved above.
                    If Struttura.Grafica.Lunghezza = 0 Then
                        Struttura.Grafica.Punti(1) = New System.Drawing.PointF(X1, Y1)
                    End If
                End If
            End If
        Next
        If Not Prima Then
            helper_CalcolaIntersezioniFraMuri(False, -1)
            Aggiorna(False)
        End If
        Return True
    End Function
    ''' <summary>
    ''' Makes each selected wall horizontal by moving its end point to the start's Y, so the length
    ''' shrinks to the horizontal extent: (0,0)-(3,4) becomes (0,0)-(3,0), length 5 to 3.
    ''' </summary>
    Public Function Modifica_AllineaParetiSelezionateInOrizzontale() As Boolean
        On Error Resume Next
        Dim Piano As Integer = Livelli_LivelloCorrente()
        Dim Struttura As Struttura
        Dim Y1 As Single
        Dim Prima As Boolean = True
        For k As Integer = 0 To pEdificio.Livelli(Piano).Strutture.Count - 1
            Struttura = pEdificio.Livelli(Piano).Strutture(k)
            If Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO_ESTERNO Or Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO_INTERNO Then
                If Struttura.Grafica.Selezionata = True Then
                    If Prima Then
                        Undo_Push(True)
                        Prima = False
                    End If
                    Y1 = Struttura.Grafica.Punti(1).Y
                    Struttura.Grafica.Punti(1) = New System.Drawing.PointF(Struttura.Grafica.Punti(1).X, Struttura.Grafica.Punti(0).Y)
                    ' A vertical wall would collapse to a point, e.g. (0,0)-(0,4) to (0,0)-(0,0),
                    ' so its original end Y is restored instead.
                    If Struttura.Grafica.Lunghezza = 0 Then
                        Struttura.Grafica.Punti(1) = New System.Drawing.PointF(Struttura.Grafica.Punti(1).X, Y1)
                    End If
                End If
            End If
        Next
        If Not Prima Then
            helper_CalcolaIntersezioniFraMuri(False, -1)
            Aggiorna(False)
        End If
        Return True
    End Function
    ''' <summary>
    ''' Mirror of the horizontal case: end X is set to start X, and a horizontal wall, which would
    ''' collapse to zero length, keeps its original end X.
    ''' </summary>
    Public Function Modifica_AllineaParetiSelezionateInVerticale() As Boolean
        On Error Resume Next
        Dim Piano As Integer = Livelli_LivelloCorrente()
        Dim Struttura As Struttura
        Dim X1 As Single
        Dim Prima As Boolean = True
        For k As Integer = 0 To pEdificio.Livelli(Piano).Strutture.Count - 1
            Struttura = pEdificio.Livelli(Piano).Strutture(k)
            If Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO_ESTERNO Or Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO_INTERNO Then
                If Struttura.Grafica.Selezionata = True Then
                    If Prima Then
                        Undo_Push(True)
                        Prima = False
                    End If
                    X1 = Struttura.Grafica.Punti(1).X
                    Struttura.Grafica.Punti(1) = New System.Drawing.PointF(Struttura.Grafica.Punti(0).X, Struttura.Grafica.Punti(1).Y)
                    If Struttura.Grafica.Lunghezza = 0 Then
                        Struttura.Grafica.Punti(1) = New System.Drawing.PointF(X1, Struttura.Grafica.Punti(1).Y)
                    End If
                End If
            End If
        Next
        If Not Prima Then
            helper_CalcolaIntersezioniFraMuri(False, -1)
            Aggiorna(False)
        End If
        Return True
    End Function
    ''' <summary>
    ''' Takes two walls from the current selection and merges them with a 10 degree tolerance and
    ''' user messages enabled.
    ''' </summary>
    Public Function Modifica_UnisciParetiFromSelezione() As Boolean
        On Error Resume Next
        Dim Muro1 As Struttura = Nothing
        Dim Muro2 As Struttura = Nothing
        Call Selezione_GetParetiSelezionati(Muro1, Muro2)
        Call Modifica_UnisciDuePareti(Muro1, Muro2, Livelli_LivelloCorrente, 10, True)
    End Function
    ''' <summary>
    ''' Merges muro2 into muro1 when their directions agree within angoloMax degrees and they share
    ''' an endpoint within 0.001 on each axis: muro1 is stretched over muro2, structures linked to
    ''' muro2 move to muro1 with DistanzadaP1 measured from muro1's first point, and muro2 is
    ''' removed.
    ''' </summary>
    Public Function Modifica_UnisciDuePareti(muro1 As Struttura, muro2 As Struttura, piano As Integer, angoloMax As Single, Avvisa As Boolean) As Boolean
        On Error Resume Next
        ' A non-positive tolerance is clamped to 0.01 degrees so the comparison still allows
        ' rounding noise.
        If angoloMax <= 0 Then
            angoloMax = 0.01
        End If
        Dim x11 As Single = muro1.Grafica.Punti(0).X
        Dim y11 As Single = muro1.Grafica.Punti(0).Y
        Dim x12 As Single = muro1.Grafica.Punti(1).X
        Dim y12 As Single = muro1.Grafica.Punti(1).Y
        Dim line1 As Geometry.Line2D = New Geometry.Line2D(x11, y11, x12 - x11, y12 - y11)
        Dim x21 As Single = muro2.Grafica.Punti(0).X
        Dim y21 As Single = muro2.Grafica.Punti(0).Y
        Dim x22 As Single = muro2.Grafica.Punti(1).X
        Dim y22 As Single = muro2.Grafica.Punti(1).Y
        Dim line2 As Geometry.Line2D = New Geometry.Line2D(x21, y21, x22 - x21, y22 - y21)
        ' Degrees to radians (pi/180): the 10 degrees used from the selection become about 0.1745.
        angoloMax = angoloMax * 0.017453292519943295
        Dim camberedAngle As Boolean
        ' If the directions differ beyond tolerance, muro2's reversed direction is tried; a match
        ' sets camberedAngle, meaning the walls run in opposite senses, otherwise merging is
        ' refused.
        If Math.Abs(Vector2D.GetAngle(line1.Direction, line2.Direction)) > angoloMax Then
            Dim direzione2 As Vector2D = New Vector2D(-line2.Direction.X, -line2.Direction.Y)
            If Math.Abs(Vector2D.GetAngle(line1.Direction, direzione2)) > angoloMax Then
                If Avvisa Then MsgBox(My.Resources.Non_posso_unire_le_due_pareti_, MsgBoxStyle.Information, My.Resources.Unione_di_due_pareti)
                Return False
            Else
                camberedAngle = True
            End If
        End If
        Dim Unione As Boolean
        Dim l2 As Single = muro2.Grafica.Lunghezza
        Dim l1 As Single = muro1.Grafica.Lunghezza
        If camberedAngle Then
            ' Shared first points: muro1 now starts at muro2's far end, so its own linked
            ' structures shift by l2, and muro2's, measured from the shared point in the other
            ' sense, become l2 - d; with l2=4 and d=1 that gives 3.
            If Math.Abs(x11 - x21) < 0.001 And Math.Abs(y11 - y21) < 0.001 Then
                Unione = True
                Undo_Push(True)
                muro1.Grafica.Punti(0) = New System.Drawing.PointF(x22, y22)
                ' In each iteration the muro1 test runs before reassignment, so structures just
                ' moved from muro2 are not shifted a second time.
                For k As Integer = 0 To pEdificio.Livelli(piano).Strutture.Count - 1
                    If pEdificio.Livelli(piano).Strutture(k).GUIDMadre = muro1.GUID Then
                        pEdificio.Livelli(piano).Strutture(k).DistanzadaP1 += l2
                    End If
                    If pEdificio.Livelli(piano).Strutture(k).GUIDMadre = muro2.GUID Then
                        pEdificio.Livelli(piano).Strutture(k).GUIDMadre = muro1.GUID
                        pEdificio.Livelli(piano).Strutture(k).DistanzadaP1 = l2 - pEdificio.Livelli(piano).Strutture(k).DistanzadaP1
                    End If
                Next
            ElseIf Math.Abs(x12 - x22) < 0.001 And Math.Abs(y12 - y22) < 0.001 Then
                ' Shared end points: muro1's start is unchanged, and a muro2 structure at d from
                ' muro2's start lies l1 + (l2 - d) from muro1's start; with l1=5, l2=4, d=1 that
                ' gives 8.
                Unione = True
                Undo_Push(True)
                muro1.Grafica.Punti(1) = New PointF(x21, y21)
                For k As Integer = 0 To pEdificio.Livelli(piano).Strutture.Count - 1
                    If pEdificio.Livelli(piano).Strutture(k).GUIDMadre = muro2.GUID Then
                        pEdificio.Livelli(piano).Strutture(k).GUIDMadre = muro1.GUID
                        pEdificio.Livelli(piano).Strutture(k).DistanzadaP1 = l1 + (l2 - pEdificio.Livelli(piano).Strutture(k).DistanzadaP1)
                    End If
                Next
            End If
        Else
            ' Same sense, muro1's end meets muro2's start: muro1 extends to muro2's end and
            ' muro2's structures are offset by l1.
            If Math.Abs(x12 - x21) < 0.001 And Math.Abs(y12 - y21) < 0.001 Then
                Unione = True
                Undo_Push(True)
                muro1.Grafica.Punti(1) = New PointF(x22, y22)
                For k As Integer = 0 To pEdificio.Livelli(piano).Strutture.Count - 1
                    If pEdificio.Livelli(piano).Strutture(k).GUIDMadre = muro2.GUID Then
                        pEdificio.Livelli(piano).Strutture(k).GUIDMadre = muro1.GUID
                        pEdificio.Livelli(piano).Strutture(k).DistanzadaP1 += l1
                    End If
                Next
            ElseIf Math.Abs(x11 - x22) < 0.001 And Math.Abs(y11 - y22) < 0.001 Then
                ' Same sense, muro2 ends where muro1 starts: muro1's start moves back by l2, so
                ' its own structures shift by l2, while muro2's keep their distance because
                ' muro2's start becomes muro1's start.
                Unione = True
                Undo_Push(True)
                muro1.Grafica.Punti(0) = New PointF(x21, y21)
                For k As Integer = 0 To pEdificio.Livelli(piano).Strutture.Count - 1
                    If pEdificio.Livelli(piano).Strutture(k).GUIDMadre = muro1.GUID Then
                        pEdificio.Livelli(piano).Strutture(k).DistanzadaP1 += l2
                    End If
                    If pEdificio.Livelli(piano).Strutture(k).GUIDMadre = muro2.GUID Then
                        pEdificio.Livelli(piano).Strutture(k).GUIDMadre = muro1.GUID
                    End If
                Next
            End If
        End If
        If Unione Then
            ' muro2 is removed only after its linked structures were reassigned to muro1.
            pEdificio.Livelli(piano).Strutture.Remove(muro2)
            helper_CalcolaIntersezioniFraMuri(True, -1)
            Aggiorna(False)
            Return True
        Else
            ' Reached when the walls are parallel enough but share no matching pair of endpoints.
            If Avvisa Then MsgBox(My.Resources.Posso_unire_due_pareti_in_un_u, MsgBoxStyle.Information, My.Resources.Unisci_due_pareti)
            Return False
        End If
    End Function
#End Region
#End Region
End Class
End Namespace
