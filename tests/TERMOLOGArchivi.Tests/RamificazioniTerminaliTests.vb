Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' Heating branches and their emitters, air handling units saved and read again,
' pipe sections in their dialog.
Public Class RamificazioniTerminaliTests

    Private Shared Sub Rilegge(scrivi As Action(Of Xml.XmlWriter), leggi As Action(Of Xml.XmlReader))
        Dim sw As New StringWriter
        Using w As New Xml.XmlTextWriter(sw)
            scrivi(w)
        End Using
        Using r As New Xml.XmlTextReader(New StringReader(sw.ToString()))
            r.MoveToContent()
            leggi(r)
        End Using
    End Sub

    ' The first emitter of an 80/65 branch in a 20 °C zone takes 72.5 - 20 = 52.5 as its nominal
    ' mean difference between fluid and room.
    <Fact> Sub Primo_terminale_prende_la_differenza_fra_fluido_e_ambiente()
        Dim ram As New cl_Ramificazione_H("SI") With {.Teta_f_des = 80, .Teta_r_des = 65}
        Dim t = ram.CreaTerminale(20)
        Assert.Equal(52.5, t.Differenza_T_media_fluido_ambiente, 6)
    End Sub

    ' A branch saved with no design temperatures, as after the no-system reset, reads them back as
    ' 0 and not as 80/65.
    <Fact> Sub Ramificazione_senza_temperature_di_progetto_le_rilegge_a_zero()
        Dim ram As New cl_Ramificazione_H("SI") With {.Nome = "R1", .Teta_f_des = 0, .Teta_r_des = 0}
        Dim letta As New cl_Ramificazione_H("")
        Rilegge(AddressOf ram.WriteXml, AddressOf letta.ReadXml)
        Assert.Equal("R1", letta.Nome)
        Assert.Equal(0.0F, letta.Teta_f_des)
        Assert.Equal(0.0F, letta.Teta_r_des)
    End Sub

    ' An emitter whose B is derived from a nominal difference of 0 keeps B at 0, not Infinity.
    <Fact> Sub Terminale_con_differenza_nominale_zero_non_tiene_B_infinito()
        Dim t As New cl_Ramificazione_TerminaleEmissione With {.boolRicavaB = True, .Potenza_termica_nominale = 1000, .Esponente_curva = 1.3,
                                                               .Differenza_T_media_fluido_ambiente = 0, .T_mandata = 70, .T_ritorno = 60}
        t.Calcola(ClGlobal.E_SERVIZIO.H, 20)
        Assert.Equal(0.0, t.B)
    End Sub

    ' An emitter saved with the shut-off on-off valve reads back with it, even into an emitter that
    ' had the three-way valve.
    <Fact> Sub Terminale_riletto_torna_alla_valvola_di_intercettazione()
        Dim t As New cl_Ramificazione_TerminaleEmissione With {.Nome = "T1"}
        Dim letto As New cl_Ramificazione_TerminaleEmissione With {.cmbOnOff_CaratteristicaValvola = cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_a_tre_vie}
        Rilegge(AddressOf t.WriteXml, AddressOf letto.ReadXml)
        Assert.Equal("T1", letto.Nome)
        Assert.Equal(cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_di_intecettazione, letto.cmbOnOff_CaratteristicaValvola)
    End Sub

    ' On an Italian system an air handling unit's decimal flow rates and recovery efficiencies come
    ' back as they were saved.
    <Fact> Sub UTA_riletta_in_italiano_tiene_portate_e_rendimenti_decimali()
        Dim prima = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Try
            Dim u As New cl_UTA(cl_UTA.E_SERVIZIO_UTA.H) With {.Nome = "UTA1", .boolRecuperoCalore = True, .RecuperoCalore_PortataNom = 1500.5,
                                                               .boolVentilatoreRipresa = True, .VentilatoreRipresa_PortataNom = 1250.5}
            u.RecuperoCalore_ValoriRendimenti(0) = 0.75
            Dim letta As New cl_UTA(cl_UTA.E_SERVIZIO_UTA.H)
            Rilegge(AddressOf u.WriteXml, AddressOf letta.ReadXml)
            Assert.Equal(1500.5, letta.RecuperoCalore_PortataNom, 6)
            Assert.Equal(0.75, letta.RecuperoCalore_ValoriRendimenti(0), 6)
            Assert.Equal(1250.5, letta.VentilatoreRipresa_PortataNom, 6)
        Finally
            Thread.CurrentThread.CurrentCulture = prima
        End Try
    End Sub

    ' The pipe dialog shows the imposed Ui in the Ui box and Ue in the Ue box, and for an insulated
    ' pipe with two layers it shows the same U that the pipe itself works out.
    <Fact> Sub Finestra_del_tubo_mostra_Ui_Ue_al_loro_posto_e_U_con_due_strati()
        Dim t As New clTubazione With {.Descrizione = "Mandata", .Lunghezza = 5, .Tipo = clTubazione.E_TIPO_TUBAZ.Tubazione_isolata_corrente_in_aria_all_interno_dell_edificio,
                                       .NStratiIsolanti = 2, .Diametro_est = 20, .Alfa = 10, .calcoloUAutomatico = True,
                                       .boolUiUeImposte_2013 = True, .Ui_Imposta_2013 = 0.5, .Ue_Imposta_2013 = 0.7}
        t.Lambda(1) = 0.04 : t.Diametro(1) = 40
        t.Lambda(2) = 0.04 : t.Diametro(2) = 60
        Using f As New frm_Tubo(Nothing, t, Nothing, "")
            Assert.Equal(Format(0.5, "#,##0.000"), f.Controls.Find("txtUiImposta", True)(0).Text)
            Assert.Equal(Format(0.7, "#,##0.000"), f.Controls.Find("txtUeImposta", True)(0).Text)
            Assert.Equal(Format(t.CalcolaU(), "0.0000"), f.Controls.Find("txtU", True)(0).Text)
        End Using
    End Sub

End Class
