' Partial members of Edificio that query and edit the building's data. They find or create utility
' bills per fuel category and unit, walk the structures of every level (lookup, type strings,
' selection, bounding box), and compute each level's height and elevation from its net height and
' slab thicknesses. They also build a default 2013 plant setup. InizializzoCollezioni_2013
' replaces the plant collections with empty ones, so it must run before CreaDefaultImpianto_2013,
' which fills them. Most methods use On Error Resume Next, so a failing statement is skipped and
' execution continues with the next one.
Imports System.Drawing
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.ElementiGrafici

Namespace Edificio
    Partial Public Class Edificio
        Implements IXmlSerializable
        Implements ICloneable

        ''' <summary>
        ''' Returns the first bill matching both the fuel category and guidUI, and appends a new one
        ''' when none matches, so repeated calls with the same key return the same instance. An
        ''' empty guidUI matches only bills whose own guidUI is empty, never bills tied to a unit.
        ''' </summary>
        Public Function GetBolletta(ByVal categoriaCombustibile As clCombustibile.E_CATEGORIA, Optional ByVal guidUI As String = "") As clBollette
            On Error Resume Next
            If Me.Bollette Is Nothing Then Me.Bollette = New List(Of clBollette)
            Dim bolletta As clBollette
            If guidUI = "" Then
                For i As Integer = 0 To Bollette.Count - 1
                    If (Bollette(i).Categoria = categoriaCombustibile) AndAlso Bollette(i).guidUI = "" Then
                        bolletta = Bollette(i)
                        Exit For
                    End If
                Next
            Else
                For i As Integer = 0 To Bollette.Count - 1
                    If (Bollette(i).Categoria = categoriaCombustibile) And Bollette(i).guidUI = guidUI Then
                        bolletta = Bollette(i)
                        Exit For
                    End If
                Next
            End If

            ' Nothing matched, so a bill is created with the requested key and added to Bollette,
            ' which was created above if it was missing.
            If bolletta Is Nothing Then
                bolletta = New clBollette
                bolletta.Categoria = categoriaCombustibile
                bolletta.guidUI = guidUI
                Me.Bollette.Add(bolletta)
            End If
            Return bolletta
        End Function

        ''' <summary>
        ''' Searches each level's structures with Find and stops at the first hit; with no levels
        ''' the result stays False.
        ''' </summary>
        Public Function EsisteElemento(GUID As String) As Boolean
            On Error Resume Next
            Dim res As Boolean
            For i = 0 To Me.Livelli.Count - 1
                res = (Not (Me.Livelli(i).Strutture.Find(GUID) Is Nothing))
                If res Then Exit For
            Next
            Return res
        End Function

        ''' <summary>
        ''' Fills an empty Tipologia with "TabellaDB:idDb", e.g. TabellaDB "X" and idDb 5 give
        ''' "X:5". A Tipologia that is already set is kept, and a structure with no TabellaDB is
        ''' left unchanged.
        ''' </summary>
        Public Sub RicavaTipologie()
            On Error Resume Next
            For i = 0 To Me.Livelli.Count - 1
                For j = 0 To Me.Livelli(i).Strutture.Count - 1
                    If Me.Livelli(i).Strutture(j).Tipologia = "" AndAlso Me.Livelli(i).Strutture(j).TabellaDB <> "" Then Me.Livelli(i).Strutture(j).Tipologia = String.Format("{0}:{1}", Me.Livelli(i).Strutture(j).TabellaDB, Me.Livelli(i).Strutture(j).idDb)
                Next
            Next
        End Sub
        ''' <summary>
        ''' Linear search by GUID; returns Nothing when no unit matches.
        ''' </summary>
        Public Function GetUnitàImmobiliare(ByVal GUID_UI As String) As UnitàImmobiliare
            On Error Resume Next
            For i As Integer = 0 To Me.UnitàImmobiliari.Count - 1
                If Me.UnitàImmobiliari(i).GUID = GUID_UI Then Return Me.UnitàImmobiliari(i)
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' idLivello -1 applies the selection to every level; any other value affects only the
        ''' level at that index, and an index outside the list affects none.
        ''' </summary>
        Public Sub Select_DeselectAll(ByVal Valore As Boolean, ByVal idLivello As Integer)
            On Error Resume Next
            For i As Integer = 0 To Me.Livelli.Count - 1
                If idLivello = -1 OrElse idLivello = i Then Me.Livelli(i).Strutture.Seleziona(Valore)
            Next
        End Sub
        ''' <summary>
        ''' Same level filter as Select_DeselectAll, but applies the intervention flag instead of
        ''' the selection.
        ''' </summary>
        Public Sub Select_Intervento(ByVal Valore As Boolean, ByVal idLivello As Integer)
            On Error Resume Next

            For i As Integer = 0 To Me.Livelli.Count - 1
                If idLivello = -1 OrElse idLivello = i Then Me.Livelli(i).Strutture.Intervento(Valore)
            Next
        End Sub

        ''' <summary>
        ''' Bounding rectangle of all points of all structures except windows and doors. The min and
        ''' max start from opposite extremes so the first point sets both. Example: points (1,2) and
        ''' (4,-3) give X=1, Y=-3, Width=3, Height=5.
        ''' </summary>
        Public Function GetIngombro() As RectangleF
            On Error Resume Next
            Dim MaxX As Single = Single.MinValue
            Dim MinX As Single
            Dim MaxY As Single = Single.MinValue
            Dim MinY As Single
            MinX = Single.MaxValue
            MinY = Single.MaxValue
            For i As Integer = 0 To Me.Livelli.Count - 1
                For j As Integer = 0 To Me.Livelli(i).Strutture.Count - 1
                    For k As Integer = 0 To Me.Livelli(i).Strutture(j).Grafica.Punti.Count - 1
                        ' The type test sits inside the point loop, so windows and doors are
                        ' skipped point by point and add nothing to the extent.
                        If Me.Livelli(i).Strutture(j).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA Then Continue For
                        If Me.Livelli(i).Strutture(j).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA Then Continue For
                        Dim pt As PointF = Me.Livelli(i).Strutture(j).Grafica.Punti(k)
                        MaxX = Math.Max(pt.X, MaxX)
                        MaxY = Math.Max(pt.Y, MaxY)
                        MinX = Math.Min(pt.X, MinX)
                        MinY = Math.Min(pt.Y, MinY)
                        If pt.Y < -20 Then MaxY = MaxY
                    Next
                Next
            Next
            ' Each extreme still at its starting value means no point was seen, so it falls back
            ' to 0; with no points the result is an empty rectangle at the origin.
            If MaxX = Single.MinValue Then MaxX = 0
            If MaxY = Single.MinValue Then MaxY = 0
            If MinX = Single.MaxValue Then MinX = 0
            If MinY = Single.MaxValue Then MinY = 0
            Return New RectangleF(MinX, MinY, MaxX - MinX, MaxY - MinY)
        End Function
        ''' <summary>
        ''' After a level's height changes, vertical thermal bridges on that level with a manual
        ''' measure still within 0.01 of the old height are moved to the new GetHimp value. Manual
        ''' values that differ from the old height are left as the user set them. Any exception is
        ''' caught and discarded.
        ''' </summary>
        Public Sub SistemaPontiTermiciVerticali(livello As Integer, oldHimp As Single)
            Try
                Dim lista = From p As Struttura In Me.Livelli(livello).Strutture Where p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_VERTICALE AndAlso p.MisuraManuale = True

                ' Returns before computing the height when no bridge qualifies.
                If lista Is Nothing OrElse lista.Count = 0 Then Exit Sub
                Dim hImpSempreLorda As Double
                Dim staccatidi As Single
                Dim hImp As Double = GetHimp(livello, staccatidi, hImpSempreLorda)
                For Each item In lista
                    If Math.Abs(item.ValoreManualeUtente - oldHimp) < 0.01 Then
                        item.ValoreManualeUtente = hImp
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Level height as net height plus part of the floor and ceiling slabs: the whole slab when
        ''' its position code is 2 or less, otherwise half. staccatidi returns the floor part.
        ''' hImpSempreLorda returns the gross value even when AlNetto reduces the result. Example:
        ''' hNetta 2.7, hPav 0.3 with PavDove 3, hSof 0.2 with SofDove 1 on a middle level gives
        ''' 2.7+0.15+0.2 = 3.05 and staccatidi 0.15.
        ''' </summary>
        Public Function GetHimp(piano As Integer, Optional ByRef staccatidi As Single = 0, Optional ByRef hImpSempreLorda As Double = 0) As Single
            On Error Resume Next
            Dim Div_Sof As Single
            Dim Div_Pav As Single
            Dim hImp As Single

            Dim liv = Me.Livelli(piano)
            If liv.SofDove <= 2 Then Div_Sof = 1 Else Div_Sof = 2
            If liv.PavDove <= 2 Then Div_Pav = 1 Else Div_Pav = 2

            staccatidi = 0
            If Me.QuoteLibere Then
                hImp = (liv.hNetta + liv.hPav / Div_Pav + liv.hSof / Div_Sof)
                staccatidi = liv.hPav / Div_Pav
            Else
                ' With fixed elevations and several levels, the ceiling of level 0 and the floor
                ' of the top level are always halved, whatever their position codes.
                If Me.Livelli.Count > 1 Then
                    If piano = 0 Then
                        hImp = (liv.hNetta + liv.hPav / Div_Pav + liv.hSof / 2)
                        staccatidi = liv.hPav / Div_Pav
                    Else
                        If piano = Me.Livelli.Count - 1 Then
                            hImp = (liv.hNetta + liv.hPav / 2 + liv.hSof / Div_Sof)
                            staccatidi = liv.hPav / 2
                        Else
                            hImp = (liv.hNetta + liv.hPav / Div_Pav + liv.hSof / Div_Sof)
                            staccatidi = liv.hPav / Div_Pav
                        End If
                    End If
                Else
                    hImp = (liv.hNetta + liv.hPav / Div_Pav + liv.hSof / Div_Sof)
                    staccatidi = liv.hPav / Div_Pav
                End If
            End If
            ' Captured before the AlNetto branch, so callers still get the gross height.
            hImpSempreLorda = hImp
            ' Net mode returns only hNetta and sets staccatidi to 0.
            If Me.AlNetto Then
                hImp = (liv.hNetta)
                staccatidi = 0
            End If
            Return hImp
        End Function
        ''' <summary>
        ''' With fixed elevations, restacks every level from 0, where each Quota is the sum of
        ''' hNetta+hSof of the levels below. It then shifts all levels so the given level keeps its
        ''' previous Quota. Example: two levels of hNetta 3 and hSof 0.3, liv is level 1 at 5: the
        ''' restack gives 0 and 3.3, v = 1.7, and the final elevations are 1.7 and 5.
        ''' </summary>
        Public Sub SettaQuotaZero(liv As Livello)
            On Error Resume Next
            Dim q As Double, v As Double
            If Me.QuoteLibere Then Exit Sub
            ' Read before the loop overwrites liv's Quota, because the level being passed in is
            ' one of the levels that get restacked.
            Dim QuotaZero As Double = liv.Quota

            For i As Integer = 0 To Me.Livelli.Count - 1
                Me.Livelli(i).Quota = q
                ' The anchor level is matched by GUID, after its Quota has just been set to the
                ' restacked value.
                If Me.Livelli(i).GUID = liv.GUID Then v = QuotaZero - Me.Livelli(i).Quota
                q = q + Me.Livelli(i).hNetta + Me.Livelli(i).hSof
            Next
            If v <> 0 Then
                For i As Integer = 0 To Me.Livelli.Count - 1
                    Me.Livelli(i).Quota += v
                Next
            End If

        End Sub
        ''' <summary>
        ''' Restacks with level 0 as the anchor, so level 0 keeps its current elevation.
        ''' </summary>
        Public Sub RicalcolaQuote()
            Me.SettaQuotaZero(Me.Livelli(0))
        End Sub

        ''' <summary>
        ''' Keeps shared slabs consistent with fixed elevations. The current level's ceiling
        ''' thickness and position become the next level's floor values, and its floor values become
        ''' the previous level's ceiling. The first and last levels only update the neighbour that
        ''' exists.
        ''' </summary>
        Public Sub Armonizza(ByVal Livello_Corrente As Integer, ByVal hsof As Double, ByVal hpav As Double, ByVal dispav As Integer, ByVal dispsof As Integer)
            On Error Resume Next
            If Me.Livelli.Count > 1 And Me.QuoteLibere = False Then
                If Livello_Corrente <= Me.Livelli.Count - 2 Then
                    Me.Livelli(Livello_Corrente + 1).hPav = hsof
                    Me.Livelli(Livello_Corrente + 1).PavDove = dispsof
                End If
                If Livello_Corrente >= 1 Then
                    Me.Livelli(Livello_Corrente - 1).hSof = hpav
                    Me.Livelli(Livello_Corrente - 1).SofDove = dispav
                End If
            End If
        End Sub
        ''' <summary>
        ''' The new plant is linked to the last H system in the collection, so an H system must
        ''' already exist. If the collection is empty, the indexing fails, that statement is
        ''' skipped, and the plant is added without the link.
        ''' </summary>
        Private Sub CreaDefaultImpianto_2013_CentraleTermica_H()
            On Error Resume Next
            Dim ctr As New cl_CentraleTermica(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
            ctr.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
            ctr.Nome = "Sistema di generazione H"
            ctr.GUID_SI_H = SistemiImpiantistici_H.Item(SistemiImpiantistici_H.Count - 1).GUID
            Me.CentraliTermiche.Add(ctr)
            ctr = Nothing
        End Sub
        ''' <summary>
        ''' Same pattern for hot water: the new plant links to the last W system in its collection.
        ''' </summary>
        Private Sub CreaDefaultImpianto_2013_CentraleTermica_W()
            On Error Resume Next
            Dim ctr As New cl_CentraleTermica(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)
            ctr.Nome = "Sistema di generazione ACS"
            ctr.GUID_SI_W = SistemiImpiantistici_W(SistemiImpiantistici_W.Count - 1).GUID
            Me.CentraliTermiche.Add(ctr)
            ctr = Nothing
        End Sub
        ''' <summary>
        ''' Same pattern for cooling: the new plant links to the last C system in its collection.
        ''' </summary>
        Public Sub CreaDefaultImpianto_2013_CentraleTermica_C()
            On Error Resume Next
            Dim ctr As New cl_CentraleTermica(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
            ctr.Nome = "Sistema di generazione C"
            ctr.GUID_SI_C = SistemiImpiantistici_C(SistemiImpiantistici_C.Count - 1).GUID
            Me.CentraliTermiche.Add(ctr)
            ctr = Nothing
        End Sub
        ''' <summary>
        ''' Unlike the H and W defaults, the cooling system is created as Diretto rather than
        ''' Idronico.
        ''' </summary>
        Public Sub CreaDefaultImpianto_2013_SistemaImpiantistico_C()
            On Error Resume Next
            Dim si As New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
            si.Codice = cl_SistemaImpiantistico.CreaCodice_Default(Me, clDati.E_SINGOLO_SERVIZIO.C)
            si.Nome = cl_SistemaImpiantistico.CreaNome_Default(Me, clDati.E_SINGOLO_SERVIZIO.C, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
            si.RipartizioneAutomaticaCENED = True
            Me.SistemiImpiantistici_C.Add(si)
            si = Nothing
        End Sub
        ''' <summary>
        ''' Adds a storage tank marked for solar thermal use. Both flags give HW, only H gives H,
        ''' and any other combination, including neither, gives W. The name numbers the tank after
        ''' the existing ones, e.g. two tanks already present give "Accumulo pannello 3".
        ''' </summary>
        Public Sub CreaDefaultAccumuloW_per_SolareTermico_2013(GUID_W As String, GUID_H As String, H As Boolean, W As Boolean)
            On Error Resume Next
            Dim acc As New cl_Accumulo(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)
            acc.Nome = String.Format("Accumulo pannello {0}", (Me.Accumuli.Count + 1).ToString)
            acc.boolUtilizzatoDaSistemaSolareTermico_2013 = True
            If H And W Then
                acc.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
            Else
                If H And Not W Then
                    acc.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                Else
                    acc.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                End If
            End If
            acc.Kboll = 1
            acc.Teta_s = 60
            acc.VolumeAccumulo = 100
            acc.GUID_SI_W = GUID_W
            acc.GUID_SI_H = GUID_H
            acc.Tipo = cl_Accumulo.E_TIPO.SolareTermico
            Me.Accumuli.Add(acc)
            acc = Nothing
        End Sub
        Private Sub CreaDefaultImpianto_2013_SistemaImpiantistico_W()
            On Error Resume Next
            Dim si As New cl_SistemaImpiantistico_W
            si.Codice = cl_SistemaImpiantistico.CreaCodice_Default(Me, clDati.E_SINGOLO_SERVIZIO.W)
            si.Nome = cl_SistemaImpiantistico.CreaNome_Default(Me, clDati.E_SINGOLO_SERVIZIO.W, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
            si.RipartizioneAutomaticaCENED = True
            Me.SistemiImpiantistici_W.Add(si)
            si = Nothing
        End Sub
        Private Sub CreaDefaultImpianto_2013_SistemaImpiantistico_H()
            On Error Resume Next
            Dim si As New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
            si.Codice = cl_SistemaImpiantistico.CreaCodice_Default(Me, clDati.E_SINGOLO_SERVIZIO.H)
            si.Nome = cl_SistemaImpiantistico.CreaNome_Default(Me, clDati.E_SINGOLO_SERVIZIO.H, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
            si.RipartizioneAutomaticaCENED = True
            Me.SistemiImpiantistici_H.Add(si)
            si = Nothing
        End Sub
        ''' <summary>
        ''' The systems are created before the plants because each plant links to the last system of
        ''' its service that is already in the collection.
        ''' </summary>
        Public Sub CreaDefaultImpianto_2013()
            On Error Resume Next
            Me.CreaDefaultImpianto_2013_SistemaImpiantistico_H()
            Me.CreaDefaultImpianto_2013_SistemaImpiantistico_W()
            Me.CreaDefaultImpianto_2013_SistemaImpiantistico_C()
            Me.CreaDefaultImpianto_2013_CentraleTermica_H()
            Me.CreaDefaultImpianto_2013_CentraleTermica_W()
            Me.CreaDefaultImpianto_2013_CentraleTermica_C()
        End Sub
        ''' <summary>
        ''' Assigns new empty collections, discarding whatever the building already held in them.
        ''' </summary>
        Public Sub InizializzoCollezioni_2013()
            On Error Resume Next
            Me.SistemiImpiantistici_H = New cl_Collezione_SistemaImpiantistico_H
            Me.SistemiImpiantistici_W = New cl_Collezione_SistemaImpiantistico_W
            Me.SistemiImpiantistici_C = New cl_Collezione_SistemaImpiantistico_C

            Me.CentraliTermiche = New cl_CollezioneCentraleTermica
            Me.SolariTermici = New cl_CollezioneSolareTermico
            Me.MiniEolici = New cl_CollezioneMiniEolico
            Me.SolariFotovoltaici = New cl_CollezioneSolareFotovoltaico
            Me.Accumuli = New cl_CollezioneAccumulo
            Me.UTA = New cl_CollezioneUTA
            Me.AmbientiIlluminazione = New cl_CollezioneAmbienteIlluminazione

        End Sub

        ''' <summary>
        ''' Delegates to the overload with False.
        ''' </summary>
        Public Sub New()
            Me.New(False)
        End Sub
    End Class
End Namespace
