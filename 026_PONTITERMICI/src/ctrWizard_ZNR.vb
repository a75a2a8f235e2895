''' <summary>
''' Wizard control with three image check boxes and their captions, which reports which boxes are
''' ticked. After construction, a caller picks a layout by calling Solaio, PareteInterna or Balcone.
''' Each of these replaces the caption texts and the checked and unchecked images of the three
''' boxes. The Boolean properties read and write the box states directly, and Dove reduces boxes two
''' and three to one index.
''' </summary>
Public Class ctrWizard_ZNR
    Public Property Modificato As Boolean = False
    ''' <summary>
    ''' This and the next two properties have no backing field, so each value is whatever is
    ''' currently on its check box.
    ''' </summary>
    Public Property InternoInterno As Boolean
        Get
            Return CheckBoxX1.Checked
        End Get
        Set(ByVal value As Boolean)
            CheckBoxX1.Checked = value
        End Set
    End Property
    Public Property InternoZNR As Boolean
        Get
            Return CheckBoxX2.Checked
        End Get
        Set(ByVal value As Boolean)
            CheckBoxX2.Checked = value
        End Set
    End Property
    Public Property ZNRInterno As Boolean
        Get
            Return CheckBoxX3.Checked
        End Get
        Set(ByVal value As Boolean)
            CheckBoxX3.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Captions come from Titoli, which Balcone also uses, so only the image set tells these two
    ''' layouts apart.
    ''' </summary>
    Public Sub Solaio()
        Titoli()
        CheckBoxX1.CheckBoxImageChecked = My.Resources.balcone1_on
        CheckBoxX2.CheckBoxImageChecked = My.Resources.balcone2_on
        CheckBoxX3.CheckBoxImageChecked = My.Resources.balcone3_on
        CheckBoxX1.CheckBoxImageUnChecked = My.Resources.balcone11
        CheckBoxX2.CheckBoxImageUnChecked = My.Resources.balcone2
        CheckBoxX3.CheckBoxImageUnChecked = My.Resources.balcone3


    End Sub
    Private Sub Titoli()
        Label1.Text = "Solaio interno"
        Label2.Text = "Ponte con due contorni: interno - esterno"
        Label4.Text = "Zona non riscaldata superiore"
        Label3.Text = "Ponte con tre contorni interno – esterno – znr"
        Label6.Text = "Zona non riscaldata inferiore"
        Label5.Text = "Ponte con tre contorni interno – esterno – znr"
    End Sub

    ''' <summary>
    ''' Sets all six captions itself instead of calling Titoli, then assigns the parete images.
    ''' </summary>
    Public Sub PareteInterna()
        Label1.Text = "Divisorio interno"
        Label2.Text = "Ponte con due contorni: interno - esterno"
        Label4.Text = "Divisorio su znr a destra"
        Label3.Text = "Ponte con tre contorni interno – esterno – znr"
        Label6.Text = "Divisorio su znr a sinistra"
        Label5.Text = "Ponte con tre contorni interno – esterno – znr"
        CheckBoxX1.CheckBoxImageChecked = My.Resources.parete1_on
        CheckBoxX2.CheckBoxImageChecked = My.Resources.parete2_on
        CheckBoxX3.CheckBoxImageChecked = My.Resources.parete3_on
        CheckBoxX1.CheckBoxImageUnChecked = My.Resources.parete1
        CheckBoxX2.CheckBoxImageUnChecked = My.Resources.parete2
        CheckBoxX3.CheckBoxImageUnChecked = My.Resources.parete3
    End Sub
    Public Sub Balcone()
        Titoli()
        CheckBoxX1.CheckBoxImageChecked = My.Resources.znr1_on
        CheckBoxX2.CheckBoxImageChecked = My.Resources.znr2_on
        CheckBoxX3.CheckBoxImageChecked = My.Resources.znr3_on
        CheckBoxX1.CheckBoxImageUnChecked = My.Resources.znr11
        CheckBoxX2.CheckBoxImageUnChecked = My.Resources.znr21
        CheckBoxX3.CheckBoxImageUnChecked = My.Resources.znr31
    End Sub
    ''' <summary>
    ''' Box 2 is tested first and wins a tie. Box 3 alone gives 1, while boxes 2 and 3 together give
    ''' 0, and so do box 1 alone or no box ticked.
    ''' </summary>
    Public ReadOnly Property Dove As Integer
        Get
            If CheckBoxX2.Checked Then
                Return 0
            ElseIf CheckBoxX3.Checked Then
                Return 1
            End If
            Return 0
        End Get
    End Property


    ''' <summary>
    ''' InitializeComponent creates the labels and check boxes, so it must run before InitForm or
    ''' any layout method touches them.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        InitForm()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Private Sub InitForm()


    End Sub
    Public Sub New_Load()


    End Sub
    Private Sub Mostra()
    End Sub
    Private Sub Registra()

    End Sub
    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
    End Sub
End Class
