''' <summary>
''' Hosts a four-step wizard for the fire load calculation: it styles the DotNetBar header and
''' footer, then adds the minimum, materials, wood and results pages in that order. All pages work
''' on one shared CaricoIncendio object held in Analisi. New_Load creates that object if none was
''' set, hands the same instance to each page and loads each page before the base load runs.
''' InitPagine must have run first, because it creates the pages that New_Load fills. When the user
''' reaches the last page with a wizard button, the results page is reloaded so it reflects edits
''' made on earlier pages.
''' </summary>
Public Class ctrCalcoloCaricoIncendio

#Region " Inizializzazioni "

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.Size = New Size(1200, 600)
        Me.MinimumSize = New Size(1000, 500)

    End Sub

#End Region

#Region " Variabili Locali "

    ''' <summary>
    ''' Hidden from the designer and property grid and not serialized, so any value has to be
    ''' assigned in code; if it is left Nothing, New_Load supplies an empty analysis.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Analisi As TERMOLOG.Archivi.Antincendio.CaricoIncendio = Nothing

#End Region

#Region " Funzionalità specifiche "

    Private pageMinimo As ctrCaricoIncendioMinimo
    Private pageMateriali As ctrCaricoIncendioMateriali
    Private pageLegno As ctrCaricoIncendioLegno
    Private pageRisultati As ctrCaricoIncendioRisultati

#End Region

#Region " Procedure "

    Protected Overrides Sub InitPagine()

        ' If any styling or page-creation step fails, it is skipped and the following statement
        ' runs.
        On Error Resume Next

        MyBase.HeaderImageVisible = False
        MyBase.FinishButtonText = "Ok"
        MyBase.HeaderHeight = 45

        MyBase.HeaderCaptionFont = New Font("arial", 12, FontStyle.Bold)
        MyBase.HeaderDescriptionFont = New Font("arial", 10)

        MyBase.FooterHeight = 50
        MyBase.ButtonHeight = 40

        For Each c As Control In Me.panelFooter.Controls
            If TypeOf c Is DevComponents.DotNetBar.ButtonX Then
                c.Width = 120
                c.Size = New Size(120, 40)
                c.Font = New Font("arial", 14)
                If c.Name = "buttonNext" Or c.Name = "buttonFinish" Then
                    CType(c, DevComponents.DotNetBar.ButtonX).ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
                End If
            End If
        Next

        MyBase.HelpButtonVisible = False

        ' The order of Add sets the page order, so the results page, added last, sits at index
        ' WizardPages.Count - 1, which is the index OnWizardPageChanged tests.
        pageMinimo = New Antincendio.ctrCaricoIncendioMinimo
        Me.Add(pageMinimo)

        pageMateriali = New Antincendio.ctrCaricoIncendioMateriali
        Me.Add(pageMateriali)

        pageLegno = New Antincendio.ctrCaricoIncendioLegno
        Me.Add(pageLegno)

        pageRisultati = New Antincendio.ctrCaricoIncendioRisultati
        Me.Add(pageRisultati)

    End Sub
    Protected Overrides Sub Finito()

    End Sub

    Protected Overrides Sub Annulla()

    End Sub

    Public Overrides Sub New_Load()

        On Error Resume Next

        If Analisi Is Nothing Then Analisi = New TERMOLOG.Archivi.Antincendio.CaricoIncendio()

        pageMinimo.CaricoIncendio = Analisi
        pageMinimo.New_Load()

        pageMateriali.CaricoIncendio = Analisi
        pageMateriali.New_Load()

        pageLegno.CaricoIncendio = Analisi
        pageLegno.New_Load()

        pageRisultati.CaricoIncendio = Analisi
        pageRisultati.New_Load()

        MyBase.New_Load()

    End Sub

    Protected Overrides Sub OnWizardPageChanged(ByVal e As DevComponents.DotNetBar.WizardCancelPageChangeEventArgs)

        MyBase.OnWizardPageChanged(e)

        ' Only navigation by button triggers the refresh; with four pages, landing on index 3
        ' reloads the results.
        If e.PageChangeSource = DevComponents.DotNetBar.eWizardPageChangeSource.Button Then

            Dim tag As Integer = MyBase.SelectedPageIndex()

            If tag = Me.WizardPages.Count - 1 Then

                ' Aggiornamento relazione
                If pageRisultati IsNot Nothing Then pageRisultati.New_Load()

            End If

        End If

    End Sub

#End Region

End Class
