Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

Public Class FinestraRelazioneTests

    Private Shared Function Membro(o As Object, nome As String) As MemberInfo
        Return o.GetType().GetMember(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)(0)
    End Function

    ''' <summary>The technical report of a new national building as the print tab's "Compila" builds it: FrmStampaAutomatica made
    ''' as butStampe_RelazioneCompila_Click makes it (the report kind, the decree's schema from the shipped Templates, copied to the
    ''' user's Templates folder as the start steps copy them), then, behind the compile's demo check, each chapter the schema lists
    ''' compiled for the unit (compilaTemplate, as Stampa calls it) and joined: the report holds the project's address and zone.</summary>
    <Fact> Sub RelazioneTecnica_CompilataConIDatiDelProgetto()
        For Each db In {Programma.Nome_dbRelazioneVuota, Programma.Nome_db}
            Directory.CreateDirectory(Path.GetDirectoryName(db))
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", Path.GetFileName(If(db.EndsWith("relazione.sdf"), "relazione.sdf", "ArchivioGenerale.sdf"))), db, True)
        Next
        AggiornaDB.AggiornaRelazioneSDF(Programma.Nome_dbRelazioneVuota)
        Directory.CreateDirectory(Programma.Folder_Templates())
        For Each modello In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates"))
            File.Copy(modello, Path.Combine(Programma.Folder_Templates(), Path.GetFileName(modello)), True)
        Next
        Using f As New frmTermolog
            GetType(frmTermolog).GetField("FolderTemp", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, Programma.GetTempFolder)
            Assert.True(CBool(GetType(frmTermolog).GetMethod("IO_Nuova_Relazione", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {True, True})))
            Edificio.clCollezione_ZoneRiscaldate.CreaZona("Alloggio", 80, 90, 216, 270, 2.7, 3, False, ClGlobal.edificio.UnitàImmobiliari.Item(0).GUID, 0, Guid.NewGuid().ToString(), Nothing)
            clDati.AggiornaDati_Comune_Zone_Strutture2(ClGlobal.folderTemp, f.progettoCorrente)
            With f.progettoCorrente
                .Indirizzo = "Via Roma" : .NCivico = "12"
                .Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                .TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
            End With
            Dim ui = ClGlobal.edificio.UnitàImmobiliari(0)
            Dim uscita = Path.Combine(ClGlobal.folderTemp, "Relazione_Energetica_Legge_90.doc")
            Using form As New FrmStampaAutomatica(f.progettoCorrente, ClGlobal.edificio, ClGlobal.folderTemp, uscita, ClGlobal.E_COSA_STAMPO.RELAZIONE, False)
                Dim capitoli = CType(CType(Membro(form, "list1volta_Templateinizio"), FieldInfo).GetValue(form), List(Of String)).Concat(
                               CType(CType(Membro(form, "listxUI_Template"), FieldInfo).GetValue(form), List(Of String))).ToList()
                Assert.Equal(10, capitoli.Count)
                Dim ctr = CType(CType(Membro(form, "CtrStampaAutomatica1"), PropertyInfo).GetValue(form), CtrStampaAutomatica)
                ' on the wizard's pages the schema lays out, the user writes the client; Compila keeps the pages' values (Salvatutto) before it raises the print
                Dim wizard = CType(CType(Membro(ctr, "Wizard1"), PropertyInfo).GetValue(ctr), DevComponents.DotNetBar.Wizard)
                For Each w As DevComponents.DotNetBar.WizardPage In wizard.WizardPages
                    For Each campo In w.Controls.OfType(Of TableLayoutPanel)().SelectMany(Function(t) t.Controls.OfType(Of ctrtext)())
                        If CType(CType(Membro(campo, "lblTitolo"), PropertyInfo).GetValue(campo), Label).Text = "Committente" Then CType(CType(Membro(campo, "Txtbox"), PropertyInfo).GetValue(campo), TextBox).Text = "Rossi Mario"
                    Next
                Next
                CType(Membro(ctr, "Salvatutto"), MethodInfo).Invoke(ctr, Nothing)
                Dim risultati As New clCertificazione_OUTPUT("", ClGlobal.folderTemp, ui.GUID, False, False, False, False, "", New ClGlobal.E_COSA_CALCOLO, False)
                Dim documento As Syncfusion.DocIO.DLS.WordDocument = Nothing
                For i = 0 To capitoli.Count - 1
                    Dim parte = Path.Combine(ClGlobal.folderTemp, "tempL10_" & i & ".doc")
                    Assert.True(CBool(GetType(FrmStampaAutomatica).GetMethod("compilaTemplate", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form,
                                {capitoli(i), parte, ctr.Dictionary(ui.Nome), ctr.Dictionaryim(ui.Nome), ui, risultati, f.progettoCorrente.Decreto, False, 0.0, 0.0})))
                    If documento Is Nothing Then GestoreSyncfusion.CaricaFile(documento, parte) Else GestoreSyncfusion.AccodaFile(documento, parte, False)
                Next
                documento.Save(uscita, Syncfusion.DocIO.FormatType.Doc)
            End Using
            Dim testo = New Syncfusion.DocIO.DLS.WordDocument(uscita).GetText()
            ' the cover and chapter 1 give the address and the client written on the wizard; chapter 4 the zone of the unit with its net floor area
            Assert.Contains("indirizzoedificio: Via Roma 12", testo)
            Assert.Contains("Committente: Rossi Mario", testo)
            Assert.Contains("Indirizzoedificio: Via Roma 12", testo)
            Assert.Contains("NomeZona: Alloggio", testo)
            Assert.Contains("Sutile: 80", testo)
        End Using
    End Sub

    ''' <summary>The report template of an Emilia-Romagna project whose intervention is the renovation of the plant: schema 3,
    ''' as for the national and Lombardy decrees.</summary>
    <Fact> Sub RelazioneEmiliaRomagna_RistrutturazioneImpianto_Schema3()
        Dim p As New clProgetto With {.Decreto = clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA,
            .TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto}
        Dim form = System.Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(FrmStampaAutomatica))
        Dim nome = CStr(CType(Membro(form, "nometemplatetxt"), MethodInfo).Invoke(form, {p}))
        Assert.Equal("Relazione_Schema3_EmiliaRomagna.txt", Path.GetFileName(nome))
    End Sub

End Class
