' Turns imported shading, zone and thermal-bridge data into records in the current report
' database. SalvaSchermoSolare loads a window and maps the shading's text fields to indices. When
' no shaded solar factors are given, it computes them with CalcGS, which relies on calcUG. It then
' either keeps an existing matching window or writes a copy, and hands the resulting id back
' through its ByRef argument. CreaZonaNR and CreaPonteTermico write their record and return its
' id, while the two dispersion builders return an unsaved clDispersione_11300 for the caller to
' store.
Imports System.Data.SqlServerCe
Imports System.Web.Script.Serialization
Imports TERMOLOG.Archivi.Enumerazioni
Imports TERMOLOG.Archivi.Materiale

Namespace CENED20
Partial Module md_CENED_Plus


    ''' <summary>
    ''' Loads the window idFinestra, attaches the shading described by schermo, and stores the
    ''' outcome. Errors are ignored statement by statement because of On Error Resume Next.
    ''' </summary>
    Private Sub SalvaSchermoSolare(ByRef idFinestra As Integer,
                                   folderTemp As String,
                                   schermo As CENED_1_2.schermi_solari)

        On Error Resume Next
        Dim finestra As New Archivi.Elementi.Finestra
        finestra.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), idFinestra)


        Dim tipo As Integer = -1
        Select Case schermo.tipo_schermo.ToLower
            Case "Schermatura solare esterna".ToLower : tipo = 0
            Case "Schermatura solare interna".ToLower : tipo = 1
            Case "Schermatura solare integrata con intercapedine non ventilata".ToLower : tipo = 2
            Case "Schermatura solare integrata con intercapedine ventilata esterno su esterno".ToLower : tipo = 3
            Case "Schermatura solare integrata con intercapedine ventilata interno su interno".ToLower : tipo = 4
            Case Else

        End Select

        Dim colore As Integer = -1
        Select Case schermo.colore.ToLower
            Case "Bianco".ToLower : colore = 0
            Case "Nero".ToLower : colore = 1
            Case "Pastello".ToLower : colore = 2
            Case "Scuro".ToLower : colore = 3
            Case Else
        End Select


        Dim trasparenza As Integer = -1
        Select Case schermo.grado_trasparenza.ToLower
            Case "Altamente traslucida o perforata".ToLower : trasparenza = 0
            Case "Mediamente traslucida o perforata".ToLower : trasparenza = 1
            Case "Opaco".ToLower : trasparenza = 2
            Case Else
        End Select

        finestra.cmbTipoSchermaturaSolare = 1
        finestra.testoSchermatureMobili = "0;0;0;" & tipo.ToString & ";False;0;0;0;0;0;0;" & colore.ToString & ";" & trasparenza.ToString

        ' If a diffuse factor is present, both factors are taken as given, and Val turns
        ' non-numeric text into 0. Otherwise they are derived from the shading's solar
        ' transmittance and reflectance plus the glass's g and Ug.
        If schermo.fattore_solare_scherm_diffuso <> "" Then
            finestra.ggl_sh_d = Val(schermo.fattore_solare_scherm_diffuso)
            finestra.ggl_sh_b = Val(schermo.fattore_solare_scherm_diretto)
        Else
            Dim rifl As Double = Val(schermo.rifl_solare)
            Dim trasm As Double = Val(schermo.trasm_solare)
            ' tipo + 1 turns the 0-based index into the code CalcGS expects: external 1, internal
            ' 2, non-ventilated cavity 3, ventilated outside 4, ventilated inside 5. An unmatched
            ' tipo of -1 becomes 0, for which CalcGS returns 0.
            finestra.ggl_sh_d = CalcGS(trasm, rifl, finestra.primoCoeffTrasmSolare.g_gl_n, finestra.primoVetro.Ug, False, tipo + 1)
            finestra.ggl_sh_b = CalcGS(trasm, rifl, finestra.primoCoeffTrasmSolare.g_gl_n, finestra.primoVetro.Ug, True, tipo + 1)
        End If

        finestra.ggl_sh_su_ggl = 1

        ' Unless Note is "-", an existing window with the same shading string is reused and
        ' idFinestra stays unchanged. Otherwise Id is set to 0 and the original id is appended to
        ' the name, so a window W read from id 12 becomes "W (12)".
        If finestra.Note <> "-" Then
            If Archivi.Elementi.Finestra.EsisteFinestraConSchermatura(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), idFinestra, finestra.testoSchermatureMobili) Then
                Exit Sub
            Else
                finestra.Id = 0
                finestra.Nome = finestra.Nome & " (" & idFinestra.ToString & ")"
            End If
        End If

        finestra.boolNessunaSchermaturaMobile = tipo = -1
        finestra.Note = ""
        finestra.writeOnDB(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
        ' The caller receives the id the window has after writing.
        idFinestra = finestra.Id

    End Sub

    ''' <summary>
    ''' Derives the shading's beam values (ts_sh, rs_sh) and diffuse values (ts_shcio, rs_sh_cio)
    ''' from ts and rs, with absorptance as the remainder. For example, ts 0.2 and rs 0.5 give ts_sh
    ''' 0.205, rs_sh 0.445 and as_sh 0.35. The diffuse values come out as 0.4435, 0.3115 and 0.245.
    ''' </summary>
    Private Function CalcGS(ts As Double, rs As Double, g As Double, uvetro As Double, diretta As Boolean, tiposchermo As Integer) As Double

        Dim ts_sh As Double = 0.65 * ts + 0.15 * rs
        Dim rs_sh As Double = rs * (0.75 + 0.7 * ts)

        Dim ts_shcio As Double = 0.3 + 0.7 * ts_sh
        Dim rs_sh_cio As Double = 0.7 * rs_sh

        Dim as_sh As Double = 1 - ts_sh - rs_sh
        Dim as_sh_cio As Double = 1 - ts_shcio - rs_sh_cio


        ' The glass Ug is first reduced by the extra resistance that belongs to this shading code.
        Dim u_g As Double = calcUG(uvetro, tiposchermo)

        Dim gs As Double = 0


        ' Codes 1 and 4 (external, ventilated outside) share one formula, 2 and 5 share another,
        ' and 3 has its own. Any other code leaves gs at 0.
        If tiposchermo = 1 Or tiposchermo = 4 Then
            If diretta Then
                gs = ts_sh * g + as_sh * u_g / 10 + ts_sh * (1 - g) * u_g / 5
            Else
                gs = ts_shcio * g + as_sh_cio * u_g / 10 + ts_shcio * (1 - g) * u_g / 5
            End If
        End If

        If tiposchermo = 2 Or tiposchermo = 5 Then
            If diretta Then
                gs = g * (1 - g * rs_sh - as_sh * u_g / 30)
            Else
                gs = g * (1 - g * rs_sh_cio - as_sh_cio * u_g / 30)
            End If
        End If

        If tiposchermo = 3 Then
            If diretta Then
                gs = g * ts_sh + g * (as_sh + (1 - g) * rs_sh) * u_g / 3
            Else
                gs = g * ts_shcio + g * (as_sh_cio + (1 - g) * rs_sh_cio) * u_g / 3
            End If
        End If

        Return gs

    End Function
    ''' <summary>
    ''' Adds a resistance R in series with the glass, so the result is 1/(1/Ug + R). R is 0.3 for
    ''' codes 1 and 4, 1/30 for 2 and 5, and 1/3 for code 3; any other code returns 0. For example,
    ''' Ug 2.8 with code 1 gives 1/(0.357 + 0.3) ≈ 1.52.
    ''' </summary>
    Private Function calcUG(uvetro As Double, tipoSchermo As Integer) As Double

        Const cost_aria As Double = 0.1
        Const cost_inte As Double = 0.2


        Dim ug As Double

        ' ug starts at 0, so this only copies uvetro.
        ug += uvetro

        If tipoSchermo = 1 Or tipoSchermo = 4 Then
            ug = 1 / (1 / ug + cost_inte + cost_aria)
        ElseIf tipoSchermo = 2 Or tipoSchermo = 5 Then
            ug = 1 / (1 / ug + 1 / 30)
        ElseIf tipoSchermo = 3 Then
            ug = 1 / (1 / ug + 1 / 3)
        Else
            ug = 0
        End If


        Return ug

    End Function

    ''' <summary>
    ''' Creates an unheated adjacent zone with the given btr value and a fresh GUID, writes it, and
    ''' returns the id the zone has after writing.
    ''' </summary>
    Private Function CreaZonaNR(progettoCorrente As Archivi.clProgetto,
                                folderTemp As String,
                                nome As String,
                                numero As Integer,
                                Optional btrx As Double = 1.0
                             ) As Integer

        On Error Resume Next
        Dim zonaNede As New Archivi.Edificio.clZonaConfinante(progettoCorrente, folderTemp)
        zonaNede.TipoZNRindex = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA
        zonaNede.Btr_x_input = btrx
        zonaNede.Descrizione = nome
        zonaNede.GUID = Guid.NewGuid.ToString
        zonaNede.WriteOnDB(Nothing, Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
        Return zonaNede.Id

    End Function
    ''' <summary>
    ''' Builds a thermal bridge whose external and internal psi both equal U, writes it, and returns
    ''' its id. Because no return type is declared, the result comes back as Object.
    ''' </summary>
    Private Function CreaPonteTermico(progettoCorrente As Archivi.clProgetto,
                                      folderTemp As String,
                                      U As Double,
                                      Nome As String,
                                      indice As Integer
                                      )
        Dim ponte As New Archivi.Elementi.PonteTermico()
        ponte.Nome = Nome
        ponte.PsiE = U
        ponte.PsiI = U

        ' The first matching prefix decides the category. The "S" branch excludes "SC" and "SV" so
        ' those reach their own branches further down. StartsWith compares case-sensitively here,
        ' so "Pi" and "PI" stay distinct. A name with no matching prefix keeps the object's
        ' default category.
        If Nome.StartsWith("B") Then
            ponte.Categoria = "BALCONI"
        ElseIf Nome.StartsWith("A") Then
            ponte.Categoria = "ANGOLI"
        ElseIf Nome.StartsWith("B") Then
            ponte.Categoria = "COPERTURE"

        ElseIf Nome.StartsWith("S") And Not Nome.StartsWith("SC") And Not Nome.StartsWith("SV") Then
            ponte.Categoria = "SERRAMENTI"
        ElseIf Nome.StartsWith("SC") Then
            ponte.Categoria = "PAVIMENTI SU TERRENO"
        ElseIf Nome.StartsWith("Pa") Then
            ponte.Categoria = "PAVIMENTI"
        ElseIf Nome.StartsWith("Pi") Then
            ponte.Categoria = "PILASTRI"
        ElseIf Nome.StartsWith("PI") Then
            ponte.Categoria = "PARETI INTERNE"
        ElseIf Nome.StartsWith("SV") Then
            ponte.Categoria = "PAVIMENTI SU VESPAIO"
        End If
        ponte.DisperdeVerso = "Esterno"
        ' The code is built from indice, so index 7 gives "PON_7".
        ponte.Codice = "PON_" & indice.ToString

        ponte.Visibile = True
        ponte.writeOnDB(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), False)

        Return ponte.Id


    End Function
    ''' <summary>
    ''' Builds an external dispersion for a roller-shutter box on a window structure, but does not
    ''' save it. The caller must store the returned object.
    ''' </summary>
    Private Function CreaDispersioneCassonetto(progettoCorrente As Archivi.clProgetto,
                                               folderTemp As String,
                                               idStruttura As Integer,
                                               U As Double,
                                               nomeParete As String,
                                               idZona As Integer,
                                               idLocale As Integer,
                                               Esposizione As String,
                                               Area As Double,
                                               Numero As Integer
                                               ) As Archivi.Edificio.clDispersione_11300

        On Error Resume Next
        Dim dis As New Archivi.Edificio.clDispersione_11300()

        dis.IDZona = idZona
        dis.IDLocale = idLocale
        dis.Elemento_Disperdente = nomeParete
        dis.IDStruttura = idStruttura

        dis.U = U
        dis.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
        dis.tipo = 2



        dis.Verso = "Esterno"
        ' "H" (horizontal) becomes "-", and every "O" is replaced by "W", so "SO" becomes "SW".
        ' Beta is then 0 for "-" and 90 for every other direction.
        dis.Direzione = IIf(Esposizione = "H", "-", Esposizione)
        dis.Direzione = dis.Direzione.Replace("O", "W")
        dis.AreaLorda = Area
        dis.AreaNetta = Area
        dis.Includi_Apportosolare = False
        dis.schermo_OpacaPrecalcolata = 0
        ' Verso was just set to "Esterno", so gamma is always derived from the direction.
        If dis.Verso = "Esterno" Then dis.gamma = Archivi.Edificio.clDispersione_11300.From_Orientamento_To_Gamma(dis.Direzione)
        dis.beta = IIf(dis.Direzione = "-", 0, 90)
        dis.NElementi = Numero
        dis.e = 1
        dis.tipoStrutt = 5

        Return dis


    End Function
    ''' <summary>
    ''' Same construction as CreaDispersioneCassonetto, but tied to a thermal-bridge structure type,
    ''' and the type is not overwritten afterwards. The result is returned unsaved.
    ''' </summary>
    Private Function CreaDispersionePonte(progettoCorrente As Archivi.clProgetto,
                                          folderTemp As String,
                                          idStruttura As Integer,
                                          U As Double,
                                          nomeParete As String,
                                          idZona As Integer,
                                          idLocale As Integer,
                                          Esposizione As String,
                                          Area As Double,
                                          Numero As Integer
                                               ) As Archivi.Edificio.clDispersione_11300

        On Error Resume Next
        Dim dis As New Archivi.Edificio.clDispersione_11300()

        dis.IDZona = idZona
        dis.IDLocale = idLocale
        dis.Elemento_Disperdente = nomeParete
        dis.IDStruttura = idStruttura

        dis.U = U
        dis.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Ponte
        dis.tipo = 2



        dis.Verso = "Esterno"
        ' Horizontal "H" becomes "-" and "O" becomes "W" before gamma and beta are derived from
        ' the direction.
        dis.Direzione = IIf(Esposizione = "H", "-", Esposizione)
        dis.Direzione = dis.Direzione.Replace("O", "W")
        dis.AreaLorda = Area
        dis.AreaNetta = Area
        dis.Includi_Apportosolare = False
        dis.schermo_OpacaPrecalcolata = 0
        If dis.Verso = "Esterno" Then dis.gamma = Archivi.Edificio.clDispersione_11300.From_Orientamento_To_Gamma(dis.Direzione)
        dis.beta = IIf(dis.Direzione = "-", 0, 90)
        dis.NElementi = Numero
        dis.e = 1

        Return dis


    End Function
    ''' <summary>
    ''' Maps an inclination code to beta in degrees. Codes "1" and "2" give 0, "3" gives 90, and any
    ''' other text also gives 0.
    ''' </summary>
    Private Function GetBeta(inclinazione As String) As Single
        Select Case inclinazione
            Case "1" : Return 0
            Case "2" : Return 0
            Case "3" : Return 90
            Case Else : Return 0
        End Select

    End Function
End Module
End Namespace
