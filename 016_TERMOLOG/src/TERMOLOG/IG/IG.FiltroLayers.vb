' Shifts the windows hosted on an off-wall partition, copies the attributes of the current
' structure or plant object onto the selected items of the current level, and filters the
' selection by layer. Modifica_CostruisciElencoSelezionate snapshots the selection into
' listaOggettiSelezionati and listaOggettiImpiantiSelezionati, and Modifica_RipetiSuCollezione
' later reads those lists, so the snapshot must be taken before the copy. Filtro runs from the
' layers control event and acts only when Filtro_Acceso finds a non-selectable layer, asking
' Filtro_Attivo about each item's layer. Most routines use On Error Resume Next, so a failing step
' inside a loop is skipped without notice.
Option Explicit On
Option Strict Off

Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Geometry

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ImpiantoTermico
Imports TERMOLOG.Archivi.DB
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.dwg
Imports TERMOLOG.Archivi.DXF
Imports TERMOLOG.Archivi.Dizionari
Imports TERMOLOG.Archivi.Calcolo
Imports System.Drawing.Printing
Imports TERMOLOG.Viewer
Imports TERMOLOG.Archivi.Sostenibilita
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi.Utili
Imports System.Runtime.InteropServices

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ' Sezione per Gestire Funzionalita' della parete fuori muro

    Private Function Modifica_SistemaFinestreFuoriMuro(ByVal livello As Integer, ByVal muro As Struttura, ByVal deltaL As Single)
        ' Moves every Finestra_Lucernario whose GUIDMadre equals muro.GUID by deltaL along the
        ' wall, then clamps the window centre so the window stays on the wall: DistanzadaP1 must
        ' lie between Lunghezza/2 and muro.Grafica.Lunghezza - Lunghezza/2.
        On Error Resume Next
        Dim distanza As Single
        Dim oFinestra As Struttura

        For i As Integer = 0 To pEdificio.Livelli(livello).Strutture.Count - 1
            oFinestra = pEdificio.Livelli(livello).Strutture(i)
            If oFinestra.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra_Lucernario Then
                If oFinestra.GUIDMadre = muro.GUID Then
                    ' Example: wall 400, window 100, centre 20 and deltaL 10 gives 30; 30 - 50 <
                    ' 0, so the centre becomes 50. A centre of 380 gives 380 + 50 = 430 > 400, so
                    ' it becomes 350.
                    oFinestra.DistanzadaP1 += deltaL
                    distanza = oFinestra.DistanzadaP1 - oFinestra.Lunghezza / 2
                    If distanza < 0 Then oFinestra.DistanzadaP1 = oFinestra.Lunghezza / 2


                    distanza = oFinestra.DistanzadaP1 + oFinestra.Lunghezza / 2
                    ' This clamp runs after the start clamp, so it wins when the window is longer
                    ' than the wall: wall 80 and window 100 give 50 first, then 80 - 50 = 30.
                    If distanza > muro.Grafica.Lunghezza Then
                        oFinestra.DistanzadaP1 = muro.Grafica.Lunghezza - oFinestra.Lunghezza / 2
                    End If

                End If
            End If
        Next

    End Function

    ' Sezione copia di gruppo

    Public Sub Modifica_CostruisciElencoSelezionate()
        On Error Resume Next
        ' In plant mode, keeps only the selected plant objects whose drawing level name matches
        ' the current level name, ignoring case.
        If OttimizzaPerImpianti = True Then
            Me.listaOggettiImpiantiSelezionati = New clCollezioneOggetti
            For i As Integer = 0 To Me.pImpianto.collOggetti.Count - 1
                If Me.pImpianto.collOggetti(i).istanzaDisegno.Livello.ToLower = Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Nome.ToLower Then
                    If Me.pImpianto.collOggetti(i).Selezionato = True Then
                        Me.listaOggettiImpiantiSelezionati.Add(Me.pImpianto.collOggetti(i))
                    End If
                End If
            Next
        End If

        ' The list is rebuilt on each call from the structures of the current level that are
        ' graphically selected.
        Me.listaOggettiSelezionati = New List(Of Struttura)
        For i As Integer = 0 To Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
            Dim oStr As Struttura = Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(i)
            If oStr.Grafica.Selezionata Then
                Me.listaOggettiSelezionati.Add(oStr)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies the current object's settings to the snapshot taken by
    ''' Modifica_CostruisciElencoSelezionate. In plant mode it copies Bloccato, Bollino and idDB to
    ''' plant objects of the same TipoOggetto. Otherwise it first recomputes the wall intersections.
    ''' In both cases it then copies the structure attributes.
    ''' </summary>
    Public Sub Modifica_RipetiSuCollezione()
        On Error Resume Next
        If OttimizzaPerImpianti = True Then
            For i As Integer = 0 To Me.listaOggettiImpiantiSelezionati.Count - 1
                If Me.listaOggettiImpiantiSelezionati(i).TipoOggetto = Me.OggettoImpiantoCorrente.TipoOggetto Then
                    Me.listaOggettiImpiantiSelezionati(i).Bloccato = Me.OggettoImpiantoCorrente.Bloccato
                    Me.listaOggettiImpiantiSelezionati(i).Bollino = Me.OggettoImpiantoCorrente.Bollino
                    Me.listaOggettiImpiantiSelezionati(i).idDB = Me.OggettoImpiantoCorrente.idDB
                End If
            Next
        Else
            Me.helper_CalcolaIntersezioniFraMuri(True, -1)
        End If


        Dim oStrutturaCorrente As Struttura = Me.StrutturaCorrente

        ' With no snapshot or no current structure, the routine leaves before Aggiorna, so nothing
        ' is redrawn.
        If Me.listaOggettiSelezionati Is Nothing Then Exit Sub
        If oStrutturaCorrente Is Nothing Then Exit Sub


        For i As Integer = 0 To Me.listaOggettiSelezionati.Count - 1
            Dim oStrutturaDaModificare As Struttura = Me.listaOggettiSelezionati(i)
            ' Only structures of the same Tipo as the current one receive the attributes. The
            ' current structure can itself be in the list and is then copied onto itself.
            If oStrutturaDaModificare.Tipo = oStrutturaCorrente.Tipo Then

                'GRAFICA DI OGGETTO DISPERSIONE
                oStrutturaDaModificare.Grafica.Gruppo = oStrutturaCorrente.Grafica.Gruppo
                oStrutturaDaModificare.Grafica.AngoloRotazione = oStrutturaCorrente.Grafica.AngoloRotazione
                ' Pen and Brush are cloned so that each target gets its own drawing object instead
                ' of sharing the source's instance.
                oStrutturaDaModificare.Grafica.Linea = DirectCast(oStrutturaCorrente.Grafica.Linea.Clone, Drawing.Pen)
                oStrutturaDaModificare.Grafica.BrushInterno = DirectCast(oStrutturaCorrente.Grafica.BrushInterno.Clone, Drawing.Brush)

                'ATTRIBUTI TECNICI DI OGGETTO DISPERSIONE
                oStrutturaDaModificare.MisuraManuale = oStrutturaCorrente.MisuraManuale 'ATTRIBUTI TECNICI DI OGGETTO DISPERSIONE
                ' The user's manual value is copied only when manual measuring is on; otherwise
                ' the target keeps its previous ValoreManualeUtente.
                If oStrutturaDaModificare.MisuraManuale = True Then
                    oStrutturaDaModificare.ValoreManualeUtente = oStrutturaCorrente.ValoreManualeUtente
                End If

                oStrutturaDaModificare.idDb = oStrutturaCorrente.idDb
                oStrutturaDaModificare.TabellaDB = oStrutturaCorrente.TabellaDB

                oStrutturaDaModificare.Spessore = oStrutturaCorrente.Spessore
                oStrutturaDaModificare.idZona = oStrutturaCorrente.idZona
                ' Alignment is left untouched on targets while pSostenibilita is True.
                If Me.pSostenibilita = False Then
                    oStrutturaDaModificare.Allineamento = oStrutturaCorrente.Allineamento
                End If

                oStrutturaDaModificare.Altezza = oStrutturaCorrente.Altezza
                oStrutturaDaModificare.Larghezza = oStrutturaCorrente.Larghezza
                oStrutturaDaModificare.Lunghezza = oStrutturaCorrente.Lunghezza

                oStrutturaDaModificare.HDaTerra = oStrutturaCorrente.HDaTerra
                oStrutturaDaModificare.Magg_Ponte = oStrutturaCorrente.Magg_Ponte
                oStrutturaDaModificare.MaggPercPonte = oStrutturaCorrente.MaggPercPonte 'costante su tutte le pareti

                oStrutturaDaModificare.Proprietà.EscludiSole = oStrutturaCorrente.Proprietà.EscludiSole

                oStrutturaDaModificare.Rivestimento_Colore = oStrutturaCorrente.Rivestimento_Colore
                oStrutturaDaModificare.Rivestimento_Riflettanza = oStrutturaCorrente.Rivestimento_Riflettanza

                'CAMBIO ZONA

                oStrutturaDaModificare.NomeZNR = oStrutturaCorrente.NomeZNR
                oStrutturaDaModificare.VersoZNR = oStrutturaCorrente.VersoZNR
                oStrutturaDaModificare.TipoZNR = oStrutturaCorrente.TipoZNR

                oStrutturaDaModificare.Verso = oStrutturaCorrente.Verso


                oStrutturaDaModificare.HSotto = oStrutturaCorrente.HSotto
                oStrutturaDaModificare.HSotto2 = oStrutturaCorrente.HSotto2

                oStrutturaDaModificare.Proprietà.Schermo = oStrutturaCorrente.Proprietà.Schermo
                oStrutturaDaModificare.DimensioniAuto = oStrutturaCorrente.DimensioniAuto

                oStrutturaDaModificare.H1 = oStrutturaCorrente.H1
                oStrutturaDaModificare.H2 = oStrutturaCorrente.H2


                oStrutturaDaModificare.H1Netta = oStrutturaCorrente.H1Netta
                oStrutturaDaModificare.H2Netta = oStrutturaCorrente.H2Netta

                oStrutturaDaModificare.Finestra_Allineamento = oStrutturaCorrente.Finestra_Allineamento
                oStrutturaDaModificare.Finestra_Allineamento_UserInput = oStrutturaCorrente.Finestra_Allineamento_UserInput

                oStrutturaDaModificare.LocaleOccupatoRegolarmente = oStrutturaCorrente.LocaleOccupatoRegolarmente
                oStrutturaDaModificare.AreaSoppalco = oStrutturaCorrente.AreaSoppalco
                oStrutturaDaModificare.AreaMin1p5 = oStrutturaCorrente.AreaMin1p5

                oStrutturaDaModificare.deltaHSopra = oStrutturaCorrente.deltaHSopra
                oStrutturaDaModificare.deltaHSotto = oStrutturaCorrente.deltaHSotto
                oStrutturaDaModificare.AggettiAutomatici = oStrutturaCorrente.AggettiAutomatici

                oStrutturaDaModificare.PonteSoffitto = oStrutturaCorrente.PonteSoffitto

                oStrutturaDaModificare.diametroAlbero = oStrutturaCorrente.diametroAlbero

                oStrutturaDaModificare.Proprietà.Dizionario = oStrutturaCorrente.Proprietà.Dizionario

            End If
        Next

        ' A single redraw runs after all targets have been updated.
        Me.Aggiorna(True)

    End Sub

    ''' <summary>
    ''' Rebuilds the structure snapshot from the current selection, overwriting
    ''' listaOggettiSelezionati, and assigns gruppo to each selected structure. A later
    ''' Modifica_RipetiSuCollezione therefore works on this new list.
    ''' </summary>
    Public Sub Modifica_RipetiSuCollezione_Gruppo(ByVal gruppo As String)
        On Error Resume Next
        Me.listaOggettiSelezionati = New List(Of Struttura)

        For i As Integer = 0 To Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
            Dim oStr As Struttura = Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(i)
            If oStr.Grafica.Selezionata Then
                Me.listaOggettiSelezionati.Add(oStr)
            End If
        Next

        For i As Integer = 0 To Me.listaOggettiSelezionati.Count - 1
            listaOggettiSelezionati(i).Grafica.Gruppo = gruppo
        Next
        Me.Aggiorna(True)
    End Sub

    Private Sub ctrLayersNew1_EliminaLayer(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrLayersNew1.EliminaLayer
        On Error Resume Next
        ' The sender's text is used as the name of the layer to remove from the current level's
        ' DXF background.
        Me.pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF.EliminaLayer(sender.ToString)
        Me.Aggiorna(True)

    End Sub

    Public Sub Filtro()
        On Error Resume Next
        ' Nothing is filtered when there is no building or when every layer is selectable.
        If Me.pEdificio Is Nothing Then Exit Sub
        If Me.Filtro_Acceso() = False Then Exit Sub

        ' Plant mode: deselects plant objects on the current level whose layer is not selectable;
        ' a panel also deselects its pipes.
        If OttimizzaPerImpianti = True Then
            Dim oPnl As clPannello

            For i As Integer = 0 To Me.pImpianto.collOggetti.Count - 1
                If Me.pImpianto.collOggetti(i).istanzaDisegno.Livello.ToLower = Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Nome.ToLower Then
                    If Me.pImpianto.collOggetti(i).Selezionato = True Then
                        If Me.Filtro_Attivo(Me.pImpianto.collOggetti(i).istanzaDisegno.LayerName) = False Then
                            Me.pImpianto.collOggetti(i).Selezionato = False

                            If Me.pImpianto.collOggetti(i).isPannello = True Then
                                ' The plant object is assigned to a clPannello variable without an
                                ' explicit cast, which Option Strict Off allows.
                                oPnl = Me.pImpianto.collOggetti(i)
                                If Not oPnl.Tubi Is Nothing Then
                                    If oPnl.Tubi.Count > 0 Then
                                        For k As Integer = 0 To oPnl.Tubi.Count - 1
                                            oPnl.Tubi(k).Selezionato = False
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next

            ' Still in plant mode, a selected AreaXMuro stays selected only if its layer is
            ' selectable, and every other selected structure type is deselected whatever its
            ' layer.
            For i As Integer = 0 To Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
                Dim oStr As Struttura = Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(i)
                If oStr.Grafica.Selezionata Then
                    Select Case oStr.Tipo
                        Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.AreaXMuro
                            If Me.Filtro_Attivo(oStr.Grafica.Layer) = False Then
                                oStr.Grafica.Selezionata = False
                            End If
                        Case Else
                            oStr.Grafica.Selezionata = False
                    End Select
                End If
            Next
        Else
            ' Normal mode: a structure loses its selection when its layer is not selectable.
            For i As Integer = 0 To Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
                Dim oStr As Struttura = Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(i)
                If oStr.Grafica.Selezionata Then
                    If Me.Filtro_Attivo(oStr.Grafica.Layer) = False Then
                        oStr.Grafica.Selezionata = False
                    End If
                End If
                ' Probe selection is cleared by the same layer test, even when the structure
                ' itself is not selected.
                If oStr.Sonda Then
                    If Me.Filtro_Attivo(oStr.Grafica.Layer) = False Then
                        oStr.Grafica.SondaSelezionata = False
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub ctrLayersNew1_Filtro(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrLayersNew1.Filtro

        ' Filtering is skipped while pEsci is set. This handler has no On Error Resume Next, so an
        ' error raised here is not suppressed.
        If Me.pEsci = True Then Exit Sub

        Me.Filtro()

        Me.Aggiorna(False)

    End Sub

    ''' <summary>
    ''' Returns True as soon as any layer is not selectable. It returns False when all layers are
    ''' selectable or when there are no layers.
    ''' </summary>
    Public Function Filtro_Acceso() As Boolean
        On Error Resume Next
        For i As Integer = 0 To Me.pEdificio.Layers.Count - 1
            If Me.pEdificio.Layers(i).Selezionabile = False Then
                Return True
            End If
        Next
        Return False

    End Function

    Public Function Filtro_Attivo(ByVal layer As String) As Boolean
        On Error Resume Next
        For i As Integer = 0 To Me.pEdificio.Layers.Count - 1
            ' Layer names are compared ignoring case under the current culture, and the first
            ' match decides. A name with no matching layer returns False, so Filtro treats such an
            ' item as filtered and deselects it.
            If String.Equals(Me.pEdificio.Layers(i).Nome, layer, StringComparison.CurrentCultureIgnoreCase) Then
                Return Me.pEdificio.Layers(i).Selezionabile
            End If
        Next
        Return False

    End Function


End Class
End Namespace
