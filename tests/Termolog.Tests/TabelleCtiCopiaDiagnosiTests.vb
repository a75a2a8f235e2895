Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports Xunit

' The transmittance tables dialog (frmCTI) and the diagnosis copy between zones (frmDiagnosi_CopiaDa).
Public Class TabelleCtiCopiaDiagnosiTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    ' Appendix A tables, type Cassonetti, first structure (insulated): OK hands back 1 W/m²K, not 0.
    <Fact> Sub Appendice_A_cassonetto_isolato_restituisce_1()
        Using f As New Termolog.frmCTI
            CType(Campo(f, "cmbTipoCalcolo"), ComboBox).SelectedIndex = 2
            CType(Campo(f, "cmbTipo"), ComboBox).SelectedIndex = 1
            Esegui(f, "OK_Button_Click", Nothing, EventArgs.Empty)
            Assert.Equal(1.0F, f.Trasmittanza)
        End Using
    End Sub

    ' Internal gains of zone "Soggiorno" (450 W, kitchen-dining 12 m²) copied onto zone "Notte": the target takes
    ' both values, its kitchen-dining area 12 m².
    <Fact> Sub Copia_degli_apporti_porta_l_area_cucina_sala_della_sorgente()
        ClGlobal.folderTemp = Path.Combine(Path.GetTempPath(), "i92f_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(ClGlobal.folderTemp)
        ClGlobal.edificio = New TERMOLOG.Archivi.Edificio.Edificio
        ClGlobal.edificio.UnitàImmobiliari = New clCollezioneUnitàImmobiliari
        ClGlobal.edificio.UnitàImmobiliari.Add(New UnitàImmobiliare("Alloggio") With {.GUID = "u1"})
        ClGlobal.prog = New clProgetto With {.IstanzaProprieta = New clProprietaProgetto With {.gb_numZone = 2}}
        ClGlobal.prog.IstanzaProprieta.gb_Zone = {Nothing,
            New clProprietaProgetto.TIPO_ZONE With {.GUIDUI_ZR = "u1", .GUIDZona = "z1", .Nome = "Soggiorno"},
            New clProprietaProgetto.TIPO_ZONE With {.GUIDUI_ZR = "u1", .GUIDZona = "z2", .Nome = "Notte"}}
        Dim diagnosi As New TERMOLOG.Archivi.DIAGNOSI.clDiagnosi
        diagnosi.Zone.Add(New TERMOLOG.Archivi.DIAGNOSI.clZona With {.GUID = "z1", .QInterno = 450, .AreaCucinaSala = 12})
        diagnosi.Zone.Add(New TERMOLOG.Archivi.DIAGNOSI.clZona With {.GUID = "z2", .QInterno = 100, .AreaCucinaSala = 8})
        Using f As New Termolog.frmDiagnosi_CopiaDa(Termolog.frmDiagnosi_CopiaDa.TIPO_PROFILO.Apporti) With {.laDiagnosi = diagnosi, .GUIDZONA = "z1"}
            Esegui(f, "frmDiagnosi_CopiaDa_Shown", f, EventArgs.Empty)
            CType(Campo(f, "ListView1"), ListView).Items("z2").Checked = True
            Esegui(f, "OK_Button_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(450.0, diagnosi.Zone.Item("z2").QInterno)
        Assert.Equal(12.0, diagnosi.Zone.Item("z2").AreaCucinaSala)
    End Sub

End Class
