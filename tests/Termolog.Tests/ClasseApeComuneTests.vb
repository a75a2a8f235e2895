Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' The APE class of a project whose municipality the user enters on screen.
Public Class ClasseApeComuneTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    Private Shared ReadOnly Te As Double() = {5.0, 6.0, 9.1, 12.9, 17.4, 21.5, 24.5, 24.3, 20.3, 15.6, 10.6, 6.3}

    ' FinestraTests' project (zone, room, precalculated wall of the given U) with its municipality entered as a user does:
    ' Relazione > Comune, the editor filled (Italy, Marche, AN, zone D, degree-days) with the monthly temperatures alone
    ' (the archive ships no station to derive irradiation from), saved; then chosen in the general data and saved there.
    ' The fuel, the plant from the heating wizard, and the calculation as CALCOLA runs it behind its licence check.
    Friend Shared Function Calcolato(u As Double, Optional acs As Boolean = True, Optional svAuto As Boolean = True, Optional comune As String = "Jesi",
                                     Optional regione As TERMOLOG.Archivi.Elementi.Comune.E_ID_REGIONE = TERMOLOG.Archivi.Elementi.Comune.E_ID_REGIONE.Marche, Optional provincia As String = "AN") As Termolog.frmTermolog
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        ' the shipped national U limits set, as the home window's start copies it into the user's limits folder
        For Each l In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Limiti"))
            File.Copy(l, Path.Combine(Programma.Folder_LimitiXML(), Path.GetFileName(l)), True)
        Next
        Dim f = FinestraTests.NuovoProgettoConParete(0, u, 44, 32)
        Using c As New ArchiviUI.Comune.frm_Comune(comune)
            Esegui(c, "frm_Comune_Load", Nothing, EventArgs.Empty)
            Campo(c, "txtComune").Text = comune
            Campo(c, "chkItalia").Checked = True
            Campo(c, "cmbRegione").SelectedValue = CInt(regione)
            Dim province = CType(Campo(c, "cmbProvincia"), ComboBox)
            province.SelectedIndex = province.FindStringExact(provincia)
            Campo(c, "cmbZonaGeo").SelectedIndex = 2
            Campo(c, "cmbZonaVento").SelectedIndex = 1
            Campo(c, "cmbDirezioneVento").SelectedIndex = 0
            Campo(c, "cmbZonaClimatica").SelectedIndex = 3
            Campo(c, "txtGradiGiorno").Value = 2100
            Esegui(c, "DatiClimatici_CreaControlli", False, False)
            Dim mensili = Campo(Campo(c, "CtrComune_DatiClimatici1"), "Tabella2013")
            For m = 1 To 12
                mensili(1, m).CellValue = Te(m - 1).ToString()
            Next
            Esegui(c, "cmdRegistra_Click", Nothing, EventArgs.Empty)
        End Using
        Dim dg = Campo(f, "ctrHOME_datiGenerali1")
        If svAuto Then
            Dim sv = Campo(dg, "chkS_Automatico")
            sv.Checked = False : sv.Checked = True
        End If
        Campo(dg, "txtComune").Text = comune
        Esegui(dg, "Mostra_Comune")
        Campo(dg, "cmbIntervento").ComboBox.SelectedIndex = 0
        ' the national decree, whose first limits set (the shipped one) the general data then take
        Campo(dg, "cmbDecreto").Text = clDati.DECRETO_Da_Enum_a_String(clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, True)
        Assert.True(CBool(dg.Registra(False)))
        Using comb As New frm_Combustibili(0, ClGlobal.prog)
            Campo(comb, "txtNome").Text = "Metano"
            Campo(comb, "cmbCategoria").SelectedIndex = 0
            Campo(comb, "cmbUMPotereCalorificoInf").SelectedIndex = 0
            Campo(comb, "txtPotereCalorificoInf").Text = "9,5"
            Campo(comb, "chkGeneratoreGas_CombustibileFossile").Checked = True
            Assert.True(CBool(Esegui(comb, "Registra")))
        End Using
        Using impianto As New Termolog.frmSI_NuovoConGeneratore
            impianto.Show()
            Campo(impianto, "chkRisc").Checked = True
            Campo(impianto, "chkIdro").Checked = True
            Campo(impianto, "chkACS").Checked = acs
            Esegui(impianto, "btnAvanti_Click", Nothing, EventArgs.Empty)
            Campo(Campo(impianto, "ctrH"), "chkRAD_H").Checked = True
            Esegui(impianto, "btnAvanti_Click", Nothing, EventArgs.Empty)
            If acs Then
                Campo(Campo(impianto, "ctrW"), "cmbTipoGenerazione").SelectedIndex = 1
                Esegui(impianto, "btnAvanti_Click", Nothing, EventArgs.Empty)
            End If
        End Using
        Dim predefinito = ClGlobal.edificio.SistemiImpiantistici_H(0), ct = ""
        predefinito.Utilizzato_Da_Qualche_CT(ClGlobal.edificio, ct)
        Esegui(f, "SI_EliminaCentrali", ct)
        Esegui(f, "SI_Elimina", predefinito.GUID, clDati.E_SINGOLO_SERVIZIO.H)
        Esegui(f, "Controlli_Istanzia_RISULTATI", True)
        Esegui(f, "CtrHOME_Risultati_CalcoloTutto", False, False)
        Return f
    End Function

    ' A good wall (U 0,22) and a poor one (U 2,6): with the municipality's irradiation 0 the surfaces' irradiation was
    ' NaN (0/0 diffuse fraction), no heating season was found and the heating need and its reference limit were 0.
    ' Now both passes give a heating need, the limit is the reference building's, and the exported classes follow EP.
    <Fact> Sub APE_classe_con_il_comune_inserito_a_schermo()
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            Dim classi As New List(Of String)
            For Each u In {0.22, 2.6}
                Calcolato(u)
                Dim oCosa As ClGlobal.E_COSA_CALCOLO
                ClGlobal.OutputXML_IMPIANTO_ParametriDefault(oCosa)
                Dim ua = ClGlobal.edificio.UnitàImmobiliari(0)
                Dim cert As New clCertificazione_OUTPUT("", ClGlobal.folderTemp, ua.GUID, False, False, False, False, "", oCosa, False)
                cert.CaricaDaXML()
                Assert.True(cert.Qhnd > 0 AndAlso cert.Ep_H_nren > 0 AndAlso cert.Ep_H_Limite_nren_CER > 0, cert.Qhnd & " " & cert.Ep_H_nren & " " & cert.Ep_H_Limite_nren_CER)
                Dim xml = Path.Combine(ClGlobal.folderTemp, "APE.xml")
                Call New Termolog.Elementi.Attestato(ua.GUID, Nothing, ClGlobal.folderTemp, frmTermolog.E_QUALE_STAMPA.SINTESI, False, "").EsportaCertificatoXML(xml, ClGlobal.prog, ua)
                Dim classe = XDocument.Load(xml).Root.Element("prestazioneGlobale").Element("prestazioneEnergeticaGlobale").Element("classificazione").Element("classeEnergetica").Value
                Dim i = Array.FindIndex({0.4, 0.6, 0.8, 1, 1.2, 1.5, 2, 2.6, 3.5}, Function(k) cert.Ep_gl_nren <= k * cert.Ep_gl_Limite_nren_CER)
                Assert.Equal(If(i < 0, "G", {"A4", "A3", "A2", "A1", "B", "C", "D", "E", "F"}(i)), classe)
                classi.Add(classe)
            Next
            Assert.NotEqual(classi(0), classi(1))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

End Class
