Imports System.Xml


Namespace Edificio
    ''' <summary>
    ''' Monthly and seasonal results for one building element in the UNI TS 11300 heat balance.
    ''' Azzero resets them, and WriteXml and ReadXml store them as XML with short element names.
    ''' </summary>
    <Serializable()> Public Class clDispersione_OUTPUT_INV

        ''' <summary>
        ''' Parameterless form, with Finestra set to False.
        ''' </summary>
        Public Sub New()
            Me.New(False)
        End Sub
        ''' <summary>
        ''' Finestra decides whether Azzero clears the window arrays FShWith, FShGl_Risc,
        ''' FShGl_Raff, Fw and G_gl.
        ''' </summary>
        Public Sub New(ByVal Finestra As Boolean)
            _finestra = Finestra
        End Sub

#Region "Proprieta_Calcolo fabbisogno riscaldamento/raffrescamento"
        Public Property btrx_Risc_2013 As Single       'btrx (nuova procedura UNI 2007) -  reale J - PREGRESSO --> Input nuova procedura Btrx _ sommatoria( Htr_mes[IT05]/sommatoria( Hd_mes[IT02] ) , se il rapporto Btrx e minore di 0, allora Btrx=0; se maggiore di 2, allora Btrx assume il valore 2 ----> La sommatoria è n mesi UNI 2007 solo mese impianto in modo da considerare un'unica stagione di gestione. Rischio di Errore sulla valutazione del fabbisogno di energia termica annuale dell'edificio. 
        Public Property btrx_Raff_2013 As Single       'btrx (nuova procedura UNI 2007) -  reale C - PREGRESSO --> Input nuova procedura Btrx _ sommatoria( Htr_mes[IT05]/sommatoria(Hd_mes[IT02] ), se il rapporto Btrx e minore di 0, allora Btrx=0; se maggiore di 2, allora Btrx assume il valore 2 ----> La sommatoria è n mesi UNI 2007 solo mese impianto in modo da considerare un'unica stagione di gestione. Rischio di Errore sulla valutazione del fabbisogno di energia termica annuale dell'edificio. 

        ''' <summary>
        ''' Each twelve-slot array holds one value per month, index 0 to 11. The XML element names
        ''' carry that index as a suffix.
        ''' </summary>
        Public Hd_Risc(11) As Single            'Hd_mes[IT02i] - reale Kwh --> Dispersione per ventilazione - Fabbisogno invernale - relazione UNI 2007
        Public Property Hd_Raff As Single       'Hd_mes[IT03c] - reale kwh --> Dispersione per ventilazione - Fabbisogno estivo - relazione UNI 2007
        Public Property Hg As Single            'Hg[1] - reale [w/K] --> Coefficiente globale K medio annuo dell'involucro
        Public Property Htiu As Single          'Htiu - reale [w/k] --> Componente temperatura interna non climatizzata
        Public Property Htia As Single          'Htia - reale [w/k] --> Componente temperatura interna aggiunta
        Public H_Risc(11) As Single             'H_mes[IT05i] - reale [w/k] --> Coefficiente globale K - Fabbisogno invernale - Relazione UNI 2007
        Public Property H_Raff As Single        'H_mes[IT05c] - reale  [w/k] --> Coefficiente globale K - Fabbisogno estivo - Relazione UNI 2007
        Public Property Htue As Single           'Htue - reale [w/k] --> Componente temperatura esterna non climatizzata
        Public Fhor(11) As Single              'Fhor                      --> Fattore di forma degli elementi finestrati fortemente ombreggiati da elementi orizzontali
        Public Fov(11) As Single                'Fov                       --> Fattore di forma degli elementi finestrati fortemente ombreggiati da elementi verticali anche della stessa facciata (situati cioè lateralmente)
        Public Ffin(11) As Single           'Ffin                      --> Fattore di forma delle vetrate con ombreggiature fisse limitate situato singolarmente al centro della facciata
        Public Ffin_SX(11) As Single            'Ffin_SX                  --> Fattore di forma delle vetrate con ombreggiature fisse limitate situate a sinistra della facciata
        Public Ffin_DX(11) As Single            'Ffin_DX                   --> Fattore di forma delle vetrate con ombreggiature fisse limitate situate a destra della facciata
        Public Fshob(11) As Single              'Fshob                     --> Fattore di forma delle finestre classificate ombreggiate in presenza di schermature oscuranti nelle ore diurne, oppure strutture finestrate e ombreggiate da locali non climatizzati adiacenti, oppure finestre poste in vani scala.
        Public Property Fsol_est As Single      'Fsol_est - reale - Fattore di correzione dell’irraggiamento relativo al mese di luglio
        Public Property Asol_est_LUGLIO As Single      'Asol_est_LUGLIO - reale - Fattore di correzione dell’area effettiva captante relativo al mese di luglio

        Public Property Ff_2013 As Single      'Ff - reale - [-] --> Fattore di riduzione per funzionamento intermittenti
        Public FShWith(11) As Single         'Fsh(i) - reale [-] --> Fattore di riduzione della trasmittanza totale delle finestre in presenza di schermature (coefficiente di schermatura)
        Public FShGl_Risc(11) As Single      'Fshgl,h - reale [-] --> Coeffciente schermatura vetro mese di riscaldamento invernale UNI 10351
        Public FShGl_Raff(11) As Single      'Fshgl,c - reale [-] --> Coeffciente schermatura vetro mese di raffrescamento estivo UNI 10351
        Public Fw(11) As Single              'Fw - reale [-] --> Fattore che misura la capacità delle schermature oscuranti
        Public G_gl(11) As Single            'G_gl - reale [-] --> Fattore di soleggiamento che tiene conto della frazione di tempo in cui le ostruzioni restano in funzione
        Public coeff_Sse_i_Risc(11) As Single      'Msse_i_H[i] - reale [-] --> Coefficiente che tiene conto degli apporto solari sotterranei  in termini di incidenza al mese sull'involucro in contato col terreno - Fabbisogno invernale
        Public coeff_Sse_i_Raff(11) As Single      'Msse_i_C[i] - reale [-] --> Coefficiente che tiene conto degli apporto solari sotterranei  in termini di incidenza al mese sull'involucro in contato col terreno - Fabbisogno estivo

        Public Property Fer As Single          'Fer - reale [-] --> Fattore di correzione dello scambio termico verso l’esterno
        Public Sfi(11) As Single                    '[W] --> Potenza termica o Flusso termico Globale verso il suolo per Risc/Raff [W]
        Public AlfaSol(11) As Single        'AlfaSol - reale [m] --> Profondità strutture 
        Public contributo_Sis_e(11) As Single   'contributo_Sis_e - reale [w] --> Potenza termica smaltita nel terreno 
        Public contributo_Sis_i_Risc(11) As Single   'contributo_Sis_i_Risc - reale [w] --> Potenza termica smaltita nel terreno in un mese invernale 
        Public contributo_Sis_i_Raff(11) As Single   'contributo_Sis_i_Raff - reale [w] --> Potenza termica smaltita nel terreno in un mese estivo 

        Public Property Fhor_d As Single = 1   'Fhor_d - reale [w] --> Fattore di forma degli elementi finestrati fortementi ombreggiati da elementi orizzontali - selezionati nella procedura dal menu a tendina di tipo logico
        Public Property Fov_d As Single = 1      'Fov_d - reale - Fattore di forma degli elementi finestrati fortementi ombreggiati da elementi verticali situati a sx e dx lateralmente, anche della stessa facciata, selezionati dal menu a tendina della procedura di tipo cardinale NE_SW-NW_SE-N-S-W-E
        Public Property Ffin_d_SX As Single = 1 'Ffin_d_SX - reale - Fattore di forma delle vetrate con ombreggiature fisse limitate - caso singolo selezionato dustruttura a tendina di tipo logico per cui si inserisce un valore nel campo spin edit solo se risulta ombreggiate da elementi laterali anche della stessa facciata e la dimensiona comunque risulta limitata!
        Public Property Ffin_d_DX As Single = 1  'Ffin_d_DX - reale - Fattore di forma delle vetrate con ombreggiature fisse limitate - caso singolo selezionato dustruttura a tendina di tipo logico per cui si inserisce un valore nel campo spin edit solo se risulta ombreggiate da elementi laterali anche della stessa facciata e la dimensiona comunque risulta limitata!
        Public Property Ffin_d As Single = 1      'Ffin_d - reale - Fattore di forma delle vetrate con ombreggiature fisse limitate - CASO DOPPIO selezionato dustruttura a tendina di tipo logico per cui si inserisce un valore nel campo spin edit solo se risulta ombreggiate da elementi laterali anche della stessa facciata e la dimensiona comunque risulta limitata!
        Public Property Fshob_d As Single = 1    'Fshob_d - reale - Fattore di forma delle finestre classificate ombreggiate in presenza di schermature oscuranti nelle ore diurne, oppure strutture finestrate e ombreggiate da locali non climatizzati adiacenti, oppure finestre poste in vani scala, selezionate dal menu a tendina della procedura


        ''' <summary>
        ''' Stefan–Boltzmann constant, in W/(m²·K⁴).
        ''' </summary>
        Public Const Sigma As Single = 0.0000000567
        Public Property Epsilon As Single '[-] --> fattore di emissività 
        Public Property Rse As Single '[-] --->Resistenza termica superficiale relativa ad un determinato materiale o facciata
        Public hr(11) As Single     '[w/m2K] --> coeffciente convettivo-radiativo / coeff unitario di scambio termico per convezione, conduzione e radiazione
        Public Fir(11) As Single        'Fir - reale - [m2] ---> Superficie di scambio verso l'ambiente interno
        Public Fr(11) As Single         'Fr - reale - [m2] --> Superficie di scambio verso l'esterno
        Public Qr_Risc_2013(11) As Single      '[w] --> Potenza termica smaltita verso l'ambiente esterno - Fabbisogno invernale
        Public Qr_Raff_2013(11) As Single      '[w] --> Potenza termica smaltita verso l'ambiente esterno - Fabbisogno estivo
        Public ASol_Risc(11) As Single      'ASol_Risc - reale - [watt/m2] --> Area assorbente Asol elemento esternamente trasparente 
        Public ASol_Raff(11) As Single      'ASol_Raff - reale - [watt/m2] --> Area assorbente Asol elemento esternamente trasparente 
        Public Qsol_Risc(11) As Single      'Qsol - reale [w] --> IRRAGGIAMENTO SOLARE nel mese di Risc/Raff  / Potenza termica solare per unità di area
        Public Qsol_Raff(11) As Single      'Qsol_Raff - reale [w] --> IRRAGGIAMENTO SOLARE nel mese di Raff  / Potenza termica solare per unità di area

