' Exposes the window-fitting wizard's inputs as typed properties that read and write its form
' controls directly, so the control itself holds the state and there is no separate copy to keep
' in sync. Numeric sizes map to numeric input boxes, choices map to combo selected indexes, and
' material ids map to the Tag of the selected node in node-based pickers, with -1 meaning nothing
' selected. Setting IsCassonetto or IsVelux also calls ImmaginiSerramento. The constructor runs
' InitializeComponent before InitForm, and two event handlers enable or disable inputs as the
' related checkboxes and selections change.
Imports System.ComponentModel
Imports TERMOLOG
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Viewer

Partial Public Class ctrWizard_Serramento
    Inherits System.Windows.Forms.UserControl

    Public Property Modificato As Boolean
    Public Property nomeDB As String
    ''' <summary>
    ''' Each new control instance gets its own empty clCollezioneOpache, so the collection is never
    ''' null on first read.
    ''' </summary>
    Public Property pOpache As New clCollezioneOpache
    ''' <summary>
    ''' Returns the visible text of the frame position combo, while posizioneTelaio returns the
    ''' selected index of the same combo.
    ''' </summary>
    Public ReadOnly Property PosizioneTelaioSerramento() As String
        Get
            Return cmbPosizioneTelaioSerramento.Text
        End Get
    End Property



    Public Property Tipo As Integer

    ''' <summary>
    ''' The setter stores the flag in pIsCassonetto and then calls ImmaginiSerramento, so every
    ''' assignment runs that call, even when the value does not change.
    ''' </summary>
    Public Property IsCassonetto() As Boolean
        Get
            Return pIsCassonetto
        End Get
        Set(value As Boolean)
            pIsCassonetto = value
            ImmaginiSerramento()
        End Set
    End Property


    ''' <summary>
    ''' Works like IsCassonetto: the flag is stored in pIsVelux first, so ImmaginiSerramento already
    ''' sees the new value when it runs.
    ''' </summary>
    Public Property IsVelux() As Boolean
        Get
            Return pIsVelux
        End Get
        Set(value As Boolean)
            pIsVelux = value
            ImmaginiSerramento()
        End Set
    End Property




    ''' <summary>
    ''' Reads and writes the same numeric box as LunghezzaIsolamento, so a change made through
    ''' either property shows up in the other.
    ''' </summary>
    Public Property Lisolamento() As Double
        Get
            ' The box's Value is converted to Double when read and the Double is assigned back to
            ' the box when written.
            Return CType(txtLArghezzaIsolanteSerramento.Value, Double)
        End Get
        Set(ByVal value As Double)
            txtLArghezzaIsolanteSerramento.Value = value
        End Set
    End Property

    Public Property TipoDavanzale() As Integer
        Get
            Return cmbTipoDavanzale.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            cmbTipoDavanzale.SelectedIndex = value
        End Set
    End Property

    Public Property SpessoreSoglia() As Double
        Get
            Return CType(txtSSoglia.Value, Double)
        End Get
        Set(ByVal value As Double)
            txtSSoglia.Value = value
        End Set
    End Property

    Public Property SpessoreSogliaEsterno() As Double
        Get
            Return CType(txtSSogliaEsterno.Value, Double)
        End Get
        Set(ByVal value As Double)
            txtSSogliaEsterno.Value = value
        End Set
    End Property

    Public Property posizioneTelaio() As Integer
        Get
            Return cmbPosizioneTelaioSerramento.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            cmbPosizioneTelaioSerramento.SelectedIndex = value
        End Set
    End Property

    Public Property LTelaio() As Double
        Get
            Return CType(txtLTelaioSerramento.Value, Double)
        End Get
        Set(ByVal value As Double)
            txtLTelaioSerramento.Value = value
        End Set
    End Property


    Public Property HTelaio() As Double
        Get
            Return CType(txtHTelaioSerramento.Value, Double)
        End Get
        Set(ByVal value As Double)
            txtHTelaioSerramento.Value = value
        End Set
    End Property


    Public Property LCassonetto() As Double
        Get
            Return CType(txtCassonettoL.Value, Double)
        End Get
        Set(ByVal value As Double)
            txtCassonettoL.Value = value
        End Set
    End Property

    Public Property HCassonetto() As Double
        Get
            Return CType(txtCassonettoH.Value, Double)
        End Get
        Set(ByVal value As Double)
            txtCassonettoH.Value = value
        End Set
    End Property

    ''' <summary>
    ''' The getter is True for any sill type index above 0, but the setter only writes 0 or 1. For
    ''' example, if TipoDavanzale is 2, Soglia reads True, and setting Soglia to True changes the
    ''' index to 1.
    ''' </summary>
    Public Property Soglia() As Boolean
        Get
            Return (cmbTipoDavanzale.SelectedIndex > 0)
        End Get
        Set(ByVal value As Boolean)
            cmbTipoDavanzale.SelectedIndex = IIf(value, 1, 0)
        End Set
    End Property


    ''' <summary>
    ''' The getter is True only when the insulation type index is exactly 1, so index 2 reads False.
    ''' The setter only writes 0 or 1.
    ''' </summary>
    Public Property Isolato() As Boolean
        Get
            Return (cmbTipoIsolamento.SelectedIndex = 1)
        End Get
        Set(ByVal value As Boolean)
            cmbTipoIsolamento.SelectedIndex = IIf(value, 1, 0)
        End Set
    End Property

    Public Property SpessoreIsolamento() As Double
        Get
            Return CType(txtSpessoreIsolanteSerramento.Value, Double)
        End Get
        Set(ByVal value As Double)
            txtSpessoreIsolanteSerramento.Value = value
        End Set
    End Property

    Public Property LunghezzaIsolamento() As Double
        Get
            Return CType(txtLArghezzaIsolanteSerramento.Value, Double)
        End Get
        Set(ByVal value As Double)
            txtLArghezzaIsolanteSerramento.Value = value
        End Set
    End Property


    ''' <summary>
    ''' Assigning this checkbox raises chkSottoDav_CheckedChanged, which re-evaluates whether the
    ''' insulation width box is enabled.
    ''' </summary>
    Public Property LunghezzaIsolamentoBloccata() As Boolean
        Get
            Return chkSottoDav.Checked
        End Get
        Set(ByVal value As Boolean)
            chkSottoDav.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning this checkbox raises chkLBloccata_CheckedChanged, which enables or disables the
    ''' beam width box.
    ''' </summary>
    Public Property LarghezzaTraveBloccata() As Boolean
        Get
            Return chkLBloccata.Checked
        End Get
        Set(ByVal value As Boolean)
            chkLBloccata.Checked = value
        End Set
    End Property
    Public Property CassonettoIsolato() As Boolean
        Get
            Return chkCassonettoIsolato.Checked
        End Get
        Set(ByVal value As Boolean)
            chkCassonettoIsolato.Checked = value
        End Set
    End Property


    Public Property SpessoreCassonetto() As Double
        Get
            Return CType(txtCassonettoS.Value, Double)
        End Get
        Set(ByVal value As Double)
            txtCassonettoS.Value = value
        End Set
    End Property


    Public Property SpessoretaglioTermico() As Double
        Get
            Return CType(txtSpessoreTaglioTermico.Value, Double)
        End Get
        Set(ByVal value As Double)
            txtSpessoreTaglioTermico.Value = value
        End Set
    End Property


    Public Property SpessoreIsolamentoCassonetto() As Double
        Get
            Return CType(txtCassonettoSIso.Value, Double)
        End Get
        Set(ByVal value As Double)
            txtCassonettoSIso.Value = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the Tag of the selected glass node as an Integer, or -1 when no node is
    ''' selected.
    ''' </summary>
    Public Property IdVetro() As Integer
        Get

            If (cmbVetroSerramento.SelectedNode Is Nothing) Then
                Return -1

            Else
                Return CInt(cmbVetroSerramento.SelectedNode.Tag)
            End If

        End Get
        Set(ByVal value As Integer)

            ' The setter clears the selection first, so an id that matches no node leaves nothing
            ' selected and the getter then returns -1. With On Error Resume Next, a Tag that
            ' cannot be compared to the id is skipped instead of stopping the search.
            On Error Resume Next
            cmbVetroSerramento.SelectedNode = Nothing
            For I As Integer = 0 To cmbVetroSerramento.Nodes.Count - 1
                ' The nodes are checked in order and the loop stops at the first match, so when
                ' two nodes share an id the earlier one is selected.
                If cmbVetroSerramento.Nodes(I).Tag = value Then
                    cmbVetroSerramento.SelectedNode = cmbVetroSerramento.Nodes(I)
                    Exit For
                End If
            Next

        End Set
    End Property
    ''' <summary>
    ''' Uses the same read and write pattern as IdVetro, applied to the air picker of the
    ''' roller-shutter box.
    ''' </summary>
    Public Property IdAria() As Integer
        Get
            If (cmbCassonettoAria.SelectedNode Is Nothing) Then
                Return -1
            Else
                Return CInt(cmbCassonettoAria.SelectedNode.Tag)
            End If
        End Get
        Set(ByVal value As Integer)
            On Error Resume Next
            cmbCassonettoAria.SelectedNode = Nothing
            For I As Integer = 0 To cmbCassonettoAria.Nodes.Count - 1
                If cmbCassonettoAria.Nodes(I).Tag = value Then
                    cmbCassonettoAria.SelectedNode = cmbCassonettoAria.Nodes(I)
                    Exit For
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Uses the same pattern as IdVetro on the inner sill material picker. Setting it can raise
    ''' cmbMatSoglia_SelectedIndexChanged, which updates the sill thickness inputs.
    ''' </summary>
    Public Property IdSoglia() As Integer
        Get
            If (cmbMatSoglia.SelectedNode Is Nothing) Then
                Return -1
            Else
                Return CInt(cmbMatSoglia.SelectedNode.Tag)
            End If
        End Get
        Set(ByVal value As Integer)
            On Error Resume Next
            cmbMatSoglia.SelectedNode = Nothing
            For I As Integer = 0 To cmbMatSoglia.Nodes.Count - 1
                If cmbMatSoglia.Nodes(I).Tag = value Then
                    cmbMatSoglia.SelectedNode = cmbMatSoglia.Nodes(I)
                    Exit For
                End If
            Next
        End Set
    End Property


    ''' <summary>
    ''' Uses the same pattern as IdVetro on the outer sill material picker.
    ''' </summary>
    Public Property IdSogliaEsterna() As Integer
        Get
            If (cmbMatSogliaEst.SelectedNode Is Nothing) Then
                Return -1
            Else
                Return CInt(cmbMatSogliaEst.SelectedNode.Tag)
            End If
        End Get
        Set(ByVal value As Integer)
            On Error Resume Next
            cmbMatSogliaEst.SelectedNode = Nothing
            For I As Integer = 0 To cmbMatSogliaEst.Nodes.Count - 1
                If cmbMatSogliaEst.Nodes(I).Tag = value Then
                    cmbMatSogliaEst.SelectedNode = cmbMatSogliaEst.Nodes(I)
                    Exit For
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Uses the same pattern as IdVetro on the picker for the shutter-box insulation.
    ''' </summary>
    Public Property IdCassonettoIsolante() As Integer
        Get
            If (cmbCassonettoIsolante.SelectedNode Is Nothing) Then
                Return -1
            Else
                Return CInt(cmbCassonettoIsolante.SelectedNode.Tag)
            End If
        End Get
        Set(ByVal value As Integer)
            On Error Resume Next
            cmbCassonettoIsolante.SelectedNode = Nothing
            For I As Integer = 0 To cmbCassonettoIsolante.Nodes.Count - 1
                If cmbCassonettoIsolante.Nodes(I).Tag = value Then
                    cmbCassonettoIsolante.SelectedNode = cmbCassonettoIsolante.Nodes(I)
                    Exit For
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Uses the same pattern as IdVetro on the picker for the shutter-box material.
    ''' </summary>
    Public Property IdCassonetto() As Integer
        Get
            If (cmbCassonettoMateriale.SelectedNode Is Nothing) Then
                Return -1
            Else
                Return CInt(cmbCassonettoMateriale.SelectedNode.Tag)
            End If
        End Get
        Set(ByVal value As Integer)
            On Error Resume Next
            cmbCassonettoMateriale.SelectedNode = Nothing
            For I As Integer = 0 To cmbCassonettoMateriale.Nodes.Count - 1
                If cmbCassonettoMateriale.Nodes(I).Tag = value Then
                    cmbCassonettoMateriale.SelectedNode = cmbCassonettoMateriale.Nodes(I)
                    Exit For
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Uses the same pattern as IdVetro on the picker for the frame insulation material.
    ''' </summary>
    Public Property IdMaterialeIsolante() As Integer
        Get
            If (cmbIsolanteSerramento.SelectedNode Is Nothing) Then
                Return -1
            Else
                Return CInt(cmbIsolanteSerramento.SelectedNode.Tag)
            End If
        End Get
        Set(ByVal value As Integer)
            On Error Resume Next
            cmbIsolanteSerramento.SelectedNode = Nothing
            For I As Integer = 0 To cmbIsolanteSerramento.Nodes.Count - 1
                If cmbIsolanteSerramento.Nodes(I).Tag = value Then
                    cmbIsolanteSerramento.SelectedNode = cmbIsolanteSerramento.Nodes(I)
                    Exit For
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Uses the same pattern as IdVetro on the picker for the thermal-break material.
    ''' </summary>
    Public Property IdMaterialeIsolanteTaglioTermico() As Integer
        Get
            If (cmbMatTaglio.SelectedNode Is Nothing) Then
                Return -1
            Else
                Return CInt(cmbMatTaglio.SelectedNode.Tag)
            End If
        End Get
        Set(ByVal value As Integer)
            On Error Resume Next
            cmbMatTaglio.SelectedNode = Nothing
            For I As Integer = 0 To cmbMatTaglio.Nodes.Count - 1
                If cmbMatTaglio.Nodes(I).Tag = value Then
                    cmbMatTaglio.SelectedNode = cmbMatTaglio.Nodes(I)
                    Exit For
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Uses the same pattern as IdVetro on the picker for the frame material.
    ''' </summary>
    Public Property IdMaterialeTelaio() As Integer
        Get
            If (cmbMaterialeTelaioSerramento.SelectedNode Is Nothing) Then
                Return -1
            Else
                Return CInt(cmbMaterialeTelaioSerramento.SelectedNode.Tag)
            End If
        End Get
        Set(ByVal value As Integer)
            On Error Resume Next
            cmbMaterialeTelaioSerramento.SelectedNode = Nothing
            For I As Integer = 0 To cmbMaterialeTelaioSerramento.Nodes.Count - 1
                If cmbMaterialeTelaioSerramento.Nodes(I).Tag = value Then
                    cmbMaterialeTelaioSerramento.SelectedNode = cmbMaterialeTelaioSerramento.Nodes(I)
                    Exit For
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Uses the same pattern as IdVetro on the picker for the beam material.
    ''' </summary>
    Public Property IdMaterialeTrave() As Integer
        Get
            If (cmbMatTrave.SelectedNode Is Nothing) Then
                Return -1
            Else
                Return CInt(cmbMatTrave.SelectedNode.Tag)
            End If
        End Get
        Set(ByVal value As Integer)
            On Error Resume Next
            cmbMatTrave.SelectedNode = Nothing
            For I As Integer = 0 To cmbMatTrave.Nodes.Count - 1
                If cmbMatTrave.Nodes(I).Tag = value Then
                    cmbMatTrave.SelectedNode = cmbMatTrave.Nodes(I)
                    Exit For
                End If
            Next
        End Set
    End Property

    Public Property LTrave() As Double
        Get
            Return CType(txtLTrave.Value, Double)
        End Get
        Set(ByVal value As Double)
            txtLTrave.Value = value
        End Set
    End Property


    Public Property HTrave() As Double
        Get
            Return CType(txtHTrave.Value, Double)
        End Get
        Set(ByVal value As Double)
            txtHTrave.Value = value
        End Set
    End Property

    ''' <summary>
    ''' An index of -1 means nothing is selected. Any other value that is not a valid index of the
    ''' combo is rejected by the combo itself.
    ''' </summary>
    Public Property PosTrave() As Integer
        Get
            Return cmbPosTrave.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            cmbPosTrave.SelectedIndex = value
        End Set
    End Property


    ''' <summary>
    ''' The order matters: InitializeComponent creates the child controls, and InitForm runs after
    ''' it, so it can use them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitForm()


    End Sub
    Private Sub chkSottoDav_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSottoDav.CheckedChanged
        ' The insulation width can be edited only when the checkbox is cleared and an insulation
        ' type above index 0 is chosen. For example, with the box checked, or with insulation type
        ' 0, the width box is disabled.
        Me.txtLArghezzaIsolanteSerramento.Enabled = Not Me.chkSottoDav.Checked And cmbTipoIsolamento.SelectedIndex > 0
    End Sub
    Private Sub chkLBloccata_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLBloccata.CheckedChanged
        ' Checking the lock checkbox disables the beam width box, and clearing it enables the box
        ' again.
        Me.txtLTrave.Enabled = Not Me.chkLBloccata.Checked
    End Sub


    Private Sub cmbMatSoglia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMatSoglia.SelectedIndexChanged
        ' Errors in this handler are skipped. When no node is selected, the labels and the
        ' thickness box keep their current enabled state.
        On Error Resume Next
        If Not cmbMatSoglia.SelectedNode Is Nothing Then

            ' A selected node whose Tag is -10 disables the sill thickness inputs. Any other Tag
            ' enables them, but only when the sill type index is above 0.
            Dim enab As Boolean = (cmbMatSoglia.SelectedNode.Tag <> -10)
            enab = enab And (cmbTipoDavanzale.SelectedIndex) > 0
            ' Label6, Label7 and txtSSoglia always share one enabled state. For example, with a
            ' node Tag of 3 and sill type 1, all three become enabled, while with sill type 0 all
            ' three are disabled.
            Label6.Enabled = enab
            Label7.Enabled = enab
            txtSSoglia.Enabled = enab

        End If
    End Sub
End Class
