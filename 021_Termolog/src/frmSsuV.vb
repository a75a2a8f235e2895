Imports TERMOLOG.Archivi

''' <summary>
''' The surface-to-volume ratio S/V: for the building and each of its units, the dispersing surface S, the heated
''' gross volume V and S/V (the same figures the report's EdificiSeV table prints). The building panel and the zone
''' panel open it; the zone panel gives its zone (ZR), whose gross volume is shown as well.
''' Written from its callers (ctrEdificio, ctrZONA_2013, ctrHOME_DatiGenerali): the form was not in the sources.
''' </summary>
Public Class frmSsuV
    Inherits System.Windows.Forms.Form

    Private WithEvents GridSsuV As New DataGridView
    Private ReadOnly lblZona As New Label

    ''' <summary>The zone the zone panel shows (Nothing from the building panels).</summary>
    Public Property ZR As Edificio.clZonaRiscaldata_11300

    Public Sub New()
        Text = "S/V"
        StartPosition = FormStartPosition.CenterParent
        Size = New Size(640, 320)
        MinimizeBox = False
        ShowInTaskbar = False
        lblZona.Dock = DockStyle.Top
        lblZona.Height = 24
        lblZona.Visible = False
        With GridSsuV
            .Dock = DockStyle.Fill
            .ReadOnly = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .RowHeadersVisible = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Columns.Add("Nome", "")
            .Columns.Add("S", "S [m²]")
            .Columns.Add("V", "V [m³]")
            .Columns.Add("SsuV", "S/V [1/m]")
        End With
        Controls.Add(GridSsuV)
        Controls.Add(lblZona)
    End Sub

    ''' <summary>Fills the table from the project's building: the building first, then its units.</summary>
    Public Sub MostraProgetto()
        GridSsuV.Rows.Clear()
        Dim ed As Edificio.Edificio = ClGlobal.edificio
        If ed Is Nothing Then Exit Sub
        ' an automatic S/V is taken from the envelope before it is shown, as the building summary takes it
        clDati.Aggiorna_SuperficieDisperdente_VolumeLordo_SVAuto_2013_TutteLeUI(ed, ClGlobal.folderTemp, ClGlobal.prog, Nothing)
        GridSsuV.Rows.Add(ed.Descrizione, Format(ed.Superficie_2013, "#,##0.00"), Format(ed.VolumeLordo_H_2013, "#,##0.00"), Format(Valore(ed.SsuV_2013), "#,##0.00"))
        If ed.UnitàImmobiliari IsNot Nothing Then
            For Each ui In ed.UnitàImmobiliari
                GridSsuV.Rows.Add(ui.Nome, Format(ui.Superficie_2013, "#,##0.00"), Format(ui.VolumeLordo_H_2013, "#,##0.00"), Format(Valore(ui.SsuV_2013), "#,##0.00"))
            Next
        End If
        If ZR IsNot Nothing Then
            lblZona.Text = ZR.Descrizione & ": V = " & Format(ZR.VolumeLordo, "#,##0.00") & " m³"
            lblZona.Visible = True
        End If
    End Sub

    ' No volume gives no ratio (the building's S/V is then not a number or infinite).
    Private Shared Function Valore(v As Double) As Double
        If Double.IsNaN(v) OrElse Double.IsInfinity(v) Then Return 0
        Return v
    End Function

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        If GridSsuV.Rows.Count = 0 Then MostraProgetto()
    End Sub
End Class
