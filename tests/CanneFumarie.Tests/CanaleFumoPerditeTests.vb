Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.CanneFumarie
Imports TERMOLOG.CanneFumarie
Imports Xunit

' The flue pipe's elliptical section and its losses dialog, the losses grid's sum, and the main
' window's open and save of a project file.
Public Class CanaleFumoPerditeTests

    Private Const NP = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Chiama(o As Object, nome As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(nome, NP).Invoke(o, args)
    End Function

    Private Shared Function NuovaFinestra() As frmMAIN
        Dim f As New frmMAIN With {.FolderTemp = Path.Combine(Path.GetTempPath(), "caf" & Guid.NewGuid().ToString("N"))}
        Directory.CreateDirectory(f.FolderTemp)
        Assert.True(CBool(Chiama(f, "IO_Nuovo", True)))
        Globale.ilProgettoCanna.Crea(1, 0)
        Return f
    End Function

    ''' <summary>Closes each message box as it opens, and the losses dialog with its Cancel button.</summary>
    Private Shared Function ChiudiFinestre() As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m In Application.OpenForms.Cast(Of Form).ToList()
                                   If m.GetType.Name = "MessageBoxForm" Then
                                       m.BeginInvoke(New Action(AddressOf m.Close))
                                   ElseIf TypeOf m Is frmPerdite Then
                                       Dim annulla = CType(m.Controls.Find("Cancel_Button", True)(0), Button)
                                       m.BeginInvoke(New Action(AddressOf annulla.PerformClick))
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' An elliptical flue pipe of axes 200 x 100 mm and a 5 mm wall: the hydraulic diameter 4A/P, with the perimeter
    ' pi sqrt((a² + b²)/2), is ab / sqrt((a² + b²)/2); outside, each axis grows by both walls (210 x 110).
    <Fact>
    Public Sub Canale_ellittico_diametro_idraulico()
        Dim canale As New Canale With {.Forma = Canale.E_FORMA.ELLITTICA, .Diametro = 200, .Angolo = 100, .Sp = 5, .PercCentrale = 100}
        Using c As New ctrCanale With {.Canale = canale}
            c.New_Load()
            Assert.True(c.Registra())
        End Using
        Assert.Equal(200 * 100 / Math.Sqrt((200 ^ 2 + 100 ^ 2) / 2), canale.diametroIdraulicoInterno, 6)
        Assert.Equal(210 * 110 / Math.Sqrt((210 ^ 2 + 110 ^ 2) / 2), canale.diametroIdraulicoEsterno, 6)
    End Sub

    ' The losses dialog closed with Annulla leaves the flue pipe's Z as it was.
    <Fact>
    Public Sub Perdite_annullate_lasciano_Z()
        Dim canale As New Canale With {.Z = 3, .PercCentrale = 100}
        Using c As New ctrCanale With {.Canale = canale}, t = ChiudiFinestre()
            c.New_Load()
            Chiama(c, "LinkLabel2_LinkClicked", Nothing, Nothing)
            Assert.Equal("3", c.Controls.Find("txtCamino_Z", True)(0).Text)
        End Using
    End Sub

    ' Z sums value times count over the rows: a row whose count was emptied counts for nothing, not for the count
    ' of the row above it.
    <Fact>
    Public Sub Perdite_conteggio_vuoto_non_conta()
        Using c As New ctrPerditeCarico
            Dim griglia = CType(c.Controls.Find("gridPerditeCarico", True)(0), Syncfusion.Windows.Forms.Grid.GridControl)
            griglia.Item(1, 3).Text = "2"
            griglia.Item(2, 3).Text = ""
            c.calcola()
            Assert.Equal(CDbl(griglia.Item(1, 2).Text) * 2, c.Z, 6)
        End Using
    End Sub

    ' A project of the recent list that is no longer there: the window does not keep its name, so a later save cannot
    ' write an empty project over it.
    <Fact>
    Public Sub Apri_file_mancante_non_ne_tiene_il_nome()
        Dim nome = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".CafX")
        Using f = NuovaFinestra(), t = ChiudiFinestre()
            f.GetType().GetField("pModo", NP).SetValue(f, frmMAIN.E_MODO.E_SHOW_LASTFILES)
            Assert.False(CBool(Chiama(f, "IO_Apri", nome)))
            Assert.NotEqual(nome, Globale.nomeFileCannaFumaria)
        End Using
    End Sub

    ' Saving into a folder that is not there fails: the save reports it and the project stays modified, so closing
    ' does not empty the work folder.
    <Fact>
    Public Sub Salva_fallito_resta_modificato()
        Using f = NuovaFinestra(), t = ChiudiFinestre()
            Globale.nomeFileCannaFumaria = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "Progetto.CafX")
            f.Modificato = True
            Assert.False(CBool(Chiama(f, "IO_Salva", False)))
            Assert.True(f.Modificato)
        End Using
    End Sub
End Class
