' Builds per-material totals for the CAM environmental computation. Each analysis method takes one
' element (the layers of an opaque structure, the frames of a window, or a CAM material given by
' weight), works out volume, weight and the recycled and recyclable shares from percentage
' indices, and adds them to a clVoce found or created in Dizionario_Opache or Dizionario_Telai,
' keyed by material ID. Repeated calls for the same material therefore sum into one entry.
' AnalizzaCategoria folds a material entry into Dizionario_Categorie as the entry stands when
' passed, while AnalizzaOpaca also updates the shared totals VolumeOPacheTrasparenti, SRiuso and
' SSEnzaCondensa, the last from a Glaser condensation check. Every method runs under On Error
' Resume Next, so a failing statement is skipped and the remaining steps still add their amounts.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Glaser
Imports TERMOLOG.CAM.clCAM

Namespace Itaca
Partial Public Class clComputo
    Inherits List(Of clVoce)
    Implements System.Xml.Serialization.IXmlSerializable

    ''' <summary>
    ''' Aggiunge al volume dei materiali riciclati dalle strutture CRES la parte riciclante
    ''' </summary>
    Private Sub AnalizzaOpaca(area As Double, idOpaca As Int32, nomeOpaca As String, nonCalcolare As Boolean, Optional CalcolaVolumeOPacheTrasparenti As Boolean = True, Optional NoCondensa As Boolean = False, Optional usaLimiteLegge As Boolean = False)
        On Error Resume Next

        ' With neither a name nor an ID there is nothing to look up.
        If String.IsNullOrEmpty(nomeOpaca) AndAlso idOpaca = 0 Then Exit Sub

        ' During a CAM verification a non-positive area skips the structure entirely; otherwise it
        ' still creates entries, adding zero quantities.
        If TERMOLOG.Archivi.ClGlobal.prog.StoVerificandoCAM = True Then
            If area <= 0 Then Exit Sub
        End If


        Dim Nome As String = String.Empty
        Dim Tipo As String = String.Empty

        Dim st As TERMOLOG.Archivi.Elementi.Opaca
        ' A positive ID takes precedence; zero or a negative ID falls back to lookup by name.
        If Not idOpaca > 0 Then
            st = Me.IncorporaOpaca(nomeOpaca, Nome, Tipo)
        Else
            st = Me.IncorporaOpaca(idOpaca, Nome, Tipo)
        End If


        If st Is Nothing Then Exit Sub

        Dim VolS, PesoS As Double
        Dim Volume, peso, spessore As Double

        Dim volRiciclato As Double = 0
        Dim pesoRiciclato As Double = 0

        Dim volRiciclabile As Double = 0
        Dim pesoRiciclabile As Double = 0

        Dim voceMateriale As clVoce

        For Each mat As Materiale In st.Materiali

            ' Void or air layers carry no material and are not counted.
            If mat.Tipo = TERMOLOG.Archivi.Elementi.Materiale.E_TIPO_MATERIALE.Vuoto_qualsiasi Then Continue For

            If TERMOLOG.Archivi.ClGlobal.prog.StoVerificandoCAM = True Then
                ' In CAM verification only layers where both the structure and the material are
                ' flagged siDisCAM are counted.
                If Not (st.siDisCAM = True AndAlso mat.siDisCAM = True) Then Continue For
            End If


            Dim Riciclato, Rinnovabile, Riciclabile, Strutturale As Boolean
            Dim IndiceRiciclo, IndiceRiciclabile, DistanzaProduzione As Double

            Riciclato = mat.Riciclato
            Rinnovabile = mat.Rinnovabile
            Riciclabile = mat.Riciclabile
            Strutturale = mat.Strutturale


            IndiceRiciclo = mat.IndiceRiciclo
            IndiceRiciclabile = mat.IndiceRiciclabilità
            DistanzaProduzione = mat.DistanzaProduzione


            ' The legal-limit mode treats every layer as recycled, using the index
            ' Limite_Categoria gives for its CAM category instead of the material's own data.
            If usaLimiteLegge Then
                Riciclato = True
                IndiceRiciclo = Termolog.CAM.clCAM.Limite_Categoria(mat.CategoriaCAM)
            End If

            ' Spessore is in millimetres: a 200 mm layer over 10 m² gives 0.2 × 10 = 2 m³, and
            ' weight is that volume times Ro.
            spessore = mat.Spessore / 1000
            VolS = area * spessore
            PesoS = area * spessore * mat.Ro


            ' These are declared outside the loop, so they must be reset for each layer.
            volRiciclato = 0
            pesoRiciclato = 0
            volRiciclabile = 0
            pesoRiciclabile = 0

            ' Indices are percentages: 2 m³ with IndiceRiciclo 30 gives 0.6 m³ recycled, and the
            ' weight is 0.6 × Ro.
            If Riciclato AndAlso IndiceRiciclo > 0 Then
                volRiciclato = area * spessore * IndiceRiciclo / 100
                pesoRiciclato = volRiciclato * mat.Ro
            End If

            If Riciclabile AndAlso IndiceRiciclabile > 0 Then
                volRiciclabile = area * spessore * IndiceRiciclabile / 100
                pesoRiciclabile = volRiciclabile * mat.Ro
            End If


            ' Entries are keyed by material ID, so a material used in several structures shares
            ' one entry; its description and indices come from the first occurrence, and later
            ' ones only add quantities.
            If Me.Dizionario_Opache.ContainsKey(mat.Id) Then
                voceMateriale = Me.Dizionario_Opache(mat.Id)
            Else
                voceMateriale = New clVoce
                voceMateriale.Descrizione = mat.Nome
                voceMateriale.IndiceRiciclo = IIf(Riciclato, IndiceRiciclo, 0) ' valore definito dai tabulati
                voceMateriale.IndiceRiciclabile = IIf(mat.Riciclabile, mat.IndiceRiciclabilità, 0)  ' valore definito dai tabulati
                voceMateriale.Riciclabile = mat.Riciclabile
                voceMateriale.Strutturale = mat.Strutturale
                voceMateriale.Categoria = mat.CategoriaCAM
                Me.Dizionario_Opache.Add(mat.Id, voceMateriale)
            End If

            With voceMateriale
                .Peso += PesoS
                .Volume += VolS


                ' With nonCalcolare the gross weight and volume are still counted, but the
                ' recycled, recyclable, renewable and cladding amounts and VolumeOPacheTrasparenti
                ' are skipped for this layer.
                If nonCalcolare Then Continue For

                If CalcolaVolumeOPacheTrasparenti Then
                    VolumeOPacheTrasparenti += VolS
                End If

                .PesoRiciclabile += pesoRiciclabile
                .VolumeRiciclabile += volRiciclabile

                .PesoRiciclato += pesoRiciclato
                .VolumeRiciclato += volRiciclato

                ' Renewable materials count their whole volume and weight, not a percentage.
                If Rinnovabile Then
                    .VolumeRinnovabili += VolS
                    .PesoRinnovabili += PesoS
                End If

                If mat.Rivestimento Then
                    ' DistanzaProduzione selects the cladding band: 1 adds to _150, 2 to _150_250,
                    ' and 0 or 3 to _250; any other value adds only to PesoRivestimento.
                    Select Case DistanzaProduzione
                        Case 0
                            .PesoRivestimento_250 += PesoS
                        Case 1
                            .PesoRivestimento_150 += PesoS
                        Case 2
                            .PesoRivestimento_150_250 += PesoS
                        Case 3
                            .PesoRivestimento_250 += PesoS
                    End Select
                    .PesoRivestimento += PesoS
                End If

            End With
        Next


        ' SRiuso adds the structure's area once per call, independent of its layers.
        If st.Riciclata Then
            SRiuso += area
        End If

        Dim Glaser As VerificaGlaser
        Dim CondensaAccumulata(,) As Double
        Dim CondensaComplano As Double
        Dim Messaggio As String

        Dim InRisposte As Boolean
        Dim pos As Integer
        Dim piccolo As Double

        Dim Ro As Single
        Dim Spess As Double
        Dim lda As Single
        Dim condensaMax As Single

        ' The condensation check runs only for structures flagged siGlaser when NoCondensa is
        ' false.
        If st.siGlaser And Not NoCondensa Then
            ' p_Cc is loaded for this structure's ID before it is handed to the calculation as
            ' LeCC.
            Me.p_Cc.RetrieveFromId(Me.nomeDB, st.Id, Me.cnn)
            Glaser = New VerificaGlaser()
            Glaser.LaStruttura = st
            Glaser.LeCC = Me.p_Cc
            Glaser.Calcola()

            ' The matrix is read as (calculation step, interface): row numCalcoliGlaser − 1 and
            ' column i for the interface above layer i.
            CondensaAccumulata = Glaser.TestCondensazione.CondensaAccumulata
            Messaggio = "Condensa assente"


            ' Steps through up to 12 rows, checking every interface in each; the first interface
            ' whose accumulated condensate fails CondensaAccettabile sets the message and ends
            ' both loops.
            Dim numCalcoliGlaser As Short = 1
            Do
                For i As Integer = 0 To st.Materiali.Count - 1
                    Ro = 0
                    Ro = st.Materiali(i).Ro

                    Spess = 0
                    Spess = st.Materiali(i).Spessore

                    lda = 0
                    lda = st.Materiali(i).Lambda

                    ' Without a result matrix the loop ends with Messaggio still "Condensa
                    ' assente", so the area counts as free of condensation.
                    If CondensaAccumulata Is Nothing Then Exit Do
                    CondensaComplano = 0
                    CondensaComplano = CondensaAccumulata(numCalcoliGlaser - 1, i)

                    If TERMOLOG.Archivi.ClGlobal.CondensaAccettabile(CondensaComplano, condensaMax, Ro, lda, st.Materiali(i).Tipo, Spess, True, TERMOLOG.Archivi.ClGlobal.prog.IsLombardia) = False Then
                        ' Node i lies between layers i-1 and i, lettered as in the printed layer table:
                        ' Tipo 0 layers are "Add", the others A, B, ... in order.
                        Dim lettere As Integer = st.Materiali.Take(i).Count(Function(m) m.Tipo <> 0)
                        ' Example with layer Tipo values 1, 0, 1: i = 0 gives "Interno-A"; i = 1
                        ' has one lettered layer before it, giving "A-Add"; i = 2 also has one,
                        ' giving "Add-B".
                        Dim codStr As String = If(i = 0, "Interno", If(st.Materiali(i - 1).Tipo = 0, "Add", Chr(64 + lettere))) & "-" & If(st.Materiali(i).Tipo = 0, "Add", Chr(65 + lettere))
                        Messaggio = "Interfaccia " & codStr & vbCrLf &
                                    "Condensa eccessiva: " & vbCrLf &
                                    Format(CondensaComplano, "0.00") & " > " & Format(condensaMax, "0.00") & " kg/m²"
                        ' InRisposte makes the Do loop stop right after this For exits.
                        InRisposte = True
                        Exit For
                    End If


                    ' Non-zero condensate records its interface in pos and the largest value so
                    ' far in piccolo, and clears InRisposte.
                    If CondensaComplano <> 0 Then
                        If piccolo < CondensaComplano Then
                            pos = i
                        End If
                        piccolo = Math.Max(CondensaComplano, piccolo)
                        InRisposte = False
                    End If
                Next
                If InRisposte Then Exit Do

                numCalcoliGlaser += 1
            Loop While numCalcoliGlaser <= 12

            ' Only structures with no excessive condensate add their area, detected by the message
            ' keeping its initial text.
            If Messaggio = "Condensa assente" Then
                SSEnzaCondensa += area
            Else
                SSEnzaCondensa += 0
            End If

        End If

    End Sub

    ''' <summary>
    ''' Computo_VolumePrimoTelaio returns a volume, held in area, and weight is that volume times
    ''' Computo_RoTelaio.
    ''' </summary>
    Private Sub AnalizzaTelaio(finestra As TERMOLOG.Archivi.Elementi.Finestra, usaLimiteLegge As Boolean)
        On Error Resume Next

        Dim voceMateriale As clVoce
        Dim area As Double = finestra.Computo_VolumePrimoTelaio()
        Dim peso As Double = area * finestra.Computo_RoTelaio


        Dim volRiciclato As Double = 0
        Dim pesoRiciclato As Double = 0

        Dim volRiciclabile As Double = 0
        Dim pesoRiciclabile As Double = 0

        ' Riciclo and Riciclabile are the window's percentages; the legal-limit mode replaces only
        ' the recycled index, by the frame material's category.
        Dim IndiceRiciclo As Double = finestra.Riciclo
        If usaLimiteLegge Then
            IndiceRiciclo = Termolog.CAM.clCAM.Limite_Categoria(finestra.primoTelaio.CategoriaMateriale)
        End If

        ' Example: 0.01 m³ at density 2700 weighs 27; Riciclo 40 gives 0.004 m³ and 10.8 recycled.
        If IndiceRiciclo > 0 Then
            volRiciclato = area * IndiceRiciclo / 100
            pesoRiciclato = peso * IndiceRiciclo / 100
        End If

        If finestra.Riciclabile > 0 Then
            volRiciclabile = area * finestra.Riciclabile / 100
            pesoRiciclabile = peso * finestra.Riciclabile / 100
        End If

        ' Unlike opaque layers, an existing frame entry updates its indices as a weight-weighted
        ' average of old and new frames.
        If Me.Dizionario_Telai.ContainsKey(finestra.primoTelaio.IDMateriale) Then
            voceMateriale = Me.Dizionario_Telai(finestra.primoTelaio.IDMateriale)

            If peso <> 0 Then
                'aggiorno la media pesata dell'indice di riciclo e riciclabilità
                voceMateriale.IndiceRiciclo = (voceMateriale.IndiceRiciclo * voceMateriale.Peso + pesoRiciclato * 100) / (voceMateriale.Peso + peso)
                voceMateriale.IndiceRiciclabile = (voceMateriale.IndiceRiciclabile * voceMateriale.Peso + pesoRiciclabile * 100) / (voceMateriale.Peso + peso)
            End If

            voceMateriale.Riciclabile = (voceMateriale.IndiceRiciclabile > 0)

        Else
            voceMateriale = New clVoce
            voceMateriale.Descrizione = "Telaio in " & finestra.primoTelaio.DescrizioneMateriale
            ' A first frame with zero weight records indices of 0.
            voceMateriale.IndiceRiciclo = IIf(peso <> 0, IndiceRiciclo, 0) ' valore definito dai tabulati
            voceMateriale.IndiceRiciclabile = IIf(peso <> 0, finestra.Riciclabile, 0) ' valore definito dai tabulati
            voceMateriale.Riciclabile = (voceMateriale.IndiceRiciclabile > 0)
            voceMateriale.Strutturale = False
            voceMateriale.Categoria = finestra.primoTelaio.CategoriaMateriale

            Me.Dizionario_Telai.Add(finestra.primoTelaio.IDMateriale, voceMateriale)
        End If

        With voceMateriale

            .Peso += peso
            .Volume += area

            .PesoRiciclabile += pesoRiciclabile
            .VolumeRiciclabile += volRiciclabile


            .PesoRiciclato += pesoRiciclato
            .VolumeRiciclato += volRiciclato

        End With


        ' A second frame repeats the same steps with its own volume and material, while using the
        ' window's Riciclo, Riciclabile and density.
        If finestra.Doppio Then


            area = finestra.Computo_VolumeSecondoTelaio()
            peso = area * finestra.Computo_RoTelaio

            volRiciclato = 0
            pesoRiciclato = 0

            volRiciclabile = 0
            pesoRiciclabile = 0


            ' The index must be taken again from Riciclo because the first-frame pass may have
            ' replaced it with the category limit.
            IndiceRiciclo = finestra.Riciclo
            If usaLimiteLegge Then
                IndiceRiciclo = Termolog.CAM.clCAM.Limite_Categoria(finestra.secondoTelaio.CategoriaMateriale)
            End If


            If IndiceRiciclo > 0 Then
                volRiciclato = area * IndiceRiciclo / 100
                pesoRiciclato = peso * IndiceRiciclo / 100
            End If

            If finestra.Riciclabile > 0 Then
                volRiciclabile = area * finestra.Riciclabile / 100
                pesoRiciclabile = peso * finestra.Riciclabile / 100
            End If


            If Me.Dizionario_Telai.ContainsKey(finestra.secondoTelaio.IDMateriale) Then
                voceMateriale = Me.Dizionario_Telai(finestra.secondoTelaio.IDMateriale)

                If peso <> 0 Then
                    'aggiorno la media pesata dell'indice di riciclo e riciclabilità
                    voceMateriale.IndiceRiciclo = (voceMateriale.IndiceRiciclo * voceMateriale.Peso + pesoRiciclato * 100) / (voceMateriale.Peso + peso)
                    voceMateriale.IndiceRiciclabile = (voceMateriale.IndiceRiciclabile * voceMateriale.Peso + pesoRiciclabile * 100) / (voceMateriale.Peso + peso)
                End If
                voceMateriale.Riciclabile = (voceMateriale.IndiceRiciclabile > 0)

            Else

                voceMateriale = New clVoce
                voceMateriale.Descrizione = "Telaio in " & finestra.secondoTelaio.DescrizioneMateriale
                voceMateriale.IndiceRiciclo = IIf(peso <> 0, IndiceRiciclo, 0) ' valore definito dai tabulati
                voceMateriale.IndiceRiciclabile = IIf(peso <> 0, finestra.Riciclabile, 0)  ' valore definito dai tabulati
                voceMateriale.Riciclabile = (voceMateriale.IndiceRiciclabile > 0)
                voceMateriale.Strutturale = False
                voceMateriale.Categoria = finestra.secondoTelaio.CategoriaMateriale

                Me.Dizionario_Telai.Add(finestra.secondoTelaio.IDMateriale, voceMateriale)
            End If

            With voceMateriale
                .Peso += peso
                .Volume += area

                .PesoRiciclabile += pesoRiciclabile
                .VolumeRiciclabile += volRiciclabile


                .PesoRiciclato += pesoRiciclato
                .VolumeRiciclato += volRiciclato


            End With
        End If
    End Sub

    ''' <summary>
    ''' CAM materials are given by weight only: no volume is added, and recycled or recyclable
    ''' weight is mat.Peso times the index over 100. They share Dizionario_Opache with opaque
    ''' layers, so the same ID merges into one entry.
    ''' </summary>
    Private Sub AnalizzaMaterialeCAM(mat As Termolog.CAM.MaterialeCAM, usaLimiteLegge As Boolean)
        On Error Resume Next

        Dim voceMateriale As clVoce

        Dim volRiciclato, pesoRiciclato As Double
        volRiciclato = 0
        pesoRiciclato = 0

        Dim volRiciclabile As Double
        Dim pesoRiciclabile As Double
        volRiciclabile = 0
        pesoRiciclabile = 0


        Dim Riciclato As Boolean = mat.Riciclato
        Dim IndiceRiciclo As Double = mat.IndiceRiciclo

        If usaLimiteLegge Then
            Riciclato = True
            IndiceRiciclo = Termolog.CAM.clCAM.Limite_Categoria(mat.CategoriaCAM)
        End If

        If Riciclato AndAlso IndiceRiciclo > 0 Then
            ' Volume stays zero because this material has no thickness or area.
            volRiciclato = 0
            pesoRiciclato = mat.Peso * IndiceRiciclo / 100
        End If

        If mat.Riciclabile AndAlso mat.IndiceRiciclabilità > 0 Then
            pesoRiciclabile = mat.Peso * mat.IndiceRiciclabilità / 100
        End If

        If Me.Dizionario_Opache.ContainsKey(mat.ID) Then
            voceMateriale = Me.Dizionario_Opache(mat.ID)
        Else
            voceMateriale = New clVoce
            voceMateriale.Descrizione = mat.Nome
            ' Unlike AnalizzaOpaca, the stored indices are not gated on Riciclato or Riciclabile.
            voceMateriale.IndiceRiciclo = IndiceRiciclo '  valore definito dai tabulati
            voceMateriale.IndiceRiciclabile = mat.IndiceRiciclabilità '  valore definito dai tabulati
            voceMateriale.Riciclabile = mat.Riciclabile
            voceMateriale.Strutturale = mat.Strutturale
            voceMateriale.Categoria = mat.CategoriaCAM

            Me.Dizionario_Opache.Add(mat.ID, voceMateriale)
        End If

        With voceMateriale
            .Peso += mat.Peso
            .PesoRiciclabile += pesoRiciclabile
            .PesoRiciclato += pesoRiciclato
        End With

    End Sub

    ''' <summary>
    ''' Adds the material entry's current totals to its category entry; passing the same entry twice
    ''' counts it twice. A new category takes its description from CategoriaCAM_ToString.
    ''' </summary>
    Private Sub AnalizzaCategoria(voceMateriale As TERMOLOG.Itaca.clVoce)
        On Error Resume Next
        Dim voceCategoria As clVoce
        If Dizionario_Categorie.ContainsKey(voceMateriale.Categoria) Then
            voceCategoria = Dizionario_Categorie(voceMateriale.Categoria)
        Else
            voceCategoria = New clVoce
            voceCategoria.Descrizione = Materiale.CategoriaCAM_ToString(voceMateriale.Categoria)
            voceCategoria.Categoria = voceMateriale.Categoria
            Me.Dizionario_Categorie.Add(voceMateriale.Categoria, voceCategoria)
        End If

        With voceCategoria
            .Peso += voceMateriale.Peso
            .PesoRiciclabile += voceMateriale.PesoRiciclabile
            .PesoRiciclato += voceMateriale.PesoRiciclato
            .Volume += voceMateriale.Volume
            .VolumeRiciclabile += voceMateriale.VolumeRiciclabile
            .VolumeRiciclato += voceMateriale.VolumeRiciclato
        End With
    End Sub
End Class
End Namespace