#End Region

#Region "OUTPUT UNI TS 11300-1_2014"
        Public Property C1 As Single   'C1_Risc_2013 - reale - [w/k] --> Trasmittanza Totale delle finestre in assenza di schermature fisse e mobili (Fs=1) - Fabbisogno Invernale / Fabbisogno Estivo
        Public Property C2 As Single    'C2_Risc_2013 - reale - [ - ] --> Trasmittanza Totale delle finestre in assenza di schermature fisse e mobili (Fs=1) - Fabbisogno Invernale / Fabbisogno Estivo
        Public Property CprimoM As Single    'C'_m - reale - [-] --> Trasmittanza totale della struttura
        Public Property C As Single        'C - reale - [-] --> Trasmittanza totale della struttura

#End Region

#Region "Metodi"
        ''' <summary>
        ''' Puts every value back to its starting state. _finestra is never changed here.
        ''' </summary>
        Public Sub Azzero()
            btrx_Risc_2013 = 0
            btrx_Raff_2013 = 0
            Array.Clear(Hd_Risc, 0, Hd_Risc.Length)
            Hd_Raff = 0
            Hg = 0
            Htiu = 0
            Htia = 0
            Array.Clear(H_Risc, 0, H_Risc.Length)
            H_Raff = 0
            Htue = 0
            Array.Clear(Fhor, 0, Fhor.Length)
            Array.Clear(Fov, 0, Fov.Length)
            Array.Clear(Ffin, 0, Ffin.Length)
            Array.Clear(Ffin_SX, 0, Ffin_SX.Length)
            Array.Clear(Ffin_DX, 0, Ffin_DX.Length)
            Array.Clear(Fshob, 0, Fshob.Length)
            Fsol_est = 0
            Asol_est_LUGLIO = 0
            Ff_2013 = 0
            ' Window arrays are cleared only when the instance was built with Finestra = True. For
            ' other elements they keep their values.
            If _finestra Then
                Array.Clear(FShWith, 0, FShWith.Length)
                Array.Clear(FShGl_Risc, 0, FShGl_Risc.Length)
                Array.Clear(FShGl_Raff, 0, FShGl_Raff.Length)
                Array.Clear(Fw, 0, Fw.Length)
                Array.Clear(G_gl, 0, G_gl.Length)
            End If
            Array.Clear(coeff_Sse_i_Risc, 0, coeff_Sse_i_Risc.Length)
            Array.Clear(coeff_Sse_i_Raff, 0, coeff_Sse_i_Raff.Length)
            Fer = 0
            Array.Clear(Sfi, 0, Sfi.Length)
            Array.Clear(AlfaSol, 0, AlfaSol.Length)
            Array.Clear(contributo_Sis_e, 0, contributo_Sis_e.Length)
            Array.Clear(contributo_Sis_i_Risc, 0, contributo_Sis_i_Risc.Length)
            Array.Clear(contributo_Sis_i_Raff, 0, contributo_Sis_i_Raff.Length)
            ' These six are reset to 1, the same as their initial values, not to 0.
            Fhor_d = 1
            Fov_d = 1
            Ffin_d_SX = 1
            Ffin_d_DX = 1
            Ffin_d = 1
            Fshob_d = 1
            Epsilon = 0
            Rse = 0
            Array.Clear(hr, 0, hr.Length)
            Array.Clear(Fir, 0, Fir.Length)
            Array.Clear(Fr, 0, Fr.Length)
            Array.Clear(Qr_Risc_2013, 0, Qr_Risc_2013.Length)
            Array.Clear(Qr_Raff_2013, 0, Qr_Raff_2013.Length)
            Array.Clear(ASol_Risc, 0, ASol_Risc.Length)
            Array.Clear(ASol_Raff, 0, ASol_Raff.Length)
            Array.Clear(Qsol_Risc, 0, Qsol_Risc.Length)
            Array.Clear(Qsol_Raff, 0, Qsol_Raff.Length)
            C1 = 0
            C2 = 0
            CprimoM = 0
            C = 0
        End Sub

#End Region

#Region "Salvataggio"
        ''' <summary>
        ''' Set only by the constructor and not saved to XML. After ReadXml it still holds the value
        ''' passed to New.
        ''' </summary>
        Private _finestra As Boolean
#Region "Salva in XML"
        ''' <summary>
        ''' Reads the layout written by WriteXml, in the same order. Each If consumes the current
        ''' element only when its name matches. An element that was not written, such as a zero
        ''' value, is simply passed over, and the field keeps whatever it held before the call. An
        ''' element that is out of order, or has a name not listed here, stops every later test from
        ''' matching. Both the long names and the short names from WriteXml are accepted.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As XmlReader)
            ' With On Error Resume Next a failing statement is skipped and reading goes on with
            ' the next one. No exception reaches the caller.
            On Error Resume Next
            ' The reader must already be positioned on the root element. On any other node nothing
            ' is consumed and no field changes.
            If reader.Name = "clDispersione_OUTPUT_INV" Or reader.Name = "cldOI" Then
                reader.ReadStartElement(reader.Name)

                ' Older files hold a plain "btrx" element. It is read and discarded so the reader
                ' moves on to the next element.
                If reader.Name = "btrx" Then reader.ReadElementString("btrx")
                ' Val returns 0 for an empty element and stops at the first character that cannot
                ' be part of a number.
                If reader.Name = "btrx_Risc_2013" Or reader.Name = "btrxH" Then btrx_Risc_2013 = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "btrx_Raff_2013" Or reader.Name = "btrxC" Then btrx_Raff_2013 = Val(reader.ReadElementString(reader.Name))
                ' Names carry the month index 0 to 11 with no separator, for example "HdH0" to
                ' "HdH11". Matching is exact, so "HdH1" never takes "HdH10". A month missing from
                ' the file leaves that slot unchanged.
                For n = 0 To 11
                    If reader.Name = "Hd_Risc" & n Or reader.Name = "HdH" & n Then Hd_Risc(n) = Val(reader.ReadElementString(reader.Name))
                Next
                If reader.Name = "Hd_Raff" Or reader.Name = "HdC" Then Hd_Raff = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Hg" Then Hg = Val(reader.ReadElementString("Hg"))
                If reader.Name = "Htiu" Then Htiu = Val(reader.ReadElementString("Htiu"))
                If reader.Name = "Htia" Then Htia = Val(reader.ReadElementString("Htia"))
                For n = 0 To 11
                    If reader.Name = "H_Risc" & n Or reader.Name = "HH" & n Then H_Risc(n) = Val(reader.ReadElementString(reader.Name))
                Next
                If reader.Name = "H_Raff" Or reader.Name = "HC" Then H_Raff = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Htue" Then Htue = Val(reader.ReadElementString("Htue"))
                ' Read and discarded the same way. WriteXml no longer writes it.
                If reader.Name = "Ksw_MuroTrombe" Or reader.Name = "Ksw" Then reader.ReadElementString(reader.Name)
                ' A single "uno" element stands for all six shading arrays being 1 in every month.
                ' When it is present, the 72 month elements are not in the file.
                If reader.Name = "uno" Then
                    reader.ReadElementString()
                    For n = 0 To 11
                        Fhor(n) = 1
                        Fov(n) = 1
                        Ffin_SX(n) = 1
                        Ffin_DX(n) = 1
                        Ffin(n) = 1
                        Fshob(n) = 1
                    Next
                Else
                    ' Month-major, like the writer. For each month the six factors must come in
                    ' this order: Fhor, Fov, Ffin_SX, Ffin_DX, Ffin, Fshob, matching f1_ to f6_.
                    ' All six for month 0 come before month 1.
                    For n = 0 To 11
                        ' Old per-month elements, read and thrown away only to move past them.
                        If reader.Name = "U_Risc_MuriTrombe" & n Then reader.ReadElementString("U_Risc_MuriTrombe" & n)
                        If reader.Name = "Sfi_Risc_MuriTrombe" & n Then reader.ReadElementString("Sfi_Risc_MuriTrombe" & n)
                        If reader.Name = "Fhor" & n Or reader.Name = "f1_" & n Then Fhor(n) = Val(reader.ReadElementString(reader.Name))
                        If reader.Name = "Fov" & n Or reader.Name = "f2_" & n Then Fov(n) = Val(reader.ReadElementString(reader.Name))
                        If reader.Name = "Ffin_SX" & n Or reader.Name = "f3_" & n Then Ffin_SX(n) = Val(reader.ReadElementString(reader.Name))
                        If reader.Name = "Ffin_DX" & n Or reader.Name = "f4_" & n Then Ffin_DX(n) = Val(reader.ReadElementString(reader.Name))
                        If reader.Name = "Ffin" & n Or reader.Name = "f5_" & n Then Ffin(n) = Val(reader.ReadElementString(reader.Name))
                        If reader.Name = "Fshob" & n Or reader.Name = "f6_" & n Then Fshob(n) = Val(reader.ReadElementString(reader.Name))
                    Next
                End If
                ' The old long name differs from the property name; the short name is Fs7.
                If reader.Name = "Fsol_est_LUGLIO" Or reader.Name = "Fs7" Then Fsol_est = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Asol_est_LUGLIO" Or reader.Name = "As7" Then Asol_est_LUGLIO = Val(reader.ReadElementString(reader.Name))
                ' Read and discarded; there is no field for it.
                If reader.Name = "Ag" Then reader.ReadElementString("Ag")
                If reader.Name = "Ff_2013" Or reader.Name = "Ff" Then Ff_2013 = Val(reader.ReadElementString(reader.Name))
                ' Same month-major order as the writer: C1_0 to C7_0, then C1_1, and so on.
                For n = 0 To 11
                    If reader.Name = "FShWith" & n Or reader.Name = "C1_" & n Then FShWith(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "FShGl_Risc" & n Or reader.Name = "C2_" & n Then FShGl_Risc(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "FShGl_Raff" & n Or reader.Name = "C3_" & n Then FShGl_Raff(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Fw" & n Or reader.Name = "C4_" & n Then Fw(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "g_gl" & n Or reader.Name = "C5_" & n Then G_gl(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "coeff_Sse_i_Risc" & n Or reader.Name = "C6_" & n Then coeff_Sse_i_Risc(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "coeff_Sse_i_Raff" & n Or reader.Name = "C7_" & n Then coeff_Sse_i_Raff(n) = Val(reader.ReadElementString(reader.Name))
                Next
                If reader.Name = "Fer" Then Fer = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Rse" Then Rse = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Epsilon" Or reader.Name = "e" Then Epsilon = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Fhor_d" Or reader.Name = "D1" Then Fhor_d = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Fov_d" Or reader.Name = "D2" Then Fov_d = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Ffin_d_SX" Or reader.Name = "D3" Then Ffin_d_SX = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Ffin_d_DX" Or reader.Name = "D4" Then Ffin_d_DX = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Ffin_d" Or reader.Name = "D5" Then Ffin_d = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Fshob_d" Or reader.Name = "D6" Then Fshob_d = Val(reader.ReadElementString(reader.Name))
                ' Month-major order matching E1_ to E15_ in WriteXml. E3_ is Sfi and E4_ is
                ' AlfaSol, so the order here does not follow the field declarations.
                For n = 0 To 11
                    If reader.Name = "hr" & n Or reader.Name = "E1_" & n Then hr(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Fir" & n Or reader.Name = "E2_" & n Then Fir(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Sfi" & n Or reader.Name = "E3_" & n Then Sfi(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "AlfaSol" & n Or reader.Name = "E4_" & n Then AlfaSol(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "contributo_Sis_e" & n Or reader.Name = "E5_" & n Then contributo_Sis_e(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "contributo_Sis_i_Risc" & n Or reader.Name = "E6_" & n Then contributo_Sis_i_Risc(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "contributo_Sis_i_Raff" & n Or reader.Name = "E7_" & n Then contributo_Sis_i_Raff(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Fr" & n Or reader.Name = "E8_" & n Then Fr(n) = Val(reader.ReadElementString(reader.Name))
                    ' Qr / E9_ is read only to skip it. WriteXml goes from E8_ straight to E10_.
                    If reader.Name = "Qr" & n Or reader.Name = "E9_" & n Then reader.ReadElementString(reader.Name)
                    If reader.Name = "Qr_Risc_2013" & n Or reader.Name = "E10_" & n Then Qr_Risc_2013(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qr_Raff_2013" & n Or reader.Name = "E11_" & n Then Qr_Raff_2013(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "ASol_Risc" & n Or reader.Name = "E12_" & n Then ASol_Risc(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "ASol_Raff" & n Or reader.Name = "E13_" & n Then ASol_Raff(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qsol_Risc" & n Or reader.Name = "E14_" & n Then Qsol_Risc(n) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qsol_Raff" & n Or reader.Name = "E15_" & n Then Qsol_Raff(n) = Val(reader.ReadElementString(reader.Name))

                Next
                If reader.Name = "C1" Then C1 = Val(reader.ReadElementString("C1"))
                If reader.Name = "C2" Then C2 = Val(reader.ReadElementString("C2"))
                If reader.Name = "CprimoM" Or reader.Name = "CpM" Then CprimoM = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "C" Then C = Val(reader.ReadElementString("C"))


                ' Closes the root element. This only succeeds when every child above was consumed.
                reader.ReadEndElement()
            End If
        End Sub
        ''' <summary>
        ''' Writes short element names in a fixed order that ReadXml depends on, so any reordering
        ''' here has to be made in ReadXml as well. Zero values are left out, except D1 to D6.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            ' Always writes the short root name. ReadXml also accepts the long class name.
            writer.WriteStartElement("cldOI")
            ' A Single compared with Nothing is compared with 0, so zero values are never written
            ' and ReadXml leaves those fields as they were. Str always uses a period as the
            ' decimal separator and puts a leading space before positive numbers, hence the Trim.
            ' Val reads the same format whatever the current culture.
            If Not btrx_Risc_2013 = Nothing Then writer.WriteElementString("btrxH", Str(btrx_Risc_2013).Trim)
            If Not btrx_Raff_2013 = Nothing Then writer.WriteElementString("btrxC", Str(btrx_Raff_2013).Trim)

            For k = 0 To 11
                If Not Hd_Risc(k) = Nothing Then writer.WriteElementString("HdH" & k, Str(Hd_Risc(k)).Trim)
            Next
            If Not Hd_Raff = Nothing Then writer.WriteElementString("HdC", Str(Hd_Raff).Trim)
            If Not Hg = Nothing Then writer.WriteElementString("Hg", Str(Hg).Trim)
            If Not Htiu = Nothing Then writer.WriteElementString("Htiu", Str(Htiu).Trim)
            If Not Htia = Nothing Then writer.WriteElementString("Htia", Str(Htia).Trim)

            For k = 0 To 11
                If Not H_Risc(k) = Nothing Then writer.WriteElementString("HH" & k, Str(H_Risc(k)).Trim)
            Next
            If Not H_Raff = Nothing Then writer.WriteElementString("HC", Str(H_Raff).Trim)
            If Not Htue = Nothing Then writer.WriteElementString("Htue", Str(Htue).Trim)

            ' Tolerance for treating a shading factor as 1. For example, 0.999995 counts as 1 and
            ' is reloaded as exactly 1.0.
            Dim MaxDiff As Single = 0.00001
            Dim TuttiUno As Boolean = True
            ' The first factor that is not 1 ends the scan. Then all six arrays are written month
            ' by month instead of "uno".
            For k = 0 To 11
                If Math.Abs(1 - Fhor(k)) > MaxDiff Then TuttiUno = False : Exit For
                If Math.Abs(1 - Fov(k)) > MaxDiff Then TuttiUno = False : Exit For
                If Math.Abs(1 - Ffin_SX(k)) > MaxDiff Then TuttiUno = False : Exit For
                If Math.Abs(1 - Ffin_DX(k)) > MaxDiff Then TuttiUno = False : Exit For
                If Math.Abs(1 - Ffin(k)) > MaxDiff Then TuttiUno = False : Exit For
                If Math.Abs(1 - Fshob(k)) > MaxDiff Then TuttiUno = False : Exit For
            Next
            If TuttiUno Then
                writer.WriteElementString("uno", "1")
            Else
                For k = 0 To 11
                    If Not Fhor(k) = Nothing Then writer.WriteElementString("f1_" & k, Str(Fhor(k)).Trim)
                    If Not Fov(k) = Nothing Then writer.WriteElementString("f2_" & k, Str(Fov(k)).Trim)
                    If Not Ffin_SX(k) = Nothing Then writer.WriteElementString("f3_" & k, Str(Ffin_SX(k)).Trim)
                    If Not Ffin_DX(k) = Nothing Then writer.WriteElementString("f4_" & k, Str(Ffin_DX(k)).Trim)
                    If Not Ffin(k) = Nothing Then writer.WriteElementString("f5_" & k, Str(Ffin(k)).Trim)
                    If Not Fshob(k) = Nothing Then writer.WriteElementString("f6_" & k, Str(Fshob(k)).Trim)
                Next
            End If

            If Not Fsol_est = Nothing Then writer.WriteElementString("Fs7", Str(Fsol_est).Trim)
            If Not Asol_est_LUGLIO = Nothing Then writer.WriteElementString("As7", Str(Asol_est_LUGLIO).Trim)

            If Not Ff_2013 = Nothing Then writer.WriteElementString("Ff", Str(Ff_2013).Trim)

            For k = 0 To 11
                ' These arrays are public fields and could be replaced with Nothing from outside,
                ' hence the test. They are written whether or not the instance is a window.
                If Not FShWith Is Nothing Then If Not FShWith(k) = Nothing Then writer.WriteElementString("C1_" & k, Str(FShWith(k)).Trim)
                If Not FShGl_Risc Is Nothing Then If Not FShGl_Risc(k) = Nothing Then writer.WriteElementString("C2_" & k, Str(FShGl_Risc(k)).Trim)
                If Not FShGl_Raff Is Nothing Then If Not FShGl_Raff(k) = Nothing Then writer.WriteElementString("C3_" & k, Str(FShGl_Raff(k)).Trim)
                If Not Fw Is Nothing Then If Not Fw(k) = Nothing Then writer.WriteElementString("C4_" & k, Str(Fw(k)).Trim)
                If Not G_gl Is Nothing Then If Not G_gl(k) = Nothing Then writer.WriteElementString("C5_" & k, Str(G_gl(k)).Trim)
                If Not coeff_Sse_i_Risc(k) = Nothing Then writer.WriteElementString("C6_" & k, Str(coeff_Sse_i_Risc(k)).Trim)
                If Not coeff_Sse_i_Raff(k) = Nothing Then writer.WriteElementString("C7_" & k, Str(coeff_Sse_i_Raff(k)).Trim)
            Next
            If Not Fer = Nothing Then writer.WriteElementString("Fer", Str(Fer).Trim)
            If Not Rse = Nothing Then writer.WriteElementString("Rse", Str(Rse).Trim)
            If Not Epsilon = Nothing Then writer.WriteElementString("e", Str(Epsilon).Trim)
            writer.WriteElementString("D1", Str(Fhor_d).Trim)
            writer.WriteElementString("D2", Str(Fov_d).Trim)
            writer.WriteElementString("D3", Str(Ffin_d_SX).Trim)
            writer.WriteElementString("D4", Str(Ffin_d_DX).Trim)
            writer.WriteElementString("D5", Str(Ffin_d).Trim)
            writer.WriteElementString("D6", Str(Fshob_d).Trim)

            For k = 0 To 11
                If Not hr(k) = Nothing Then writer.WriteElementString("E1_" & k, Str(hr(k)).Trim)
                If Not Fir(k) = Nothing Then writer.WriteElementString("E2_" & k, Str(Fir(k)).Trim)
                If Not Sfi(k) = Nothing Then writer.WriteElementString("E3_" & k, Str(Sfi(k)).Trim)
                If Not AlfaSol(k) = Nothing Then writer.WriteElementString("E4_" & k, Str(AlfaSol(k)).Trim)
                If Not contributo_Sis_e(k) = Nothing Then writer.WriteElementString("E5_" & k, Str(contributo_Sis_e(k)).Trim)
                If Not contributo_Sis_i_Risc(k) = Nothing Then writer.WriteElementString("E6_" & k, Str(contributo_Sis_i_Risc(k)).Trim)
                If Not contributo_Sis_i_Raff(k) = Nothing Then writer.WriteElementString("E7_" & k, Str(contributo_Sis_i_Raff(k)).Trim)
                If Not Fr(k) = Nothing Then writer.WriteElementString("E8_" & k, Str(Fr(k)).Trim)
                If Not Qr_Risc_2013(k) = Nothing Then writer.WriteElementString("E10_" & k, Str(Qr_Risc_2013(k)).Trim)
                If Not Qr_Raff_2013(k) = Nothing Then writer.WriteElementString("E11_" & k, Str(Qr_Raff_2013(k)).Trim)
                If Not ASol_Risc(k) = Nothing Then writer.WriteElementString("E12_" & k, Str(ASol_Risc(k)).Trim)
                If Not ASol_Raff(k) = Nothing Then writer.WriteElementString("E13_" & k, Str(ASol_Raff(k)).Trim)
                If Not Qsol_Risc(k) = Nothing Then writer.WriteElementString("E14_" & k, Str(Qsol_Risc(k)).Trim)
                If Not Qsol_Raff(k) = Nothing Then writer.WriteElementString("E15_" & k, Str(Qsol_Raff(k)).Trim)
            Next

            If Not C1 = Nothing Then writer.WriteElementString("C1", Str(C1).Trim)
            If Not C2 = Nothing Then writer.WriteElementString("C2", Str(C2).Trim)
            If Not CprimoM = Nothing Then writer.WriteElementString("CpM", Str(CprimoM).Trim)
            If Not C = Nothing Then writer.WriteElementString("C", Str(C).Trim)


            writer.WriteEndElement()
        End Sub
#End Region


#End Region

    End Class
End Namespace
