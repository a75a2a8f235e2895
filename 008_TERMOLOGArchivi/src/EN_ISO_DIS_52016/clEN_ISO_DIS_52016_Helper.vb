' Turns stored building elements into clEN_ISO_DIS_52016_Structure models: opaque elements,
' precalculated elements and windows each get their own builder. Each builder creates a new
' structure, fills tilt, subtype, area, transmittance, heat capacity, surface coefficients, mass
' class, sky factor and main orientation from the element, and then calls the structure's Calcola.
' modelloOpaca_AN also rebuilds the node chain of walls and floors from the database record after
' Calcola, and logs every node through scriviTXT. The builders share global state: the Naevlarix
' flags on ClGlobal.prog, ClGlobal.File_DB, ClGlobal.folderTemp and the Programma switches.
Imports TERMOLOG.Strumenti

Namespace EN_ISO_DIS_52016

''' <summary>
''' Holds no instance state: every member is Shared, and each call returns a fresh structure that
''' the caller owns.
''' </summary>
<Serializable()> Public Class clEN_ISO_DIS_52016_Helper

    ''' <summary>
    ''' Builds a model of an opaque element from its stored thermal data, without rebuilding the
    ''' layer nodes. Given the unheated space the element faces (localenonrisc), an element not
    ''' facing "Esterno" or "Terreno" faces that space, as 001's copy of this helper models it.
    ''' </summary>
    Public Shared Function modelloOpaca(opaca As Elementi.Opaca, Area As Double, lambda_g As Double, Rhoc As Double, orientamento As String, Optional ByVal PosIsolante As Elementi.Opaca.E_POSIZIONE_ISOLANTE = Elementi.Opaca.E_POSIZIONE_ISOLANTE.INDETERMINATO, Optional ByVal localenonrisc As String = "") As clEN_ISO_DIS_52016_Structure
        ' The structure is filled field by field, and Calcola runs only at the end, after every
        ' input it may read has been set.
        Dim modello As New clEN_ISO_DIS_52016_Structure
        modello.Id = opaca.Id

        ' scelgo fra orizzontale o verticale a seconda della tipologia
        Select Case opaca.TipoOpaca
            ' Roofs, floors and ceilings are horizontal. Every other type, including unlisted
            ' ones, is vertical, and that choice later fixes Fsk_eli at 0.5 or 1.
            Case Elementi.Opaca.E_TIPO.CASSONETTO
                modello.tilt = E_TILT.V
            Case Elementi.Opaca.E_TIPO.COPERTURA
                modello.tilt = E_TILT.H
            Case Elementi.Opaca.E_TIPO.PARETE
                modello.tilt = E_TILT.V
            Case Elementi.Opaca.E_TIPO.PAVIMENTO
                modello.tilt = E_TILT.H
            Case Elementi.Opaca.E_TIPO.PORTA
                modello.tilt = E_TILT.V
            Case Elementi.Opaca.E_TIPO.SERRASOLARE
                modello.tilt = E_TILT.V
            Case Elementi.Opaca.E_TIPO.SOFFITTO
                modello.tilt = E_TILT.H
            Case Else
                modello.tilt = E_TILT.V
        End Select

        ' "Terreno" marks a ground element. Every other value, including an empty one, is opaque, unless
        ' the element faces an unheated space.
        If opaca.DisperdeVerso = "Terreno" Then
            modello.Subtype = E_SUBTYPE.GR
        ElseIf localenonrisc <> "" AndAlso opaca.DisperdeVerso <> "Esterno" Then
            ' its reduction factor by the kind of space (an inner room of the zone loses nothing)
            modello.Subtype = E_SUBTYPE.ZTU
            ' A ZTU object is created only on this branch, so OP and GR models keep whatever ZTU
            ' the structure starts with.
            modello.ZTU = New clEN_ISO_DIS_52016_ZTU
            ' ToLower makes the match case-insensitive. An unlisted space name leaves btrx at the
            ' ZTU default, while fztc is still set to 1.
            Select Case localenonrisc.ToLower
                Case "altro impianto", "locale interno"
                    modello.ZTU.btrx = 0
                Case "terreno"
                    modello.ZTU.btrx = 0.45
                Case "vano scala", "cantina-garage"
                    modello.ZTU.btrx = 0.4
                Case "sottotetto"
                    modello.ZTU.btrx = 0.9
                Case "altro non riscaldato"
                    modello.ZTU.btrx = 0.8
            End Select
            modello.ZTU.fztc = 1
        Else
            modello.Subtype = E_SUBTYPE.OP
        End If

        modello.Name = opaca.Nome
        modello.Aeli = Area
        ' The element's U without surface resistances is what the model takes as its input
        ' transmittance.
        modello.Ueli_inp = opaca.USenzah
        ' The stored areic capacity is multiplied by 1000, so 150 becomes 150000.
        modello.km_eli = opaca.CapacitàTermicaAreica * 1000
        ' The comparison is exact and case-sensitive. Only "Esterno" gets a solar absorptance of
        ' 0.8, and any other value leaves asol_eli at the structure default.
        If opaca.DisperdeVerso = "Esterno" Then
            modello.asol_eli = 0.8
        End If
        modello.gw_eli = 0
        modello.hre_eli = opaca.hre
        modello.hri_eli = opaca.hri
        modello.hci_eli = opaca.hci
        modello.hce_eli = opaca.hce

        ' E (internal), I (external), M (The class = IE type must be used only for internal components (not directly affected by solar radiation) whose inner 50% is more massive than the outer 50%.), D (distributed mass)
        Dim PosizioneIso As Elementi.Opaca.E_POSIZIONE_ISOLANTE
        Dim rextInt As Double
        Dim rextEst As Double
        ' PosizioneIsolante returns the insulation position and fills rextInt and rextEst. Those
        ' two values are read below only for a central insulation layer.
        PosizioneIso = opaca.PosizioneIsolante(0.07, rextInt, rextEst)
        ' passaggio in seguito a calcolo iso 14683, richiede un calcolo ripetuto xché potranno esserci delle modifiche
        If Not PosIsolante = Elementi.Opaca.E_POSIZIONE_ISOLANTE.INDETERMINATO Then
            PosizioneIso = PosIsolante
        End If

        ' Inner insulation maps to E and outer to I. Indeterminate or uninsulated elements get
        ' distributed mass D, and the IE position maps to M.
        Select Case PosizioneIso
            Case Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                modello.Class = E_CLASS.E
            Case Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                modello.Class = E_CLASS.I
            Case Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                ' With a central layer, D is chosen only when rextInt is strictly larger. Equal
                ' values, for example 0.5 and 0.5, give IE.
                If rextInt > rextEst Then
                    modello.Class = E_CLASS.D
                Else
                    modello.Class = E_CLASS.IE
                End If
            Case Elementi.Opaca.E_POSIZIONE_ISOLANTE.INDETERMINATO
                modello.Class = E_CLASS.D
            Case Elementi.Opaca.E_POSIZIONE_ISOLANTE.NONISOLATA
                modello.Class = E_CLASS.D
            Case Elementi.Opaca.E_POSIZIONE_ISOLANTE.IE
                modello.Class = E_CLASS.M
        End Select

        ' Unlike the other builders, this one ignores the Naevlarix flags and always uses the
        ' fixed value: 0.5 for vertical, 1 for horizontal.
        modello.Fsk_eli = IIf(modello.tilt = E_TILT.V, 0.5, 1) ' calcolato in base o meno ad appendice naevlarix
        ' NE/NW fold into N and SE/SW into S. Any other string, including an empty one, is treated
        ' as horizontal.
        Select Case orientamento
            Case "N", "NE", "NW"
                modello.V_main_orientation = E_ORIENTATION.N
            Case "S", "SE", "SW"
                modello.V_main_orientation = E_ORIENTATION.S
            Case "W"
                modello.V_main_orientation = E_ORIENTATION.W
            Case "E"
                modello.V_main_orientation = E_ORIENTATION.E
            Case Else
                modello.V_main_orientation = E_ORIENTATION.H
        End Select
        modello.SchemaUtente = opaca.SchemaUtente
        ' With a user scheme, five capacities and four conductances are copied as stored. Without
        ' one, those fields are left for Calcola.
        If modello.SchemaUtente = True Then
            modello.kpli_1_eli = opaca.Keli1
            modello.kpli_2_eli = opaca.Keli2
            modello.kpli_3_eli = opaca.Keli3
            modello.kpli_4_eli = opaca.Keli4
            modello.kpli_5_eli = opaca.Keli5
            modello.hpli_1_eli = opaca.Heli1
            modello.hpli_2_eli = opaca.Heli2
            modello.hpli_3_eli = opaca.Heli3
            modello.hpli_4_eli = opaca.Heli4
        End If
        'fine lettura schema definito dall'utente
        'calcolo richiamando la funzione calcola della classe del modello
        modello.Calcola(lambda_g, Rhoc, -1)

        Return modello
    End Function

    ''' <summary>
    ''' Builds the same opaque model as modelloOpaca, but without the unheated-space branch. For
    ''' walls and floors it then replaces the node lists with a chain built layer by layer from the
    ''' database copy of the element.
    ''' </summary>
    Public Shared Function modelloOpaca_AN(opaca As Elementi.Opaca, Area As Double, lambda_g As Double, Rhoc As Double, orientamento As String, Optional PosIsolante As Elementi.Opaca.E_POSIZIONE_ISOLANTE = Elementi.Opaca.E_POSIZIONE_ISOLANTE.INDETERMINATO) As clEN_ISO_DIS_52016_Structure
        Dim modello As New clEN_ISO_DIS_52016_Structure
        modello.Id = opaca.Id

        ' scelgo fra orizzontale o verticale a seconda della tipologia
        Select Case opaca.TipoOpaca
            Case Elementi.Opaca.E_TIPO.CASSONETTO
                modello.tilt = E_TILT.V
            Case Elementi.Opaca.E_TIPO.COPERTURA
                modello.tilt = E_TILT.H
            Case Elementi.Opaca.E_TIPO.PARETE
                modello.tilt = E_TILT.V
            Case Elementi.Opaca.E_TIPO.PAVIMENTO
                modello.tilt = E_TILT.H
            Case Elementi.Opaca.E_TIPO.PORTA
                modello.tilt = E_TILT.V
            Case Elementi.Opaca.E_TIPO.SERRASOLARE
                modello.tilt = E_TILT.V
            Case Elementi.Opaca.E_TIPO.SOFFITTO
                modello.tilt = E_TILT.H
            Case Else
                modello.tilt = E_TILT.V
        End Select

        ' Only "Terreno" gives a ground element. Everything else, unheated spaces included, is
        ' modelled as opaque here.
        If opaca.DisperdeVerso = "Terreno" Then
            modello.Subtype = E_SUBTYPE.GR
        Else
            modello.Subtype = E_SUBTYPE.OP
        End If

        modello.Name = opaca.Nome
        modello.Aeli = Area
        modello.Ueli_inp = opaca.USenzah
        modello.km_eli = opaca.CapacitàTermicaAreica * 1000
        If opaca.DisperdeVerso = "Esterno" Then
            modello.asol_eli = 0.8
        End If

        modello.gw_eli = 0
        modello.hre_eli = opaca.hre
        modello.hri_eli = opaca.hri
        modello.hci_eli = opaca.hci
        modello.hce_eli = opaca.hce

        ' E (internal), I (external), M (The class = IE type must be used only for internal components (not directly affected by solar radiation) whose inner 50% is more massive than the outer 50%.), D (distributed mass)
        Dim PosizioneIso As Elementi.Opaca.E_POSIZIONE_ISOLANTE
        Dim rextInt As Double
        Dim rextEst As Double
        PosizioneIso = opaca.PosizioneIsolante(0.07, rextInt, rextEst)
        ' passaggio in seguito a calcolo iso 14683, richiede un calcolo ripetuto xché potranno esserci delle modifiche
        If Not PosIsolante = Elementi.Opaca.E_POSIZIONE_ISOLANTE.INDETERMINATO Then
            PosizioneIso = PosIsolante
        End If

        Select Case PosizioneIso
            Case Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                modello.Class = E_CLASS.E
            Case Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                modello.Class = E_CLASS.I
            Case Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                If rextInt > rextEst Then
                    modello.Class = E_CLASS.D
                Else
                    modello.Class = E_CLASS.IE
                End If
            Case Elementi.Opaca.E_POSIZIONE_ISOLANTE.INDETERMINATO
                modello.Class = E_CLASS.D
            Case Elementi.Opaca.E_POSIZIONE_ISOLANTE.NONISOLATA
                modello.Class = E_CLASS.D
            Case Elementi.Opaca.E_POSIZIONE_ISOLANTE.IE
                modello.Class = E_CLASS.M
        End Select
        ' The sky factor comes from settaFsky only when both global flags are True. Otherwise the
        ' fixed tilt-based value is used.
        If ClGlobal.prog.fskyNaevlarixAbilitato AndAlso ClGlobal.prog.appendiceNaevlarix Then
            modello.Fsk_eli = settaFsky(modello, ClGlobal.prog.appendiceNaevlarix)
        Else
            modello.Fsk_eli = IIf(modello.tilt = E_TILT.V, 0.5, 1) ' calcolato in base a se è abilitata l'appendice naevlarix
        End If
        'CALCOLO DELL'ORIENTAMENTO PRINCIPALE
        Select Case orientamento
            Case "N", "NE", "NW"
                modello.V_main_orientation = E_ORIENTATION.N
            Case "S", "SE", "SW"
                modello.V_main_orientation = E_ORIENTATION.S
            Case "W"
                modello.V_main_orientation = E_ORIENTATION.W
            Case "E"
                modello.V_main_orientation = E_ORIENTATION.E
            Case Else
                modello.V_main_orientation = E_ORIENTATION.H
        End Select
        'INIZIO LETTURA SCHEMA DEFINITO DALL'UTENTE
        modello.SchemaUtente = opaca.SchemaUtente
        If modello.SchemaUtente = True Then
            modello.kpli_1_eli = opaca.Keli1
            modello.kpli_2_eli = opaca.Keli2
            modello.kpli_3_eli = opaca.Keli3
            modello.kpli_4_eli = opaca.Keli4
            modello.kpli_5_eli = opaca.Keli5
            modello.hpli_1_eli = opaca.Heli1
            modello.hpli_2_eli = opaca.Heli2
            modello.hpli_3_eli = opaca.Heli3
            modello.hpli_4_eli = opaca.Heli4
        End If
        'fine lettura schema definito dall'utente
        'calcolo richiamando la funzione calcola della classe del modello
        Dim i As Integer = 0
        ' Calcola runs before the node chain below is built, so that chain is what the model holds
        ' on return for walls and floors.
        modello.Calcola(lambda_g, Rhoc, -1)

        ' calcolo schema definito dall'utente fuori dal calcola perchè richiesto anche dal dialogo di input
        If opaca.TipoOpaca = Elementi.Opaca.E_TIPO.PARETE Or opaca.TipoOpaca = Elementi.Opaca.E_TIPO.PAVIMENTO Then
            ' All three lists are cleared together so their entries stay aligned node by node.
            modello.kpli_list_eli.Clear()
            modello.hpli_list_eli.Clear()
            modello.asol_pli_list_eli.Clear()

            ' The layer list is read from ClGlobal.File_DB by Id rather than from the passed
            ' object, so unsaved edits to the element's layers are not seen here.
            Dim opacaDb As New Elementi.Opaca
            opacaDb.RetrieveFromId(ClGlobal.File_DB, opaca.Id, False, Nothing)
            ' This count of materials is provisional; it is overwritten once the chain is
            ' complete.
            modello.Pln = opacaDb.Materiali.Count
            Dim n As Integer = 0
            Dim Rprec As Double = 0
            ' Rprec and Ncn_prec carry the previous layer's resistance and node count, so the
            ' conductance to each new node combines half a sub-layer on each side.
            Dim Ncn_prec As Integer = 1
            ' Writes the log header row; scriviTXT decides whether anything is actually written.
            scriviTXT("Nome opaca", "Num strato", "Spessore", "Lambda", "Capacità", "Ro", "Num Fourier", "Ncn", "h", "k")

            ' The first node has no capacity and no solar absorption, and there is no conductance
            ' before it.
            modello.kpli_list_eli.Add(0)
            modello.asol_pli_list_eli.Add(0)
            scriviTXT(opacaDb.Nome, i, 0, 0, 0, 0, 0, 0, "-", modello.kpli_list_eli.Last.ToString)

            For Each materiale As Elementi.Materiale In opacaDb.Materiali
                ' Layers with Tipo 0 add no node and leave Rprec and Ncn_prec unchanged. They only
                ' advance the counters used in the log.
                If materiale.Tipo = 0 Then
                    n += 1
                    i += 1
                Else
                    ' Fourier ratio for a one-hour step with thickness in millimetres. For
                    ' example, lambda 0.9, Ro 1800, Capacita 1, Spessore 250: 3240 /
                    ' (1800·1000·0.0625) ≈ 0.0288.
                    Dim rapportoFourier As Double = materiale.Lambda * 3600 / (materiale.Ro * materiale.Capacita * 1000 * (materiale.Spessore / 1000) ^ 2) 'rapporto fourier per controllo su nodi calcolo dinamico AN
                    ' Continuing the example: sqrt(0.5/0.0288 + 0.999999) ≈ 4.28, which rounds to
                    ' 4 nodes. Max keeps at least one node, and Math.Round rounds halves to even.
                    Dim ncn As Double = Math.Round(Math.Max(1, Math.Sqrt(0.5 / rapportoFourier + 0.999999))) 'aggiunto max(1, e ncn dovrebbe essere arrotondato
                    For kk As Integer = 0 To ncn - 1
                        ' Each sub-node holds the layer's capacity split evenly over ncn. With 4
                        ' nodes, each one carries a quarter of Capacita·Ro·Spessore.
                        modello.kpli_list_eli.Add(materiale.Capacita * materiale.Ro * (materiale.Spessore / ncn)) 'se ncn>1 devo considerare lo spesore diviso ncn
                        ' The conductance is the inverse of half the previous sub-layer's
                        ' resistance plus half this one's. Inside a layer this becomes ncn/R. For
                        ' the very first node Rprec is 0, which gives 2·ncn/R.
                        modello.hpli_list_eli.Add(1 / (Rprec / Ncn_prec / 2 + materiale.R / ncn / 2))
                        modello.asol_pli_list_eli.Add(0) '02.05.2024 asol_pli_list_eli = 0 (nessun nodo è sottoposto a radiazione solare) non è slittato
                        ' These are updated on every sub-node, so the next layer sees the last
                        ' sub-layer of this one.
                        Rprec = materiale.R
                        Ncn_prec = ncn
                        scriviTXT(opacaDb.Nome, i, materiale.Spessore.ToString, materiale.Lambda.ToString, materiale.Capacita.ToString, materiale.Ro.ToString, rapportoFourier.ToString, ncn.ToString, modello.hpli_list_eli.Last.ToString, modello.kpli_list_eli.Last.ToString)
                    Next
                    i += 1
                End If
            Next


            ' The closing node has zero capacity and takes the element's absorptance, so only this
            ' last node receives solar gain.
            modello.kpli_list_eli.Add(0)
            ' This link spans half of the last sub-layer. If no layer other than Tipo 0 exists,
            ' Rprec is still 0 and the Double division gives positive infinity.
            modello.hpli_list_eli.Add(1 / (Rprec / Ncn_prec / 2))
            modello.asol_pli_list_eli.Add(modello.asol_eli)
            ' Pln becomes the real node count. The capacity and absorptance lists hold one more
            ' entry than the conductance list.
            modello.Pln = modello.asol_pli_list_eli.Count

            scriviTXT(opacaDb.Nome, i, 0, 0, 0, 0, 0, 0, modello.hpli_list_eli.Last.ToString, modello.kpli_list_eli.Last.ToString)

        End If


        Return modello
    End Function

    ''' <summary>
    ''' Appends one semicolon-separated row to StruttureDinamico.txt in ClGlobal.folderTemp. The
    ''' name is padded to 50 characters and each other field to 25. The file is opened in append
    ''' mode and closed on every call.
    ''' </summary>
    Public Shared Sub scriviTXT(nome As String, stratoNumero As String, spessore As String, lambda As String, capacita As String, ro As String, numFourier As String, Ncn As String, h As String, k As String)

        ' Writes only when both Programma switches are True. Otherwise it returns without touching
        ' the file.
        If Programma.isLogical = False Then Exit Sub
        If Programma.AbilitaSalvataggioTXT = False Then Exit Sub

        Dim w As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(System.IO.Path.Combine(ClGlobal.folderTemp, "StruttureDinamico.txt"), True)

        w.WriteLine(nome.PadLeft(50) & " ; " & stratoNumero.PadLeft(25) & " ; " & spessore.PadLeft(25) & " ; " & lambda.PadLeft(25) & " ; " & capacita.PadLeft(25) & " ; " & ro.PadLeft(25) & " ; " & numFourier.PadLeft(25) & " ; " & Ncn.PadLeft(25) & " ; " & h.PadLeft(25) & " ; " & k.PadLeft(25))
        w.Close()
    End Sub

    ''' <summary>
    ''' Builds a model from a precalculated element. The mass class is taken from the element's
    ''' stored class instead of being derived from insulation position.
    ''' </summary>
    Public Shared Function modelloPrecalcolata(opaca As Elementi.Precalcolata, Area As Double, lambda_g As Double, Rhoc As Double, orientamento As String) As clEN_ISO_DIS_52016_Structure

        Dim modello As New clEN_ISO_DIS_52016_Structure

        modello.Id = opaca.Id

        ' There is no sun-shade case here: unlisted types, like the else branch, are vertical.
        Select Case opaca.Tipo
            Case Elementi.Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                modello.tilt = E_TILT.V
            Case Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                modello.tilt = E_TILT.H
            Case Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                modello.tilt = E_TILT.V
            Case Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                modello.tilt = E_TILT.H
            Case Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                modello.tilt = E_TILT.V
            Case Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                modello.tilt = E_TILT.H
            Case Else
                modello.tilt = E_TILT.V
        End Select

        If opaca.DisperdeVerso = "Terreno" Then
            modello.Subtype = E_SUBTYPE.GR
        Else
            modello.Subtype = E_SUBTYPE.OP
        End If

        modello.Name = opaca.Nome
        modello.Aeli = Area
        ' The stored U is used directly, and the capacity is scaled by 1000 as in the opaque
        ' builders.
        modello.Ueli_inp = opaca.U
        modello.km_eli = opaca.Capacita * 1000
        If opaca.DisperdeVerso = "Esterno" Then
            modello.asol_eli = 0.8
        End If

        modello.gw_eli = 0
        modello.hre_eli = opaca.hre
        modello.hri_eli = opaca.hri
        modello.hci_eli = opaca.hci
        modello.hce_eli = opaca.hce


        ' E (internal), I (external), M (The class = IE type must be used only for internal components (not directly affected by solar radiation) whose inner 50% is more massive than the outer 50%.), D (distributed mass)

        Select Case opaca.Classe
            ' A class value outside these five leaves Class at the structure default.
            Case Elementi.Base.E_CLASS2.CLASSI_I
                modello.Class = E_CLASS.I
            Case Elementi.Base.E_CLASS2.CLASS_D
                modello.Class = E_CLASS.D
            Case Elementi.Base.E_CLASS2.CLASS_E
                modello.Class = E_CLASS.E
            Case Elementi.Base.E_CLASS2.CLASS_IE
                modello.Class = E_CLASS.IE
            Case Elementi.Base.E_CLASS2.CLASS_M
                modello.Class = E_CLASS.M
        End Select
        ' The Nothing check lets this builder run without a loaded program; in that case it falls
        ' back to the fixed tilt-based factor.
        If ClGlobal.prog IsNot Nothing Then
            If ClGlobal.prog.fskyNaevlarixAbilitato AndAlso ClGlobal.prog.appendiceNaevlarix Then
                modello.Fsk_eli = settaFsky(modello, ClGlobal.prog.appendiceNaevlarix)
            Else
                modello.Fsk_eli = IIf(modello.tilt = E_TILT.V, 0.5, 1) ' calcolato in base o meno ad appendice naevlarix
            End If
        Else
            modello.Fsk_eli = IIf(modello.tilt = E_TILT.V, 0.5, 1) ' calcolato in base o meno ad appendice naevlarix
        End If
        Select Case orientamento
            Case "N", "NE", "NW"
                modello.V_main_orientation = E_ORIENTATION.N
            Case "S", "SE", "SW"
                modello.V_main_orientation = E_ORIENTATION.S
            Case "W"
                modello.V_main_orientation = E_ORIENTATION.W
            Case "E"
                modello.V_main_orientation = E_ORIENTATION.E
            Case Else
                modello.V_main_orientation = E_ORIENTATION.H
        End Select
        modello.SchemaUtente = opaca.SchemaUtente
        If modello.SchemaUtente = True Then
            modello.kpli_1_eli = opaca.Keli1
            modello.kpli_2_eli = opaca.Keli2
            modello.kpli_3_eli = opaca.Keli3
            modello.kpli_4_eli = opaca.Keli4
            modello.kpli_5_eli = opaca.Keli5
            modello.hpli_1_eli = opaca.Heli1
            modello.hpli_2_eli = opaca.Heli2
            modello.hpli_3_eli = opaca.Heli3
            modello.hpli_4_eli = opaca.Heli4
        End If
        'fine lettura schema definito dall'utente
        'calcolo richiamando la funzione calcola della classe del modello
        modello.Calcola(lambda_g, Rhoc, -1)

        Return modello
    End Function

    ''' <summary>
    ''' Builds a window model: always vertical, subtype W and class F, with no mass and no opaque
    ''' absorptance, and with solar transmittance from the first glazing entry. The Naevlarix choice
    ''' is read from ClGlobal.prog, not from the optional parameter.
    ''' </summary>
    Public Shared Function modelloSerramento(finestra As Elementi.Finestra, Area As Double, orientamento As String, Optional ByVal appendiceNaevlarix As Boolean = False) As clEN_ISO_DIS_52016_Structure

        Dim modello As New clEN_ISO_DIS_52016_Structure
        modello.Id = finestra.Id

        ' The flags are the negation of the window's "no movable shading" and "no shutters"
        ' settings.
        modello.Schermata = Not finestra.boolNessunaSchermaturaMobile

        modello.Oscurata = Not finestra.SenzaTapparelle

        ' DeltaR carries the shutter's added resistance only when the window is shuttered;
        ' otherwise it is 0.
        If modello.Oscurata Then
            modello.DeltaR = finestra.DR
        Else
            modello.DeltaR = 0
        End If
        modello.tilt = E_TILT.V
        modello.Subtype = E_SUBTYPE.W
        modello.Name = finestra.Nome
        modello.Aeli = Area
        modello.Ueli_inp = finestra.Uw
        modello.km_eli = 0
        modello.asol_eli = 0
        modello.gw_eli = finestra.primoCoeffTrasmSolare.g_gl_n
        modello.hre_eli = finestra.hre
        modello.hri_eli = finestra.hri
        modello.hci_eli = finestra.hci
        modello.hce_eli = finestra.hce
        ' Unlike the opaque builders, ClGlobal.prog is dereferenced here without a Nothing check.
        modello.Class = E_CLASS.F
        If ClGlobal.prog.fskyNaevlarixAbilitato AndAlso ClGlobal.prog.appendiceNaevlarix Then
            modello.Fsk_eli = settaFsky(modello, ClGlobal.prog.appendiceNaevlarix)
        Else
            modello.Fsk_eli = IIf(modello.tilt = E_TILT.V, 0.5, 1) ' calcolato in base o meno ad appendice naevlarix

        End If
        ' The correction factor and the glass share are copied onto the model for use in Calcola.
        modello.q_vetro = finestra.DammiFattoreCorrettivo_Q
        modello.p_vetro = finestra.P_Vetro
        Dim q_vetro As Single = finestra.DammiFattoreCorrettivo_Q


        ' There is no Else branch: an unlisted or horizontal orientation leaves V_main_orientation
        ' at the structure default instead of H.
        Select Case orientamento
            Case "N", "NE", "NW"
                modello.V_main_orientation = E_ORIENTATION.N
            Case "S", "SE", "SW"
                modello.V_main_orientation = E_ORIENTATION.S
            Case "W"
                modello.V_main_orientation = E_ORIENTATION.W
            Case "E"
                modello.V_main_orientation = E_ORIENTATION.E
        End Select
        ' Windows use the parameterless Calcola, since no ground data applies.
        modello.Calcola()
        Return modello
    End Function

    ''' <summary>
    ''' Every shown caller passes True, having already checked appendiceNaevlarix, so only the
    ''' cosine branch is reached from this class.
    ''' </summary>
    Private Shared Function settaFsky(elem As clEN_ISO_DIS_52016_Structure, appendiceNaevlarix As Boolean) As Double
        If appendiceNaevlarix Then
            ' Math.Cos reads Beta in radians. Beta = 0 gives 1 and Beta = π/2 gives 0.5, the same
            ' values as the fixed horizontal and vertical fallbacks.
            Return (1 + Math.Cos(elem.Beta)) / 2
        Else
            Return IIf(elem.tilt = E_TILT.V, 0.5, 1) ' calcolato in base o meno ad appendice naevlarix
        End If

    End Function

End Class
End Namespace
