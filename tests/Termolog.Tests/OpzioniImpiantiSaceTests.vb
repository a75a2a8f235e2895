Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports Xunit

' The plant systems' options (frmSI_Opzioni), the SACE certificate input (frmSACE_AQE) and the site
' inspection dialog (frmSopralluoghi).
Public Class OpzioniImpiantiSaceTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    Private Shared Sub Clic(f As Object, nome As String)
        f.GetType().GetMethod(nome, Tutti).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>The options of the plant systems open for a building that has no housing units yet.</summary>
    <Fact> Sub Opzioni_dei_sistemi_si_aprono_senza_unita_immobiliari()
        Dim edificio As New TERMOLOG.Archivi.Edificio.Edificio With {.UnitàImmobiliari = New clCollezioneUnitàImmobiliari}
        Using f As New Termolog.frmSI_Opzioni(edificio, New clProgetto, clDati.E_SINGOLO_SERVIZIO.H, Path.GetTempPath())
            Assert.Equal(0, CType(Campo(f, "cmbUI"), ComboBox).Items.Count)
        End Using
    End Sub

    ''' <summary>The first calculation method saved with OK is the one shown when the unit's data are opened again.</summary>
    <Fact> Sub Metodo_di_calcolo_di_progetto_resta_scelto_alla_riapertura()
        FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim guid = ClGlobal.edificio.UnitàImmobiliari(0).GUID
        Using f As New Termolog.frmSACE_AQE(guid)
            CType(Campo(f, "cmbMetodologia"), ComboBox).SelectedIndex = 0
            Clic(f, "OK_Button_Click")
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        Using f As New Termolog.frmSACE_AQE(guid)
            Assert.Equal(0, CType(Campo(f, "cmbMetodologia"), ComboBox).SelectedIndex)
        End Using
    End Sub

    ''' <summary>A site inspection edited and then cancelled keeps its description.</summary>
    <Fact> Sub Sopralluogo_modificato_e_annullato_resta_com_era()
        Dim s As New clSopralluogo With {.Nome = "Primo sopralluogo"}
        Using f As New Termolog.frmSopralluoghi With {.Sopralluogo = s}
            f.Show()
            Application.DoEvents()
            CType(Campo(f, "txtDescrizione"), Control).Text = "Cambiato"
            Clic(f, "Cancel_Button_Click")
        End Using
        Assert.Equal("Primo sopralluogo", s.Nome)
    End Sub

End Class
