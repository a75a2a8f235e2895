' Models one ground-contact floor element. It holds the floor's geometry, soil and insulation
' inputs and the names and U values of up to four linked opaque structures. It computes the ground
' heat-transfer coefficient Ub and its intermediate terms, and saves everything to the Pavimenti
' table of a SQL Server Compact database and to XML. The calculation runs RicalcolaPavimento, then
' calcolaBPrimo, calcolaUbf and calcolaUb, then calcolaUbw and calcolaUb again; each step writes
' public fields that later steps read, so the order matters. Rows are loaded through
' RetrieveFromId or RecuperaDatiPavimento and saved through WriteOnDB or registraCampi, with
' saveDataOnRecord binding the parameters. Shared helpers push changes of linked structures or
' materials into every floor that references them, and ToXML_Cened20 writes the input file for an
' external ground-calculation service.
Imports ClipperLib
Imports System.Data.SqlServerCe
Imports LOGICAL.Archivi
Imports System.ComponentModel
Imports System.Drawing
Imports LOGICAL
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.BonusFiscali

Namespace Elementi
    ''' <summary>
    ''' Classe con la rappresentazione di un pavimento generico IT.A.CA.
    ''' </summary>
    ''' <remarks>Implementazione del 20 maggio 2014</remarks>
    Public Class Pavimento
        Inherits Base
        Implements System.Xml.Serialization.IXmlSerializable

        ''' <summary>
        ''' Together with oldId, lets RetrieveFromId skip a repeated query: the early return needs
        ''' this flag set and the same nonzero id on both sides.
        ''' </summary>
        Private p_CaricataDaDb As Boolean
        Private oldId As Integer

        ''' <summary>
        ''' Il pavimento ha un terreno verso il quale disperde
        ''' </summary>
        Public Property boolPorzioneInterrataAssente As Boolean = False

        ''' <summary>
        ''' Soletta sospesa
        ''' </summary>
        Public Property SolettaSospesa As String = ""

        ''' <summary>
        ''' Parete perimetrale controterra
        ''' </summary>
        Public Property ParetePerimetraleControterra As String = ""

        ''' <summary>
        ''' Parete verso esterno e sopra il terreno
        ''' </summary>
        Public Property PareteVsEsternoSopraTerreno As String = ""

        ''' <summary>
        ''' Pavimento controterra
        ''' </summary>
        Public Property PavimentoControterra As String = ""


        ''' <summary>
        ''' Si o NO alla ripartizione di Ùprimo al singolo ambiente su cui insiste
        ''' </summary>
        Public Property boolRipartizioneUperAmbientiSingoli As Boolean = False

        ''' <summary>
        ''' Se semplice è 0 metri quadri; se multi ambiente è l'area degli ambienti interrati NON riscaldati
        ''' </summary>
        Public Property Ae As Double

        ''' <summary>
        ''' Used only when Ub is split into edge and interior values in calcolaUbe_Ubi, and exported
        ''' as b_e. It enters the ratio (b + dt)/(0.5·Bprimo + dt), which sets how much lower the
        ''' interior value is than the edge value.
        ''' </summary>
        Public b As Double
        ''' <summary>
        ''' Only the side-by-side basement type reads it. It weights the heated part of Ub and
        ''' replaces A as the total in the Ube/Ubi split, so it is expected to lie between 0 and A.
        ''' </summary>
        Public Ar As Double 'Area dell'ambiente riscaldato, per piano interrato costituito da abienti affiancati riscaldati
        ''' <summary>
        ''' Read only by the type with a heated room above the basement. The depth z - Zh is treated
        ''' as lying behind the suspended slab, while Zh·P·Ubw/A is added to Ub directly.
        ''' </summary>
        Public Zh As Double

        'Trasmittanze delle opache collegate [w/m2k]
        Public U_SolettaSospesa As Double
        ''' <summary>
        ''' U values of the linked structures, copied from the structure record by
        ''' AggiornaOpaca_RecordStrutturaVersoTerreno. RecuperaDatiPavimento loads each one only
        ''' when the stored value is positive, so a zero in the database leaves the in-memory value
        ''' unchanged. The perimeter wall value is inverted in calcolaUbw as Rw = 1/U.
        ''' </summary>
        Public U_ParetePerimetraleControterra As Double
        ''' <summary>
        ''' Enters Ux for the crawl space and, multiplied by Hpav·P (exposed wall height times
        ''' perimeter), the denominators of the unheated-basement formulas.
        ''' </summary>
        Public U_PareteVsEsternoSopraTerreno As Double
        Public U_PavimentoControterra As Double

        ''' <summary>
        ''' Sum of the thermal resistances of the ground-floor structure's layers, returned by
        ''' Somma_R_PerCalcolo_dt. Multiplied by Lambda_Terreno, it becomes the floor's share of the
        ''' equivalent thickness dt_dg.
        ''' </summary>
        Public rbf As Double 'rbf controterra
        ''' <summary>
        ''' rn and dprimo are recomputed by calcolaUbf only when TipoIsol is nonzero: rn =
        ''' dn/Lambda_Isol, and dprimo = (rn - dn/Lambda_Terreno)·Lambda_Terreno is the extra soil
        ''' thickness the edge insulation is worth. Both are reset to 0 otherwise.
        ''' </summary>
        Public rn As Single 'rn rapporto R isolante
        Public dprimo As Single 'spessore equivalente
        ''' <summary>
        ''' Ux and Uve_Aperture are filled only for the crawl-space type, and are zeroed when its
        ''' geometry is incomplete. Uve, Ubr and Ubnr belong to the basement types, and Ube and Ubi
        ''' only to the per-room split.
        ''' </summary>
        Public Ux As Single '[w/m2k]
        Public Uve_Aperture As Single '[w/m2k]
        Public Uve As Double '[w/m2k]
        Public Ubr As Double '[w/m2k]
        Public Ubnr As Double '[w/m2k]
        Public Ube As Double '[w/m2k]
        Public Ubi As Double '[w/m2k]

        ''' <summary>
        ''' Folder used to derive the relation database name for queries that open their own
        ''' connection. Only the two-argument constructor sets it.
        ''' </summary>
        Private foldertemp As String = ""

        ''' <summary>
        ''' Valore automatico 0=no 1=yes. Serve a capire se il Pavimento lo ha inserito Teko o l'utente manualmente
        ''' Utilizzata SOLO nella congruenza epix
        ''' </summary>
        Public Property Automatico As Boolean

        ''' <summary>
        ''' Lock a livello Pavimento Su Terra. Indica se lo aggiorni via ricalcolo congrue o no
        ''' </summary>
        Public Property LockPavimentoSuTerra As Boolean

        ''' <summary>
        ''' Lock a livello parete perimetrale controterra. Indica se lo aggiorni via ricalcolo congrue o no
        ''' </summary>
        Public Property LockParetiPerimetrali As Boolean

        ''' <summary>
        ''' Lock a livello pavimento interno non controterra. Indica se lo aggiorni via ricalcolo congrue o no
        ''' </summary>
        Public Property LockPavimentoInterno As Boolean


        ''' <summary>
        ''' Stored in the OggettoIntervento column. Verifica_Ht reads and writes the same column
        ''' directly by id.
        ''' </summary>
        Public Property StrutturaOggettoIntervento As Boolean

        ''' <summary>
        ''' Colore del riempimento in schema DC
        ''' </summary>
        ''' <remarks>
        ''' Implementato per supportare la ricostruzione dello schema con devDept.Eyeshot
        ''' </remarks>
        Public Property ColoreFill As Integer

        ''' <summary>
        ''' Trasmittanza prima della riqualificazione. E' popolata
        ''' solo in caso di ogg. intervento ovvero strutture disperdenti verso l'esterno
        ''' </summary>
        Public Property Uprima As Double

        ''' <summary>
        ''' Project context. Ulimite reads its date and flags, calcolaUb falls back to its
        ''' municipality wind speed, and RecuperaDatiPavimento copies the year and climate-zone
        ''' index from it when it is set.
        ''' </summary>
        Public Property progettoCorrente As clProgetto

        'tempi caratteristici
        Public Property dt_dg As Single '[m]

        ''' <summary>
        ''' A and P are the floor area and exposed perimeter. calcolaBPrimo turns them into Bprimo =
        ''' A/(P/2), e.g. A 100 and P 40 give 5.
        ''' </summary>
        Public Property A As Single  'Area
        Public Property P As Single  'Periemtro [m]
        ''' <summary>
        ''' After calcolaBPrimo this is at least 2 unless it became NaN or Infinity, in which case
        ''' it is set to 0; a zero makes the crawl-space branch of calcolaUb clear its results.
        ''' </summary>
        Public Property Bprimo As Single  'Lunghezza caratteristica[m]

        ''' <summary>
        ''' Selects the formula in calcolaUbf, calcolaUbw, calcolaUb and calcolaUbe_Ubi, and the
        ''' argument set in ToXML_Cened20. It is stored as an integer in the Tipo column.
        ''' </summary>
        Public Property Tipo As E_TIPO_PAVI = E_TIPO_PAVI.PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA
        ''' <summary>
        ''' Soil conductivity in W/mK. It scales dt_dg, dw, U0 and DPsi. In the export it is
        ''' replaced by the ground structure's listed value when the two differ by less than 0.01.
        ''' </summary>
        Public Property Lambda_Terreno As Single 'Conduttività del terreno
        ''' <summary>
        ''' dn is used in metres in calcolaUbf (dn/Lambda_Isol) and exported in millimetres
        ''' (dn·1000), so 0.05 is sent as 50.
        ''' </summary>
        Public Property dn As Single 'Spessore isolante perimetrale
        ''' <summary>
        ''' Extent of the edge insulation. The horizontal case uses D and the vertical case uses 2·D
        ''' inside the DPsi logarithms.
        ''' </summary>
        Public Property D As Single 'Larghezza isolante perimetrale
        Public Property Lambda_Isol As Single
        ''' <summary>
        ''' Wall thickness in millimetres. calcolaUbf divides it by 1000 before adding it to dt_dg,
        ''' and calcolaUbw returns early, leaving Ubw unchanged, when it is zero.
        ''' </summary>
        Public Property w As Single 'Spessore pareti
        ''' <summary>
        ''' Vent opening area, used only by the crawl-space type in Uve_Aperture =
        ''' 1450·Epsilon·v·fw/Bprimo. A NaN or Infinity is saved as 0.
        ''' </summary>
        Public Property Epsilon As Single 'Area aperture di ventilazione
        Public Property Hpav As Single
        ''' <summary>
        ''' Picks the shielding factor fw in calcolaUb: protected 0.02, average 0.05, exposed 0.1.
        ''' The export sends the enum value plus one.
        ''' </summary>
        Public Property ProtVento As E_TIPO_PROTEZIONE_VENTO
        ''' <summary>
        ''' Zero means unset. calcolaUb then replaces it with the municipality wind speed and keeps
        ''' that value, so it is saved with the record.
        ''' </summary>
        Public Property VelMediaVento As Single
        ''' <summary>
        ''' Any nonzero value counts as edge insulation where the code tests If TipoIsol.
        ''' </summary>
        Public Property TipoIsol As E_TIPO_ISOLAMENTO = E_TIPO_ISOLAMENTO.PAVIMENTO_NON_ISOLATO_O_UNIFORMEMENTE_ISOLATO

        ''' <summary>
        ''' Values 0 to 5 have descriptions and formulas in calcolaUb. Values 6 to 11 match no Case
        ''' there, take the general branches of calcolaUbf, and make DaEnumAStringa_TIPO return
        ''' Nothing.
        ''' </summary>
        Enum E_TIPO_PAVI
            <Description("Pavimento appoggiato su terreno (controterra)")> PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA
            <Description("Pavimento su spazio aerato (intercapedine)")> PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE
            <Description("Pavimento su piano interrato riscaldato")> PIANO_INTERRATO_RISCALDATO
            <Description("Pavimento su piano interrato non riscaldato")> PIANO_INTERRATO_NON_RISCALDATO
            <Description("Pavimento su piano interrato e ambiente riscaldato sovrastante con solaio sotto il piano campagna")> PIANO_INTERRATO_AMBIENTE_RISCALDATO_SOVRASTANTE_CON_SOLAIO
            <Description("Pavimento su piano interrato costituito da ambienti affiancati riscaldati e non riscaldati")> PIANO_INTERRATO_COSTITUITO_AMBIENTI_AFFIANCATI_RISCALDATI_E_NON
            ' named by part 016 (IG)
            A_terreno = 6
            Controterra = 7
            ControTerraPerimetraleETerra = 8
            ControterraSuSuolo = 9
            SuPiani = 10
            SuPianiETerra = 11
        End Enum

        ''' <summary>
        ''' Zero gives DPsi = 0; 1 and 2 select the horizontal or the vertical DPsi formula. The
        ''' export sends value + 1.
        ''' </summary>
        Public Enum E_TIPO_ISOLAMENTO
            <Description("Pavimento non isolato o uniformemente isolato")> PAVIMENTO_NON_ISOLATO_O_UNIFORMEMENTE_ISOLATO = 0
            <Description("Pavimento con isolamento perimetrale orizzontale")> PAVIMENTO_CON_ISOLAMENTO_PERIMETRALE_ORIZZONTALE = 1
            <Description("Pavimento con isolamento perimetrale verticale")> PAVIMENTO_CON_ISOLAMENTO_PERIMETRALE_VERTICALE = 2
        End Enum

        ''' <summary>
        ''' Indexes the wind shielding factor used only by the crawl-space formula.
        ''' </summary>
        Public Enum E_TIPO_PROTEZIONE_VENTO
            <Description("Protetta")> PROTETTA = 0
            <Description("Media")> MEDIA = 1
            <Description("Esposta")> ESPOSTA = 2
        End Enum

        ''' <summary>
        ''' Names the role a linked opaque structure plays in a floor.
        ''' AggiornaOpaca_RecordStrutturaVersoTerreno uses it to choose both the column searched and
        ''' the pair of fields updated.
        ''' </summary>
        Public Enum e_Opaca
            <Description("Soletta sospesa")> SOLETTASOSPESA = 0
            <Description("Pavimento controterra")> PAVIMENTOCONTROTERRA = 1
            <Description("Parete verso esterno e sopra il terreno")> PARETEVSESTERNOSOPRATERRENO = 2
            <Description("Parete perimetrale controterra")> PARETEPERIMETRALECONTROTERRA = 3

        End Enum

        ''' <summary>
        ''' Returns the limit U for a floor toward the ground. It configures a ULimiteStruttura and
        ''' asks it for the existing-state limit, using the project's DIA date as the reference
        ''' date.
        ''' </summary>
        Public Function Ulimite() As Double
            Dim retVal As Double

            'Nuovo arcompatibile con progetto vecchio
            Dim obj As New ULimiteStruttura(foldertemp) With {
                .CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento,
                .Verso = ClGlobal.E_VERSO.TERRENO}
            'controllo sulla data
            Dim datacalcolo = progettoCorrente.DataDIA
            ' Certification-only projects without the SuperBonus flag use a fixed reference date
            ' instead of the project date; the structure category and direction stay the same.
            If progettoCorrente.SoloCERTIFICAZIONE AndAlso Not progettoCorrente.SuperBonus Then
                datacalcolo = New Date(2021, 1, 1)
            End If
            obj.E_UnaStruttura_Relazione(progettoCorrente, datacalcolo, "")
            retVal = obj.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
            obj = Nothing

            Return retVal

        End Function

        ''' <summary>
        ''' Combines Ubf, Ubw and the linked U values into Ub according to Tipo, clears non-finite
        ''' results, applies valoreGw and optionally splits Ub per room. It needs Ubf, and for
        ''' basement types Ubw, already computed. It is called from calcolaUbf and again from
        ''' calcolaUbw, and only the second call sees the fresh Ubw.
        ''' </summary>
        Public Sub calcolaUb()
            ' A failing statement is skipped and the next one runs, so a failed step leaves the
            ' previous field value in place. Floating-point division by zero does not raise; the
            ' IsInfinity/IsNaN check below handles it instead.
            On Error Resume Next

            'Equazione 9.1
            Select Case Tipo
                Case E_TIPO_PAVI.PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA
                    ' On soil the result is Ubf itself, so Ubw and the linked U values do not
                    ' affect this type.
                    Ub = Ubf

                ' Crawl space. Example: Epsilon 0.003, v 4, fw 0.05, Bprimo 5 give Uve_Aperture
                ' 0.174. Ug adds the buried wall to Ubf as Ubf + z·Ubw·P/A. Ux adds the exposed
                ' wall as 2·Hpav·Uw/Bprimo plus the vents. Ub is then the series sum 1/(1/Uf +
                ' 1/(Ug + Ux)) with the suspended slab.
                Case E_TIPO_PAVI.PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE
                    'equazione Punto 7.1 EN ISO 13370

                    'per prima cosa calcolo R_vocespaziapeata
                    Dim Epsilon_e As Single
                    ' A ProtVento outside 0 to 2 leaves Epsilon_e at 0, which zeroes the
                    ' ventilation term.
                    Select Case ProtVento
                        Case E_TIPO_PROTEZIONE_VENTO.PROTETTA
                            Epsilon_e = 0.02
                        Case E_TIPO_PROTEZIONE_VENTO.MEDIA
                            Epsilon_e = 0.05
                        Case E_TIPO_PROTEZIONE_VENTO.ESPOSTA
                            Epsilon_e = 0.1
                    End Select

                    'Se è 0 l'utente non ha definito X metri al secondo
                    If VelMediaVento = 0 Then VelMediaVento = progettoCorrente.istanzaComune.Velvento_2013

                    '15.03.2019.RM: Se non ho larghezza totale e profondità del pavimento allora ho trasmittanza
                    'della soletta Uf, quindi z=0 e tutto il resto della struttura su terreno lo ignoro. Necessita una PATCH su soletta sospesa
                    If Bprimo <> 0 And dt_dg <> 0 Then
                        'equazione 11.1
                        Uve_Aperture = 1450 * Epsilon * VelMediaVento * Epsilon_e / Bprimo

                        'Equazione 12.1
                        Ug = Ubf + z * Ubw * P / A

                        'Qui inizia la trafila per Ux
                        'Priam Uveaperta
                        'Ora mancano solo Ui ovvero la trasmittanza della soletta sospesa e Upareteperimtraleaperta
                        Ux = 2 * Hpav * (U_PareteVsEsternoSopraTerreno / Bprimo) + Uve_Aperture

                        'Equazione 7.1 
                        Ub = 1 / (1 / U_SolettaSospesa + 1 / (Ug + Ux))
                    Else
                        'Prima operazione pulizia necessaria
                        Uve_Aperture = 0
                        ' Zeroing before Exit Sub keeps values from an earlier geometry from being
                        ' saved. Leaving here also skips the valoreGw multiplier and the per-room
                        ' split.
                        Ug = 0
                        Ux = 0
                        Ub = 0
                        Exit Sub

                    End If

                ' Heated basement: the buried wall loss is spread over the floor area. Example:
                ' Ubf 0.4, z 2, Ubw 0.5, P 40, A 100 give 0.4 + 2·0.5·40/100 = 0.8.
                Case E_TIPO_PAVI.PIANO_INTERRATO_RISCALDATO
                    Ub = Ubf + z * Ubw * P / A
                ' Unheated basement. Uve = 0.33·n·Volume is the ventilation conductance, with n
                ' defaulting to 0.3. Floor, buried walls, exposed walls and ventilation conduct in
                ' parallel per unit of A, and that total is placed in series with the slab above.
                Case E_TIPO_PAVI.PIANO_INTERRATO_NON_RISCALDATO
                    'Appendice D comma D.4
                    Uve = 0.33 * n * Volume
                    ' A zero U_SolettaSospesa makes 1/0 infinite, so the whole expression drops to
                    ' 0 rather than raising.
                    Ub = 1 / (1 / U_SolettaSospesa + A / (A * Ubf + z * Ubw * P + Hpav * P * U_PareteVsEsternoSopraTerreno + Uve))
                ' Heated room above the basement: only the wall depth z - Zh lies behind the slab.
                ' The upper Zh of wall loses heat directly and is added after the series term as
                ' Zh·P·Ubw/A.
                Case E_TIPO_PAVI.PIANO_INTERRATO_AMBIENTE_RISCALDATO_SOVRASTANTE_CON_SOLAIO
                    'Appendice D comma D.4
                    Uve = 0.33 * n * Volume

                    'Al momento in cui viene progettata e scritta questa istruzione
                    'non c'e traccia nella ragione trasmittanza del termine Ui perchè la formula
                    'è scritta semplificata arrivando diretto ad 'Ub'. Il termine "U_SolettaSopesa" è un refuso
                    'e sta per l'Ui che corrisponede 11.1 e che rappresenta la trasmittanza del 'solaio sospeso'
                    Dim num As Double = 1 / (1 / U_SolettaSospesa + A / (A * Ubf + (z - Zh) * P * Ubw + Uve))
                    Ub = num + Zh * P * Ubw / A
                ' Side-by-side heated and unheated rooms. Ubr uses the heated formula and Ubnr the
                ' unheated one, and Ub is their area-weighted mean. Example: A 100, Ar 60, Ubr
                ' 0.8, Ubnr 0.3 give (48 + 12)/100 = 0.6.
                Case E_TIPO_PAVI.PIANO_INTERRATO_COSTITUITO_AMBIENTI_AFFIANCATI_RISCALDATI_E_NON
                    'Appendice D comma D.5'

                    Ubr = (Ubf + z * Ubw * P / A)
                    Uve = 0.33 * n * Volume
                    Ubnr = 1 / (1 / U_SolettaSospesa + A / (A * Ubf + z * Ubw * P + Hpav * P * U_PareteVsEsternoSopraTerreno + Uve))
                    'ricorda che A rappresenta il totale
                    Ub = ((Ubr * Ar) + (A - Ar) * Ubnr) / A

            End Select
            ' Any non-finite result from a zero divisor becomes 0 before the Gw multiplier.
            If Single.IsInfinity(Ub) Or Single.IsNaN(Ub) Then Ub = 0
            ' valoreGw defaults to 1 and is applied after the cleanup, so the stored Ub already
            ' includes it.
            Ub = Ub * valoreGw

            'Vedo se calcolare Ube e Ubi
            If boolRipartizioneUperAmbientiSingoli Then calcolaUbe_Ubi()

        End Sub

        ''' <summary>
        ''' Splits Ub between the edge strip Ae (Ube) and the rest (Ubi) so that Ube·Ae + Ubi·(total
        ''' - Ae) = total·Ub. The ratio Ubi/Ube is (b + dt)/(0.5·Bprimo + dt). Example: A 100, Ae
        ''' 20, b 1, dt 1.3, Bprimo 5, Ub 0.6 give Ube = 60/(80·2.3/3.8 + 20) ≈ 0.877 and Ubi = (60
        ''' - 17.5)/80 ≈ 0.531.
        ''' </summary>
        Private Sub calcolaUbe_Ubi()
            On Error Resume Next
            ' For the side-by-side type, the heated area Ar is the total being split instead of A.
            If Tipo = E_TIPO_PAVI.PIANO_INTERRATO_COSTITUITO_AMBIENTI_AFFIANCATI_RISCALDATI_E_NON Then
                Ube = Ar * Ub / ((Ar - Ae) * (b + dt_dg) / (0.5 * Bprimo + dt_dg) + Ae)
                ' When Ae equals the total area the divisor is zero, and the result is Infinity or
                ' NaN; this method does not check for it.
                Ubi = (Ar * Ub - Ube * Ae) / (Ar - Ae)

            Else
                Ube = A * Ub / ((A - Ae) * (b + dt_dg) / (0.5 * Bprimo + dt_dg) + Ae)
                Ubi = (A * Ub - Ube * Ae) / (A - Ae)
            End If

        End Sub


        ''' <summary>
        ''' Computes the equivalent thickness dt_dg, the base value U0 and the edge correction DPsi,
        ''' sets Ubf = U0 + DPsi·P/A, then calls calcolaUb. It needs Bprimo already set, which is
        ''' why calcolaBPrimo calls it. cnn may be Nothing, in which case the resistance lookup
        ''' opens its own connection.
        ''' </summary>
        Public Sub calcolaUbf(cnn As SqlCeConnection)
            On Error Resume Next

            ' A crawl space shallower than 0.5 m is treated as having no buried depth. z is
            ' overwritten, so 0 is what gets saved.
            If Tipo = E_TIPO_PAVI.PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE And z < 0.5 Then
                z = 0
            End If

            'espressione presa dal decreto 6/8/2020
            rbf = Somma_R_PerCalcolo_dt(PavimentoControterra, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), EscludiLambda, cnn)
            '*********************************************
            dt_dg = w / (1000) + Lambda_Terreno * rbf
            '*********************************************
            If dt_dg = 0 Then
                ' A zero equivalent thickness would divide by zero in U0. Returning leaves U0,
                ' DPsi, Ubf and Ub at their previous values and skips calcolaUb. Example of the
                ' value above: w 300 mm, Lambda_Terreno 2, rbf 0.5 give 0.3 + 1.0 = 1.3 m.
                Return
            End If


            ' Chooses between the logarithmic formula and the linear one. It is true when the
            ' total equivalent thickness, dt plus half the relevant depth, is below Bprimo. On
            ' soil the depth is ignored, and above a heated room only z - Zh counts.
            Dim LogicheBool As Boolean = False
            Select Case Tipo
                Case E_TIPO_PAVI.PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA
                    LogicheBool = (dt_dg < Bprimo)
                Case E_TIPO_PAVI.PIANO_INTERRATO_AMBIENTE_RISCALDATO_SOVRASTANTE_CON_SOLAIO
                    LogicheBool = ((dt_dg + (z - Zh) / 2) < Bprimo)
                Case Else
                    LogicheBool = ((dt_dg + z / 2) < Bprimo)
            End Select
            '**************************************************

            'Appendice D comma D.0
            Select Case Tipo
                Case E_TIPO_PAVI.PIANO_INTERRATO_AMBIENTE_RISCALDATO_SOVRASTANTE_CON_SOLAIO
                    'Derivato Punto 6.0
                    If LogicheBool Then
                        U0 = 2 * Lambda_Terreno / (Math.PI * Bprimo + dt_dg) * Math.Log(Math.PI * Bprimo / (dt_dg + (z - Zh) / 2) + 1)
                    Else
                        U0 = Lambda_Terreno / (0.457 * Bprimo + (dt_dg + (z - Zh) / 2))
                    End If
                Case Else
                    If LogicheBool Then
                        ' Example with Lambda_Terreno 2, Bprimo 5, dt 1.3, z 0: 4/(15.708 +
                        ' 1.3)·ln(15.708/1.3 + 1) = 0.235·2.571 ≈ 0.60.
                        U0 = 2 * Lambda_Terreno / (Math.PI * Bprimo + dt_dg) * Math.Log(Math.PI * Bprimo / (dt_dg + z / 2) + 1)
                    Else
                        ' Thick floors relative to their size take the linear form. Example:
                        ' Lambda_Terreno 2, Bprimo 2, dt 3, z 0 give 2/(0.914 + 3) ≈ 0.51.
                        U0 = Lambda_Terreno / (0.457 * Bprimo + (dt_dg + z / 2))
                    End If
            End Select

            'PUNTO 6.4 UNI ENV ISO 13370
            If TipoIsol Then
                ' dn/Lambda_Isol is the resistance of the edge insulation. Subtracting the soil it
                ' replaces (dn/Lambda_Terreno) and multiplying by the soil conductivity gives
                ' dprimo. Example: dn 0.05, Lambda_Isol 0.035, Lambda_Terreno 2 give rn ≈ 1.429
                ' and dprimo = (1.429 - 0.025)·2 ≈ 2.81 m.
                rn = dn / Lambda_Isol
                dprimo = (rn - dn / Lambda_Terreno) * Lambda_Terreno
            Else
                rn = 0
                dprimo = 0
            End If
            'Appendice D comma D.2	
            Select Case TipoIsol
                Case E_TIPO_ISOLAMENTO.PAVIMENTO_NON_ISOLATO_O_UNIFORMEMENTE_ISOLATO
                    ' With edge insulation, DPsi is negative because the insulated term ln(D/(dt +
                    ' dprimo) + 1) is smaller than the uninsulated one. A D of 0 makes both
                    ' logarithms 0, so DPsi is 0.
                    DPsi = 0
                Case E_TIPO_ISOLAMENTO.PAVIMENTO_CON_ISOLAMENTO_PERIMETRALE_ORIZZONTALE
                    DPsi = -Lambda_Terreno / Math.PI * (Math.Log(D / dt_dg + 1) - Math.Log(D / (dt_dg + dprimo) + 1))
                Case E_TIPO_ISOLAMENTO.PAVIMENTO_CON_ISOLAMENTO_PERIMETRALE_VERTICALE
                    DPsi = -Lambda_Terreno / Math.PI * (Math.Log(2 * D / dt_dg + 1) - Math.Log(2 * D / (dt_dg + dprimo) + 1))
            End Select

            ' DPsi is per metre of perimeter, so P/A spreads it over the floor. Example: DPsi
            ' -0.1, P 40, A 100 give a correction of -0.04.
            Ubf = U0 + DPsi * (P / A)
            If Single.IsInfinity(Ubf) Or Single.IsNaN(Ubf) Then Ubf = 0
            ' At this point calcolaUb still reads the Ubw of the previous calculation.
            ' RicalcolaPavimento follows with calcolaUbw, which calls calcolaUb again with the new
            ' value.
            calcolaUb()

        End Sub

        ''' <summary>
        ''' Full recalculation in dependency order. calcolaBPrimo sets Bprimo and runs calcolaUbf,
        ''' which sets dt_dg and Ubf and gives a first Ub. calcolaUbw then uses that dt_dg for Ubw
        ''' and recomputes Ub. Calling only one of the two leaves Ub based on earlier data.
        ''' </summary>
        Public Sub RicalcolaPavimento(cnn As SqlCeConnection)
            On Error Resume Next

            'Equazione 7.5 
            calcolaBPrimo(cnn)

            'Equazione 10.1
            calcolaUbw()

        End Sub

        ''' <summary>
        ''' Bprimo is the area over half the perimeter: A 100 and P 40 give 5. A zero perimeter is
        ''' taken as 20, and any result below 2 is raised to 2, so A 2 and P 10 (0.4) become 2.
        ''' </summary>
        Public Sub calcolaBPrimo(cnn As SqlCeConnection)
            On Error Resume Next
            If P <> 0 Then
                Bprimo = A / (P / 2)
            Else
                Bprimo = 20
            End If

            If Bprimo < 2 Then Bprimo = 2

            ' Only a non-finite A or P reaches this check, because NaN fails the comparison with 2
            ' and is not raised.
            If Single.IsInfinity(Bprimo) Or Single.IsNaN(Bprimo) Then Bprimo = 0
            calcolaUbf(cnn)

        End Sub
        ''' <summary>
        ''' Computes the buried-wall coefficient Ubw from the depth z, the soil conductivity and the
        ''' wall's equivalent thickness dw = Lambda_Terreno/U_wall, using the larger of dw and dt_dg
        ''' in the logarithm, then recalculates Ub. It relies on dt_dg from calcolaUbf. Example:
        ''' Lambda 2, z 2, dt 1.3, U_wall 0.5 give dw = 4 and Ubw = 0.637·(1 + 0.65/3.3)·ln(1.5) ≈
        ''' 0.31.
        ''' </summary>
        Public Sub calcolaUbw()
            On Error Resume Next
            ' With no buried portion the wall term is zero whatever the type.
            If boolPorzioneInterrataAssente Then
                Ubw = 0
            Else
                'In questo caso PIANO INTERRATO RISCALDATO
                If (Tipo = E_TIPO_PAVI.PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE And z < 0.5) Then
                    ' A shallow crawl space follows the same rule as in calcolaUbf, zeroing the
                    ' depth, Ubw and dw.
                    z = 0
                    Ubw = 0
                    dw = 0
                Else

                    Dim Rw As Single = 1 / U_ParetePerimetraleControterra
                    ' These early returns skip the calcolaUb call at the end, so Ub keeps the
                    ' value from calcolaUbf and Ubw keeps its previous value.
                    If w = 0 Then Return
                    If dt_dg = 0 Then Return

                    dw = Lambda_Terreno * Rw
                    ' A z of 0 makes 2λ/(π·z) infinite and ln(1) zero, so Ubw becomes NaN;
                    ' saveDataOnRecord saves that as 0.
                    If dw < dt_dg Then
                        'UNI EN ISO 13370 punto 10.2.1
                        Ubw = (2 * Lambda_Terreno / (Math.PI * z)) * (1 + dt_dg / 2 / (dt_dg + z)) * Math.Log(z / dt_dg + 1)
                    Else
                        'UNI EN ISO 13370 punto 10.2.1
                        Ubw = (2 * Lambda_Terreno / (Math.PI * z)) * (1 + dt_dg / 2 / (dt_dg + z)) * Math.Log(z / dw + 1)
                    End If
                End If
            End If

            calcolaUb()

        End Sub

        Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand)
            On Error Resume Next
            ' Text fields go through controlloStringaDaRegistrare; on load only the description
            ' goes back through controlloStringaDaStampare. GUID is written as it is.
            cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.Nome, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.Note, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.Decimal)).Value = Me.A
            cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.Decimal)).Value = Me.P
            cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.Int)).Value = Me.Tipo
            cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = Me.Lambda_Terreno
            cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.Decimal)).Value = Me.dn
            cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.Decimal)).Value = Me.D
            cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.Decimal)).Value = Me.Lambda_Isol
            cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.Decimal)).Value = Me.w
            ' Only Epsilon, dw, Ubf and Ubw are filtered here for NaN and Infinity; the other
            ' numbers go to their Decimal parameters unchanged.
            cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.Decimal)).Value = IIf(Double.IsNaN(Me.Epsilon) OrElse Double.IsInfinity(Me.Epsilon), 0, Me.Epsilon)
            cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.Decimal)).Value = Me.Hpav
            cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.Int)).Value = CInt(Me.ProtVento)
            cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.Int)).Value = CInt(Me.TipoIsol)
            cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.NVarChar)).Value = ""
            ' The total Ub, including valoreGw, is stored in the Htot column.
            cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.Decimal)).Value = Me.Ub
            ' Writing an empty Struttura2 matters: RecuperaDatiPavimento runs the legacy
            ' conversion whenever that column holds text, so a saved record does not trigger it
            ' again.
            cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.NVarChar)).Value = ""
            cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.Bit)).Value = Me.Preferito
            cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.NVarChar)).Value = ""
            cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.NVarChar)).Value = ""
            cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.Int)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Immagine, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.DateTime)).Value = Now
            cmd.Parameters.Add(New SqlCeParameter("@_c25", SqlDbType.Bit)).Value = siTrasm
            cmd.Parameters.Add(New SqlCeParameter("@_c26", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(DisperdeVerso, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c27", SqlDbType.Decimal)).Value = Me.dt_dg ' dt //Tempi caratteristici
            cmd.Parameters.Add(New SqlCeParameter("@_c28", SqlDbType.Decimal)).Value = IIf(Double.IsNaN(Me.dw) OrElse Double.IsInfinity(Me.dw), 0, Me.dw)
            cmd.Parameters.Add(New SqlCeParameter("@_c29", SqlDbType.Decimal)).Value = IIf(Double.IsNaN(Me.Ubf) OrElse Double.IsInfinity(Me.Ubf), 0, Me.Ubf)
            cmd.Parameters.Add(New SqlCeParameter("@_c30", SqlDbType.Decimal)).Value = IIf(Double.IsNaN(Me.Ubw) OrElse Double.IsInfinity(Me.Ubw), 0, Me.Ubw)
            cmd.Parameters.Add(New SqlCeParameter("@_c31", SqlDbType.NVarChar)).Value = ""
            cmd.Parameters.Add(New SqlCeParameter("@_c32", SqlDbType.Decimal)).Value = Me.z
            cmd.Parameters.Add(New SqlCeParameter("@_c33", SqlDbType.Decimal)).Value = Me.n
            cmd.Parameters.Add(New SqlCeParameter("@_c34", SqlDbType.Decimal)).Value = Me.Volume
            cmd.Parameters.Add(New SqlCeParameter("@_c35", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c36", SqlDbType.Decimal)).Value = Me.Ug
            cmd.Parameters.Add(New SqlCeParameter("@_c37", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c38", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c39", SqlDbType.Decimal)).Value = Me.DPsi
            cmd.Parameters.Add(New SqlCeParameter("@_c40", SqlDbType.Decimal)).Value = Me.U0
            cmd.Parameters.Add(New SqlCeParameter("@_c41", SqlDbType.Decimal)).Value = Me.Bprimo
            cmd.Parameters.Add(New SqlCeParameter("@_c42", SqlDbType.Decimal)).Value = Me.VelMediaVento
            cmd.Parameters.Add(New SqlCeParameter("@_c43", SqlDbType.Decimal)).Value = Me.valoreGw
            cmd.Parameters.Add(New SqlCeParameter("@_c44", SqlDbType.Int)).Value = Me.ColoreFill
            cmd.Parameters.Add(New SqlCeParameter("@_c45", SqlDbType.Bit)).Value = Me.boolPorzioneInterrataAssente
            cmd.Parameters.Add(New SqlCeParameter("@_c46", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.SolettaSospesa, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c47", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.ParetePerimetraleControterra, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c48", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.PareteVsEsternoSopraTerreno, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c49", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.PavimentoControterra, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c50", SqlDbType.Decimal)).Value = Me.U_SolettaSospesa
            cmd.Parameters.Add(New SqlCeParameter("@_c51", SqlDbType.Decimal)).Value = Me.U_ParetePerimetraleControterra
            cmd.Parameters.Add(New SqlCeParameter("@_c52", SqlDbType.Decimal)).Value = Me.U_PareteVsEsternoSopraTerreno
            cmd.Parameters.Add(New SqlCeParameter("@_c53", SqlDbType.Decimal)).Value = Me.U_PavimentoControterra
            cmd.Parameters.Add(New SqlCeParameter("@_c54", SqlDbType.Bit)).Value = Me.boolRipartizioneUperAmbientiSingoli
            cmd.Parameters.Add(New SqlCeParameter("@_c55", SqlDbType.Decimal)).Value = Me.Ae
            cmd.Parameters.Add(New SqlCeParameter("@_c56", SqlDbType.Decimal)).Value = Me.b
            cmd.Parameters.Add(New SqlCeParameter("@_c57", SqlDbType.Decimal)).Value = Me.Ar
            cmd.Parameters.Add(New SqlCeParameter("@_c58", SqlDbType.Decimal)).Value = Me.Zh
            cmd.Parameters.Add(New SqlCeParameter("@_c59", SqlDbType.Decimal)).Value = Me.rbf 'rbf controterra
            cmd.Parameters.Add(New SqlCeParameter("@_c60", SqlDbType.Decimal)).Value = Me.rn 'rn rapporto R isolante
            cmd.Parameters.Add(New SqlCeParameter("@_c61", SqlDbType.Decimal)).Value = Me.dprimo 'spessore equivalente
            cmd.Parameters.Add(New SqlCeParameter("@_c62", SqlDbType.Decimal)).Value = Me.Ux '[w/m2k]
            cmd.Parameters.Add(New SqlCeParameter("@_c63", SqlDbType.Decimal)).Value = Me.Uve_Aperture '[w/m2k]
            cmd.Parameters.Add(New SqlCeParameter("@_c64", SqlDbType.Decimal)).Value = Me.Uve '[w/m2k]
            cmd.Parameters.Add(New SqlCeParameter("@_c65", SqlDbType.Decimal)).Value = Me.Ubr '[w/m2k]
            cmd.Parameters.Add(New SqlCeParameter("@_c66", SqlDbType.Decimal)).Value = Me.Ubnr '[w/m2k]
            cmd.Parameters.Add(New SqlCeParameter("@_c67", SqlDbType.Decimal)).Value = Me.Ube '[w/m2k]
            cmd.Parameters.Add(New SqlCeParameter("@_c68", SqlDbType.Decimal)).Value = Me.Ubi '[w/m2k]
            cmd.Parameters.Add(New SqlCeParameter("@_c69", SqlDbType.Bit)).Value = EscludiLambda
            cmd.Parameters.Add(New SqlCeParameter("@_c70", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Autore, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c71", SqlDbType.NVarChar)).Value = Me.GUID
            cmd.Parameters.Add(New SqlCeParameter("@_c72", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.Codice, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c73", SqlDbType.Bit)).Value = Protetto
            cmd.Parameters.Add(New SqlCeParameter("@_c74", SqlDbType.Bit)).Value = Visibile
            cmd.Parameters.Add(New SqlCeParameter("@_c75", SqlDbType.Bit)).Value = Bloccato
            cmd.Parameters.Add(New SqlCeParameter("@_c76", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Programma, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c77", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(RicavatoDa, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c78", SqlDbType.Bit)).Value = StrutturaOggettoIntervento
            cmd.Parameters.Add(New SqlCeParameter("@_c79", SqlDbType.Decimal)).Value = Uprima
            cmd.Parameters.Add(New SqlCeParameter("@_c80", SqlDbType.Bit)).Value = Automatico
            cmd.Parameters.Add(New SqlCeParameter("@_c81", SqlDbType.Bit)).Value = LockPavimentoSuTerra
            cmd.Parameters.Add(New SqlCeParameter("@_c82", SqlDbType.Bit)).Value = LockParetiPerimetrali
            cmd.Parameters.Add(New SqlCeParameter("@_c83", SqlDbType.Bit)).Value = LockPavimentoInterno
            cmd.Parameters.Add(New SqlCeParameter("@_c84", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Percorso, False)

            'BONUS FIDUCALI
            cmd.Parameters.Add(New SqlCeParameter("@_c85", SqlDbType.Int)).Value = CInt(CategoriaMiTE)
            cmd.Parameters.Add(New SqlCeParameter("@_c86", SqlDbType.Decimal)).Value = CostoMiTE
            cmd.Parameters.Add(New SqlCeParameter("@_c87", SqlDbType.Decimal)).Value = CostoNonMiTE
            cmd.Parameters.Add(New SqlCeParameter("@_c88", SqlDbType.Decimal)).Value = IVA

        End Sub
        Public Sub registraCampi(nuovo As Boolean, connection As SqlCeConnection, Optional cercaGUID As Boolean = False)
            ' Errors, including a failed ExecuteNonQuery, are skipped silently, so the caller
            ' cannot tell whether the row was written.
            On Error Resume Next
            Dim sqltext As New System.Text.StringBuilder
            If nuovo Then
                sqltext.Append("INSERT INTO [Pavimenti] (")
                sqltext.Append("Descrizione,")
                sqltext.Append("Note,")
                sqltext.Append("A,")
                sqltext.Append("P,")
                sqltext.Append("Tipo,")
                ' Several column names differ from the properties they store: CondTer is
                ' Lambda_Terreno, SpesIsol dn, LargIsol D, SpesPareti w, AreaVent Epsilon, Htot
                ' Ub, DoveDisperdo DisperdeVerso, dt dt_dg and V Volume.
                sqltext.Append("CondTer,")
                sqltext.Append("SpesIsol,")
                sqltext.Append("LargIsol,")
                sqltext.Append("LambdaIsol,")
                sqltext.Append("SpesPareti,")
                sqltext.Append("AreaVent,")
                sqltext.Append("HPav,")
                sqltext.Append("ProtVento,")
                sqltext.Append("TipoIsol,")
                sqltext.Append("Struttura1,") ' Tr_Solaio
                sqltext.Append("Htot,") ' Ub FILA A) D.UBF=U0+DPSI*(P/A)
                sqltext.Append("Struttura2,") ' Tr_Solaio diventerà la struttura controterra Rinominato in SolettaSospesa
                sqltext.Append("Preferita,")
                sqltext.Append("Struttura3,")
                sqltext.Append("Ro,")
                sqltext.Append("TipoVerifica,")
                sqltext.Append("SiGlaser,")
                sqltext.Append("Immagine,")
                sqltext.Append("DataModifica,")
                sqltext.Append("SiTrasm,")
                sqltext.Append("DoveDisperdo,")
                sqltext.Append("dt,")
                sqltext.Append("dw,")
                sqltext.Append("Ubf,")
                sqltext.Append("Ubw,")
                sqltext.Append("Struttura4,") 'Tr_Parete
                sqltext.Append("z,")
                sqltext.Append("n,")
                sqltext.Append("V,")
                sqltext.Append("Uf,")
                sqltext.Append("Ug,")
                sqltext.Append("Uw,")
                sqltext.Append("Uprimow,")
                sqltext.Append("DPsi,")
                sqltext.Append("U0,")
                sqltext.Append("Bprimo,")
                sqltext.Append("VelMediaVento,")
                sqltext.Append("Gw,")
                sqltext.Append("ColoreFill,")
                sqltext.Append("boolPorzioneInterrataAssente,")
                sqltext.Append("SolettaSospesa,")
                sqltext.Append("ParetePerimetraleControterra,")
                sqltext.Append("PareteVsEsternoSopraTerreno,")
                sqltext.Append("PavimentoControterra,")
                sqltext.Append("U_SolettaSospesa,")
                sqltext.Append("U_ParetePerimetraleControterra,")
                sqltext.Append("U_PareteVsEsternoSopraTerreno,")
                sqltext.Append("U_PavimentoControterra,")
                sqltext.Append("boolRipartizioneUperAmbientiSingoli,")
                sqltext.Append("Ae,")
                sqltext.Append("b,")
                sqltext.Append("Ar,")
                sqltext.Append("Zh,")
                sqltext.Append("rbf,")
                sqltext.Append("rn,")
                sqltext.Append("dprimo,")
                sqltext.Append("Ux,")
                sqltext.Append("Uve_Aperture,")
                sqltext.Append("Uve,")
                sqltext.Append("Ubr,")
                sqltext.Append("Ubnr,")
                sqltext.Append("Ube,")
                sqltext.Append("Ubi,")
                sqltext.Append("EscludiLambda,")
                sqltext.Append("Autore,")
                sqltext.Append("GUID,")
                sqltext.Append("Codice,")
                sqltext.Append("Protetto,")
                sqltext.Append("Visibile,")
                sqltext.Append("Bloccato,")
                sqltext.Append("Programma,")
                sqltext.Append("RicavatoDa,")
                sqltext.Append("OggettoIntervento,")
                sqltext.Append("Uprima,")
                sqltext.Append("Automatico,")
                sqltext.Append("LockPavimentoSuTerra,")
                sqltext.Append("LockParetiPerimetrali,")
                sqltext.Append("LockPavimentoInterno,")
                sqltext.Append("Percorso,")
                sqltext.Append("CatMiTE,")
                sqltext.Append("CostoMiTE,")
                sqltext.Append("CostoNonMiTE,")
                sqltext.Append("IVA")
                sqltext.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28,@_c29,@_c30,@_c31,@_c32,@_c33,@_c34,@_c35,@_c36,@_c37,@_c38,@_c39,@_c40,@_c41,@_c42,@_c43,@_c44,@_c45,@_c46,@_c47,@_c48,@_c49,@_c50,@_c51,@_c52,@_c53,@_c54,@_c55,@_c56,@_c57,@_c58,@_c59,@_c60,@_c61,@_c62,@_c63,@_c64,@_c65,@_c66,@_c67,@_c68,@_c69,@_c70,@_c71,@_c72,@_c73,@_c74,@_c75,@_c76,@_c77,@_c78,@_c79,@_c80,@_c81,@_c82,@_c83,@_c84,@_c85,@_c86,@_c87,@_c88)")

            Else
                sqltext.Append("UPDATE [Pavimenti] SET ")
                sqltext.Append("Descrizione=@_c1,")
                sqltext.Append("Note=@_c2,")
                sqltext.Append("A=@_c3,")
                sqltext.Append("P=@_c4,")
                sqltext.Append("Tipo=@_c5,")
                sqltext.Append("CondTer=@_c6,")
                sqltext.Append("SpesIsol=@_c7,")
                sqltext.Append("LargIsol=@_c8,")
                sqltext.Append("LambdaIsol=@_c9,")
                sqltext.Append("SpesPareti=@_c10,")
                sqltext.Append("AreaVent=@_c11,")
                sqltext.Append("HPav=@_c12,")
                sqltext.Append("ProtVento=@_c13,")
                sqltext.Append("TipoIsol=@_c14,")
                sqltext.Append("Struttura1=@_c15,") ' Tr_Solaio
                sqltext.Append("Htot=@_c16,") ' Ub FILA A) D.UBF=U0+DPSI*(P/A)
                sqltext.Append("Struttura2=@_c17,") '^^^^;; Tr_Solaio diventerà la struttura controterra
                sqltext.Append("Preferita=@_c18,")
                sqltext.Append("Struttura3=@_c19,")
                sqltext.Append("Ro=@_c20,")
                sqltext.Append("TipoVerifica=@_c21,")
                sqltext.Append("SiGlaser=@_c22,")
                sqltext.Append("Immagine=@_c23,")
                sqltext.Append("DataModifica=@_c24,")
                sqltext.Append("SiTrasm=@_c25,")
                sqltext.Append("DoveDisperdo=@_c26,")
                sqltext.Append("dt=@_c27,") 'dt //Tempi caratteristici
                sqltext.Append("dw=@_c28,")
                sqltext.Append("Ubf=@_c29,")
                sqltext.Append("Ubw=@_c30,")
                sqltext.Append("Struttura4=@_c31,") ' Tr_Parete
                sqltext.Append("z=@_c32,")
                sqltext.Append("n=@_c33,")
                sqltext.Append("V=@_c34,")
                sqltext.Append("Uf=@_c35,")
                sqltext.Append("Ug=@_c36,")
                sqltext.Append("Uw=@_c37,")
                sqltext.Append("Uprimow=@_c38,")
                sqltext.Append("DPsi=@_c39,")
                sqltext.Append("U0=@_c40,")
                sqltext.Append("Bprimo=@_c41,")
                sqltext.Append("VelMediaVento=@_c42,")
                sqltext.Append("Gw=@_c43,")
                sqltext.Append("ColoreFill=@_c44,")
                sqltext.Append("boolPorzioneInterrataAssente=@_c45,")
                sqltext.Append("SolettaSospesa=@_c46,")
                sqltext.Append("ParetePerimetraleControterra=@_c47,")
                sqltext.Append("PareteVsEsternoSopraTerreno=@_c48,")
                sqltext.Append("PavimentoControterra=@_c49,")
                sqltext.Append("U_SolettaSospesa=@_c50,")
                sqltext.Append("U_ParetePerimetraleControterra=@_c51,")
                sqltext.Append("U_PareteVsEsternoSopraTerreno=@_c52,")
                sqltext.Append("U_PavimentoControterra=@_c53,")
                sqltext.Append("boolRipartizioneUperAmbientiSingoli=@_c54,")
                sqltext.Append("Ae=@_c55,")
                sqltext.Append("b=@_c56,")
                sqltext.Append("Ar=@_c57,")
                sqltext.Append("Zh=@_c58,")
                sqltext.Append("rbf=@_c59,")
                sqltext.Append("rn=@_c60,")
                sqltext.Append("dprimo=@_c61,")
                sqltext.Append("Ux=@_c62,")
                sqltext.Append("Uve_Aperture=@_c63,")
                sqltext.Append("Uve=@_c64,")
                sqltext.Append("Ubr=@_c65,")
                sqltext.Append("Ubnr=@_c66,")
                sqltext.Append("Ube=@_c67,")
                sqltext.Append("Ubi=@_c68,")
                sqltext.Append("EscludiLambda=@_c69,")
                sqltext.Append("Autore=@_c70,")
                sqltext.Append("GUID=@_c71,")
                sqltext.Append("Codice=@_c72,")
                sqltext.Append("Protetto=@_c73,")
                sqltext.Append("Visibile=@_c74,")
                sqltext.Append("Bloccato=@_c75,")
                sqltext.Append("Programma=@_c76,")
                sqltext.Append("RicavatoDa=@_c77,")
                sqltext.Append("OggettoIntervento=@_c78,")
                sqltext.Append("Uprima=@_c79,")
                sqltext.Append("Automatico=@_c80,")
                sqltext.Append("LockPavimentoSuTerra=@_c81,")
                sqltext.Append("LockParetiPerimetrali=@_c82,")
                sqltext.Append("LockPavimentoInterno=@_c83,")
                sqltext.Append("percorso=@_c84,")
                'Bonus fiscali
                sqltext.Append("CatMiTE=@_c85,")
                sqltext.Append("CostoMiTE=@_c86,")
                sqltext.Append("CostoNonMiTE=@_c87,")
                sqltext.Append("IVA=@_c88")
                ' The UPDATE targets one row through the extra @_c0 parameter. WriteOnDB passes
                ' cercaGUID True only after confirming that a row with this GUID exists, so the
                ' match does not depend on Id.
                If cercaGUID Then
                    sqltext.Append(" WHERE [GUID]=@_c0")
                Else
                    sqltext.Append(" WHERE idPavimento=@_c0")
                End If
            End If

            Using cmd As SqlCeCommand = connection.CreateCommand
                saveDataOnRecord(cmd)
                ' @_c0 is added only for updates, because the INSERT text has no WHERE clause.
                If Not nuovo Then
                    If cercaGUID Then
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = Me.GUID
                    Else
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = Me.Id
                    End If
                End If
                cmd.CommandText = sqltext.ToString
                cmd.ExecuteNonQuery()
            End Using

        End Sub

        Public Shared Sub RetroCompatibilita(rs As SqlCeDataReader, connection As SqlCeConnection)
            On Error Resume Next
            Dim sqltext As New System.Text.StringBuilder

            Select Case rs("Tipo")
                Case E_TIPO_PAVI.PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA
                    sqltext.Append("UPDATE Pavimento SET PavimentoControterra=@_c1,")
                    sqltext.Append("U"c, CInt(Str(CDbl(rs("uf").ToString)).Trim))
                Case E_TIPO_PAVI.PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE
                    sqltext.Append("UPDATE Pavimento SET SolettaSospesa=@_c1,")
                    sqltext.Append("U"c, CInt(Str(CDbl(rs("uf").ToString)).Trim))
                    sqltext.Append("P"c, CInt(rs("Struttura3").ToString))
                    sqltext.Append("U"c, CInt(Str(CDbl(rs("ug").ToString)).Trim))
                    sqltext.Append("P"c, CInt(rs("Struttura3").ToString))
                    sqltext.Append("U"c, CInt(Str(CDbl(rs("uw").ToString)).Trim))
                    ' The crawl-space conversion also marks the buried portion as absent and sets
                    ' z to 0.
                    sqltext.Append("boolPorzioneInterrataAssente=1, ")
                    sqltext.Append("z=0, ")
                    sqltext.Append("TipoIsol=0, ")
                    sqltext.Append("SpesIsol=0, ")
                    sqltext.Append("LargIsol=0, ")
                    sqltext.Append("LambdaIsol=0, ")
                Case E_TIPO_PAVI.PIANO_INTERRATO_RISCALDATO
                    sqltext.Append("UPDATE Pavimento SET PavimentoControterra=@_c1,")
                    sqltext.Append("U"c, CInt(Str(CDbl(rs("uf").ToString)).Trim))
                    sqltext.Append("P"c, CInt(rs("Struttura1").ToString))
                    sqltext.Append("U"c, CInt(Str(CDbl(rs("uw").ToString)).Trim))
                    sqltext.Append("TipoIsol=0, ")
                    sqltext.Append("SpesIsol=0, ")
                    sqltext.Append("LargIsol=0, ")
                    sqltext.Append("LambdaIsol=0, ")
                Case E_TIPO_PAVI.PIANO_INTERRATO_NON_RISCALDATO
                    sqltext.Append("UPDATE Pavimento SET SolettaSospesa=@_c1,")
                    sqltext.Append("U"c, CInt(Str(CDbl(rs("uf").ToString)).Trim))
                    sqltext.Append("P"c, CInt(rs("Struttura4").ToString))
                    sqltext.Append("U"c, CInt(Str(CDbl(rs("Uprimow").ToString)).Trim))
                    sqltext.Append("P"c, CInt(rs("Struttura1").ToString))
                    sqltext.Append("U"c, CInt(Str(CDbl(rs("uw").ToString)).Trim))
                    sqltext.Append("P"c, CInt(rs("Struttura3").ToString))
                    sqltext.Append("U"c, CInt(Str(CDbl(rs("ug").ToString)).Trim))
                    sqltext.Append("TipoIsol=0, ")
                    sqltext.Append("SpesIsol=0, ")
                    sqltext.Append("LargIsol=0, ")
                    sqltext.Append("LambdaIsol=0, ")
            End Select

            sqltext.Append("boolRipartizioneUperAmbientiSingoli=0, ")
            sqltext.Append("Ae=0, ")
            sqltext.Append("b=0, ")
            sqltext.Append("Ube=0, ")
            sqltext.Append("Ubi=0, ")
            ' Blanking Struttura2 keeps the next load from converting the same record again.
            sqltext.Append("Struttura2='' ")

            sqltext.Append("W"c, CInt(rs("idPavimento").ToString))

            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = sqltext.ToString
                ' @_c1 carries the legacy Struttura2 text into the column chosen by Tipo above.
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = rs("Struttura2").ToString
                cmd.ExecuteNonQuery()

            End Using

        End Sub

        ''' <summary>
        ''' Copies one Pavimenti row from an open reader into the object, skipping NULL columns so
        ''' that defaults or previous values remain. Near the end, a row still holding legacy
        ''' Struttura2 text is converted in the database and the object recalculated; this is why
        ''' geometry, soil and U fields are read first. Lock flags and the tax-bonus category fall
        ''' back to False and NC when NULL, unlike the other fields.
        ''' </summary>
        Public Sub RecuperaDatiPavimento(rs As SqlCeDataReader, connection As SqlCeConnection)
            On Error Resume Next

            If Not IsDBNull(rs("Descrizione")) Then Me.Nome = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaStampare(CStr(rs("descrizione")))
            ' Tipo and TipoIsol are assigned from integers into the enum properties.
            If Not IsDBNull(rs("Tipo")) Then Me.Tipo = CInt(rs("Tipo"))
            If Not IsDBNull(rs("PavimentoControterra")) Then Me.PavimentoControterra = CStr(rs("PavimentoControterra"))
            If Not IsDBNull(rs("boolPorzioneInterrataAssente")) Then Me.boolPorzioneInterrataAssente = CBool(rs("boolPorzioneInterrataAssente"))
            If Not IsDBNull(rs("ParetePerimetraleControterra")) Then Me.ParetePerimetraleControterra = CStr(rs("ParetePerimetraleControterra"))
            If Not IsDBNull(rs("z")) Then Me.z = CDbl(rs("z"))
            If Not IsDBNull(rs("SpesPareti")) Then Me.w = CSng(rs("SpesPareti"))
            If Not IsDBNull(rs("TipoIsol")) Then Me.TipoIsol = CInt(rs("TipoIsol"))
            If Not IsDBNull(rs("SpesIsol")) Then Me.dn = CSng(rs("SpesIsol"))
            If Not IsDBNull(rs("LargIsol")) Then Me.D = CSng(rs("LargIsol"))
            If Not IsDBNull(rs("LambdaIsol")) Then Me.Lambda_Isol = CSng(rs("LambdaIsol"))

            If Not IsDBNull(rs("P")) Then Me.P = CSng(rs("P"))
            If Not IsDBNull(rs("A")) Then Me.A = CSng(rs("A"))
            If Not IsDBNull(rs("CondTer")) Then Me.Lambda_Terreno = CSng(rs("CondTer"))
            If Not IsDBNull(rs("Gw")) Then Me.valoreGw = CSng(rs("Gw"))
            If Not IsDBNull(rs("boolRipartizioneUperAmbientiSingoli")) Then Me.boolRipartizioneUperAmbientiSingoli = CBool(rs("boolRipartizioneUperAmbientiSingoli"))

            If Not IsDBNull(rs("Ae")) Then Me.Ae = CDbl(rs("Ae"))
            If Not IsDBNull(rs("b")) Then Me.b = CDbl(rs("b"))

            If Not IsDBNull(rs("note")) Then Me.Note = CStr(rs("note"))
            If Not IsDBNull(rs("Preferita")) Then Me.Preferito = CBool(rs("Preferita"))
            If Not (rs("sitrasm") Is DBNull.Value) Then Me.siTrasm = CBool(rs("sitrasm"))
            If Not (rs("EscludiLambda") Is DBNull.Value) Then Me.EscludiLambda = CBool(rs("EscludiLambda"))
            If Not (rs("ColoreFill") Is DBNull.Value) Then Me.ColoreFill = CInt(rs("ColoreFill"))

            If Not (rs("PareteVsEsternoSopraTerreno") Is System.DBNull.Value) Then Me.PareteVsEsternoSopraTerreno = CStr(rs("PareteVsEsternoSopraTerreno"))
            If Not (rs("SolettaSospesa") Is DBNull.Value) Then Me.SolettaSospesa = CStr(rs("SolettaSospesa"))
            If Not IsDBNull(rs("Hpav")) Then Me.Hpav = CSng(rs("HPav"))
            If Not IsDBNull(rs("n")) Then Me.n = CSng(rs("n"))
            If Not IsDBNull(rs("V")) Then Me.Volume = CSng(rs("V"))
            If Not IsDBNull(rs("Zh")) Then Me.Zh = CDbl(rs("Zh"))
            If Not IsDBNull(rs("Ar")) Then Me.Ar = CDbl(rs("Ar"))

            If Not IsDBNull(rs("AreaVent")) Then Me.Epsilon = CSng(rs("AreaVent"))
            If Not IsDBNull(rs("ProtVento")) Then Me.ProtVento = CInt(rs("ProtVento"))
            If Not IsDBNull(rs("VelMediaVento")) Then Me.VelMediaVento = CSng(rs("VelMediaVento"))

            If Not IsDBNull(rs("immagine")) Then Me.Immagine = CStr(rs("immagine"))

            ' The year and climate-zone index come from the project, not from the row, and stay
            ' unchanged when no project is attached.
            If Me.progettoCorrente IsNot Nothing Then
                Me.Anno_Struttura = Me.progettoCorrente.annoDataDIA
                Me.IndiceZona_Struttura = Me.progettoCorrente.istanzaComune.ZonaClimatica_INDICE
            End If


            If Not (rs("DoveDisperdo") Is DBNull.Value) Then Me.DisperdeVerso = CStr(rs("DoveDisperdo"))
            ' An empty or NULL DoveDisperdo defaults to the ground.
            If Me.DisperdeVerso = "" Then Me.DisperdeVerso = "Terreno"

            ' IDPavimento is the record key and is read without a NULL check.
            Me.Id = CInt(rs("IDPavimento"))
            If Not IsDBNull(rs("Bprimo")) Then Me.Bprimo = CSng(rs("Bprimo"))

            ' Htot holds the saved Ub, which already includes valoreGw.
            If Not IsDBNull(rs("HTot")) Then Me.Ub = CSng(rs("HTot"))
            'Appendice D comma D.3
            If Not IsDBNull(rs("U0")) Then Me.U0 = CSng(rs("U0"))
            If Not IsDBNull(rs("DPsi")) Then Me.DPsi = CSng(rs("DPsi"))
            If Not IsDBNull(rs("Ug")) Then Me.Ug = CSng(rs("Ug"))

            If Not IsDBNull(rs("ubf")) Then Me.Ubf = CDbl(rs("ubf"))
            If Not IsDBNull(rs("ubw")) Then Me.Ubw = CDbl(rs("ubw"))

            If Not IsDBNull(rs("dw")) Then Me.dw = CDbl(rs("dw"))
            If Not IsDBNull(rs("dT")) Then Me.dt_dg = CSng(rs("dT"))


            ' Stored U values are taken only when positive. Zero or negative leaves the current
            ' value, which is 0 for a new object.
            If Not IsDBNull(rs("U_SolettaSospesa")) Then
                If CDbl(rs("U_SolettaSospesa")) > 0 Then Me.U_SolettaSospesa = CDbl(rs("U_SolettaSospesa"))
            End If
            If Not IsDBNull(rs("U_ParetePerimetraleControterra")) Then
                If CDbl(rs("U_ParetePerimetraleControterra")) > 0 Then Me.U_ParetePerimetraleControterra = CDbl(rs("U_ParetePerimetraleControterra"))
            End If
            If Not IsDBNull(rs("U_PareteVsEsternoSopraTerreno")) Then
                If CDbl(rs("U_PareteVsEsternoSopraTerreno")) > 0 Then Me.U_PareteVsEsternoSopraTerreno = CDbl(rs("U_PareteVsEsternoSopraTerreno"))
            End If
            If Not IsDBNull(rs("U_PavimentoControterra")) Then
                If CDbl(rs("U_PavimentoControterra")) > 0 Then Me.U_PavimentoControterra = CDbl(rs("U_PavimentoControterra"))
            End If
            If Not IsDBNull(rs("rbf")) Then Me.rbf = CDbl(rs("rbf"))
            If Not IsDBNull(rs("rn")) Then Me.rn = CSng(rs("rn"))
            If Not IsDBNull(rs("dprimo")) Then Me.dprimo = CSng(rs("dprimo"))

            If Not IsDBNull(rs("Ux")) Then Me.Ux = CSng(rs("Ux"))
            If Not IsDBNull(rs("Uve_Aperture")) Then Me.Uve_Aperture = CSng(rs("Uve_Aperture"))
            If Not IsDBNull(rs("Uve")) Then Me.Uve = CDbl(rs("Uve"))
            If Not IsDBNull(rs("Ubr")) Then Me.Ubr = CDbl(rs("Ubr"))
            If Not IsDBNull(rs("Ubnr")) Then Me.Ubnr = CDbl(rs("Ubnr"))
            If Not IsDBNull(rs("Ube")) Then Me.Ube = CDbl(rs("Ube"))
            If Not IsDBNull(rs("Ubi")) Then Me.Ubi = CDbl(rs("Ubi"))
            If Not IsDBNull(rs("Uprima")) Then Me.Uprima = CDbl(rs("Uprima"))
            If Not IsDBNull(rs("OggettoIntervento")) Then Me.StrutturaOggettoIntervento = CBool(rs("OggettoIntervento"))
            If Not IsDBNull(rs("GUID")) Then Me.GUID = CStr(rs("GUID"))

            ' Nel momento in cui una proprietà che le strutture possiedono anche il pavimento viene rinominata
            ' qui dovrai allineare tutti i campi del report tecnico con i nuovi campi rinominati.
            'You are here: PavimentoControterra='Solaio sottofondato' SolettaSospesa='Cls kg>=1200' 

            ' 09.06.2014.VM.E se i vecchi record di Struttura2 ,ovvero dovvero stanno scomparendo pian piano, perchè
            ' non sono stati mai rinominati quindi è necessario andare a parsare dalla vechio al nuovo perchè 
            ' la pulizia è stata fatta 'On Error'!

            If (rs("Struttura2") IsNot System.DBNull.Value) AndAlso (rs("Struttura2") <> "") Then
                ' The conversion writes through the caller's connection while its reader is still
                ' on the row. RicalcolaPavimento then recomputes from the fields loaded above, and
                ' the caller decides whether to save the result.
                RetroCompatibilita(rs, connection)
                RicalcolaPavimento(connection)
            End If

            ' These flags are reset to False when NULL, so an object reused for another row does
            ' not keep earlier locks.
            If Not IsDBNull(rs("Automatico")) Then Me.Automatico = CBool(rs("Automatico")) Else Me.Automatico = False
            If Not IsDBNull(rs("LockParetiPerimetrali")) Then Me.LockParetiPerimetrali = CBool(rs("LockParetiPerimetrali")) Else Me.LockParetiPerimetrali = False
            If Not IsDBNull(rs("LockPavimentoInterno")) Then Me.LockPavimentoInterno = CBool(rs("LockPavimentoInterno")) Else Me.LockPavimentoInterno = False
            If Not IsDBNull(rs("LockPavimentoSuTerra")) Then Me.LockPavimentoSuTerra = CBool(rs("LockPavimentoSuTerra")) Else Me.LockPavimentoSuTerra = False
            'Bonus fiscali
            If Not IsDBNull(rs("CatMiTE")) Then
                Me.CategoriaMiTE = CInt(rs("CatMiTE"))
            Else
                ' NC is the fallback category when the column is NULL.
                Me.CategoriaMiTE = MiTE.E_CATEGORIA_MITE.NC
            End If
            If Not IsDBNull(rs("CostoMiTE")) Then Me.CostoMiTE = CSng(rs("CostoMiTE"))
            If Not IsDBNull(rs("CostoNonMiTE")) Then Me.CostoNonMiTE = CSng(rs("CostoNonMiTE"))
            If Not IsDBNull(rs("IVA")) Then Me.IVA = CSng(rs("IVA"))

        End Sub


        ''' <summary>
        ''' Loads the row with the given id through RecuperaDatiPavimento. Without a connection
        ''' argument, it opens one to the relation database named from foldertemp and closes it at
        ''' the end. A passed connection is left open.
        ''' </summary>
        Public Sub RetrieveFromId(Id As Integer, Optional connection As SqlCeConnection = Nothing)
            On Error Resume Next

            ' Skips the query only when the object is flagged as loaded for this same nonzero id.
            If p_CaricataDaDb And Id = oldId And Id <> 0 And oldId <> 0 Then Return

            Dim closecnn As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp))
                closecnn = True
            End If

            ' The id is an Integer, so concatenation produces a plain numeric literal.
            Dim sqlText As String = "SELECT * FROM Pavimenti WHERE IDPavimento=" & Id

            Using cmd = connection.CreateCommand
                cmd.CommandText = sqlText
                Dim rs As SqlCeDataReader = cmd.ExecuteReader
                If rs.Read Then
                    RecuperaDatiPavimento(rs, connection)

                Else
                    ' A missing row sets Id to 0, which callers can test; the other fields keep
                    ' their previous values.
                    Me.Id = 0
                End If
                rs.Close()

            End Using
            If closecnn Then connection.Close()

        End Sub


        ''' <summary>
        ''' Saves the object to the named database, either by GUID or by Id. In GUID mode, an empty
        ''' GUID gets a new one and is inserted. Otherwise the rows with that GUID are counted: none
        ''' means insert, any means update by GUID. In Id mode a GUID is ensured; Id 0 inserts and
        ''' any other Id updates by id. Exceptions raised here are logged, while failures inside
        ''' registraCampi are swallowed there.
        ''' </summary>
        Public Sub WriteOnDB(_nomeDb As String, Optional CercaConGUID As Boolean = False)
            Dim newId As Integer

            Dim cnn As SqlCeConnection
            cnn = clHelperDBSqlCE.getConnectionWrite(_nomeDb)
            Dim cmd As SqlCeCommand = cnn.CreateCommand
            Try
                Dim sql_select As New System.Text.StringBuilder

                If CercaConGUID Then
                    If Me.GUID = "" Then
                        'Secondo me in teoria nella stessa relazione su DB avere 2 stessi elementi
                        'stesso guid è impossibile, però facciamo la cosa semplice qui.
                        'E sfortunatamente il copia incolla fa proprio questo quando copia un oggetto intervento
                        Me.GUID = System.Guid.NewGuid.ToString
                        registraCampi(True, cnn)
                    Else
                        cmd.CommandText = "SELECT COUNT([GUID]) FROM Pavimenti WHERE [Guid]=@_c0"
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = Me.GUID
                        Dim conteggio As Object = cmd.ExecuteScalar
                        ' Clearing the parameter lets the same command run SELECT @@IDENTITY below
                        ' without a leftover @_c0.
                        cmd.Parameters.Clear()
                        ' conteggio is an Object compared late-bound with 0; a count of 1 or more
                        ' selects the UPDATE by GUID.
                        If conteggio = 0 Then
                            registraCampi(True, cnn)
                        Else
                            registraCampi(False, cnn, True)
                        End If
                    End If
                Else
                    'Metodo Vecchio che si basava su criterio ID
                    If Me.GUID = "" Then
                        Me.GUID = System.Guid.NewGuid.ToString
                    End If

                    If Me.Id = 0 Then
                        registraCampi(True, cnn)
                    Else
                        registraCampi(False, cnn)
                    End If
                End If

                ' A positive Id means the row already had a key. Otherwise the identity generated
                ' by the insert on this connection is read, and DBNull gives 0.
                If Me.Id > 0 Then
                    newId = Me.Id
                Else
                    cmd.CommandText = "SELECT @@IDENTITY"
                    Dim oldObj As Object = cmd.ExecuteScalar
                    If Not oldObj Is DBNull.Value Then
                        newId = CType(oldObj, Integer)
                    Else
                        newId = 0
                    End If
                End If

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If cmd IsNot Nothing Then cmd.Dispose()
            End Try


        End Sub
        ''' <summary>
        ''' Returns the Italian label for types 0 to 5; other values fall through and the function
        ''' returns Nothing. For the basement types the labels drop the prefix used in the enum
        ''' descriptions.
        ''' </summary>
        Public Function DaEnumAStringa_TIPO() As String
            On Error Resume Next

            Select Case Me.Tipo
                Case E_TIPO_PAVI.PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA
                    Return "Pavimento appoggiato su terreno (controterra)"
                Case E_TIPO_PAVI.PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE
                    Return "Pavimento su spazio aerato (intercapedine)"
                Case E_TIPO_PAVI.PIANO_INTERRATO_RISCALDATO
                    Return "Piano interrato riscaldato"
                Case E_TIPO_PAVI.PIANO_INTERRATO_NON_RISCALDATO
                    Return "Piano interrato non riscaldato"
                Case E_TIPO_PAVI.PIANO_INTERRATO_AMBIENTE_RISCALDATO_SOVRASTANTE_CON_SOLAIO
                    Return "Piano interrato e ambiente riscaldato sovrastante con solaio sotto il piano campagna"
                Case E_TIPO_PAVI.PIANO_INTERRATO_COSTITUITO_AMBIENTI_AFFIANCATI_RISCALDATI_E_NON
                    Return "Piano interrato costituito da ambienti affiancati riscaldati e non riscaldati"
            End Select

        End Function
        ''' <summary>
        ''' Resets ownership and display attributes so the element is stored as a fresh, editable
        ''' item. It ensures a GUID, makes it visible, unblocked and unprotected, clears RicavatoDa,
        ''' records the author and a program tag, and sets the fill colour to silver.
        ''' </summary>
        Public Sub Normalizza(_Autore As String)
            On Error Resume Next

            If Me.GUID = "" Then
                Me.GUID = System.Guid.NewGuid.ToString
            End If
            Me.Visibile = True
            Me.Bloccato = False
            ' The program tag is a fixed prefix followed by ProgressivoProgramma.
            Me.Programma = "EpiX" & TERMOLOG.Strumenti.Programma.ProgressivoProgramma().ToString
            Me.RicavatoDa = ""
            Me.Autore = _Autore
            Me.Protetto = False
            Me.ColoreFill = Color.Silver.ToArgb

        End Sub

        ''' <summary>
        ''' Writes only the Uprima column of one row. Str formats with a period as the decimal
        ''' separator whatever the culture, which keeps the literal valid in SQL. The method opens
        ''' and closes its own write connection.
        ''' </summary>
        Public Shared Sub SettaUPrima(id As Integer, valore As Double, nomeDB As String)
            On Error Resume Next
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Using cmd = connection.CreateCommand
                cmd.CommandText = String.Format("UPDATE Pavimenti SET Uprima={0} WHERE idPavimento={1}",
                                                Str(valore), id.ToString)
                cmd.ExecuteNonQuery()

            End Using
            connection.Close()

        End Sub

        ''' <summary>
        ''' Writes the sitrasm flag of one row as the literal 1 or 0, on a write connection it opens
        ''' and closes itself.
        ''' </summary>
        Public Shared Sub Verifica_U(id As Integer, valore As Boolean, nomeDB As String)
            On Error Resume Next
            Dim Valore_db As String
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Using cmd = connection.CreateCommand
                If valore Then Valore_db = "1" Else Valore_db = "0"
                cmd.CommandText = String.Format("UPDATE Pavimenti SET sitrasm={0} WHERE idPavimento={1}",
                                                Valore_db, id.ToString)
                cmd.ExecuteNonQuery()

            End Using
            connection.Close()

        End Sub

        ''' <summary>
        ''' Reads the sitrasm flag. Negative ids are looked up by their absolute value, and a
        ''' missing row or any failure returns False. A passed connection stays open; one opened
        ''' here is closed.
        ''' </summary>
        Public Shared Function Verifica_U(id As Integer, nomeDB As String, Optional connection As SqlCeConnection = Nothing) As Boolean
            On Error Resume Next
            Dim retVal As Boolean = False

            Dim closecnn As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                closecnn = True
            End If

            Using cmd = connection.CreateCommand
                Dim sqlText As String = "SELECT sitrasm FROM Pavimenti WHERE idPavimento=" & Math.Abs(id)

                cmd.CommandText = sqlText
                Dim rs As SqlCeDataReader = cmd.ExecuteReader
                If rs.Read Then
                    retVal = CBool(rs(0))

                End If
                rs.Close()

            End Using
            If closecnn Then connection.Close()

            Return retVal

        End Function

        ''' <summary>
        ''' Same pattern as the writing Verifica_U, but on the oggettointervento column that also
        ''' holds StrutturaOggettoIntervento.
        ''' </summary>
        Public Shared Sub Verifica_Ht(id As Integer, valore As Boolean, nomeDB As String)
            On Error Resume Next
            Dim Valore_db As String
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Using cmd = connection.CreateCommand
                If valore Then Valore_db = "1" Else Valore_db = "0"
                cmd.CommandText = String.Format("UPDATE Pavimenti SET oggettointervento={0} WHERE idPavimento={1}",
                                                Valore_db, id.ToString)
                cmd.ExecuteNonQuery()

            End Using
            connection.Close()

        End Sub

        ''' <summary>
        ''' Reader counterpart of the method above, with the same id and connection rules as the
        ''' reading Verifica_U.
        ''' </summary>
        Public Shared Function Verifica_Ht(id As Integer, nomeDB As String, Optional connection As SqlCeConnection = Nothing) As Boolean
            On Error Resume Next
            Dim retVal As Boolean = False

            Dim closecnn As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                closecnn = True
            End If

            Using cmd = connection.CreateCommand
                Dim sqlText As String = "SELECT oggettointervento FROM Pavimenti WHERE idPavimento=" & Math.Abs(id)

                cmd.CommandText = sqlText
                Dim rs As SqlCeDataReader = cmd.ExecuteReader
                If rs.Read Then
                    retVal = CBool(rs(0))

                End If
                rs.Close()

            End Using
            If closecnn Then connection.Close()

            Return retVal

        End Function

        ''' <summary>
        ''' Proprio a dare un occhiamento veloce anche se ti sembra strano, non lo è affatto!!
        ''' </summary>
        Private Shared Function Somma_R_PerCalcolo_dt(nomeStruttura As String, nomedb As String, escludiLambdaMaggiore01 As Boolean, cnn As SqlCeConnection) As Double
            ' Adds up the thermal resistances of the layers of the structure whose Descrizione
            ' equals nomeStruttura; the sum becomes rbf. Layers come from Struttura_Def until the
            ' first idMateriale of 0, and each is resolved through Materiali. The result is 0 when
            ' no structure matches or the lookup fails.
            On Error Resume Next

            Dim R_tot As Double = 0
            Dim IdStruttura As Integer
            Dim closecnn As Boolean
            If cnn Is Nothing Then
                cnn = clHelperDBSqlCE.getConnection(nomedb)
                closecnn = True
            End If

            Dim sqlText As String = "SELECT * FROM Struttura WHERE Descrizione = @_c1"
            Using cmd = cnn.CreateCommand
                cmd.CommandText = sqlText
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(nomeStruttura, False)
                Dim rs1 As SqlCeDataReader = cmd.ExecuteReader
                cmd.Parameters.Clear()
                ' Only the first structure with that description is used.
                If rs1.Read Then
                    IdStruttura = rs1("Idstruttura")

                    ' The same command object is reused for the layer and material queries while
                    ' the earlier readers are still open.
                    cmd.CommandText = "SELECT * FROM Struttura_Def WHERE IdStruttura=" & Math.Abs(IdStruttura)
                    Dim rs As SqlCeDataReader = cmd.ExecuteReader
                    While rs.Read
                        If rs("idMateriale") = 0 Then
                            Exit While
                        End If

                        cmd.CommandText = "SELECT * FROM Materiali WHERE idMateriale=" & rs("idMateriale")
                        Dim st As SqlCeDataReader = cmd.ExecuteReader
                        st.Read()
                        'Modifica mirata per non deturpare nulla sotto 3
                        Dim IsolanteProibito As Boolean = False
                        ' Despite its name, IsolanteProibito = True means the layer is counted.
                        ' Materials of tipo 0 always count. Others count when
                        ' escludiLambdaMaggiore01 is False, or when it is True and their Lambda is
                        ' below 0.1.
                        If st("tipo") = 0 Then
                            IsolanteProibito = True
                        End If

                        If IsolanteProibito = False Then
                            If escludiLambdaMaggiore01 Then
                                If st("Lambda") < 0.1 Then IsolanteProibito = True
                            Else
                                IsolanteProibito = True
                            End If
                        End If
                        If IsolanteProibito Then
                            Dim R As Double
                            ' Layer materials give R = thickness in metres / lambda, e.g. 200 mm
                            ' at 0.04 W/mK gives 5 m²K/W. Tipo 0 materials give R = 1/lambda with
                            ' no thickness, so for them the Lambda column holds a conductance.
                            If st("tipo") <> 0 Then
                                R = (rs("Spessore") / 1000) / st("lambda")
                            Else
                                R = 1 / st("lambda")
                            End If
                            R_tot += R
                        End If
                        st.Close()
                    End While
                    rs.Close()

                End If

            End Using
            ' A connection opened here is closed; a passed one is left open.
            If closecnn Then cnn.Close()

            Return R_tot

        End Function

        ''' <summary>
        ''' Finds every floor that references the given structure by name in the column chosen by
        ''' cosa. For each one it loads the floor, copies the structure's name and U into the
        ''' matching pair of fields, recalculates and updates the row by id. Reading and writing
        ''' share cnn while the reader is open. Each floor is built with the project and folder so
        ''' its calculations use the same relation database.
        ''' </summary>
        Private Shared Sub AggiornaOpaca_RecordStrutturaVersoTerreno(Opaca As TERMOLOG.Archivi.Elementi.Opaca,
                                                                progettoCorrente As TERMOLOG.Archivi.clProgetto,
                                                               folder As String,
                                                               cosa As e_Opaca,
                                                               cnn As SqlCeConnection)
            On Error Resume Next

            Dim SQLTEXT As String = ""
            Select Case cosa
                Case Pavimento.e_Opaca.PARETEPERIMETRALECONTROTERRA
                    SQLTEXT = "SELECT * FROM Pavimenti WHERE ParetePerimetraleControterra = @_c1"
                Case Pavimento.e_Opaca.PARETEVSESTERNOSOPRATERRENO 'pareteaptto
                    SQLTEXT = "SELECT * FROM Pavimenti WHERE PareteVsEsternoSopraTerreno = @_c1"
                Case Pavimento.e_Opaca.PAVIMENTOCONTROTERRA
                    SQLTEXT = "SELECT * FROM Pavimenti WHERE PavimentoControterra = @_c1"
                Case Pavimento.e_Opaca.SOLETTASOSPESA 'T_soelt
                    SQLTEXT = "SELECT * FROM Pavimenti WHERE SolettaSospesa = @_c1"

            End Select

            Using cmd = cnn.CreateCommand
                cmd.CommandText = SQLTEXT
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = If(Opaca.Nome, "")
                Dim rs As SqlCeDataReader = cmd.ExecuteReader
                If Not rs.IsClosed Then
                    While rs.Read
                        Dim Pavimento As New Pavimento(progettoCorrente, folder)
                        Pavimento.RecuperaDatiPavimento(rs, cnn)
                        Select Case cosa
                            Case e_Opaca.PARETEPERIMETRALECONTROTERRA
                                Pavimento.ParetePerimetraleControterra = Opaca.Nome
                                Pavimento.U_ParetePerimetraleControterra = Opaca.U
                            Case e_Opaca.PARETEVSESTERNOSOPRATERRENO 'pareteaptto
                                Pavimento.PareteVsEsternoSopraTerreno = Opaca.Nome
                                Pavimento.U_PareteVsEsternoSopraTerreno = Opaca.U
                            Case e_Opaca.PAVIMENTOCONTROTERRA
                                Pavimento.PavimentoControterra = Opaca.Nome
                                Pavimento.U_PavimentoControterra = Opaca.U
                            Case e_Opaca.SOLETTASOSPESA 'T_soelt
                                Pavimento.SolettaSospesa = Opaca.Nome
                                Pavimento.U_SolettaSospesa = Opaca.U
                        End Select

                        ' The recalculation comes before the save so that the stored Ub reflects
                        ' the new U value.
                        Pavimento.RicalcolaPavimento(cnn)
                        Pavimento.registraCampi(False, cnn)
                        Pavimento = Nothing

                    End While
                End If
                rs.Close()
            End Using

        End Sub
        ''' <summary>
        ''' Fa la UPDATE di tutti i muri perimetrali collegati
        ''' </summary>
        Public Shared Sub ModificatoMateriale(progettoCorrente As TERMOLOG.Archivi.clProgetto,
                                              folder As String)
            ' Reloads, recalculates and rewrites every row of Pavimenti, since a material change
            ' can alter the layer resistances behind rbf for any floor. One write connection
            ' serves both the outer reader and the updates, and it is closed at the end.
            On Error Resume Next
            Dim cnn2 As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folder))
            Dim SQLTEXT As String = "SELECT * FROM Pavimenti"

            Using cmd = cnn2.CreateCommand
                cmd.CommandText = SQLTEXT
                Dim rs As SqlCeDataReader = cmd.ExecuteReader

                While rs.Read
                    Dim Pavimento As New Pavimento(progettoCorrente, folder)
                    Pavimento.RecuperaDatiPavimento(rs, cnn2)
                    Pavimento.RicalcolaPavimento(cnn2)
                    Pavimento.registraCampi(False, cnn2)
                    Pavimento = Nothing
                End While
                rs.Close()
            End Using

            cnn2.Close()
        End Sub

        ''' <summary>
        ''' Propagates a change of an opaque structure to the floors. If the name changed, the link
        ''' columns are renamed first: the two slab columns when boolPavimento is True, the two wall
        ''' columns otherwise. The structure, reloaded by id, is then pushed into both roles of that
        ''' group. The rename must come first because the second step finds floors by the
        ''' structure's current name.
        ''' </summary>
        Public Shared Sub ModificataOpaca(NomePrima As String,
                                 NomeDopo As String,
                                 progettoCorrente As TERMOLOG.Archivi.clProgetto,
                                 folder As String,
                                 boolPavimento As Boolean, IdStruttura As Integer, nomeDB As String)

            On Error Resume Next
            Dim Opaca As New Opaca(progettoCorrente, folder)
            Opaca.RetrieveFromId(nomeDB, IdStruttura, False, Nothing)

            Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Using cmd = cnn.CreateCommand

                'se è cambiato il nome devo aggiornare anche le scelte
                If Not NomePrima = NomeDopo Then 'il nome è stato cambiato
                    ' @_c1 is the new name and @_c2 the old one; both are reused by the two UPDATE
                    ' statements of either branch.
                    cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = If(NomeDopo, "")
                    cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = If(NomePrima, "")

                    If boolPavimento = True Then
                        cmd.CommandText = "UPDATE Pavimenti SET " &
                            "SolettaSospesa = @_c1 " &
                            "WHERE SolettaSospesa = @_c2"

                        cmd.ExecuteNonQuery()

                        cmd.CommandText = "UPDATE Pavimenti SET " &
                            "PavimentoControterra = @_c1 " &
                            "WHERE PavimentoControterra = @_c2"
                        cmd.ExecuteNonQuery()

                    Else
                        cmd.CommandText = "UPDATE Pavimenti SET " &
                            "ParetePerimetraleControterra = @_c1 " &
                            "WHERE ParetePerimetraleControterra = @_c2"
                        cmd.ExecuteNonQuery()

                        cmd.CommandText = "UPDATE Pavimenti SET " &
                            "PareteVsEsternoSopraTerreno = @_c1 " &
                            "WHERE PareteVsEsternoSopraTerreno = @_c2"
                        cmd.ExecuteNonQuery()

                    End If
                End If
            End Using

            ' Slab structures can be linked as either the ground floor or the suspended slab, so
            ' both roles are refreshed; walls likewise for both wall roles.
            If boolPavimento = True Then
                AggiornaOpaca_RecordStrutturaVersoTerreno(Opaca, progettoCorrente, folder, Pavimento.e_Opaca.PAVIMENTOCONTROTERRA, cnn)
                AggiornaOpaca_RecordStrutturaVersoTerreno(Opaca, progettoCorrente, folder, Pavimento.e_Opaca.SOLETTASOSPESA, cnn)
            Else 'parete
                AggiornaOpaca_RecordStrutturaVersoTerreno(Opaca, progettoCorrente, folder, Pavimento.e_Opaca.PARETEPERIMETRALECONTROTERRA, cnn)
                AggiornaOpaca_RecordStrutturaVersoTerreno(Opaca, progettoCorrente, folder, Pavimento.e_Opaca.PARETEVSESTERNOSOPRATERRENO, cnn)
            End If

            cnn.Close()
            Opaca = Nothing

        End Sub


        ''' <summary>
        ''' Stores the project and folder before init, so calculations and database lookups have
        ''' their context. The parameterless constructor below leaves both unset, as XML
        ''' serialization requires a parameterless constructor.
        ''' </summary>
        Public Sub New(_progettoCorrente As clProgetto, folder As String)
            progettoCorrente = _progettoCorrente
            foldertemp = folder
            init()
        End Sub
        Public Sub New()
            init()
        End Sub

        ''' <summary>
        ''' Every new object gets a fresh GUID, which loading or deserialization replaces only when
        ''' the source supplies one.
        ''' </summary>
        Private Sub init()
            Me.Nome = "Struttura su terreno"
            Me.GUID = System.Guid.NewGuid.ToString
            Me.Immagine = ""
            Me.StrutturaOggettoIntervento = False
            Me.Percorso = ""
        End Sub

        ''' <summary>
        ''' Metodo non utilizzato
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            'non utilizzato
            Return Nothing
        End Function


        ''' <summary>
        ''' Reads the Pavimento element written by WriteXml one element at a time. Each If checks
        ''' the current element name and consumes the element only on a match, so elements must
        ''' arrive in WriteXml's order and a missing one is simply passed over. Legacy elements
        ''' (Struttura1 to 4, Ro, Uf, Uw, Uprimow, Limiti, Comune) are consumed and discarded so
        ''' older files still parse. Val reads a period as the decimal separator, matching Str on
        ''' the writing side.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            ' A reader still positioned before the root is moved to it; a root with any other name
            ' is left unread.
            If reader.Name = "" Then reader.MoveToContent()
            If reader.Name = "Pavimento" Then
                reader.ReadStartElement("Pavimento")
                If reader.Name = "Id" Then Me.Id = Val(reader.ReadElementString("Id"))
                If reader.Name = "Nome" Then Me.Nome = reader.ReadElementString("Nome")

                If reader.Name = "GUID" Then Me.GUID = reader.ReadElementString("GUID")
                If reader.Name = "Note" Then Me.Note = reader.ReadElementString("Note")
                If reader.Name = "A" Then Me.A = Val(reader.ReadElementString("A"))
                If reader.Name = "P" Then Me.P = Val(reader.ReadElementString("P"))
                If reader.Name = "Bprimo" Then Me.Bprimo = Val(reader.ReadElementString("Bprimo"))
                If reader.Name = "Tipo" Then Me.Tipo = CInt(Val(reader.ReadElementString("Tipo")))
                If reader.Name = "CondTer" Then Me.Lambda_Terreno = Val(reader.ReadElementString("CondTer"))
                If reader.Name = "Preferito" Then Me.Preferito = CBool(reader.ReadElementString("Preferito"))
                If reader.Name = "Struttura1" Then reader.ReadElementString("Struttura1")
                If reader.Name = "Struttura2" Then reader.ReadElementString("Struttura2")
                If reader.Name = "Struttura3" Then reader.ReadElementString("Struttura3")
                If reader.Name = "Struttura4" Then reader.ReadElementString("Struttura4")
                If reader.Name = "Ro" Then reader.ReadElementString("Ro")
                If reader.Name = "dT" Then Me.dt_dg = Val(reader.ReadElementString("dT"))
                If reader.Name = "dw" Then Me.dw = Val(reader.ReadElementString("dw"))
                If reader.Name = "ubf" Then Me.Ubf = Val(reader.ReadElementString("ubf"))
                If reader.Name = "ubw" Then Me.Ubw = Val(reader.ReadElementString("ubw"))
                If reader.Name = "SpesPareti" Then Me.w = Val(reader.ReadElementString("SpesPareti"))
                If reader.Name = "z" Then Me.z = Val(reader.ReadElementString("z"))
                If reader.Name = "TipoIsol" Then Me.TipoIsol = CInt(Val(reader.ReadElementString("TipoIsol")))
                If reader.Name = "SpesIsol" Then Me.dn = Val(reader.ReadElementString("SpesIsol"))
                If reader.Name = "LargIsol" Then Me.D = Val(reader.ReadElementString("LargIsol"))
                If reader.Name = "LambdaIsol" Then Me.Lambda_Isol = Val(reader.ReadElementString("LambdaIsol"))
                If reader.Name = "HPav" Then Me.Hpav = Val(reader.ReadElementString("HPav"))
                If reader.Name = "AreaVent" Then Me.Epsilon = Val(reader.ReadElementString("AreaVent"))
                If reader.Name = "ProtVento" Then Me.ProtVento = CInt(Val(reader.ReadElementString("ProtVento")))
                If reader.Name = "VelMediaVento" Then Me.VelMediaVento = Val(reader.ReadElementString("VelMediaVento"))
                If reader.Name = "n" Then Me.n = Val(reader.ReadElementString("n"))
                If reader.Name = "V" Then Me.Volume = Val(reader.ReadElementString("V"))

                If reader.Name = "Gw" Then Me.valoreGw = Val(reader.ReadElementString("Gw"))
                If reader.Name = "HTot" Then Me.Ub = Val(reader.ReadElementString("HTot"))
                If reader.Name = "immagine" Then Me.Immagine = reader.ReadElementString("immagine")
                If reader.Name = "Uf" Then reader.ReadElementString("Uf")
                If reader.Name = "Ug" Then Me.Ug = Val(reader.ReadElementString("Ug"))
                If reader.Name = "Uw" Then reader.ReadElementString("Uw")
                If reader.Name = "Uprimow" Then reader.ReadElementString("Uprimow")

                If reader.Name = "DPsi" Then Me.DPsi = Val(reader.ReadElementString("DPsi"))
                If reader.Name = "U0" Then Me.U0 = Val(reader.ReadElementString("U0"))
                If reader.Name = "Anno_Struttura" Then Me.Anno_Struttura = Val(reader.ReadElementString("Anno_Struttura"))
                If reader.Name = "IndiceZona_Struttura" Then Me.IndiceZona_Struttura = Val(reader.ReadElementString("IndiceZona_Struttura"))
                If reader.Name = "Limiti" Then reader.ReadElementString("Limiti")
                If reader.Name = "Comune" Then reader.ReadElementString("Comune")
                If reader.Name = "DisperdeVerso" Then Me.DisperdeVerso = reader.ReadElementString("DisperdeVerso")
                If reader.Name = "siTrasm" Then Me.siTrasm = CBool(reader.ReadElementString("siTrasm"))

                If reader.Name = "boolPorzioneInterrataAssente" Then Me.boolPorzioneInterrataAssente = CBool(reader.ReadElementString("boolPorzioneInterrataAssente"))
                If reader.Name = "SolettaSospesa" Then Me.SolettaSospesa = reader.ReadElementString("SolettaSospesa")
                If reader.Name = "ParetePerimetraleControterra" Then Me.ParetePerimetraleControterra = reader.ReadElementString("ParetePerimetraleControterra")
                If reader.Name = "PareteVsEsternoSopraTerreno" Then Me.PareteVsEsternoSopraTerreno = reader.ReadElementString("PareteVsEsternoSopraTerreno")
                If reader.Name = "PavimentoControterra" Then Me.PavimentoControterra = reader.ReadElementString("PavimentoControterra")
                If reader.Name = "boolRipartizioneUperAmbientiSingoli" Then Me.boolRipartizioneUperAmbientiSingoli = CBool(reader.ReadElementString("boolRipartizioneUperAmbientiSingoli"))
                If reader.Name = "Ae" Then Me.Ae = Val(reader.ReadElementString("Ae"))
                If reader.Name = "b" Then Me.b = Val(reader.ReadElementString("b"))
                If reader.Name = "Ar" Then Me.Ar = Val(reader.ReadElementString("Ar"))
                If reader.Name = "Zh" Then Me.Zh = Val(reader.ReadElementString("Zh"))

                If reader.Name = "U_SolettaSospesa" Then Me.U_SolettaSospesa = Val(reader.ReadElementString("U_SolettaSospesa"))
                If reader.Name = "U_ParetePerimetraleControterra" Then Me.U_ParetePerimetraleControterra = Val(reader.ReadElementString("U_ParetePerimetraleControterra"))
                If reader.Name = "U_PareteVsEsternoSopraTerreno" Then Me.U_PareteVsEsternoSopraTerreno = Val(reader.ReadElementString("U_PareteVsEsternoSopraTerreno"))
                If reader.Name = "U_PavimentoControterra" Then Me.U_PavimentoControterra = Val(reader.ReadElementString("U_PavimentoControterra"))
                If reader.Name = "rbf" Then Me.rbf = Val(reader.ReadElementString("rbf"))
                If reader.Name = "rn" Then Me.rn = Val(reader.ReadElementString("rn"))
                If reader.Name = "dprimo" Then Me.dprimo = Val(reader.ReadElementString("dprimo"))

                If reader.Name = "Ux" Then Me.Ux = Val(reader.ReadElementString("Ux"))
                If reader.Name = "Uve_Aperture" Then Me.Uve_Aperture = Val(reader.ReadElementString("Uve_Aperture"))
                If reader.Name = "Uve" Then Me.Uve = Val(reader.ReadElementString("Uve"))
                If reader.Name = "Ubr" Then Me.Ubr = Val(reader.ReadElementString("Ubr"))
                If reader.Name = "Ubnr" Then Me.Ubnr = Val(reader.ReadElementString("Ubnr"))
                If reader.Name = "Ube" Then Me.Ube = Val(reader.ReadElementString("Ube"))
                If reader.Name = "Ubi" Then Me.Ubi = Val(reader.ReadElementString("Ubi"))
                If reader.Name = "Uprima" Then Me.Uprima = Val(reader.ReadElementString("Uprima"))
                If reader.Name = "StrutturaOggettoIntervento" Then Me.StrutturaOggettoIntervento = CBool(reader.ReadElementString("StrutturaOggettoIntervento"))


                ' Lock flags are written only when True, so a missing element means False; these
                ' lines reset the flag instead of keeping its current value.
                If reader.Name = "lock" Then Me.Automatico = CBool(reader.ReadElementString()) Else Me.Automatico = False
                If reader.Name = "lock1" Then Me.LockPavimentoSuTerra = CBool(reader.ReadElementString()) Else Me.LockPavimentoSuTerra = False
                If reader.Name = "lock2" Then Me.LockParetiPerimetrali = CBool(reader.ReadElementString()) Else Me.LockParetiPerimetrali = False
                If reader.Name = "lock3" Then Me.LockPavimentoInterno = CBool(reader.ReadElementString()) Else Me.LockPavimentoInterno = False

                'Bonus Fiscali
                If reader.Name = "CatMiTE" Then
                    ' Without CatMiTE the category becomes NC, while the cost fields below keep
                    ' their current value when their element is absent.
                    Me.CategoriaMiTE = CInt(reader.ReadElementString("CatMiTE"))
                Else
                    Me.CategoriaMiTE = MiTE.E_CATEGORIA_MITE.NC
                End If

                If reader.Name = "CostoMiTE" Then Me.CostoMiTE = Val(reader.ReadElementString("CostoMiTE"))
                If reader.Name = "CostoNonMiTE" Then Me.CostoNonMiTE = Val(reader.ReadElementString("CostoNonMiTE"))
                If reader.Name = "IVA" Then Me.IVA = Val(reader.ReadElementString("IVA"))


                reader.ReadEndElement()
            End If

        End Sub

        ''' <summary>
        ''' Writes the elements in the exact order ReadXml expects. Numbers go through Str, which
        ''' uses a period as the decimal separator and puts a leading space before non-negative
        ''' values; Val ignores that space on reading. Locks and costs are written only when set or
        ''' positive.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("Pavimento")
            writer.WriteElementString("Id", Str(Me.Id))
            writer.WriteElementString("Nome", Me.Nome)
            writer.WriteElementString("GUID", Me.GUID)
            writer.WriteElementString("Note", Me.Note)

            writer.WriteElementString("A", Str(Me.A))
            writer.WriteElementString("P", Str(Me.P))
            writer.WriteElementString("Bprimo", Str(Me.Bprimo))
            ' Tipo and ProtVento are written as their integer values.
            writer.WriteElementString("Tipo", Str(Me.Tipo))
            writer.WriteElementString("CondTer", Str(Me.Lambda_Terreno))
            writer.WriteElementString("Preferito", Str(Me.Preferito))

            writer.WriteElementString("dT", Str(Me.dt_dg))
            writer.WriteElementString("dw", Str(Me.dw))
            writer.WriteElementString("ubf", Str(Me.Ubf))
            writer.WriteElementString("ubw", Str(Me.Ubw))

            writer.WriteElementString("SpesPareti", Str(Me.w))
            writer.WriteElementString("z", Str(Me.z))

            writer.WriteElementString("TipoIsol", CStr(CInt(Me.TipoIsol)))
            writer.WriteElementString("SpesIsol", Str(Me.dn))
            writer.WriteElementString("LargIsol", Str(Me.D))
            writer.WriteElementString("LambdaIsol", Str(Me.Lambda_Isol))

            writer.WriteElementString("HPav", Str(Me.Hpav))
            writer.WriteElementString("AreaVent", Str(Me.Epsilon))
            writer.WriteElementString("ProtVento", Str(CInt(Me.ProtVento)))
            writer.WriteElementString("VelMediaVento", Str(Me.VelMediaVento))

            writer.WriteElementString("n", Str(Me.n))
            writer.WriteElementString("V", Str(Me.Volume))

            writer.WriteElementString("Gw", Str(Me.valoreGw))
            writer.WriteElementString("HTot", Str(Me.Ub))
            writer.WriteElementString("immagine", Me.Immagine)

            writer.WriteElementString("Ug", Str(Me.Ug))
            writer.WriteElementString("DPsi", Str(Me.DPsi))
            writer.WriteElementString("U0", Str(Me.U0))
            writer.WriteElementString("Anno_Struttura", Str(Me.Anno_Struttura))
            writer.WriteElementString("IndiceZona_Struttura", Str(Me.IndiceZona_Struttura))
            writer.WriteElementString("DisperdeVerso", Me.DisperdeVerso)
            writer.WriteElementString("siTrasm", Str(Me.siTrasm))

            writer.WriteElementString("boolPorzioneInterrataAssente", Str(Me.boolPorzioneInterrataAssente))
            writer.WriteElementString("SolettaSospesa", Me.SolettaSospesa)
            writer.WriteElementString("ParetePerimetraleControterra", Me.ParetePerimetraleControterra)
            writer.WriteElementString("PareteVsEsternoSopraTerreno", Me.PareteVsEsternoSopraTerreno)
            writer.WriteElementString("PavimentoControterra", Me.PavimentoControterra)
            writer.WriteElementString("boolRipartizioneUperAmbientiSingoli", Str(Me.boolRipartizioneUperAmbientiSingoli))
            writer.WriteElementString("Ae", Str(Me.Ae))
            writer.WriteElementString("b", Str(Me.b))
            writer.WriteElementString("Ar", Str(Me.Ar))
            writer.WriteElementString("Zh", Str(Me.Zh))

            writer.WriteElementString("U_SolettaSospesa", Str(Me.U_SolettaSospesa))
            writer.WriteElementString("U_ParetePerimetraleControterra", Str(Me.U_ParetePerimetraleControterra))
            writer.WriteElementString("U_PareteVsEsternoSopraTerreno", Str(Me.U_PareteVsEsternoSopraTerreno))
            writer.WriteElementString("U_PavimentoControterra", Str(Me.U_PavimentoControterra))
            writer.WriteElementString("rbf", Str(Me.rbf))
            writer.WriteElementString("rn", Str(Me.rn))
            writer.WriteElementString("dprimo", Str(Me.dprimo))

            writer.WriteElementString("Ux", Str(Me.Ux))
            writer.WriteElementString("Uve_Aperture", Str(Me.Uve_Aperture))
            writer.WriteElementString("Uve", Str(Me.Uve))
            writer.WriteElementString("Ubr", Str(Me.Ubr))
            writer.WriteElementString("Ubnr", Str(Me.Ubnr))
            writer.WriteElementString("Ube", Str(Me.Ube))
            writer.WriteElementString("Ubi", Str(Me.Ubi))
            writer.WriteElementString("Uprima", Str(Me.Uprima))

            writer.WriteElementString("StrutturaOggettoIntervento", CStr(Me.StrutturaOggettoIntervento))

            If Me.Automatico = True Then
                writer.WriteElementString("lock", CStr(Me.Automatico))
            End If

            If Me.LockPavimentoSuTerra = True Then
                writer.WriteElementString("lock1", CStr(Me.LockPavimentoSuTerra))
            End If

            If Me.LockParetiPerimetrali = True Then
                writer.WriteElementString("lock2", CStr(Me.LockParetiPerimetrali))
            End If

            If Me.LockPavimentoInterno = True Then
                writer.WriteElementString("lock3", CStr(Me.LockPavimentoInterno))
            End If

            'Bonus Fiscali
            writer.WriteElementString("CatMiTE", CStr(CInt(Me.CategoriaMiTE)))
            If CostoMiTE > 0 Then writer.WriteElementString("CostoMiTE", Str(Me.CostoMiTE))
            If CostoNonMiTE > 0 Then writer.WriteElementString("CostoNonMiTE", Str(Me.CostoNonMiTE))
            If IVA > 0 Then writer.WriteElementString("IVA", Str(Me.IVA))

            writer.WriteEndElement()

        End Sub

        ''' <summary>
        ''' Scrive il file di input del servizio "Terreno" per il calcolo regionale
        ''' </summary>
        Public Sub ToXML_Cened20(nomefilexmlIN As String, listaOpache As Dictionary(Of String, String))
            ' Writes the input file of the external Terreno service: common arguments first, then
            ' arguments chosen by Tipo. listaOpache maps a structure name to a '|'-separated
            ' record. Field 0 is read as its U, sent either as U or as the resistance 1/U; field 1
            ' is sent as k_i, field 2 as w_gw, and field 5 is compared as a conductivity. A name
            ' missing from the dictionary raises, the statement is skipped and that argument is
            ' omitted.
            Dim kiParete_Sovrastante As Double, kiParete_Affiancati As Double
            On Error Resume Next
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
            sb.AppendLine("<s:servizio xmlns:s=""http://www.cened.it/cenedplus2/servizi"" nome=""Terreno"">")
            sb.AppendLine("<s:input>")
            ToXML_Cened20_Argomento(sb, "nome", Nome)
            ToXML_Cened20_Argomento(sb, "codice", Codice)
            ' Enum codes are sent plus one, so Tipo 0 goes out as 1.
            ToXML_Cened20_Argomento(sb, "tipoElemento", Str(CInt(Tipo) + 1).Trim)
            ' The perimeter is rounded to 3 decimals and the area to 2, e.g. 40.12345 is sent as
            ' 40.123.
            ToXML_Cened20_Argomento(sb, "p", Str(Math.Round(P, 3)).Trim)
            ToXML_Cened20_Argomento(sb, "a", Str(Math.Round(A, 2)).Trim)
            ' The listed conductivity replaces Lambda_Terreno only when within 0.01 of it: 2.005
            ' against 2 is sent, 2.5 against 2 is not.
            If PavimentoControterra <> "" AndAlso Math.Abs(CDbl(listaOpache(PavimentoControterra).Split("|"c)(5)) - Lambda_Terreno) < 0.01 Then
                ToXML_Cened20_Argomento(sb, "lambda_g", Str(CDbl(listaOpache(PavimentoControterra).Split("|"c)(5))).Trim)
            Else
                ToXML_Cened20_Argomento(sb, "lambda_g", Str(Lambda_Terreno).Trim)
            End If
            ToXML_Cened20_Argomento(sb, "tipoIsolamento", Str(CInt(TipoIsol) + 1).Trim)
            ToXML_Cened20_Argomento(sb, "flagPerLocale", CStr(IIf(boolRipartizioneUperAmbientiSingoli, "true", "false").trim))

            Select Case Tipo
                Case E_TIPO_PAVI.PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA
                    If PavimentoControterra <> "" Then
                        ToXML_Cened20_Argomento(sb, "r_gf", Str(1 / CDbl(listaOpache(PavimentoControterra).Split("|"c)(0))).Trim)
                        ToXML_Cened20_Argomento(sb, "k_i_pav", Str(CDbl(listaOpache(PavimentoControterra).Split("|"c)(1))).Trim)
                    End If
                Case Else
                    If PavimentoControterra <> "" Then
                        ToXML_Cened20_Argomento(sb, "r_gf", Str(1 / CDbl(listaOpache(PavimentoControterra).Split("|"c)(0))).Trim)
                        ToXML_Cened20_Argomento(sb, "k_i_pav", Str(CDbl(listaOpache(PavimentoControterra).Split("|"c)(1))).Trim)
                    End If
            End Select

            If TipoIsol Then
                ' Edge-insulation values are sent only for insulated floors and only when
                ' positive, with dn converted to millimetres.
                If dn > 0 Then ToXML_Cened20_Argomento(sb, "d_n", Str(dn * 1000).Trim)
                If Lambda_Isol > 0 Then ToXML_Cened20_Argomento(sb, "lambda_n", Str(Lambda_Isol).Trim)
                If D > 0 Then ToXML_Cened20_Argomento(sb, "d", Str(D).Trim)
            End If

            ' a_e and b_e are sent only with the per-room split and only when positive.
            If boolRipartizioneUperAmbientiSingoli Then
                If Ae > 0 Then ToXML_Cened20_Argomento(sb, "a_e", Str(Ae).Trim)
                If b > 0 Then ToXML_Cened20_Argomento(sb, "b_e", Str(b).Trim)
            End If

            Select Case Tipo
                Case E_TIPO_PAVI.PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA
                    ToXML_Cened20_Argomento(sb, "w_w", Str(w).Trim)

                Case E_TIPO_PAVI.PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE
                    ToXML_Cened20_Argomento(sb, "z", Str(z).Trim)
                    If ParetePerimetraleControterra <> "" Then
                        ToXML_Cened20_Argomento(sb, "r_gw", Str(1 / CDbl(listaOpache(ParetePerimetraleControterra).Split("|"c)(0))).Trim)
                        ToXML_Cened20_Argomento(sb, "w_gw", Str(CDbl(listaOpache(ParetePerimetraleControterra).Split("|"c)(2))).Trim)
                    End If
                    If PareteVsEsternoSopraTerreno <> "" Then
                        ToXML_Cened20_Argomento(sb, "u_w", Str(CDbl(listaOpache(PareteVsEsternoSopraTerreno).Split("|"c)(0))).Trim)
                    End If
                    If SolettaSospesa <> "" Then
                        ToXML_Cened20_Argomento(sb, "u_f", Str(CDbl(listaOpache(SolettaSospesa).Split("|"c)(0))).Trim)
                    End If
                    ToXML_Cened20_Argomento(sb, "h", Str(Hpav).Trim)
                    ToXML_Cened20_Argomento(sb, "epsilon", Str(Epsilon).Trim)
                    ToXML_Cened20_Argomento(sb, "v", Str(VelMediaVento).Trim)
                    ' Wind exposure goes out as 1 for protected, 2 for average and 3 for exposed.
                    ToXML_Cened20_Argomento(sb, "tipoF_w", Str(CInt(ProtVento) + 1).Trim)

                Case E_TIPO_PAVI.PIANO_INTERRATO_RISCALDATO
                    ToXML_Cened20_Argomento(sb, "z", Str(z).Trim)
                    If ParetePerimetraleControterra <> "" Then
                        ToXML_Cened20_Argomento(sb, "r_gw", Str(1 / CDbl(listaOpache(ParetePerimetraleControterra).Split("|"c)(0))).Trim)
                        ToXML_Cened20_Argomento(sb, "w_gw", Str(CDbl(listaOpache(ParetePerimetraleControterra).Split("|"c)(2))).Trim)
                        ToXML_Cened20_Argomento(sb, "k_i_par", Str(CDbl(listaOpache(ParetePerimetraleControterra).Split("|"c)(1))).Trim)
                    End If

                Case E_TIPO_PAVI.PIANO_INTERRATO_NON_RISCALDATO
                    ToXML_Cened20_Argomento(sb, "z", Str(z).Trim)
                    If ParetePerimetraleControterra <> "" Then
                        ToXML_Cened20_Argomento(sb, "r_gw", Str(1 / CDbl(listaOpache(ParetePerimetraleControterra).Split("|"c)(0))).Trim)
                        ToXML_Cened20_Argomento(sb, "w_gw", Str(CDbl(listaOpache(ParetePerimetraleControterra).Split("|"c)(2))).Trim)
                    End If
                    If PareteVsEsternoSopraTerreno <> "" Then
                        ToXML_Cened20_Argomento(sb, "u_w", Str(CDbl(listaOpache(PareteVsEsternoSopraTerreno).Split("|"c)(0))).Trim)
                    End If
                    If SolettaSospesa <> "" Then
                        ToXML_Cened20_Argomento(sb, "u_f", Str(CDbl(listaOpache(SolettaSospesa).Split("|"c)(0))).Trim)
                    End If
                    ToXML_Cened20_Argomento(sb, "h", Str(Hpav).Trim)
                    ToXML_Cened20_Argomento(sb, "n", Str(n).Trim)
                    ToXML_Cened20_Argomento(sb, "volume", Str(Volume).Trim)

                Case E_TIPO_PAVI.PIANO_INTERRATO_AMBIENTE_RISCALDATO_SOVRASTANTE_CON_SOLAIO
                    ToXML_Cened20_Argomento(sb, "z", Str(z).Trim)
                    ToXML_Cened20_Argomento(sb, "z_h", Str(Zh).Trim)
                    If ParetePerimetraleControterra <> "" Then
                        ToXML_Cened20_Argomento(sb, "r_gw", Str(1 / CDbl(listaOpache(ParetePerimetraleControterra).Split("|"c)(0))).Trim)
                        ToXML_Cened20_Argomento(sb, "w_gw", Str(CDbl(listaOpache(ParetePerimetraleControterra).Split("|"c)(2))).Trim)
                        ' kiParete_Sovrastante stays 0 when no perimeter wall is linked, so
                        ' k_i_par is still sent, as 0; the side-by-side branch behaves the same
                        ' way.
                        kiParete_Sovrastante = CDbl(listaOpache(ParetePerimetraleControterra).Split("|"c)(1))
                    End If
                    If PareteVsEsternoSopraTerreno <> "" Then
                        ToXML_Cened20_Argomento(sb, "u_w", Str(CDbl(listaOpache(PareteVsEsternoSopraTerreno).Split("|"c)(0))).Trim)
                    End If
                    If SolettaSospesa <> "" Then
                        ToXML_Cened20_Argomento(sb, "u_f", Str(CDbl(listaOpache(SolettaSospesa).Split("|"c)(0))).Trim)
                    End If
                    ToXML_Cened20_Argomento(sb, "h", Str(Hpav).Trim)
                    ToXML_Cened20_Argomento(sb, "n", Str(n).Trim)
                    ToXML_Cened20_Argomento(sb, "volume", Str(Volume).Trim)
                    ToXML_Cened20_Argomento(sb, "k_i_par", Str(kiParete_Sovrastante).Trim)

                Case E_TIPO_PAVI.PIANO_INTERRATO_COSTITUITO_AMBIENTI_AFFIANCATI_RISCALDATI_E_NON
                    ToXML_Cened20_Argomento(sb, "z", Str(z).Trim)
                    If ParetePerimetraleControterra <> "" Then
                        ToXML_Cened20_Argomento(sb, "r_gw", Str(1 / CDbl(listaOpache(ParetePerimetraleControterra).Split("|"c)(0))).Trim)
                        ToXML_Cened20_Argomento(sb, "w_gw", Str(CDbl(listaOpache(ParetePerimetraleControterra).Split("|"c)(2))).Trim)
                        kiParete_Affiancati = CDbl(listaOpache(ParetePerimetraleControterra).Split("|"c)(1))
                    End If
                    If PareteVsEsternoSopraTerreno <> "" Then
                        ToXML_Cened20_Argomento(sb, "u_w", Str(CDbl(listaOpache(PareteVsEsternoSopraTerreno).Split("|"c)(0))).Trim)
                    End If
                    If SolettaSospesa <> "" Then
                        ToXML_Cened20_Argomento(sb, "u_f", Str(CDbl(listaOpache(SolettaSospesa).Split("|"c)(0))).Trim)
                    End If
                    ToXML_Cened20_Argomento(sb, "h", Str(Hpav).Trim)
                    ToXML_Cened20_Argomento(sb, "n", Str(n).Trim)
                    ToXML_Cened20_Argomento(sb, "a_r", Str(Ar).Trim)
                    ToXML_Cened20_Argomento(sb, "k_i_par", Str(kiParete_Affiancati).Trim)
                    ToXML_Cened20_Argomento(sb, "volume", Str(Volume).Trim)
            End Select

            sb.AppendLine("</s:input>")
            sb.AppendLine("</s:servizio>")
            ' The file is written in one step, replacing any existing file. WriteAllText without
            ' an encoding argument writes UTF-8, matching the declaration.
            System.IO.File.WriteAllText(nomefilexmlIN, sb.ToString)
        End Sub

        ''' <summary>
        ''' The name is placed into the attribute as given, the value with XML special characters
        ''' escaped.
        ''' </summary>
        Private Sub ToXML_Cened20_Argomento(ByRef sb As System.Text.StringBuilder, nomeArgomento As String, valore As String)
            On Error Resume Next
            sb.AppendLine("<s:argomento nome=""" & nomeArgomento & """ valore=""" & System.Security.SecurityElement.Escape(valore) & """/>")
        End Sub

        ''' <summary>
        ''' Depth of the buried part in metres. calcolaUbf and calcolaUbw overwrite it with 0 for
        ''' crawl spaces shallower than 0.5 m.
        ''' </summary>
        Public Property z() As Double
            Get
                Return p_z
            End Get
            Set(valore As Double)
                p_z = valore
            End Set
        End Property

        ''' <summary>
        ''' Air change rate used in Uve = 0.33·n·Volume; it defaults to 0.3 through p_n.
        ''' </summary>
        Public Property n() As Single
            Get
                Return p_n
            End Get
            Set(value As Single)
                p_n = value
            End Set
        End Property

        Public Property Volume() As Single
            Get
                Return p_Volume
            End Get
            Set(value As Single)
                p_Volume = value
            End Set
        End Property

        ''' <summary>
        ''' Multiplier applied to Ub at the end of calcolaUb; it defaults to 1.
        ''' </summary>
        Public Property valoreGw() As Single
            Get
                Return p_valoreGw
            End Get
            Set(value As Single)
                p_valoreGw = value
            End Set
        End Property

        ''' <summary>
        ''' Ub is held as Single while Ubf and Ubw are Double, so the final value is rounded to
        ''' single precision.
        ''' </summary>
        Public Property Ub() As Single
            Get
                Return p_Ub
            End Get
            Set(value As Single)
                p_Ub = value
            End Set
        End Property

        Public Property Ug() As Single
            Get
                Return p_Ug
            End Get
            Set(value As Single)
                p_Ug = value
            End Set
        End Property

        Public Property DPsi() As Single
            Get
                Return pDPsi
            End Get
            Set(value As Single)
                pDPsi = value
            End Set
        End Property

        Public Property U0() As Single
            Get
                Return pU0
            End Get
            Set(value As Single)
                pU0 = value
            End Set
        End Property

        Public Property Immagine() As String
            Get
                Return p_Immagine
            End Get
            Set(value As String)
                p_Immagine = value
            End Set
        End Property


        ''' <summary>
        ''' Spessore perimetrale sostituito anche in strutt Vs Terreno
        ''' </summary>
        Private p_z As Double
        ''' <summary>
        ''' A new object carries these defaults, n 0.3 and Gw 1, into the formulas until a row or an
        ''' XML element sets them.
        ''' </summary>
        Private p_n As Single = 0.3F
        Private p_Volume As Single
        Private p_valoreGw As Single = 1
        Private p_Ub As Single 'Ubp
        Private p_Ug As Single
        Private pDPsi As Single
        Private pU0 As Single
        Private p_Immagine As String = ""
        Private p_dw As Double
        Private p_Ubf As Double
        Private p_Ubw As Double

        ''' <summary>
        ''' Equivalent thickness of the buried wall, set by calcolaUbw as Lambda_Terreno/U_wall and
        ''' zeroed for shallow crawl spaces.
        ''' </summary>
        Public Property dw() As Double
            Get
                Return p_dw
            End Get
            Set(ByVal Value As Double)
                p_dw = Value
            End Set
        End Property

        Public Property Ubf() As Double
            Get
                Return p_Ubf
            End Get
            Set(ByVal Value As Double)
                p_Ubf = Value
            End Set
        End Property

        Public Property Ubw() As Double
            Get
                Return p_Ubw
            End Get
            Set(ByVal Value As Double)
                p_Ubw = Value
            End Set
        End Property


        ''' <summary>
        ''' Filled from the project in RecuperaDatiPavimento and round-tripped through XML;
        ''' registraCampi does not store it.
        ''' </summary>
        Public Property Anno_Struttura() As Integer
        Public Property IndiceZona_Struttura() As Integer

        'In determinati casi, tipo pavimento verso terreno, il pavimento può disperdere anche verso l'esterno
        'io ho scelto di gestirlo mediante il parametro DisperdeVerso.
        'Se = "Terreno" il pavimento disperde verso il terreno
        ' = "Esterno" il pavimento disperde verso l'eesterno dell'involucro climatizzato
        'In secondo piano, quando andrò a fare la verifica termoigormetrica questa regola potrà essere
        'sfruttata per determinare la temperatura media annua, in quanto se disperda verso il terreno,
        'conta la media dei suoli, mentre se disperde verso l'esterno conta la temperatura media annua dell'aria esteba

        Public Property DisperdeVerso As String = ""

        ''' <summary>
        ''' Starts True. Verifica_U reads and writes the same flag in the database by id.
        ''' </summary>
        Public Property siTrasm() As Boolean = True

        'Indica se per il calcolo del pavimento si debbano escludere quelle opache più isolanti di Lambda=0,1 w/mk.
        'In teoria si discosterebbero da questa regola gli ulteriori casi di:
        '-Pavimenti su documentazione progettuale adeguata
        '-Strutture presenti da prima dell'entrata in vigore della norma. 
        'Nel momento in cui il pavimento viene creato di default a False
        'Nel momento in cui il pavimento viene creato dagli oggetti intervento: se lo fa una ristrutturazione a True se lo fa una sostituzione allora a False
        'Se l'operatore di seguito entra nel pavimento ha la possibilità variare il dato a True qualora sussistano i casi indicati in precedenza
        'N.B. Salvo in casi di sostituzione, quando il pavimento viene creato dall'oggetto intervento. In questo caso il dato ereditato da coppia di pavimenti viene preservato e non proprogato
        Public Property EscludiLambda As Boolean

#Region "Bonus Fiscali"
        ''' <summary>
        ''' NC is the default category, and also the value used when a stored one is absent.
        ''' </summary>
        Public Property CategoriaMiTE As MiTE.E_CATEGORIA_MITE = MiTE.E_CATEGORIA_MITE.NC
        Public Property CostoMiTE As Single
        Public Property CostoNonMiTE As Single
        Public Property IVA As Single
        ''' <summary>
        ''' Total cost including VAT, e.g. 1000 + 200 + 264 = 1464.
        ''' </summary>
        Public ReadOnly Property Costo As Single
            Get
                Return Me.CostoMiTE + Me.CostoNonMiTE + Me.IVA
            End Get
        End Property
#End Region

    End Class
End Namespace
