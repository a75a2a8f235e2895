' Checks one structure's heat-loss data and either records a warning and flags the structure as
' faulty, or saves it as a row of the Dispersioni table. The checks run in order and only the
' first failing one is reported. A structure that passes is turned into a SQL INSERT by joining
' literal values into a single string, run on the given command, and read back through SELECT
' @@IDENTITY. When the structure has overhangs and still takes solar gain, the new row gets a
' fresh GUIDApporti, and one Apporti row per overhang is inserted under that same GUID.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.QuadroClimatico
Imports TERMOLOG.Archivi.EpwDay
Imports TERMOLOG.Strumenti.clConversioniUnitaMisura
Imports TERMOLOG.Strumenti.SemplificazioneSuperfici
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Viewer
Imports WW.Cad.Model
Imports WW.Cad.Drawing
Imports WW.Math
Imports WW.Cad.Model.Entities
Imports Bralerex.XCAD2D
Imports clGlobal = TERMOLOG.Strumenti.clGlobal
Imports DevComponents.DotNetBar
Imports System.Windows.Forms.DataVisualization.Charting
Imports Newtonsoft.Json
Imports Bralerex.XCAD2D.Funzioni
Imports TERMOLOG.IG.clFunzioni
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.ElementiGrafici.Linea
Imports TERMOLOG.Archivi.ElementiGrafici.Struttura
Imports TERMOLOG.Archivi.ElementiGrafici.Dispersione
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Ristrutturazione
Imports System.Data.SqlServerCe
Imports devDept.Eyeshot

