' Shows a bold, word-wrapped title in lblTesto, sized to its content. Each new text triggers a
' resize so the label's height fits the wrapped text plus the top padding.
Imports LOGICAL_Strumenti.Utility.Stringhe


Public Class CompilaTitolo
    Inherits CompilaBase


#Region "Proprietà"

    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overrides Property Testo As String
        Get
            Return Me.lblTesto.Text
        End Get
        Set(ByVal value As String)
            Me.lblTesto.Text = value
            ' Resizing runs after the text is assigned, so the measurement uses the new text.
            Me.RidimensionaTesto()
        End Set
    End Property

#End Region

#Region "Overrides"

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        Me.lblTesto.Font = New Font("arial", 14, FontStyle.Bold)
        Me.lblTesto.WordWrap = True
        Me.lblTesto.TabStop = False
        Me.lblTesto.PaddingTop = 20
    End Sub
    Protected Overrides Sub RidimensionaTesto(ByRef g As Graphics)
        ' Height is the wrapped text height at the current label width plus PaddingTop; for
        ' example, 40.4 measured plus 20 becomes CInt(60.4) = 60.
        Me.lblTesto.Height = CInt(Stringhe.Height(Me.Testo, Me.lblTesto.Font, Me.lblTesto.Width, g) + Me.lblTesto.PaddingTop)
    End Sub

#End Region


    Public Sub New()
        MyBase.New(CONDIZIONE_DEROGA.Nessuno)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


End Class
