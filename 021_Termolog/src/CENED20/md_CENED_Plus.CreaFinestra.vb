' Converts components read from CENED XML data into project elements and saves each one to the
' current report database. CreaFinestra builds a window from a transparent wall: it maps the frame
' and glazing descriptions to internal categories, looks up a spacer linear transmittance from
' them, and then either computes U from glass and frame data or takes a stated final U.
' CreaPrecalcolata turns an opaque wall into a precalculated component with U, thickness and a
' type, according to the class of its first structure. CreaPrecalcolataCassonetto makes a
' wall-type component from a given U and area. Each function saves through writeOnDB, passes U
' back by reference and returns the saved Id.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace CENED20
Partial Module md_CENED_Plus
    ''' <summary>
    ''' Returns the Id of the saved window and fills U and Area from the object after saving. Under
    ''' On Error Resume Next a failing statement is skipped and execution continues, so any output
    ''' assignment that fails leaves the caller's variable as it was.
    ''' </summary>
    Private Function CreaFinestra(traspa As CENED_1_2.parete_trasparente, progettoCorrente As clProgetto, folderTemp As String, ByRef U As Double, ByRef Area As Double) As Integer
        On Error Resume Next
        ' The same database name from Nome_dbRelazioneCorrente(folderTemp) is passed again to
        ' writeOnDB at the end.
        Dim nuovaFinestra As New Finestra(Programma.Nome_dbRelazioneCorrente(folderTemp), progettoCorrente, folderTemp)
        nuovaFinestra.DisperdeVerso = "Esterno"
        nuovaFinestra.Nome = traspa.descrizione_parete
        nuovaFinestra.primoGeometria.Tipo = Finestra.E_TIPO_FINESTRA.E_RETTANGOLARE
        ' Without structure data the serramento surface is split 80 percent glass and 20 percent
        ' frame. For example, 2.0 gives Ag 1.6 and Af 0.4. Val reads only a leading number with a
        ' period as decimal separator, so "1,5" yields 1 and text yields 0.
        nuovaFinestra.primoGeometria.Ag = Val(traspa.superficie_serramento) * 0.8
        nuovaFinestra.primoGeometria.Af = Val(traspa.superficie_serramento) * 0.2
        nuovaFinestra.primoGeometria.lg = Val(traspa.perimetro_vetro)
        nuovaFinestra.primoTelaio.Uf = Val(traspa.telaio.ut)

        Dim materiale As Integer, Tipo As Integer
        ' Matching is case-insensitive because both sides are lowercased. Every branch writes the
        ' same material and indexTipo; only the local Tipo differs (0 for wood, PVC and unknown
        ' text, 1 for metal with thermal break, 2 for plain metal). Tipo is used only by the
        ' spacer psiG table below.
        Select Case traspa.telaio.tipo.ToLower
            Case "Legno tenero spessore 70 mm".ToLower
                nuovaFinestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.POLIURETANO
                nuovaFinestra.primoTelaio.indexTipo = 0
                Tipo = 0
            Case "Legno duro spessore 70 mm".ToLower
                nuovaFinestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.POLIURETANO
                nuovaFinestra.primoTelaio.indexTipo = 0
                Tipo = 0
            Case "PVC - profilo vuoto con due camere cave".ToLower
                nuovaFinestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.POLIURETANO
                nuovaFinestra.primoTelaio.indexTipo = 0
                Tipo = 0
            Case "PVC - profilo vuoto con tre camere cave".ToLower
                nuovaFinestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.POLIURETANO
                nuovaFinestra.primoTelaio.indexTipo = 0
                Tipo = 0
            Case "Metallo".ToLower
                nuovaFinestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.POLIURETANO
                nuovaFinestra.primoTelaio.indexTipo = 0
                Tipo = 2
            Case "Metallo con taglio termico distanza minima di 20 mm tra sezioni opposte di metallo".ToLower
                nuovaFinestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.POLIURETANO
                nuovaFinestra.primoTelaio.indexTipo = 0
                Tipo = 1
            Case Else
                nuovaFinestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.POLIURETANO
                nuovaFinestra.primoTelaio.indexTipo = 0
                Tipo = 0
        End Select

        ' Sets the local materiale: 0 for single glass and doppia finestra, 1 for normal double or
        ' triple glass, 2 for the selective-coated kinds. If nothing matches, materiale keeps its
        ' initial 0. Each matched branch also resets psiG to 0 before the lookup.
        Select Case traspa.vetro.tipo.ToLower
            Case "Vetro singolo".ToLower
                nuovaFinestra.primoVetro.indexProprieta = 0
                nuovaFinestra.primoVetro.indexDistanziatore = Finestra.E_DISTANZIATORE.METALLO
                nuovaFinestra.primoVetro.indexMaterialeTelaio = 0
                nuovaFinestra.primoVetro.psiG = 0
                materiale = 0
            Case "Vetro singolo selettivo".ToLower
                nuovaFinestra.primoVetro.indexProprieta = 0
                nuovaFinestra.primoVetro.indexDistanziatore = Finestra.E_DISTANZIATORE.METALLO
                nuovaFinestra.primoVetro.indexMaterialeTelaio = 0
                nuovaFinestra.primoVetro.psiG = 0
                materiale = 0
            Case "Doppio vetro normale".ToLower
                nuovaFinestra.primoVetro.indexProprieta = 0
                nuovaFinestra.primoVetro.indexDistanziatore = Finestra.E_DISTANZIATORE.METALLO
                nuovaFinestra.primoVetro.indexMaterialeTelaio = 0
                nuovaFinestra.primoVetro.psiG = 0
                materiale = 1
            Case "Doppio vetro con rivestimento selettivo".ToLower
                nuovaFinestra.primoVetro.indexProprieta = 0
                nuovaFinestra.primoVetro.indexDistanziatore = Finestra.E_DISTANZIATORE.METALLO
                nuovaFinestra.primoVetro.indexMaterialeTelaio = 0
                nuovaFinestra.primoVetro.psiG = 0
                materiale = 2
            Case "Triplo vetro normale".ToLower
                nuovaFinestra.primoVetro.indexProprieta = 0
                nuovaFinestra.primoVetro.indexDistanziatore = Finestra.E_DISTANZIATORE.METALLO
                nuovaFinestra.primoVetro.indexMaterialeTelaio = 0
                nuovaFinestra.primoVetro.psiG = 0
                materiale = 1
            Case "Triplo vetro con rivestimento selettivo".ToLower
                nuovaFinestra.primoVetro.indexProprieta = 0
                nuovaFinestra.primoVetro.indexDistanziatore = Finestra.E_DISTANZIATORE.METALLO
                nuovaFinestra.primoVetro.indexMaterialeTelaio = 0
                nuovaFinestra.primoVetro.psiG = 0
                materiale = 2
            Case "Doppia finestra".ToLower
                nuovaFinestra.primoVetro.indexProprieta = 0
                nuovaFinestra.primoVetro.indexDistanziatore = Finestra.E_DISTANZIATORE.METALLO
                nuovaFinestra.primoVetro.indexMaterialeTelaio = 0
                nuovaFinestra.primoVetro.psiG = 0
                materiale = 0
            Case ""
        End Select
        ' Ug comes from the glazing entry whatever type matched.
        nuovaFinestra.primoVetro.Ug = Val(traspa.vetro.ug)
        ' The spacer table applies only to multiple glazing (materiale 1 or 2); with materiale 0,
        ' psiG stays 0 as set above. The row is picked by spacer material (metal or PVC,
        ' case-insensitive), the column by the frame Tipo, and the value by normal versus
        ' selective glass. For example, a metal spacer with a plain metal frame (Tipo 2) and
        ' normal double glass gives 0.02. With coated glass in the same case the value is 0.05.
        ' Any other spacer text leaves psiG at 0.
        If materiale <> 0 Then
            Select Case traspa.distanziatore.ToLower
                Case "Metallo".ToLower
                    Select Case Tipo
                        Case 0
                            If materiale = 1 Then
                                nuovaFinestra.primoVetro.psiG = 0.06
                            Else
                                nuovaFinestra.primoVetro.psiG = 0.08
                            End If
                        Case 1
                            If materiale = 1 Then
                                nuovaFinestra.primoVetro.psiG = 0.08
                            Else
                                nuovaFinestra.primoVetro.psiG = 0.11
                            End If
                        Case 2
                            If materiale = 1 Then
                                nuovaFinestra.primoVetro.psiG = 0.02
                            Else
                                nuovaFinestra.primoVetro.psiG = 0.05
                            End If
                    End Select
                Case "PVC".ToLower
                    Select Case Tipo
                        Case 0
                            If materiale = 1 Then
                                nuovaFinestra.primoVetro.psiG = 0.05
                            Else
                                nuovaFinestra.primoVetro.psiG = 0.06
                            End If
                        Case 1
                            If materiale = 1 Then
                                nuovaFinestra.primoVetro.psiG = 0.06
                            Else
                                nuovaFinestra.primoVetro.psiG = 0.08
                            End If
                        Case 2
                            If materiale = 1 Then
                                nuovaFinestra.primoVetro.psiG = 0.01
                            Else
                                nuovaFinestra.primoVetro.psiG = 0.04
                            End If
                    End Select
            End Select
        End If

        ' Factor g
        nuovaFinestra.primoCoeffTrasmSolare.g_gl_n = Val(traspa.fattore_solare)

        ' Schermature
        nuovaFinestra.boolNessunaSchermaturaMobile = True

        ' Struttura
        If traspa.strutture.Length > 0 Then
            ' Only the first structure is read, and it is converted to the technical-sheet type.
            Dim t As CENED_1_2.struttura_da_scheda_tecnica = CType(traspa.strutture(0), CENED_1_2.struttura_da_scheda_tecnica)
            ' An empty total transmittance means the window is built from separate glass and frame
            ' values. Geometry, Ug, Uf and psiG are all assigned before Calcolo_Completo, so the
            ' calculation sees them. lg and psiG are replaced only when their text is non-empty;
            ' otherwise the 80/20 geometry perimeter and the table psiG stay.
            If t.trasmittanza = "" Then
                nuovaFinestra.IndicatiDallUtenteVetroTelaio = True

                nuovaFinestra.primoGeometria.Tipo = Finestra.E_TIPO_FINESTRA.E_RETTANGOLARE
                nuovaFinestra.primoGeometria.Ag = Val(t.superficie_vetro)
                nuovaFinestra.primoGeometria.Af = Val(t.superficie_telaio)
                If t.perimetro_vetro_struttura <> "" Then
                    nuovaFinestra.primoGeometria.lg = Val(t.perimetro_vetro_struttura)
                End If
                If t.trasmittanza_lineica_distanziatore <> "" Then
                    nuovaFinestra.primoVetro.psiG = Val(t.trasmittanza_lineica_distanziatore)
                End If
                nuovaFinestra.primoVetro.Ug = Val(t.trasmittanza_vetro)
                nuovaFinestra.primoTelaio.Uf = Val(t.trasmittanza_telaio)

                nuovaFinestra.Calcolo_Completo()

                ' The solar factor is assigned after Calcolo_Completo, so the calculation does not
                ' see it.
                nuovaFinestra.primoCoeffTrasmSolare.g_gl_n = Val(t.fattore_solare_struttura)

            Else
                ' A stated total transmittance is taken as the final U without calling
                ' Calcolo_Completo. The whole serramento surface goes to Ag, and Af, lg and psiG
                ' are zeroed.
                nuovaFinestra.IndicatiDallUtenteValoriFinali = True

                nuovaFinestra.primoGeometria.Ag = Val(t.superficie_serramento_struttura)
                nuovaFinestra.primoGeometria.Af = 0
                nuovaFinestra.primoGeometria.lg = 0
                nuovaFinestra.primoTelaio.Uf = Val(t.trasmittanza_telaio)
                nuovaFinestra.primoVetro.Ug = Val(t.trasmittanza_vetro)
                nuovaFinestra.primoVetro.psiG = 0
                nuovaFinestra.U = Val(t.trasmittanza)

                nuovaFinestra.primoCoeffTrasmSolare.g_gl_n = Val(t.fattore_solare_struttura)
            End If
        Else
            ' Without structures, Calcolo_Completo runs on the catalog values set above, including
            ' the 80/20 split and the table psiG. Only afterwards is Ag set to the whole surface
            ' and Af to 0, so the stored geometry differs from the one used in the calculation.
            nuovaFinestra.IndicatiDallUtenteValoriFinali = False
            nuovaFinestra.IndicatiDallUtenteVetroTelaio = True

            nuovaFinestra.Calcolo_Completo()

            nuovaFinestra.primoGeometria.Ag = Val(traspa.superficie_serramento)
            nuovaFinestra.primoGeometria.Af = 0

            nuovaFinestra.primoCoeffTrasmSolare.g_gl_n = Val(traspa.fattore_solare)
        End If

        nuovaFinestra.Note = "-"

        nuovaFinestra.Visibile = True

        ' U, AW1 and Id are read only after this save, so the caller gets what the object holds
        ' after writeOnDB.
        nuovaFinestra.writeOnDB(Programma.Nome_dbRelazioneCorrente(folderTemp), False, False, False, Nothing)

        U = nuovaFinestra.U
        ' Area comes from AW1, not from the serramento surface text.
        Area = nuovaFinestra.AW1

        Return nuovaFinestra.Id
    End Function

    ''' <summary>
    ''' The component is built only from strutture(0). If it is none of the three handled classes,
    ''' only the direction and visibility are set before saving. U is returned by reference and the
    ''' Id as the result.
    ''' </summary>
    Private Function CreaPrecalcolata(parete As CENED_1_2.parete_opaca, progettoCorrente As clProgetto, folderTemp As String, ByRef U As Double) As Integer
        On Error Resume Next
        Dim nuovaPrecalcolata As New Precalcolata(progettoCorrente, folderTemp)
        nuovaPrecalcolata.DisperdeVerso = "Esterno"
        If TypeOf parete.strutture(0) Is CENED_1_2.struttura_cened Then
            Dim s As CENED_1_2.struttura_cened = CType(parete.strutture(0), CENED_1_2.struttura_cened)
            nuovaPrecalcolata.Nome = parete.descrizione_parete
            nuovaPrecalcolata.Codice = s.codice
            nuovaPrecalcolata.ValoreRicavatoDa = "XML CENED"
            nuovaPrecalcolata.U = Val(s.trasmittanza)
            ' The thickness text is multiplied by 1000, so 0.3 becomes 300.
            nuovaPrecalcolata.Spessore = Val(s.spessore) * 1000
            nuovaPrecalcolata.Note = ""
            ' Matching is exact and case-sensitive, unlike in CreaFinestra. Soffitto maps to
            ' Pavimento, and any unlisted or differently written text falls back to Parete.
            Select Case parete.tipologia_componente
                Case "Parete Esterna"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
                Case "Parete Interna"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
                Case "Pavimento verso l'interno"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                Case "Pavimento verso l'esterno"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                Case "Copertura"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Copertura
                Case "Soffitto"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                Case "Serr. opaco verso esterno"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
                Case "Serr. opaco verso interno"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
                Case Else
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
            End Select
        ElseIf TypeOf parete.strutture(0) Is CENED_1_2.struttura_da_scheda_tecnica Then
            Dim s As CENED_1_2.struttura_da_scheda_tecnica = CType(parete.strutture(0), CENED_1_2.struttura_da_scheda_tecnica)
            nuovaPrecalcolata.Nome = parete.descrizione_parete
            nuovaPrecalcolata.Codice = s.codice
            nuovaPrecalcolata.ValoreRicavatoDa = "XML CENED"
            ' Transmittance takes precedence. Conductance is used only when transmittance is empty,
            ' and is inverted. Example: 2.5 gives
            ' U 0.4. A non-numeric value gives Val 0, and Double division by zero yields Infinity
            ' rather than an error.
            If s.conduttanza <> "" AndAlso s.trasmittanza = "" Then
                nuovaPrecalcolata.U = 1 / Val(s.conduttanza)
            Else
                nuovaPrecalcolata.U = Val(s.trasmittanza)
            End If
            nuovaPrecalcolata.Spessore = Val(s.spessore) * 1000
            nuovaPrecalcolata.Note = ""
            ' This branch reads the type from the structure's own tipologia, while the other two
            ' branches read the wall's tipologia_componente.
            Select Case s.tipologia
                Case "Parete Esterna"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
                Case "Parete Interna"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
                Case "Pavimento verso l'interno"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                Case "Pavimento verso l'esterno"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                Case "Copertura"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Copertura
                Case "Soffitto"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                Case "Serr. opaco verso esterno"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
                Case "Serr. opaco verso interno"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
                Case Else
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
            End Select
        ElseIf TypeOf parete.strutture(0) Is CENED_1_2.struttura_utente Then
            Dim s As CENED_1_2.struttura_utente = CType(parete.strutture(0), CENED_1_2.struttura_utente)
            nuovaPrecalcolata.Nome = parete.descrizione_parete
            nuovaPrecalcolata.Codice = s.codice
            nuovaPrecalcolata.ValoreRicavatoDa = "XML CENED"
            nuovaPrecalcolata.U = Val(s.trasmittanza)
            nuovaPrecalcolata.Spessore = Val(s.spessore) * 1000
            nuovaPrecalcolata.Note = ""
            Select Case parete.tipologia_componente
                Case "Parete Esterna"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
                Case "Parete Interna"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
                Case "Pavimento verso l'interno"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                Case "Pavimento verso l'esterno"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                Case "Copertura"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Copertura
                Case "Soffitto"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                Case "Serr. opaco verso esterno"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
                Case "Serr. opaco verso interno"
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
                Case Else
                    nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
            End Select
        End If

        nuovaPrecalcolata.Visibile = True

        ' Unlike Finestra, this writeOnDB call takes one flag fewer, and the constructor is not
        ' given the database name.
        nuovaPrecalcolata.writeOnDB(Programma.Nome_dbRelazioneCorrente(folderTemp), False, False, Nothing)

        U = nuovaPrecalcolata.U

        Return nuovaPrecalcolata.Id
    End Function
    ''' <summary>
    ''' U is both input and output: the incoming value is stored on the component and then read back
    ''' after saving. Area is stored as AreaImposta, and indice builds the name and code, so 3 gives
    ''' "Cassonetto 3" and "CAS_3". Tipo is not used in the shown body, which always stores a Parete
    ''' with thickness 0.
    ''' </summary>
    Private Function CreaPrecalcolataCassonetto(progettoCorrente As clProgetto, folderTemp As String, ByRef U As Double, Area As Double, Tipo As String, indice As Integer) As Integer
        On Error Resume Next
        Dim nuovaPrecalcolata As New Precalcolata(progettoCorrente, folderTemp)
        nuovaPrecalcolata.DisperdeVerso = "Esterno"
        nuovaPrecalcolata.Nome = "Cassonetto " & indice.ToString
        nuovaPrecalcolata.Codice = "CAS_" & indice.ToString
        nuovaPrecalcolata.ValoreRicavatoDa = "XML CENED"
        nuovaPrecalcolata.U = U
        nuovaPrecalcolata.AreaImposta = Area
        nuovaPrecalcolata.Spessore = 0
        nuovaPrecalcolata.Note = ""
        nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete

        nuovaPrecalcolata.Visibile = True

        nuovaPrecalcolata.writeOnDB(Programma.Nome_dbRelazioneCorrente(folderTemp), False, False, Nothing)

        ' This read-back comes after writeOnDB. If a statement fails under On Error Resume Next, U
        ' still holds the caller's value.
        U = nuovaPrecalcolata.U

        Return nuovaPrecalcolata.Id
    End Function

End Module
End Namespace