Namespace TERMOLOG.IG

    Partial Public Class IG
        Inherits UserControl

        ''' <summary>
        ''' Every statement runs through cmd, so it must already be usable on an open connection.
        ''' The function returns the identity of the new Dispersioni row. A failed check leaves
        ''' through the end of the function without a Return, so it yields the Integer default 0,
        ''' the same value as a failed insert.
        ''' </summary>
        Private Function Dispersioni_SalvaRiga(ByVal cmd As SqlCeCommand,
                                               ByVal cnn As SqlCeConnection,
                                               ByVal idz As Integer,
                                               ByVal idl As Integer,
                                               ByVal crono As Integer,
                                               ByVal nomes As String,
                                               ByVal ids As Integer,
                                               ByVal area As Double,
                                               ByVal k As Double,
                                               ByVal verso As String,
                                               ByVal direzione As String,
                                               ByVal guidgrafica As String,
                                               ByVal tipo As Archivi.clProprietaProgetto.E_TIPO_STRUTTURA,
                                               ByVal Tabella As String,
                                               stru As Archivi.ElementiGrafici.Struttura,
                                               ByVal detrai As Boolean,
                                               ByVal AreaDetratta As Single,
                                               ByVal ricalcolaAggetti As Boolean,
                                               ByVal DeltaH As Single,
                                               ByVal DeltaHBar As Single,
                                               ByVal Helemento As Single,
                                               ByVal AreaNetta As Single,
                                               ByVal AreaNettaIll As Single) As Integer

            ' Collects the VALUES list for the Dispersioni insert and later each Apporti insert,
            ' so the order of appends must match the column lists written before each
            ' ExecuteNonQuery.
            Dim apporti As String

            ' A failing statement is skipped and execution goes on with the next one, so a failed
            ' lookup does not stop the routine. A failed insert into Dispersioni returns 0.
            On Error Resume Next

            ' Cleared on every call, so a structure that passes all checks this time loses a
            ' faulty flag set by an earlier save.
            stru.Malata = False


            ' Pipe-separated header (code, name, type number, GUID, level name, level id) appended
            ' to each warning so the user can find the structure.
            Dim Intestazione As String = "|" & stru.Codice & "|" & nomes & "|" &
                                         CInt(stru.Tipo).ToString & "|" & stru.GUID & "|" &
                                         pEdificio.Livelli(stru.IdLivello).Nome & "|" &
                                         stru.IdLivello.ToString

            ' Only the first failing condition is reported. For example, with idz = 0 and area =
            ' 0, only the missing-zone warning is added.
            If idz = 0 Then
                Dispersioni_Avvertimenti_Add(My.Resources.La_struttura_non_è_associata_a & Intestazione, stru.IdLivello)
                stru.Malata = True
            ElseIf idl = 0 Then
                Dispersioni_Avvertimenti_Add(My.Resources.La_struttura_non_è_associata_a0 & Intestazione, stru.IdLivello)
                stru.Malata = True

            ElseIf k = 0 And Not tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.INTERPIANO Then
                Dispersioni_Avvertimenti_Add(My.Resources.La_struttura_ha_trasmittanza_n & Intestazione, stru.IdLivello)
                stru.Malata = True
            ElseIf area = 0 Then
                Dispersioni_Avvertimenti_Add(My.Resources.La_struttura_ha_dimensione_nul & Intestazione, stru.IdLivello)
                stru.Malata = True

            ElseIf area < 0 Then
                Dispersioni_Avvertimenti_Add(My.Resources.La_struttura_ha_dimensione_neg & Intestazione, stru.IdLivello)
                stru.Malata = True
            ElseIf direzione = "" Then
                Dispersioni_Avvertimenti_Add(My.Resources.La_struttura_non_è_definita_co0 & Intestazione, stru.IdLivello)
                stru.Malata = True
            ElseIf verso = "" Then
                Dispersioni_Avvertimenti_Add(My.Resources.La_struttura_non_è_definita_co1 & Intestazione, stru.IdLivello)
                stru.Malata = True
            ElseIf area >= 0 And AreaDetratta > 0 And area < AreaDetratta Then
                Dispersioni_Avvertimenti_Add(My.Resources.La_struttura_ha_un_area_in_det & Intestazione, stru.IdLivello)
                stru.Malata = True
            ElseIf nomes = "" Then
                ' An empty structure name means no matching archive record; this literal message
                ' is not localised like the others.
                Dispersioni_Avvertimenti_Add("Struttura inesistente in archivio" & Intestazione, stru.IdLivello)
                stru.Malata = True

            Else
                ' Normalises the case-insensitive "verso esterno" to "Esterno", so the solar-gain
                ' test further down recognises it.
                If verso.ToLower = "verso esterno" Then verso = "Esterno"

                'apporti condivisi
                apporti = ""
                ' Text values are wrapped in single quotes with embedded apostrophes doubled.
                ' Numbers go through Str, which always writes a period as decimal separator
                ' whatever the culture.
                apporti &= "'" & stru.GUID & "',"
                apporti &= "'" & Replace(stru.Codice, "'", "''") & "',"
                apporti &= crono & ","

                ' The area is stored as an absolute value, so a negative input would not reach the
                ' table (negative areas are already rejected above).
                apporti &= Str(Math.Abs(area)) & ","   'area
                apporti &= Str(AreaDetratta) & ","   'area in detrazione
                apporti &= idz & ","
                apporti &= idl & ","

                ' The tipo column stores 3 when the area is to be deducted and 2 otherwise.
                apporti &= IIf(detrai, 3, 2) & ","
                apporti &= IIf(stru.Sonda, "1", "0") & ","
                apporti &= IIf(stru.Escludi, "1", "0") & ","

                'ho una struttura serra con scambio verso terreno
                If Not stru.idDb13370 = 0 AndAlso stru.U13370 > 0 AndAlso Not stru.nome13370 = "" Then
                    apporti &= Str(stru.U13370) & ","
                    apporti &= stru.idDb13370 & ","
                    apporti &= "7" & ","
                    apporti &= "'" & Replace(stru.nome13370, "'", "''") & "',"
                    verso = "Terreno"
                Else
                    apporti &= Str(k) & ","
                    apporti &= ids & ","   'id struttura
                    apporti &= tipo & ","   'tipo struttura
                    apporti &= "'" & Replace(Trim(nomes), "'", "''") & "',"
                End If

                ' Six columns follow (avetro, t, psi, epsilon, sm, riflettanza). Windows fill the
                ' glazing four. Other non-interpiano structures put AreaNettaIll into sm and their
                ' internal reflectance into riflettanza. Interpiano structures write zeros
                ' throughout.
                apporti &= "'" & Replace(direzione, "'", "''") & "',"

                'parametri
                If Not tipo = clProprietaProgetto.E_TIPO_STRUTTURA.INTERPIANO Then

                    If tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRATO Then
                        'parametri finestra verso esterno 
                        apporti &= Str(stru.Rivestimento_Avetro) & "," 'A vetro
                        apporti &= Str(stru.Rivestimento_T) & "," 'trasmitt. vetro
                        apporti &= Str(stru.Rivestimento_psi) & "," 'psi vetro
                        apporti &= Str(stru.Rivestimento_epsilon) & "," 'emissivita 

                        apporti &= "0" & ","   'spessore dummy
                        apporti &= "0" & ","   'riflettanza

                    Else
                        apporti &= "0" & ","     'a vetro 
                        apporti &= "0" & ","     'vetro trasmitt
                        apporti &= "0" & ","     'vetro psi
                        apporti &= "0" & ","     'vetro epsilon


                        apporti &= Str(AreaNettaIll) & ","     'area netta illuminante oper struttura 14339
                        apporti &= Str(stru.Rivestimento_Riflettanza) & ","    'riflettanza interna

                    End If
                Else

                    apporti &= "0" & ","     'a vetro 
                    apporti &= "0" & ","     'vetro trasmitt
                    apporti &= "0" & ","     'vetro psi
                    apporti &= "0" & ","     'vetro epsilon

                    apporti &= "0" & ","   'spessore dummy
                    apporti &= "0" & ","   'riflettanza

                End If

                'esclusione energia solare
                'se verso non è AMBIENTE ESTERNO 
                'e il dizionario delle serre dà FALSE (non è una serra)
                'gli apporti solari sono nulli

                'esclusione fissa di alcuni tipi di pareti...
                If stru.Proprietà.EscludiSole = True Or
                    Not (verso = "Esterno" Or verso = "Da zona non riscaldata verso esterno") Then

                    'esclude il sole su alcune tipologie di strutture
                    If stru.Proprietà.EscludiSole = True Then
                        apporti &= "0,"  ' escludi sole per questa struttura
                    Else
                        'se l'ambiente esterno è una serra viene utilizzato per decidere se escludere il solare o no
                        If pDizioSerre.ContainsKey(verso) AndAlso pDizioSerre(verso) Then
                            apporti &= "1,"
                        Else
                            ' Sets EscludiSole on the structure itself, not just in this row. That
                            ' also zeroes the geometry fields below and skips the overhang inserts
                            ' in this same call.
                            stru.Proprietà.EscludiSole = True
                            apporti &= "0,"
                        End If
                    End If
                Else
                    apporti &= "1,"
                End If

                ' Columns schermo and verso. verso is the possibly rewritten value ("Esterno" or
                ' "Terreno").
                apporti &= stru.Proprietà.Schermo & "," 'schermatura parete
                apporti &= "'" & Replace(verso, "'", "''") & "',"
                ' A manual exposure factor wins; otherwise it comes from the table keyed on the
                ' upper-cased direzione. For example, "ne" becomes "NE" and gives 1.2, while "S"
                ' or any unlisted value gives 1.0.
                If stru.Proprietà.FattoreEsposizioneManuale = True Then
                    'sarà il progettista a definire il fattore di esposizione
                    apporti &= Str(stru.Proprietà.FattoreEsposizione) & ","
                Else
                    'fattore di esposizione N NE E SE S SO O NO
                    Select Case direzione.ToUpper
                        Case "N"
                            apporti &= "1.2,"
                        Case "E"
                            apporti &= "1.15,"
                        Case "W"
                            apporti &= "1.1,"
                        Case "NE"
                            apporti &= "1.2,"
                        Case "NW"
                            apporti &= "1.15,"
                        Case "SE"
                            apporti &= "1.1,"
                        Case "SW"
                            apporti &= "1.05,"
                        Case Else
                            apporti &= "1.0,"
                    End Select
                End If

                ' Columns gruppo, indexMaggPonteTermico11300 and Btrg11300.
                apporti &= "'" & Replace(stru.Grafica.Gruppo, "'", "''") & "',"
                apporti &= stru.Magg_Ponte & ","
                apporti &= Str(stru.Btrg) & ","

                'area netta... 
                apporti &= Str(Math.Abs(area) - AreaDetratta) & ","
                'area....
                apporti &= Str(Math.Abs(area)) & ","
                'area Netta 14339 idem come Sopra
                If AreaNetta = 0 Then AreaNetta = area
                apporti &= Str(Math.Abs(AreaNetta)) & ","
                ' indexAmbienteConfinante11300 and then GUIDStrutturaAssociata, written as an
                ' empty quoted string when the structure has none.
                apporti &= stru.Amb_Conf_Pav & ","
                If Not stru.GUIDStrutturaAssociata = "" Then
                    apporti &= "'" & stru.GUIDStrutturaAssociata & "',"
                Else
                    apporti &= "'',"
                End If
                apporti &= "1," 'numero di elementi nella riga su PC è sempre 1
                apporti &= Str(stru.MaggPercPonte) & "," 'percentuale maggiorazione ponti termici 
                ' GUIDApporti is left empty here. It is filled by the UPDATE below only when
                ' overhangs are saved.
                apporti &= "'" & guidgrafica & "',"
                apporti &= "''," 'guid apporti
                ' NonSostituibile, gamma, beta, boolSpecificaGamma, cmbtetto and livello, in the
                ' order of the column list.
                apporti &= IIf(stru.NonSostituibile, "1", "0") & ","
                apporti &= Str(stru.Gamma) & ","
                apporti &= Str(stru.Beta) & ","
                apporti &= IIf(stru.GammaManuale, "1", "0") & ","

                apporti &= stru.TipoTetto & ","
                apporti &= stru.IdLivello & ","

                'punto medio, versore e altezza della struttura
                'si fa questa operazione solo se l'oggetto non ha l'escludisole a vero
                'ossia se non è escluso dagli apporti solari
                If stru.Proprietà.EscludiSole Then
                    apporti &= "0,"
                    apporti &= "0,"
                    apporti &= "0,"
                    apporti &= "0,"
                    apporti &= "0,"
                    apporti &= "0"

                Else
                    ' Windows and walls use the outer point for X and Y, and the Z of
                    ' GetPuntoMedioStruttura plus DeltaHBar when ricalcolaAggetti is set. hk is
                    ' the mean of H1 and H2, e.g. 2.4 and 3.0 give 2.7.
                    Select Case stru.Tipo
                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRATO,
                             Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_A_MURO
                            Dim kz As Single = 0
                            Dim gPuntoMedioStruttura As WW.Math.Point3D = pEdificio.GetPuntoMedioStruttura(stru, kz, stru.IdLivello, Nothing)
                            '
                            apporti &= Str(stru.PuntoEsterno.X) & ","
                            apporti &= Str(stru.PuntoEsterno.Y) & ","
                            apporti &= Str(gPuntoMedioStruttura.Z + IIf(ricalcolaAggetti, DeltaHBar, 0)) & "," 'il nuovo puntoMedio z
                            apporti &= Str(stru.VersoreEsterno.X) & ","
                            apporti &= Str(stru.VersoreEsterno.Y) & ","
                            apporti &= Str((stru.H1 + stru.H2) / 2.0)


                        ' Floors and interpiano structures use their midpoint for X and Y and H as
                        ' the height; Z is taken the same way as for walls.
                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.INTERPIANO,
                             Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO
                            Dim kz As Single = 0
                            Dim gPuntoMedioStruttura As WW.Math.Point3D = pEdificio.GetPuntoMedioStruttura(stru, kz, stru.IdLivello, Nothing)
                            '
                            apporti &= Str(stru.PuntoMedio.X) & ","
                            apporti &= Str(stru.PuntoMedio.Y) & ","
                            apporti &= Str(gPuntoMedioStruttura.Z + IIf(ricalcolaAggetti, DeltaHBar, 0)) & "," 'il nuovo puntoMedio z
                            apporti &= Str(stru.VersoreEsterno.X) & ","
                            apporti &= Str(stru.VersoreEsterno.Y) & ","
                            apporti &= Str(stru.H)
                        ' Any other object type gets no position, direction or height.
                        Case Else
                            apporti &= "0,"
                            apporti &= "0,"
                            apporti &= "0,"
                            apporti &= "0,"
                            apporti &= "0,"
                            apporti &= "0"
                    End Select

                End If

                apporti &= ")"

                '--- SALVA-----------------------------------------------------------------------------------------------------------------
                apporti = "INSERT INTO Dispersioni (" &
                          "GUIDDispersione,Codice,crono,Area,AreaDetratta,idZona,idlocale,tipo,sonda,escludi,k,idstruttura,tipostru,nome,direzione,avetro,t,psi,epsilon,sm,riflettanza,apportosolare,schermo,verso,FattoreEsposizione,gruppo, indexMaggPonteTermico11300,Btrg11300,AreaNetta,AreaSingola,AreaSingolaNetta,indexAmbienteConfinante11300,GUIDStrutturaAssociata,Nelementi,MaggPonteTermico11300,GUIDGrafica,GUIDApporti,NonSostituibile,gamma,beta,boolSpecificaGamma,cmbtetto,livello,xbari,ybari,zbari,vx,vy,hk" &
                          ") VALUES (" & apporti
                ' Err is cleared first, so the check after the insert sees only that statement's
                ' error and not one skipped earlier.
                cmd.CommandText = apporti
                Err.Clear()
                cmd.ExecuteNonQuery()
                If Err.Number <> 0 Then Return 0

                ' Issued on the same command and connection right after the insert, so it returns
                ' the identity of the Dispersioni row just added.
                cmd.CommandText = "SELECT @@IDENTITY"
                Dim ind As Integer = CInt(cmd.ExecuteScalar())

                'inserisce gli aggetti
                If stru.Proprietà.GliAggetti.Count > 0 And Not stru.Proprietà.EscludiSole Then
                    ' The "_IG_" prefixed GUID is written both to the Dispersioni row and to every
                    ' Apporti row, and it is what links them together.
                    Dim guidapporti As String = "_IG_" & System.Guid.NewGuid.ToString
                    cmd.CommandText = String.Format("UPDATE Dispersioni SET GUIDApporti='{0}' WHERE id={1}", guidapporti, ind.ToString)
                    cmd.ExecuteNonQuery()

                    Dim anglein As Single, angleout As Single
                    Dim help As Single, x1apporti As Double
                    For i = 0 To stru.Proprietà.GliAggetti.Count - 1
                        apporti = ""
                        ' idstru takes stru.idDb; the link to the new row is the shared
                        ' GUIDApporti.
                        apporti &= stru.idDb & "," 'idstru
                        apporti &= idz & ","   'idzona
                        apporti &= idl & ","   'idlocale
                        apporti &= crono & "," 'crono
                        apporti &= stru.Tipo & "," 'tipostruttura

                        apporti &= "'" & Replace(stru.Proprietà.GliAggetti(i).descrizione, "'", "''") & "',"
                        apporti &= stru.Proprietà.GliAggetti(i).tipo_Apporto & ","

                        ' The seven values after tipoaggetto fill b_2, c_2, x_1, a_2, b_3, c_3 and
                        ' d_3, and each overhang type fills a different subset. ARETTA and ASOLA
                        ' write x_2 into b_2, x_3 into c_2 and the possibly recomputed angle into
                        ' x_1.
                        Select Case stru.Proprietà.GliAggetti(i).tipo_Apporto
                            Case Archivi.ElementiGrafici.Aggetto.e_TIPOAPPORTO.ARETTA,
                                Archivi.ElementiGrafici.Aggetto.e_TIPOAPPORTO.ASOLA
                                x1apporti = (stru.Proprietà.GliAggetti(i).x_1)
                                apporti &= Str(stru.Proprietà.GliAggetti(i).x_2) & ","
                                apporti &= Str(stru.Proprietà.GliAggetti(i).x_3) & ","

                                'attenzione alla correzione del Delta
                                'ricalcola l'angolo aggetto

                                If ricalcolaAggetti AndAlso stru.Proprietà.GliAggetti(i).datiGeo Then
                                    If Not DeltaHBar = 0 Then
                                        anglein = stru.Proprietà.GliAggetti(i).x_2
                                        angleout = stru.Proprietà.GliAggetti(i).x_3 - DeltaHBar
                                        If Not angleout = 0 Then
                                            help = Math.Atan(angleout / anglein) * 180 / Math.PI
                                            'angolo aggetto con 1 cifra decimale
                                            x1apporti = CDbl(help.ToString("0.0"))  'arrotonda a 1 cifra
                                        End If
                                    End If
                                End If
                                apporti &= Str(x1apporti) & ","
                                apporti &= "0,"
                                apporti &= "0,"
                                apporti &= "0,"
                                apporti &= "0,"

                            ' Type 1 wing writes b_2, then the element height into c_2, 0 into
                            ' x_1, then the wing height into a_2. With recalculation, a_2 = 1.5
                            ' and DeltaH = 0.3 give 1.2, and c_2 is replaced by Helemento.
                            Case Archivi.ElementiGrafici.Aggetto.e_TIPOAPPORTO.FINESTRA_ALA_TIPO_1

                                apporti &= Str(stru.Proprietà.GliAggetti(i).b_2) & ","
                                'altezza ala 2
                                Dim Ala2 As Double = stru.Proprietà.GliAggetti(i).a_2
                                Dim Helementoala2 As Double = stru.Proprietà.GliAggetti(i).c_2

                                'con il ricalcolo l'aggetto viene aggiornato
                                'con la differenza di quota e l'altezza dell'elemento
                                If ricalcolaAggetti AndAlso Not DeltaH = 0 Then
                                    Ala2 -= DeltaH
                                    Helementoala2 = Helemento
                                End If

                                apporti &= Str(Helementoala2) & ","
                                apporti &= "0,"

                                apporti &= Str(Ala2) & ","
                                apporti &= "0,"
                                apporti &= "0,"
                                apporti &= "0,"

                            ' Type 2 and type 3 wings leave the first four columns at 0 and fill
                            ' b_3, c_3 and d_3.
                            Case Archivi.ElementiGrafici.Aggetto.e_TIPOAPPORTO.FINESTRA_ALA_TIPO_2,
                                 Archivi.ElementiGrafici.Aggetto.e_TIPOAPPORTO.FINESTRA_ALA_TIPO_3
                                apporti &= "0,"
                                apporti &= "0,"
                                apporti &= "0,"
                                apporti &= "0,"
                                apporti &= Str(stru.Proprietà.GliAggetti(i).b_3) & ","
                                apporti &= Str(stru.Proprietà.GliAggetti(i).c_3) & ","
                                apporti &= Str(stru.Proprietà.GliAggetti(i).d_3) & ","

                        End Select

                        ' GUIDApporti, indexConsideraOstacolo and consideraOstacolo close the
                        ' Apporti row; the last value has no trailing comma.
                        apporti &= "'" & guidapporti & "',"

                        apporti &= stru.Proprietà.GliAggetti(i).indexConsideraOstacolo & ","
                        apporti &= stru.Proprietà.GliAggetti(i).consideraOstacolo

                        apporti &= ")"

                        '--- SALVA-----------------------------------------------------------------------------------------------------------------
                        cmd.CommandText = "INSERT INTO Apporti " &
                                          "(idstru,idzona,idlocale,crono,tipostruttura,descrizione,tipoaggetto,b_2,c_2,x_1,a_2,b_3,c_3,d_3,GUIDApporti,indexConsideraOstacolo,consideraOstacolo" &
                                          ") VALUES (" & apporti
                        ' The result of this insert is not tested. Under On Error Resume Next a
                        ' failure lets the loop continue, and ind is still returned.
                        cmd.ExecuteNonQuery()

                    Next
                End If


                ' Reached only after a successful Dispersioni insert.
                Return ind
            End If

        End Function


    End Class

End Namespace
