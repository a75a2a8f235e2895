Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

''' <summary>
''' Dialog that picks the zones (and, per zone, the plant systems of the service that serve it) onto which the panels
''' of the zones and services copy what they show. The zones are listed under their units; with noSI only the zones
''' are listed, otherwise under each zone the active systems of Servizio with the same Tipologia (tipoSI) and the same
''' kind of distribution (Analitico) that the zone uses. On OK, listaZone holds for each zone id picked the GUIDs of
''' the systems picked in it (an empty list with noSI).
''' </summary>
Partial Public Class frmSI_CopiaSuUI
    Inherits RensaTra.LogicalForm

    ''' <summary>True: only zones are chosen, with no plant system under them.</summary>
    Public Property noSI As Boolean = False
    ''' <summary>The type of plant system the copy comes from; only systems of this type are offered.</summary>
    Public Property tipoSI As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico
    ''' <summary>Whether the source distribution is analytic; only systems with the same kind are offered.</summary>
    Public Property Analitico As Boolean
    ''' <summary>The service (H, W or C) whose systems are offered.</summary>
    Public Property Servizio As clDati.E_SINGOLO_SERVIZIO = clDati.E_SINGOLO_SERVIZIO.H
    ''' <summary>Filled on OK: zone id → GUIDs of the systems picked in that zone.</summary>
    Public ReadOnly Property listaZone As New Dictionary(Of Integer, List(Of String))

    Private pAntiLoop As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmSI_CopiaSuUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Mostra()
    End Sub

    ''' <summary>
    ''' The active systems of the service with the type and kind of distribution of the source: (GUID, name) pairs.
    ''' </summary>
    Private Function SistemiCompatibili() As List(Of KeyValuePair(Of String, String))
        Dim lista As New List(Of KeyValuePair(Of String, String))
        Select Case Servizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                For Each s As cl_SistemaImpiantistico_H In ClGlobal.edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")
                    If s.Tipologia = tipoSI AndAlso s.Distribuzione_E_Analitica = Analitico Then lista.Add(New KeyValuePair(Of String, String)(s.GUID, s.Codice & " - " & s.Nome))
                Next
            Case clDati.E_SINGOLO_SERVIZIO.W
                For Each s As cl_SistemaImpiantistico_W In ClGlobal.edificio.Get_SistemiImpiantistici_W_Attivi("STATODIFATTO")
                    If s.Tipologia = tipoSI AndAlso s.Distribuzione_E_Analitica = Analitico Then lista.Add(New KeyValuePair(Of String, String)(s.GUID, s.Codice & " - " & s.Nome))
                Next
            Case clDati.E_SINGOLO_SERVIZIO.C
                For Each s As cl_SistemaImpiantistico_C In ClGlobal.edificio.Get_SistemiImpiantistici_C_Attivi("STATODIFATTO")
                    If s.Tipologia = tipoSI AndAlso s.Distribuzione_E_Analitica = Analitico Then lista.Add(New KeyValuePair(Of String, String)(s.GUID, s.Codice & " - " & s.Nome))
                Next
        End Select
        Return lista
    End Function

    Private Function ZonaUsaSI(zr As clZonaRiscaldata_11300, guidSI As String) As Boolean
        Select Case Servizio
            Case clDati.E_SINGOLO_SERVIZIO.H : Return zr.Get_Utilizza_Un_SI_H(guidSI, "STATODIFATTO")
            Case clDati.E_SINGOLO_SERVIZIO.W : Return zr.Get_Utilizza_Un_SI_W(guidSI, "STATODIFATTO")
            Case clDati.E_SINGOLO_SERVIZIO.C : Return zr.Get_Utilizza_Un_SI_C(guidSI, "STATODIFATTO")
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Lists the units (in the building's order) with their zones, and under each zone the compatible systems it uses.
    ''' A zone with no compatible system is left out unless noSI.
    ''' </summary>
    Private Sub Mostra()
        trvZone.BeginUpdate()
        trvZone.Nodes.Clear()
        Dim sistemi As List(Of KeyValuePair(Of String, String)) = If(noSI, New List(Of KeyValuePair(Of String, String)), SistemiCompatibili())
        Dim prop As clProprietaProgetto = ClGlobal.prog.IstanzaProprieta
        For Each ui As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            Dim nodoUI As New TreeNode(ui.Nome) With {.Name = "UI|" & ui.GUID}
            For i As Integer = 1 To prop.gb_numZone
                Dim zona As clProprietaProgetto.TIPO_ZONE = prop.gb_Zone(i)
                If zona.GUIDUI_ZR <> ui.GUID Then Continue For
                Dim nodoZona As New TreeNode(zona.Nome) With {.Name = "ZO|" & zona.id, .Tag = zona.id}
                If Not noSI Then
                    Dim zr As New clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                    zr.Id = zona.id
                    zr.Recupera_Ramificazioni_2013()
                    For Each s In sistemi
                        If ZonaUsaSI(zr, s.Key) Then nodoZona.Nodes.Add(New TreeNode(s.Value) With {.Name = "SI|" & s.Key, .Tag = s.Key})
                    Next
                    If nodoZona.Nodes.Count = 0 Then Continue For
                End If
                nodoUI.Nodes.Add(nodoZona)
            Next
            If nodoUI.Nodes.Count > 0 Then trvZone.Nodes.Add(nodoUI)
        Next
        trvZone.ExpandAll()
        trvZone.EndUpdate()
    End Sub

    ''' <summary>Checking a unit or a zone checks (or clears) everything under it.</summary>
    Private Sub trvZone_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles trvZone.AfterCheck
        If pAntiLoop Then Exit Sub
        pAntiLoop = True
        Spunta(e.Node.Nodes, e.Node.Checked)
        pAntiLoop = False
    End Sub

    Private Shared Sub Spunta(nodi As TreeNodeCollection, valore As Boolean)
        For Each n As TreeNode In nodi
            n.Checked = valore
            Spunta(n.Nodes, valore)
        Next
    End Sub

    ''' <summary>
    ''' Gathers the choice into listaZone: with noSI each checked zone (empty list), otherwise each zone with at least
    ''' one checked system, with the GUIDs of those systems.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        listaZone.Clear()
        For Each nodoUI As TreeNode In trvZone.Nodes
            For Each nodoZona As TreeNode In nodoUI.Nodes
                Dim id As Integer = CInt(nodoZona.Tag)
                If noSI Then
                    If nodoZona.Checked Then listaZone(id) = New List(Of String)
                    Continue For
                End If
                Dim guids As New List(Of String)
                For Each nodoSI As TreeNode In nodoZona.Nodes
                    If nodoSI.Checked Then guids.Add(CStr(nodoSI.Tag))
                Next
                If guids.Count > 0 Then listaZone(id) = guids
            Next
        Next
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
