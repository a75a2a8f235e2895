' Shows a label and a checkbox list built from an enum, one item per value, and exposes the
' checked state as a Boolean array indexed by each value's integer. The constructor fills the
' list. If deroga indices are passed, it switches the base deroga condition to OnCheckedScelta.
' Each check change and each re-enable runs ListBox_ItemCheck, which calls MostraDeroghe or
' NascondiDeroghe depending on whether any of those indices is checked, then raises ValueChanged.
' Heights are recomputed from the label text and the item sizes.
Imports System.ComponentModel
Imports LOGICAL_ControlliBase.Controlli
Imports LOGICAL_Strumenti.Utility
Imports DevComponents.DotNetBar
Imports BRALEREX_ArchiviUI.GUI

Public Class CompilaScelta
    Inherits CompilaBase

    Public Sub New(ByVal EnumType As Type, ByVal ParamArray deroga() As UInteger)
        MyBase.New(CONDIZIONE_DEROGA.Nessuno)

        InitializeComponent()

        ' In the designer the enum list is not built and no deroga rule is set; only the
        ' designer-generated layout runs.
        If Me.DesignMode = True Then Exit Sub

        Me.FillLista(EnumType)
        ' Passing any deroga index turns on the OnCheckedScelta rule; with none, the condition
        ' given to the base stays Nessuno.
        If deroga.Length > 0 Then
            Me.CondizioneDeroga = CONDIZIONE_DEROGA.OnCheckedScelta
            Me.ValueDeroga = deroga
        End If
    End Sub
    <Browsable(True)>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overrides Property Testo() As String
        Get
            Return lblTesto.Text
        End Get
        Set(ByVal value As String)
            lblTesto.Text = value
            RidimensionaTesto()
        End Set
    End Property
    <Browsable(True)>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Value() As Boolean()
        Get
            ' One slot per list item, all False by default, so a disabled control reports nothing
            ' checked. Each checked item's Name holds its enum integer and is used directly as the
            ' index, so enum values must run from 0 to item count minus 1.
            Dim res(ListBox.Items.Count - 1) As Boolean
            If Not Enabled Then Return res


            For Each x As ListBoxItem In ListBox.CheckedItems
                res((CInt(x.Name))) = True
            Next

            Return res
        End Get
        Set(ByVal value As Boolean())
            ' Setting maps array position i to list position i rather than to item Name; the two
            ' agree when enum values are 0, 1, 2 in list order.
            For i As Int16 = 0 To value.Count - 1 Step 1
                ListBox.SetItemCheckState(i, IIf(value(i) = True, CheckState.Checked, CheckState.Unchecked))
            Next
        End Set
    End Property
    <Browsable(True)>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ValueDeroga() As UInteger()

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        Me.lblTesto.Font = Me.Font
        Me.ListBox.Font = Me.Font

        Me.lblTesto.WordWrap = True
        Me.lblTesto.TabStop = False
        Me.lblTesto.TextLineAlignment = StringAlignment.Near

        Me.ListBox.CheckBoxesVisible = True
        Me.ListBox.AutoScroll = True
        Me.ListBox.ItemHeight = 0
        Me.ListBox.VerticalScroll.Visible = False
        Me.ListBox.SelectionMode = eSelectionMode.None
        Me.ListBox.Style = eDotNetBarStyle.StyleManagerControlled
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
    End Sub

    Public Overrides Function Controlla() As Boolean
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Protected Overrides Sub RidimensionaTesto(ByRef g As Drawing.Graphics)
        ' Label height is the measured height of the wrapped caption at the label's current width.
        Dim oldH As Integer = Stringhe.Stringhe.Height(Me.Testo, Me.lblTesto.Font, Me.lblTesto.Width, g)
        Me.lblTesto.Height = oldH

        oldH = 0
        ' List height sums each item's height plus ItemSpacing above and below, plus the
        ' horizontal scrollbar if present. For example, three 20-pixel items with spacing 2 give 3
        ' × 24 = 72. The result is then raised to at least the label height.
        For Each x As ListBoxItem In Me.ListBox.Items
            oldH += x.Size.Height + Me.ListBox.ItemSpacing * 2
        Next
        If Me.ListBox.HScrollBar IsNot Nothing Then
            oldH += Me.ListBox.HScrollBar.Height
        End If
        If oldH < Me.lblTesto.Height Then
            oldH = Me.lblTesto.Height
        End If
        Me.ListBox.Height = oldH
    End Sub

    Public Sub FillLista(ByVal EnumType As Type)
        Me.ListBox.Items.Clear()
        ' Each enum value becomes one item. Name stores the value as an integer string, which the
        ' Value getter parses back into an index. Text and tooltip both come from the value's
        ' description.
        For Each v In [Enum].GetValues(EnumType)
            Dim item As New ListBoxItem
            item.Name = CInt(v)
            item.Text = Enumeratori.Enumeratori.GetEnumDescription(v)
            item.Tooltip = item.Text
            Me.ListBox.Items.Add(item)
        Next
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        ' Re-enabling re-runs the check handler so the deroga visibility and ValueChanged reflect
        ' the current checks; the first item only fills the event arguments, since the handler
        ' never reads them.
        If Me.Enabled = True Then
            ListBox_ItemCheck(Me, New ListBoxAdvItemCheckEventArgs(Me.ListBox.Items(0), Nothing))
        End If
    End Sub


#Region "ValueChanged"
    Public Event ValueChanged As EventHandler
    Private Sub ListBox_ItemCheck(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ListBoxAdvItemCheckEventArgs) Handles ListBox.ItemCheck
        ' Nothing happens, not even ValueChanged, while there is no Listener or it is suspended.
        If Me.Listener Is Nothing OrElse Me.Listener.IsSospeso Then Exit Sub
        Select Case Me.CondizioneDeroga
            Case CONDIZIONE_DEROGA.OnCheckedScelta
                If Me.ValueDeroga IsNot Nothing AndAlso Me.ValueDeroga.Count > 0 Then
                    Dim exit_from_loop As Boolean = False
                    ' Stops at the first deroga index whose item is checked. For example, with
                    ' ValueDeroga {2, 5} and only item 2 checked, the result is True and
                    ' MostraDeroghe runs; with neither checked, NascondiDeroghe runs.
                    For Each val As UInteger In Me.ValueDeroga
                        exit_from_loop = Me.Value(CInt(val))
                        If exit_from_loop = True Then Exit For
                    Next
                    If exit_from_loop Then
                        MostraDeroghe()
                    Else
                        NascondiDeroghe()
                    End If
                End If
        End Select

        RaiseEvent ValueChanged(Me, EventArgs.Empty)
    End Sub
#End Region
End Class
