' Holds the building's structures (walls, windows, rooms, floors, ceilings, thermal bridges,
' panels and obstacles) as one list, with lookup by GUID, selection helpers, code and name
' generation, and XML persistence. CreaDizionari builds index lists and a GUID-to-position
' dictionary from the list's current order, so it has to run again after any add, remove or
' reorder. Duplica and DuplicaLocali make deep copies by writing the list to a temporary XML file
' with WriteXml and reading it back with ReadXml. They then give the copies new GUIDs and rewire
' the GUID links between them. Most methods use On Error Resume Next, so a failing statement is
' skipped and the loop goes on with the next one.
Imports System.IO
Imports WW.Math
Imports WW.Math.Geometry
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti
Imports System.Drawing
Imports Newtonsoft.Json

Namespace ElementiGrafici
    ''' <summary>
    ''' List of Struttura written under the XML root "Strutture"; its own ReadXml and WriteXml give
    ''' the element layout that Duplica relies on.
    ''' </summary>
    <System.Serializable()>
    <XmlRootAttribute("Strutture")>
    Public Class Strutture
        Inherits List(Of Struttura)
#Region "Proprieta'"
        ''' <summary>
        ''' Filled only by CreaDizionari and ignored by XML serialization; maps each wall (E_PARETE)
        ''' GUID to its index in this list.
        ''' </summary>
        <XmlIgnore()> Public Property DizionarioMURI2 As Dictionary(Of String, Integer)
        ''' <summary>
        ''' Maps every structure's GUID to its index at the last CreaDizionari call; indexes go
        ''' stale after any Add or Remove.
        ''' </summary>
        <XmlIgnore()> Public Property DizionarioGUID_TO_INDEX As Dictionary(Of String, Integer)

        ''' <summary>
        ''' Each of these lists holds indexes into this list, grouped by Tipo by CreaDizionari; like
        ''' the dictionaries they are not serialized and are Nothing until CreaDizionari runs.
        ''' </summary>
        <XmlIgnore()> Public Property ListaOSTRUZIONI As List(Of Integer)
        <XmlIgnore()> Public Property ListaAGGETTIH As List(Of Integer)
        <XmlIgnore()> Public Property ListaMURI As List(Of Integer)
        <XmlIgnore()> Public Property ListaSOFFITTI As List(Of Integer)
        <XmlIgnore()> Public Property ListaPORTE As List(Of Integer)
        <XmlIgnore()> Public Property ListaCOPERTURE As List(Of Integer)
        <XmlIgnore()> Public Property ListaPAVIMENTI As List(Of Integer)
        <XmlIgnore()> Public Property ListaPAVIMENTISUTERRA As List(Of Integer)
        <XmlIgnore()> Public Property ListaMURIVETRATI As List(Of Integer)
        <XmlIgnore()> Public Property ListaLOCALI As List(Of Integer)
        <XmlIgnore()> Public Property ListaLOCALINON As List(Of Integer)
        <XmlIgnore()> Public Property ListaPONTI As List(Of Integer)
        <XmlIgnore()> Public Property ListaVELUX As List(Of Integer)
        <XmlIgnore()> Public Property ListaFINESTRE As List(Of Integer)
        ''' <summary>
        ''' GUIDs of the E_LOCALE structures, in the same order as ListaLOCALI.
        ''' </summary>
        <XmlIgnore()> Public Property ListaGUIDLOCALI As List(Of String)

#End Region
#Region "Funzioni"
        ''' <summary>
        ''' Linear search for the first structure with this GUID; returns Nothing if none matches.
        ''' Duplica uses it on its copy to reach a room by its new GUID.
        ''' </summary>
        Public Function Find(GUID As String) As Struttura
            For i As Integer = 0 To Count - 1
                If Me(i).GUID = GUID Then
                    Return Me(i)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Removes only the first structure with the GUID and returns True; returns False if no
        ''' GUID matches. The loop exits at once after Remove, so shifting indexes do no harm.
        ''' </summary>
        Public Function RemoveFromGUID(GUID As String) As Boolean
            For i As Integer = 0 To Count - 1
                If Me(i).GUID = GUID Then
                    Me.Remove(Me(i))
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' True as soon as any structure's graphic is selected; False for an empty list.
        ''' </summary>
        Public Function QualcheStrutturaSelezionata() As Boolean
            For i As Integer = 0 To Count - 1
                If Me(i).Grafica.Selezionata Then Return True
            Next
            Return False
        End Function


        ''' <summary>
        ''' Sets or clears selection on every structure; because of On Error Resume Next, a
        ''' structure whose Grafica fails is skipped and the loop goes on.
        ''' </summary>
        Public Sub Seleziona(valore As Boolean)
            On Error Resume Next
            For Each s As Struttura In Me
                s.Grafica.Selezionata = valore
            Next
        End Sub
        ''' <summary>
        ''' Sets the Intervento flag on every structure.
        ''' </summary>
        Public Sub Intervento(valore As Boolean)
            On Error Resume Next
            For Each s As Struttura In Me
                s.Intervento = valore
            Next
        End Sub

        ''' <summary>
        ''' Moves windows past the end of a wall onto a new wall after the wall is split at point
        ''' (x, y). prof is the straight-line distance from the wall's first point to (x, y). Every
        ''' window whose DistanzadaP1 is at least the wall's length is re-parented to GUIDMuroNuovo
        ''' and its distance is reduced by prof. Example: prof 4 and a window at 6 gives a window at
        ''' 2 on the new wall. No structure is removed from the list.
        ''' </summary>
        Public Sub EliminaFinestreInutili(GUIDMuro As String, GUIDMuroNuovo As String, x As Single, y As Single)
            On Error Resume Next
            Dim dimmuro As Single, stru As Struttura, listafin As List(Of Struttura), prof As Single, listaElimina As New List(Of Struttura)
            stru = GetStruttura(GUIDMuro)
            If stru Is Nothing Then Return
            ' Euclidean distance from the split point to the first vertex, which is the origin
            ' that DistanzadaP1 is measured from.
            prof = Math.Sqrt((x - stru.Grafica.Punti(0).X) ^ 2 + (y - stru.Grafica.Punti(0).Y) ^ 2)
            listafin = GetFinestre(GUIDMuro, False)
            If listafin Is Nothing Then Return
            dimmuro = stru.Grafica.Lunghezza
            For i As Integer = 0 To listafin.Count - 1
                ' Windows are compared with the wall's current length, so Lunghezza must already
                ' hold the shortened wall.
                If listafin(i).DistanzadaP1 >= dimmuro Then
                    listaElimina.Add(listafin(i))
                End If
            Next
            For i As Integer = 0 To listaElimina.Count - 1
                listaElimina(i).GUIDMadre = GUIDMuroNuovo
                listaElimina(i).DistanzadaP1 -= prof
            Next
        End Sub

        ''' <summary>
        ''' Same linear GUID lookup as Find, under On Error Resume Next.
        ''' </summary>
        Public Function GetStruttura(GUID As String) As Struttura
            On Error Resume Next
            For i As Integer = 0 To Count - 1
                If Me(i).GUID = GUID Then Return Me(i)
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns the non-panel structures attached to wall GUIDMuro through GUIDMadre. With
        ''' GuardaPassata, those whose Passata flag is set are left out. As a side effect, every
        ''' structure that is neither included (isInclusa) nor a room has its GUIDMadre cleared.
        ''' This happens during any call, whatever wall is asked for.
        ''' </summary>
        Public Function GetFinestre(GUIDMuro As String, Optional GuardaPassata As Boolean = False) As List(Of Struttura)
            On Error Resume Next
            Dim listafin As New List(Of Struttura)
            For i As Integer = 0 To Count - 1
                If Not Me(i).isInclusa Then
                    If Me(i).IsLocale = False Then
                        If Me(i).GUIDMadre <> "" Then
                            Me(i).GUIDMadre = ""
                        End If
                    End If
                    Continue For
                End If
                If GuardaPassata Then
                    If Me(i).GUIDMadre = GUIDMuro And Me(i).Passata = False Then
                        If Me(i).IsPannello Then Continue For
                        listafin.Add(Me(i))
                    End If
                Else
                    If Me(i).GUIDMadre = GUIDMuro Then
                        If Me(i).IsPannello Then Continue For
                        listafin.Add(Me(i))
                    End If
                End If
            Next
            Return listafin
        End Function
        ''' <summary>
        ''' Same wall-child search, plus an optional room polygon: a child is kept only if the first
        ''' point of its graphic lies inside PoligonoLocale. With a Nothing polygon every matching
        ''' child is kept. Unlike the other overload it neither checks isInclusa nor clears
        ''' GUIDMadre.
        ''' </summary>
        Public Function GetFinestre(GUIDMuro As String, PoligonoLocale As Polygon2D, Optional GuardaPassata As Boolean = False) As List(Of Struttura)
            On Error Resume Next
            Dim listafin As New List(Of Struttura), puntoGrafico As Point2D
            For i As Integer = 0 To Count - 1
                If GuardaPassata Then
                    If Me(i).GUIDMadre = GUIDMuro And Me(i).Passata = False Then
                        If Me(i).IsPannello Then Continue For
                        If PoligonoLocale IsNot Nothing Then
                            puntoGrafico = New Point2D(Me(i).Grafica.Punti(0).X, Me(i).Grafica.Punti(0).Y)
                            If PoligonoLocale.IsInside(puntoGrafico) Then listafin.Add(Me(i))
                        Else
                            listafin.Add(Me(i))
                        End If
                    End If
                Else
                    If Me(i).GUIDMadre = GUIDMuro Then
                        If Me(i).IsPannello Then Continue For
                        If PoligonoLocale IsNot Nothing Then
                            puntoGrafico = New Point2D(Me(i).Grafica.Punti(0).X, Me(i).Grafica.Punti(0).Y)
                            If PoligonoLocale.IsInside(puntoGrafico) Then listafin.Add(Me(i))
                        Else
                            listafin.Add(Me(i))
                        End If
                    End If
                End If
            Next
            Return listafin
        End Function
        ''' <summary>
        ''' Gives the last structure in the list the first free code made of its type's prefix (from
        ''' Struttura.RicavaPreCodice) plus a four-digit number. Every other structure is checked
        ''' for a clash. Example: if prefix+0001 and prefix+0002 are taken, it gets prefix+0003. If
        ''' all 10000 numbers are taken, CodiceProva is left empty and the code becomes "".
        ''' </summary>
        Public Sub GeneraCodice()
            On Error Resume Next
            Dim tipo As Struttura.E_TIPO_OGGETTO_DISPERSIONI, CodiceProva As String, PreCodice As String
            tipo = Me(Count - 1).Tipo
            PreCodice = Struttura.RicavaPreCodice(tipo)
            For i As Integer = 1 To 10000
                CodiceProva = PreCodice & Format(i, "0000")
                ' Count - 2 leaves out the last structure itself, so its old code does not block a
                ' number.
                For j As Integer = 0 To Count - 2
                    If Me(j).Codice = CodiceProva Then
                        CodiceProva = ""
                        Exit For
                    End If
                Next
                If CodiceProva <> "" Then Exit For
            Next
            Me(Count - 1).Codice = CodiceProva
        End Sub

        ''' <summary>
        ''' Returns, through the ByRef arguments, the highest number found after each code prefix
        ''' (pa, pv/pav, pt, se), e.g. "pa12" raises npa to 12. All four start at 0. Floors, floors
        ''' on ground, ceilings and unit structures are skipped. A suffix that CInt cannot parse is
        ''' skipped by On Error Resume Next.
        ''' </summary>
        Public Sub RicavaSemi(ByRef npa As Integer, ByRef nse As Integer, ByRef npv As Integer, ByRef npt As Integer)
            On Error Resume Next
            nse = 0 : npa = 0 : npv = 0 : npt = 0
            For i As Integer = 0 To Count - 1
                Select Case Me(i).Tipo
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO,
                      Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO,
                      Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO,
                      Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_UNITAIMMOBILIARE
                        Continue For
                    Case Else
                        ' "pav" has to be tested before "pa", since every "pav" code also starts
                        ' with "pa".
                        If Me(i).Codice.StartsWith("pav") Then
                            npv = Math.Max(npv, CInt(Me(i).Codice.Substring(4)))
                        ElseIf Me(i).Codice.StartsWith("pa") Then
                            npa = Math.Max(npa, CInt(Me(i).Codice.Substring(2)))
                        ElseIf Me(i).Codice.StartsWith("pv") Then
                            npv = Math.Max(npv, CInt(Me(i).Codice.Substring(2)))
                        ElseIf Me(i).Codice.StartsWith("pt") Then
                            npt = Math.Max(npt, CInt(Me(i).Codice.Substring(2)))
                        ElseIf Me(i).Codice.StartsWith("se") Then
                            nse = Math.Max(nse, CInt(Me(i).Codice.Substring(2)))
                        End If
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Rebuilds every index list and dictionary from scratch, grouping positions by Tipo. With
        ''' aggettiDaCopertura, roofs, ceilings and floors are also added to ListaAGGETTIH as
        ''' shading elements. Windows are always added there too, along with horizontal and inclined
        ''' overhangs.
        ''' </summary>
        Public Sub CreaDizionari(aggettiDaCopertura As Boolean)
            On Error Resume Next
            'va chiamato ogni volta prima di "CreaTab" e dopo copia sposta eccetera
            DizionarioGUID_TO_INDEX = New Dictionary(Of String, Integer)
            DizionarioMURI2 = New Dictionary(Of String, Integer)

            ListaOSTRUZIONI = New List(Of Integer)
            ListaAGGETTIH = New List(Of Integer)
            ListaFINESTRE = New List(Of Integer)
            ListaLOCALI = New List(Of Integer)
            ListaLOCALINON = New List(Of Integer)
            ListaMURI = New List(Of Integer)
            ListaPONTI = New List(Of Integer)
            ListaVELUX = New List(Of Integer)
            ListaCOPERTURE = New List(Of Integer)
            ListaMURIVETRATI = New List(Of Integer)
            ListaPAVIMENTI = New List(Of Integer)
            ListaPAVIMENTISUTERRA = New List(Of Integer)
            ListaSOFFITTI = New List(Of Integer)
            ListaPORTE = New List(Of Integer)
            ListaGUIDLOCALI = New List(Of String)

            For i As Integer = 0 To Count - 1
                ' A duplicate GUID makes Add throw; On Error Resume Next skips only this
                ' statement, so the structure is still sorted into its type list below.
                DizionarioGUID_TO_INDEX.Add(Me(i).GUID, i)
                Select Case Me(i).Tipo
                    ' Select Case does not fall through in VB, so these empty cases leave those
                    ' types out of every list; they appear only in DizionarioGUID_TO_INDEX.
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_OPACA_LINEARE_APERTURA_NON_USATA
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_APERTURA_OPACA_NON_USATA
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_ZONA
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_IMPIANTO_NON_USATA
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_VERTICALE
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE
                        DizionarioMURI2.Add(Me(i).GUID, i)
                        ListaMURI.Add(i)

                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA
                        ListaAGGETTIH.Add(i) 'AGGETTO PER LA FINESTRA SOPRA
                        ListaFINESTRE.Add(i)
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_VELUX
                        ListaVELUX.Add(i)
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA
                        ListaPORTE.Add(i)
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA
                        ListaMURIVETRATI.Add(i)
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA,
                          Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_OPACA_SUPERFICIALE_COPERTURA_VETRATA
                        If aggettiDaCopertura Then
                            ListaAGGETTIH.Add(i) 'AGGETTO PER I LUCERNAI SOPRA
                        End If
                        ListaCOPERTURE.Add(i)
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO
                        If aggettiDaCopertura Then
                            ListaAGGETTIH.Add(i) 'AGGETTO PER I LUCERNAI SOPRA
                        End If
                        ListaSOFFITTI.Add(i)
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO
                        If aggettiDaCopertura Then
                            ListaAGGETTIH.Add(i) 'AGGETTO PER I PONTI SOPRA
                        End If
                        ListaPAVIMENTI.Add(i)
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO
                        ListaPAVIMENTISUTERRA.Add(i)
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO,
                         Struttura.E_TIPO_OGGETTO_DISPERSIONI.ALBERO
                        ListaOSTRUZIONI.Add(i)
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_ORIZZONTALE
                        ListaAGGETTIH.Add(i)
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_INCLINATO
                        ListaAGGETTIH.Add(i)
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE
                        ListaLOCALI.Add(i)
                        ListaGUIDLOCALI.Add(Me(i).GUID)
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_ZONANON
                        ListaLOCALINON.Add(i)
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_VERTICALE,
                         Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE
                        ListaPONTI.Add(i)
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Removes every E_OSTACOLO structure; trees (ALBERO) stay, though CreaDizionari files both
        ''' as obstructions. Matches are gathered first so that removing them does not shift the
        ''' loop's indexes.
        ''' </summary>
        Public Sub EliminaOstruzioni()
            On Error Resume Next
            Dim listaels As New List(Of Struttura)
            For i As Integer = 0 To Count - 1
                If Me(i).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO Then
                    listaels.Add(Me(i))
                End If
            Next
            If listaels.Count > 0 Then
                For i As Integer = 0 To listaels.Count - 1
                    Me.Remove(listaels(i))
                Next
            End If
        End Sub

        ''' <summary>
        ''' Returns a deep copy of the list with fresh GUIDs, optionally filtered, shifted and
        ''' renamed, and optionally removes the selected originals (cut). Tipo -1 means no type
        ''' filter. The copy is made by an XML round trip through dup.xml in Programma.Folder_INI.
        ''' Solar panels also get cloned records in ClGlobal.edificio. Links between copied
        ''' structures (GUIDMadre, GUIDLocaleUtente, GUIDStrutturaAssociata) are remapped to the new
        ''' GUIDs.
        ''' </summary>
        Public Function Duplica(livello As Integer, soloSelezionate As Boolean, Optional deltax As Double = 0, Optional deltay As Double = 0, Optional taglia As Boolean = False, Optional Tipo As Integer = -1, Optional AnnullaNomiLocali As Boolean = False, Optional listaGUIDLocaliImpianti As Dictionary(Of String, String) = Nothing) As Strutture
            On Error Resume Next
            Dim str2 As New Strutture
            Dim pippo As String = Path.Combine(Programma.Folder_INI, "dup.xml")
            Dim writer As New IO.StreamWriter(pippo)
            Dim xw As New System.Xml.XmlTextWriter(writer)
            WriteXml(xw)
            xw.Close()
            writer.Close()

            Dim reader As New IO.StreamReader(pippo)
            Dim xr As New System.Xml.XmlTextReader(reader)
            ' A fresh XmlTextReader has no current node, so one Read moves it onto the Strutture
            ' element that ReadXml expects.
            If xr.Name = "" Then xr.Read()
            str2.ReadXml(xr)
            xr.Close()
            reader.Close()

            Dim newguid As String, dizGUIDVecchi As New Dictionary(Of String, String)
            Dim listaEliminaSelez As New List(Of Struttura)
            Dim listaEliminaTaglia As New List(Of Struttura)
            ' Despite its name, this flag only decides whether the copies are moved by (deltax,
            ' deltay).
            Dim cambiaGUIDLocale As Boolean = (deltax <> 0 OrElse deltay <> 0)
            ' CInt(True) is -1, which is non-zero and so True in the If below.
            Dim flagtipo As Integer = CInt(Tipo <> -1)
            Dim dizionarionuovolocali As New Dictionary(Of String, String), listaGUIDStruttureLocaleUtente As New List(Of String)
            For i As Integer = 0 To str2.Count - 1
                ' Structures that fail the selection or type filter are only marked here; they
                ' keep receiving new GUIDs so that the links below can be remapped before removal.
                If soloSelezionate Then If str2(i).Grafica.Selezionata = False Then listaEliminaSelez.Add(str2(i))
                If flagtipo Then
                    If str2(i).Tipo <> Tipo Then
                        listaEliminaSelez.Add(str2(i))
                    End If
                End If
                Dim vecchioGUID As String = str2(i).GUID
                newguid = Guid.NewGuid.ToString
                ' dizGUIDVecchi maps each old GUID to its new one and is used later to rewrite
                ' GUIDStrutturaAssociata.
                dizGUIDVecchi.Add(str2(i).GUID, newguid)
                str2(i).GUID = newguid

                ' Children still carry the wall's old GUID in GUIDMadre, whether they come before
                ' or after the wall, so a full scan re-parents all of them to the new GUID.
                If str2(i).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE Then
                    'cambio anche GUIDMADRE alle finestre
                    For j As Integer = 0 To str2.Count - 1
                        If str2(j).GUIDMadre = vecchioGUID Then
                            str2(j).GUIDMadre = str2(i).GUID
                        End If
                    Next

                    ' Walls tied to a room are remembered by their new GUID so that
                    ' GUIDLocaleUtente can be remapped once every room has its new GUID.
                    If str2(i).GUIDLocaleUtente <> "" Then
                        listaGUIDStruttureLocaleUtente.Add(newguid)
                    End If
                End If
                If str2(i).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE Then
                    If AnnullaNomiLocali Then
                        str2(i).Codice = ""
                    Else
                        ' A copied room's code gets the level appended, e.g. code "Bagno" at level
                        ' 2 becomes "Bagno 2"; AnnullaNomiLocali blanks it.
                        str2(i).Codice &= " " & livello.ToString
                    End If

                    dizionarionuovolocali.Add(vecchioGUID, newguid)
                End If

                ' The panel's thermal record is cloned into the building's list under the panel's
                ' new GUID. Its links to heating, hot water and storage systems are cleared, so
                ' the copy starts unlinked.
                If str2(i).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_TERMICO Then
                    Dim solare As cl_SolareTermico = Nothing
                    For y As Integer = 0 To ClGlobal.edificio.SolariTermici.Count - 1
                        If ClGlobal.edificio.SolariTermici(y).GUID = str2(i).GUID_Termico Then
                            solare = CType(ClGlobal.edificio.SolariTermici(y).Clone, cl_SolareTermico)
                            Exit For
                        End If
                    Next
                    If solare IsNot Nothing Then
                        solare.GUID = newguid
                        solare.GUID_SI_H = ""
                        solare.GUID_SI_W = ""
                        solare.GUID_ACCUMULO = ""
                        solare.boolHoAccumulo = False
                        ClGlobal.edificio.SolariTermici.Add(solare)
                        str2(i).GUID_Termico = solare.GUID
                    End If
                End If

                ' Photovoltaic panels get the same treatment, but the cloned record keeps its
                ' other fields.
                If str2(i).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO Then
                    Dim solare As cl_SolareFotovoltaico = Nothing
                    For y As Integer = 0 To ClGlobal.edificio.SolariFotovoltaici.Count - 1
                        If ClGlobal.edificio.SolariFotovoltaici(y).GUID = str2(i).GUID_Fotovoltaico Then
                            solare = CType(ClGlobal.edificio.SolariFotovoltaici(y).Clone, cl_SolareFotovoltaico)
                            Exit For
                        End If
                    Next
                    If solare IsNot Nothing Then
                        solare.GUID = newguid
                        ClGlobal.edificio.SolariFotovoltaici.Add(solare)

                        str2(i).GUID_Fotovoltaico = solare.GUID
                    End If
                End If

                If cambiaGUIDLocale Then
                    str2(i).trasla(deltax, deltay)
                End If
            Next

            ' When the caller gives old-room-GUID to target-GUID pairs, each copied room takes the
            ' target GUID instead of its random one. dizionarionuovolocali then maps old to
            ' target. Example: old A copied as N with pair A to X: the room's GUID becomes X and
            ' the map holds A to X.
            If listaGUIDLocaliImpianti IsNot Nothing Then
                Dim copiaDizOriginali As New Dictionary(Of String, String)
                For Each c As KeyValuePair(Of String, String) In dizionarionuovolocali
                    copiaDizOriginali.Add(str2.Find(c.Value).GUID, listaGUIDLocaliImpianti(c.Key))
                    str2.Find(c.Value).GUID = listaGUIDLocaliImpianti(c.Key)
                Next
                Dim nuovodizionario As New Dictionary(Of String, String)
                For Each c As KeyValuePair(Of String, String) In dizionarionuovolocali
                    nuovodizionario.Add(c.Key, copiaDizOriginali(c.Value))
                Next
                dizionarionuovolocali.Clear()
                For Each c2 As KeyValuePair(Of String, String) In nuovodizionario
                    dizionarionuovolocali.Add(c2.Key, c2.Value)
                Next
            End If

            ' Each copied wall with a user room points to that room's new GUID if the room was
            ' copied too; otherwise the link is cleared.
            For i As Integer = 0 To str2.Count - 1
                If listaGUIDStruttureLocaleUtente.Contains(str2(i).GUID) Then
                    If dizionarionuovolocali.ContainsKey(str2(i).GUIDLocaleUtente) Then
                        str2(i).GUIDLocaleUtente = dizionarionuovolocali(str2(i).GUIDLocaleUtente)
                    Else
                        str2(i).GUIDLocaleUtente = ""
                    End If


                End If
            Next

            ' GUIDStrutturaAssociata may hold several GUIDs joined by "|"; each one that was
            ' copied is replaced with its new GUID, e.g. "A|B" with only A copied becomes "A'|B".
            For i As Integer = 0 To str2.Count - 1
                If str2(i).GUIDStrutturaAssociata <> "" Then
                    Dim GUIDS As String() = str2(i).GUIDStrutturaAssociata.Split("|"c)
                    For y As Integer = 0 To GUIDS.Length - 1
                        If dizGUIDVecchi.ContainsKey(GUIDS(y)) Then
                            str2(i).GUIDStrutturaAssociata = str2(i).GUIDStrutturaAssociata.Replace(GUIDS(y), dizGUIDVecchi(GUIDS(y)))
                        End If
                    Next
                End If
            Next

            ' Filtered structures are removed only here, under soloSelezionate, so the Tipo filter
            ' takes effect only together with it.
            If soloSelezionate Then
                If listaEliminaSelez.Count > 0 Then
                    For i As Integer = 0 To listaEliminaSelez.Count - 1
                        str2.Remove(listaEliminaSelez(i))
                    Next
                End If
            End If

            ' Cut: after copying, every selected structure is removed from this list.
            If soloSelezionate AndAlso taglia Then
                For i As Integer = 0 To Count - 1
                    If Me(i).Grafica.Selezionata Then
                        listaEliminaTaglia.Add(Me(i))
                    End If
                Next

                For i As Integer = 0 To listaEliminaTaglia.Count - 1
                    Me.Remove(listaEliminaTaglia(i))
                Next
            End If
            If IO.File.Exists(pippo) Then
                File.Delete(pippo)
            End If

            Return str2
        End Function

        ''' <summary>
        ''' Copies only rooms (E_LOCALE), through the same XML round trip as Duplica. With
        ''' AggiornaGUID set, GUIDs are replaced, but no links are remapped. Each room's code gets
        ''' the level number appended. With taglia and soloSelezionate, the selected originals are
        ''' removed from this list.
        ''' </summary>
        Public Function DuplicaLocali(livello As Integer, soloSelezionate As Boolean, Optional AggiornaGUID As Boolean = True, Optional taglia As Boolean = False) As Strutture
            On Error Resume Next
            Dim str2 As New Strutture
            Dim pippo As String = Path.Combine(Programma.Folder_INI, "dup.xml")
            Dim writer As New IO.StreamWriter(pippo)
            Dim xw As New System.Xml.XmlTextWriter(writer)
            WriteXml(xw)
            xw.Close()
            writer.Close()

            Dim reader As New IO.StreamReader(pippo)
            Dim xr As New System.Xml.XmlTextReader(reader)
            If xr.Name = "" Then xr.Read()
            str2.ReadXml(xr)
            xr.Close()
            reader.Close()

            Dim newguid As String, dizGUIDVecchi As New Dictionary(Of String, String)
            Dim listaElimina As New List(Of Struttura)
            Dim listaEliminaTaglia As New List(Of Struttura)
            For i As Integer = 0 To str2.Count - 1
                If soloSelezionate Then
                    ' With soloSelezionate, a structure is dropped unless it is both selected and
                    ' a room.
                    If Not str2(i).Grafica.Selezionata OrElse str2(i).Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE Then
                        listaElimina.Add(str2(i))
                    End If
                Else
                    If str2(i).Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE Then
                        listaElimina.Add(str2(i))
                    End If
                End If

                If AggiornaGUID Then
                    Dim vecchioGUID As String = str2(i).GUID
                    newguid = Guid.NewGuid.ToString
                    dizGUIDVecchi.Add(str2(i).GUID, newguid)
                    str2(i).GUID = newguid
                End If

                If str2(i).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE Then
                    str2(i).Codice &= " " & livello.ToString
                End If
            Next

            ' Removal runs only under soloSelezionate; otherwise the copy keeps every structure,
            ' with rooms renamed.
            If soloSelezionate Then
                If listaElimina.Count > 0 Then
                    For i As Integer = 0 To listaElimina.Count - 1
                        str2.Remove(listaElimina(i))
                    Next
                End If
            End If

            If soloSelezionate AndAlso taglia Then
                For i As Integer = 0 To Count - 1
                    If Me(i).Grafica.Selezionata Then
                        listaEliminaTaglia.Add(Me(i))
                    End If
                Next

                For i As Integer = 0 To listaEliminaTaglia.Count - 1
                    Me.Remove(listaEliminaTaglia(i))
                Next
            End If

            If IO.File.Exists(pippo) Then
                File.Delete(pippo)
            End If

            Return str2
        End Function

        ''' <summary>
        ''' Returns all structures of the given type in list order; an empty list if none match.
        ''' </summary>
        Public Function GetStrutture(tipo As Struttura.E_TIPO_OGGETTO_DISPERSIONI) As List(Of Struttura)
            On Error Resume Next
            Dim listamuri As New List(Of Struttura)
            For i As Integer = 0 To Count - 1
                If Me(i).Tipo = tipo Then
                    listamuri.Add(Me(i))
                End If
            Next
            Return listamuri
        End Function

        ''' <summary>
        ''' Finds the first name "&lt;prefix&gt; NN" (two-digit counter from 01) that no room uses
        ''' as its code, falling back to the resource text Locale when the prefix is empty. Each
        ''' clash raises the counter and restarts the scan from the first structure. Example: with
        ''' "Bagno 01" and "Bagno 02" taken, prefix "Bagno" returns "Bagno 03".
        ''' </summary>
        Public Function GetNomeLocaleNuovo(prefisso As String) As String
            Dim str_locale As String
            If prefisso <> "" Then
                str_locale = prefisso & " {0}"
            Else
                str_locale = My.Resources.Locale & " {0}"
            End If
            Dim nome As String = str_locale, k As Integer = 1
            nome = String.Format(str_locale, k.ToString("00"))
            Dim i As Integer
            While i <= Count - 1
                If Me(i).IsLocale Then
                    If Me(i).Codice = nome Then
                        k += 1
                        nome = String.Format(str_locale, k.ToString("00"))
                        i = 0
                    Else
                        i += 1
                    End If
                Else
                    i += 1
                End If
            End While
            Return nome
        End Function

        ''' <summary>
        ''' Reads only when the reader is on a Strutture element, then one Struttura per child
        ''' element named "S" or "Struttura", until another name appears. Thermal bridges with no
        ''' points get a single (0,0) point. Horizontal ones get their layer from PonteSoffitto, so
        ''' the layer always follows that flag after loading.
        ''' </summary>
        Public Overloads Sub ReadXml(reader As XmlReader)
            On Error Resume Next
            If reader.Name = "Strutture" Then
                reader.ReadStartElement("Strutture")
                While reader.Name = "S" OrElse reader.Name = "Struttura"
                    Dim strutt As New Struttura
                    strutt.ReadXml(reader)
                    If strutt.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE Or strutt.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_VERTICALE Then
                        If strutt.Grafica.Punti Is Nothing OrElse strutt.Grafica.Punti.Count = 0 Then
                            strutt.Grafica.Punti = New List(Of Drawing.PointF)
                            strutt.Grafica.Punti.Add(New PointF(0, 0))
                        End If
                        If strutt.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE Then
                            If strutt.PonteSoffitto Then
                                strutt.Grafica.Layer = "PontiTermici_OrizzontaliS"
                            Else
                                strutt.Grafica.Layer = "PontiTermici_Orizzontali"
                            End If
                        End If
                    End If
                    Me.Add(strutt)
                End While
                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Writes a Strutture element with each structure's own XML. An empty list writes nothing
        ''' at all, not even an empty element.
        ''' </summary>
        Public Overloads Sub WriteXml(writer As XmlWriter)
            On Error Resume Next
            If Me.Count = 0 Then Return
            With writer
                .WriteStartElement("Strutture")
                For Each s As Struttura In Me
                    s.WriteXml(writer)
                Next
                .WriteEndElement()
            End With
        End Sub

#End Region

    End Class

End Namespace
