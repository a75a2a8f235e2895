' Converts an imported window description into a heat-loss record for a zone and room, and stores
' the window's shading as separate solar-gain rows in the current report database. The two
' functions have the same body: the single-window version reads its input late-bound through
' Object, and the double-window version reads a typed element. Each function fills a new
' clDispersione_11300 with exposure, area, count and angles, then writes up to three
' clApportoSolare rows, in this order: external obstruction, horizontal overhang, vertical fin.
' Every row carries the same GUIDApporti, which ties it to the record. The record itself is only
' returned, while the rows go to a database whose file name comes from folderTemp.
Imports System.Data.SqlServerCe
Imports System.Math
Namespace CENED20


Partial Module md_CENED_Plus

#Region "Dispersioni"

    ''' <summary>
    ''' Reads every window field by late binding, so a member missing on finestra fails only at run
    ''' time.
    ''' </summary>
    Private Function CreaDispersioneFinestraSingola(ByVal progettoCorrente As Archivi.clProgetto,
                                               ByVal folderTemp As String,
                                               ByVal idStruttura As Integer,
                                               ByVal U As Double,
                                               ByVal nomeFinestra As String,
                                               ByVal Area As Double,
                                               ByVal idZona As Integer,
                                               ByVal idLocale As Integer,
                                               ByVal finestra As Object) As Archivi.Edificio.clDispersione_11300
        ' Any run-time error, such as a missing member or a failed write, is skipped and execution
        ' goes on with the next statement, so the caller may get a partly filled record instead of
        ' an exception.
        On Error Resume Next

        Dim m_Dispersione As New Archivi.Edificio.clDispersione_11300
        With m_Dispersione
            .IDZona = idZona
            .IDLocale = idLocale
            .Elemento_Disperdente = nomeFinestra
            .IDStruttura = idStruttura
            .U = U
            .tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Finestra

            .tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Finestra
            .Verso = "Esterno"
            ' Exposure "H" becomes "-", then every "O" is replaced by "W", so "SO" becomes "SW"
            ' and "NO" becomes "NW".
            .Direzione = IIf(finestra.esposizione = "H", "-", finestra.esposizione)
            .Direzione = .Direzione.Replace("O", "W")

            ' Gross and net area are both the passed Area; no deduction is made here.
            .AreaLorda = Area
            .AreaNetta = Area
            ' Always True here because Verso was just set to "Esterno", and for the same reason
            ' the gamma test below always passes.
            .Includi_Apportosolare = (.Verso = "Esterno")
            .schermo_OpacaPrecalcolata = 0


            ' Val reads only leading numeric characters and takes only a period as the decimal
            ' separator, so an empty quantity gives 0 and "2,5" gives 2.
            .NElementi = Val(finestra.quantita)

            If .Verso = "Esterno" Then .gamma = Archivi.Edificio.clDispersione_11300.From_Orientamento_To_Gamma(.Direzione)
            ' Exposure "-" (from "H") gives beta 0, and every other exposure gives 90.
            .beta = IIf(.Direzione = "-", 0, 90)

            .e = 1

            .tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Finestra
            ' A new key is made on each call, and each shading row below copies it.
            .GUIDApporti = "_IG_" & System.Guid.NewGuid.ToString

            ' crono numbers the rows in the order they are written, from 1 to 3, and at the end
            ' shows whether any row was attempted. When the angle is given directly, d and h stay
            ' 0 and are stored as 0.
            Dim crono As Integer = 0
            Dim angolo As Double
            Dim d As Double
            Dim h As Double
            ' AndAlso binds tighter than OrElse, so the test is (x non-empty and positive) or (d
            ' and h both non-empty). A positive x wins over d and h, and x = "0" with d or h empty
            ' adds no row.
            If finestra.ostruzioni.x <> "" AndAlso Val(finestra.ostruzioni.x) > 0 OrElse (finestra.ostruzioni.d <> "" And finestra.ostruzioni.h <> "") Then
                crono += 1
                If finestra.ostruzioni.x <> "" AndAlso Val(finestra.ostruzioni.x) > 0 Then
                    angolo = Val(finestra.ostruzioni.x)
                Else
                    d = Val(finestra.ostruzioni.d)
                    h = Val(finestra.ostruzioni.h)
                    ' Converts to degrees. For example, h = 3 and d = 3 give 45. With d = 0 the
                    ' Double division gives Infinity and Atan gives 90. With h = 0 the
                    ' result is 0.
                    angolo = If(h = 0, 0, 180 / PI * Atan(h / d))
                End If

                Dim apporto As New Archivi.clApportoSolare
                apporto.indexConsideraOstacolo = 0
                apporto.OstruzioneEsterna_Angolo = angolo
                apporto.OstruzioneEsterna_d = d
                apporto.OstruzioneEsterna_h = h
                apporto.IDZona = idZona
                apporto.IDLocale = idLocale
                apporto.IDStruttura = idStruttura
                apporto.Crono = crono
                apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                apporto.tipoApporto = Archivi.clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                apporto.descrizione = "Ostruzione"
                apporto.GUIDApporti = .GUIDApporti
                ' The row is written at once to the report database file resolved from folderTemp.
                apporto.writeOnDB(Nothing, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
            End If

            ' Uses the same precedence as the obstruction test: a positive angle a is used if
            ' present, otherwise both d and h must be non-empty.
            If finestra.aggetti_orizzontali.a <> "" AndAlso Val(finestra.aggetti_orizzontali.a) > 0 OrElse (finestra.aggetti_orizzontali.d <> "" And finestra.aggetti_orizzontali.h <> "") Then
                crono += 1
                Dim aggetto_a As Double  'angolo
                Dim aggetto_b As Double  'larghezza
                Dim aggetto_H As Double 'distanza
                If finestra.aggetti_orizzontali.a <> "" AndAlso Val(finestra.aggetti_orizzontali.a) > 0 Then
                    aggetto_a = Val(finestra.aggetti_orizzontali.a)
                    ' With a given angle, H is fixed at 2 and b becomes tan(a), so b/H = tan(a)/2.
                    ' The dimension branch gives d/(2h), which is the same ratio when d/h =
                    ' tan(a). For example, a = 45 gives b = 1 and H = 2, and so do d = 1 and h =
                    ' 1.
                    aggetto_H = 2 'distanza

                    aggetto_b = Tan(PI * aggetto_a / 180)
                Else
                    aggetto_b = Val(finestra.aggetti_orizzontali.d)
                    aggetto_H = Val(finestra.aggetti_orizzontali.h) * 2
                End If

                Dim apporto As New Archivi.clApportoSolare
                ' Only b and H carry the geometry, and a is always stored as 0.
                apporto.AggettoOrizzontale_a = 0
                apporto.AggettoOrizzontale_b = aggetto_b
                apporto.AggettoOrizzontale_H = aggetto_H
                apporto.IDZona = idZona
                apporto.IDLocale = idLocale
                apporto.IDStruttura = idStruttura
                apporto.Crono = crono
                apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                apporto.tipoApporto = Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                apporto.descrizione = "Aggetto orizzontale"
                apporto.GUIDApporti = .GUIDApporti
                apporto.writeOnDB(Nothing, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
            End If


            ' Follows the horizontal case but scales the fin with H = 1. A given angle of 30 gives
            ' b = tan(30°) ≈ 0.577, and dimensions give b = d, H = h, so in both branches b/H is
            ' the tangent of the angle.
            If finestra.aggetti_verticali.b <> "" AndAlso Val(finestra.aggetti_verticali.b) > 0 OrElse (finestra.aggetti_verticali.d <> "" And finestra.aggetti_verticali.h <> "") Then
                crono += 1
                Dim aggetto_a As Double  'angolo
                Dim aggetto_b As Double  'larghezza
                Dim aggetto_H As Double 'distanza
                If finestra.aggetti_verticali.b <> "" AndAlso Val(finestra.aggetti_verticali.b) > 0 Then
                    aggetto_a = Val(finestra.aggetti_verticali.b)
                    aggetto_H = 1 'distanza

                    aggetto_b = Tan(PI * aggetto_a / 180)
                Else
                    aggetto_b = Val(finestra.aggetti_verticali.d)
                    aggetto_H = Val(finestra.aggetti_verticali.h)
                End If

                Dim apporto As New Archivi.clApportoSolare
                ' B is stored as 0, c takes the H value and d takes the b value. The row is always
                ' typed as the left fin.
                apporto.AggettoVerticale_B = 0
                apporto.AggettoVerticale_c = aggetto_H
                apporto.AggettoVerticale_d = aggetto_b
                apporto.IDZona = idZona
                apporto.IDLocale = idLocale
                apporto.IDStruttura = idStruttura
                apporto.Crono = crono
                apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                apporto.tipoApporto = Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
                apporto.descrizione = "Aggetto verticale"
                apporto.GUIDApporti = .GUIDApporti
                apporto.writeOnDB(Nothing, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
            End If


            ' If no row was attempted, the key is cleared so the record points at no shading rows.
            ' crono is raised before each write, so a write that fails under Resume Next still
            ' leaves the key set.
            If crono = 0 Then .GUIDApporti = ""
        End With
        Return m_Dispersione
    End Function

    ''' <summary>
    ''' Takes the same steps as the single-window builder, but finestra is a typed double-window
    ''' element, so its members are checked at compile time.
    ''' </summary>
    Private Function CreaDispersioneFinestraDoppia(ByVal progettoCorrente As Archivi.clProgetto,
                                               ByVal folderTemp As String,
                                               ByVal idStruttura As Integer,
                                               ByVal U As Double,
                                               ByVal nomeFinestra As String,
                                               ByVal Area As Double,
                                               ByVal idZona As Integer,
                                               ByVal idLocale As Integer,
                                               ByVal finestra As CENED_1_2.elemento_trasparente_doppio) As Archivi.Edificio.clDispersione_11300
        ' As in the single-window builder, errors are skipped and never reach the caller.
        On Error Resume Next

        Dim m_Dispersione As New Archivi.Edificio.clDispersione_11300
        With m_Dispersione
            .IDZona = idZona
            .IDLocale = idLocale
            .Elemento_Disperdente = nomeFinestra
            .IDStruttura = idStruttura
            .U = U
            .tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Finestra

            .tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Finestra
            .Verso = "Esterno"
            ' "H" maps to "-" and each "O" becomes "W" before gamma is derived from the exposure.
            .Direzione = IIf(finestra.esposizione = "H", "-", finestra.esposizione)
            .Direzione = .Direzione.Replace("O", "W")

            .AreaLorda = Area
            .AreaNetta = Area
            .Includi_Apportosolare = (.Verso = "Esterno")
            .schermo_OpacaPrecalcolata = 0


            ' An empty or non-numeric quantity gives 0 elements.
            .NElementi = Val(finestra.quantita)

            If .Verso = "Esterno" Then .gamma = Archivi.Edificio.clDispersione_11300.From_Orientamento_To_Gamma(.Direzione)
            ' beta is 0 only for exposure "-" and 90 for any other exposure.
            .beta = IIf(.Direzione = "-", 0, 90)

            .e = 1

            .tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Finestra
            ' This key links up to three shading rows below to the returned record.
            .GUIDApporti = "_IG_" & System.Guid.NewGuid.ToString

            Dim crono As Integer = 0
            Dim angolo As Double
            Dim d As Double
            Dim h As Double
            ' A positive x takes priority, otherwise both d and h must be non-empty.
            If finestra.ostruzioni.x <> "" AndAlso Val(finestra.ostruzioni.x) > 0 OrElse (finestra.ostruzioni.d <> "" And finestra.ostruzioni.h <> "") Then
                crono += 1
                If finestra.ostruzioni.x <> "" AndAlso Val(finestra.ostruzioni.x) > 0 Then
                    angolo = Val(finestra.ostruzioni.x)
                Else
                    d = Val(finestra.ostruzioni.d)
                    h = Val(finestra.ostruzioni.h)
                    ' Converts to degrees. For example, h = 3 and d = 3 give 45. With d = 0 the
                    ' result is 90, with h = 0 it is 0.
                    angolo = If(h = 0, 0, 180 / PI * Atan(h / d))
                End If

                Dim apporto As New Archivi.clApportoSolare
                apporto.indexConsideraOstacolo = 0
                apporto.OstruzioneEsterna_Angolo = angolo
                apporto.OstruzioneEsterna_d = d
                apporto.OstruzioneEsterna_h = h
                apporto.IDZona = idZona
                apporto.IDLocale = idLocale
                apporto.IDStruttura = idStruttura
                apporto.Crono = crono
                apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                apporto.tipoApporto = Archivi.clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                apporto.descrizione = "Ostruzione"
                apporto.GUIDApporti = .GUIDApporti
                apporto.writeOnDB(Nothing, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
            End If

            If finestra.aggetti_orizzontali.a <> "" AndAlso Val(finestra.aggetti_orizzontali.a) > 0 OrElse (finestra.aggetti_orizzontali.d <> "" And finestra.aggetti_orizzontali.h <> "") Then
                crono += 1
                Dim aggetto_a As Double  'angolo
                Dim aggetto_b As Double  'larghezza
                Dim aggetto_H As Double 'distanza
                If finestra.aggetti_orizzontali.a <> "" AndAlso Val(finestra.aggetti_orizzontali.a) > 0 Then
                    aggetto_a = Val(finestra.aggetti_orizzontali.a)
                    ' H is fixed at 2 so that angle input and d/h input give the same b/H ratio,
                    ' tan(a)/2.
                    aggetto_H = 2 'distanza

                    aggetto_b = Tan(PI * aggetto_a / 180)
                Else
                    aggetto_b = Val(finestra.aggetti_orizzontali.d)
                    aggetto_H = Val(finestra.aggetti_orizzontali.h) * 2
                End If

                Dim apporto As New Archivi.clApportoSolare
                apporto.AggettoOrizzontale_a = 0
                apporto.AggettoOrizzontale_b = aggetto_b
                apporto.AggettoOrizzontale_H = aggetto_H
                apporto.IDZona = idZona
                apporto.IDLocale = idLocale
                apporto.IDStruttura = idStruttura
                apporto.Crono = crono
                apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                apporto.tipoApporto = Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                apporto.descrizione = "Aggetto orizzontale"
                apporto.GUIDApporti = .GUIDApporti
                apporto.writeOnDB(Nothing, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
            End If


            If finestra.aggetti_verticali.b <> "" AndAlso Val(finestra.aggetti_verticali.b) > 0 OrElse (finestra.aggetti_verticali.d <> "" And finestra.aggetti_verticali.h <> "") Then
                crono += 1
                Dim aggetto_a As Double  'angolo
                Dim aggetto_b As Double  'larghezza
                Dim aggetto_H As Double 'distanza
                If finestra.aggetti_verticali.b <> "" AndAlso Val(finestra.aggetti_verticali.b) > 0 Then
                    aggetto_a = Val(finestra.aggetti_verticali.b)
                    ' H is fixed at 1 so that b/H equals the tangent of the given angle, as d/h
                    ' does in the other branch.
                    aggetto_H = 1 'distanza

                    aggetto_b = Tan(PI * aggetto_a / 180)
                Else
                    aggetto_b = Val(finestra.aggetti_verticali.d)
                    aggetto_H = Val(finestra.aggetti_verticali.h)
                End If

                Dim apporto As New Archivi.clApportoSolare
                apporto.AggettoVerticale_B = 0
                apporto.AggettoVerticale_c = aggetto_H
                apporto.AggettoVerticale_d = aggetto_b
                apporto.IDZona = idZona
                apporto.IDLocale = idLocale
                apporto.IDStruttura = idStruttura
                apporto.Crono = crono
                apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                apporto.tipoApporto = Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
                apporto.descrizione = "Aggetto verticale"
                apporto.GUIDApporti = .GUIDApporti
                apporto.writeOnDB(Nothing, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
            End If


            ' The key is cleared when no row was attempted, so the record points at no shading
            ' data.
            If crono = 0 Then .GUIDApporti = ""
        End With
        Return m_Dispersione
    End Function

#End Region

End Module

End Namespace
