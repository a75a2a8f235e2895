' Stand-in for DevComponents.DotNetBar.Wizard: a header (title, description of the page), the current page, and a footer with
' Back / Next / Finish / Cancel / Help buttons; Back and Next move through WizardPages, asking WizardPageChanging first.
Namespace DevComponents.DotNetBar
    Public Class Wizard
        Inherits System.Windows.Forms.UserControl

        Private ReadOnly _header As New System.Windows.Forms.Label With {.Dock = System.Windows.Forms.DockStyle.Top, .Height = 60, .BackColor = System.Drawing.Color.White}
        Private ReadOnly _footer As New System.Windows.Forms.FlowLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Bottom, .Height = 40, .FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft}
        Private ReadOnly _body As New System.Windows.Forms.Panel With {.Dock = System.Windows.Forms.DockStyle.Fill}
        Private ReadOnly _back As New System.Windows.Forms.Button With {.Text = "< Back"}
        Private ReadOnly _next As New System.Windows.Forms.Button With {.Text = "Next >"}
        Private ReadOnly _finish As New System.Windows.Forms.Button With {.Text = "Finish"}
        Private ReadOnly _cancel As New System.Windows.Forms.Button With {.Text = "Cancel"}
        Private ReadOnly _help As New System.Windows.Forms.Button With {.Text = "Help"}
        Private _selected As WizardPage

        Public ReadOnly Property WizardPages As New WizardPageCollection
        ''' <summary>
        ''' HeaderStyle and FooterStyle are new ElementStyle objects that this stub never reads, so
        ''' settings made on them change nothing on screen; the library paints its header and footer
        ''' from them.
        ''' </summary>
        Public ReadOnly Property HeaderStyle As New ElementStyle
        Public ReadOnly Property FooterStyle As New ElementStyle
        Public Property HeaderImage As System.Drawing.Image
        Public Property HeaderImageVisible As Boolean = True
        Public Property HeaderImageSize As System.Drawing.Size
        ' The header's and the footer's heights; a footer of height 0 is hidden with its buttons (windows that navigate with
        ' buttons of their own set it so).
        Public Property HeaderHeight As Integer
            Get
                Return _header.Height
            End Get
            Set(value As Integer)
                _header.Height = value
            End Set
        End Property
        Public Property HeaderDescriptionIndent As Integer
        ''' <summary>
        ''' The header fonts and the description indent are only stored; the stub's header is a
        ''' single Label with its own font, while the library draws the caption and the description
        ''' with these settings.
        ''' </summary>
        Public Property HeaderDescriptionFont As System.Drawing.Font
        Public Property HeaderCaptionFont As System.Drawing.Font
        Private _footerHeight As Integer = 40
        Public Property FooterHeight As Integer
            Get
                Return _footerHeight
            End Get
            Set(value As Integer)
                _footerHeight = value
                _footer.Height = value
                _footer.Visible = value > 0
            End Set
        End Property
        ''' <summary>
        ''' The button widths are only stored and never applied, so the stub's buttons keep their
        ''' default WinForms size, whereas the library sizes its footer buttons from them.
        ''' </summary>
        Public Property BackButtonWidth As Integer
        Public Property NextButtonWidth As Integer
        Public Property FinishButtonWidth As Integer
        Public Property FinishButtonTabIndex As Integer
        Public Property CancelButtonWidth As Integer
        Public Property HelpButtonWidth As Integer
        Public Property LicenseKey As String

        Public Event WizardPageChanging As EventHandler(Of WizardCancelPageChangeEventArgs)
        Public Event WizardPageChanged As EventHandler(Of WizardPageChangeEventArgs)
        Public Event NextButtonClick As System.ComponentModel.CancelEventHandler
        Public Event FinishButtonClick As System.ComponentModel.CancelEventHandler
        Public Event CancelButtonClick As System.ComponentModel.CancelEventHandler
        Public Event HelpButtonClick As System.ComponentModel.CancelEventHandler

        Public Sub New()
            _footer.Controls.AddRange({_help, _cancel, _finish, _next, _back})
            Controls.Add(_body)
            Controls.Add(_footer)
            Controls.Add(_header)
            AddHandler _back.Click, Sub() NavigateBack()
            AddHandler _next.Click, Sub() NavigateNext()
            AddHandler _finish.Click, Sub() NavigateFinish()
            AddHandler _cancel.Click, Sub() NavigateCancel()
            AddHandler _help.Click, Sub()
                                        Dim c As New System.ComponentModel.CancelEventArgs()
                                        If _selected IsNot Nothing Then _selected.RaiseHelpButtonClick(c)
                                        If Not c.Cancel Then RaiseEvent HelpButtonClick(Me, c)
                                    End Sub
            AddHandler WizardPages.Changed, Sub()
                                                         If _selected Is Nothing OrElse Not WizardPages.Contains(_selected) Then SelectedPage = WizardPages.FirstOrDefault()
                                                         UpdateButtons()
                                                     End Sub
        End Sub

        Public Property SelectedPage As WizardPage
            Get
                Return _selected
            End Get
            Set(value As WizardPage)
                _body.Controls.Clear()
                _selected = value
                If value IsNot Nothing Then
                    value.Dock = System.Windows.Forms.DockStyle.Fill
                    _body.Controls.Add(value)
                    _header.Text = value.PageTitle & If(value.PageDescription <> "", vbCrLf & value.PageDescription, "")
                End If
                UpdateButtons()
            End Set
        End Property

        ' As a click on Next (also with the footer hidden): the page and the wizard hear NextButtonClick (which may cancel)
        ' before the move, which reports the Next button as its source.
        Public Sub NavigateNext()
            Dim c As New System.ComponentModel.CancelEventArgs()
            If _selected IsNot Nothing Then _selected.OnNextButtonClick(c)
            If Not c.Cancel Then RaiseEvent NextButtonClick(Me, c)
            If Not c.Cancel Then Move(1, eWizardPageChangeSource.NextButton)
        End Sub

        ' As a click on Finish (also with the footer hidden).
        Public Sub NavigateFinish()
            RaiseEvent FinishButtonClick(Me, New System.ComponentModel.CancelEventArgs())
        End Sub

        ' As a click on Back (also with the footer hidden).
        Public Sub NavigateBack()
            Dim c As New System.ComponentModel.CancelEventArgs()
            If _selected IsNot Nothing Then _selected.RaiseBackButtonClick(c)
            If Not c.Cancel Then RaiseEvent BackButtonClick(Me, c)
            If Not c.Cancel Then Move(-1, eWizardPageChangeSource.BackButton)
        End Sub

        Private Sub Move(delta As Integer, source As eWizardPageChangeSource)
            Dim i = WizardPages.IndexOf(_selected) + delta
            If i < 0 OrElse i >= WizardPages.Count Then Return
            Dim a As New WizardCancelPageChangeEventArgs(_selected, WizardPages(i), source)
            RaiseEvent WizardPageChanging(Me, a)
            If a.Cancel OrElse a.NewPage Is Nothing Then Return
            a.NewPage.RaiseBeforePageDisplayed(a)
            If a.Cancel OrElse a.NewPage Is Nothing Then Return
            Dim old = _selected
            SelectedPage = a.NewPage
            Dim c As New WizardPageChangeEventArgs(old, a.NewPage, source)
            RaiseEvent WizardPageChanged(Me, c)
            a.NewPage.RaiseAfterPageDisplayed(c)
        End Sub

        Public Event BackButtonClick As System.ComponentModel.CancelEventHandler

        Public Property HelpButtonVisible As Boolean
            Get
                Return _help.Visible
            End Get
            Set(value As Boolean)
                _help.Visible = value
            End Set
        End Property

        Private Sub UpdateButtons()
            Dim i = WizardPages.IndexOf(_selected)
            _back.Enabled = i > 0
            _next.Enabled = i >= 0 AndAlso i < WizardPages.Count - 1
        End Sub

        Public Property SelectedPageIndex As Integer
            Get
                Return WizardPages.IndexOf(_selected)
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < WizardPages.Count Then SelectedPage = WizardPages(value)
            End Set
        End Property
        Public Property NextButtonText As String
            Get
                Return _next.Text
            End Get
            Set(value As String)
                _next.Text = value
            End Set
        End Property
        Public Property FinishButtonText As String
            Get
                Return _finish.Text
            End Get
            Set(value As String)
                _finish.Text = value
            End Set
        End Property
        Public Property HelpButtonText As String
            Get
                Return _help.Text
            End Get
            Set(value As String)
                _help.Text = value
            End Set
        End Property
        Private _buttonStyle As eWizardStyle
        ''' <summary>The look of the footer buttons: Default as system buttons, Office2007 as flat buttons (named by 021, frmWizard_BonusFiscali).</summary>
        Public Property ButtonStyle As eWizardStyle
            Get
                Return _buttonStyle
            End Get
            Set(value As eWizardStyle)
                _buttonStyle = value
                Dim fs = If(value = eWizardStyle.Office2007, System.Windows.Forms.FlatStyle.Flat, System.Windows.Forms.FlatStyle.Standard)
                For Each b In {_back, _next, _finish, _cancel, _help}
                    b.FlatStyle = fs
                Next
            End Set
        End Property
        ''' <summary>
        ''' FormAcceptButton and FormCancelButton are only stored; the stub does not hook either
        ''' button to the parent form's AcceptButton or CancelButton, as the library does from these
        ''' values.
        ''' </summary>
        Public Property FormAcceptButton As eWizardFormAcceptButton
        Public Property FormCancelButton As eWizardFormCancelButton
        Public Property BackButtonText As String
            Get
                Return _back.Text
            End Get
            Set(value As String)
                _back.Text = value
            End Set
        End Property
        Public Property CancelButtonText As String
            Get
                Return _cancel.Text
            End Get
            Set(value As String)
                _cancel.Text = value
            End Set
        End Property
        Public Property NextButtonCausesValidation As Boolean
            Get
                Return _next.CausesValidation
            End Get
            Set(value As Boolean)
                _next.CausesValidation = value
            End Set
        End Property
        Public Property NextButtonTabStop As Boolean
            Get
                Return _next.TabStop
            End Get
            Set(value As Boolean)
                _next.TabStop = value
            End Set
        End Property
        ''' <summary>The side of the header the image sits on (kept as set; the stand-in's header draws no image).</summary>
        Public Property HeaderImageAlignment As eWizardTitleImageAlignment = eWizardTitleImageAlignment.Right
        ''' <summary>The height of the footer's buttons.</summary>
        Public Property ButtonHeight As Integer
            Get
                Return _next.Height
            End Get
            Set(value As Integer)
                For Each b In {_back, _next, _finish, _cancel, _help}
                    b.Height = value
                Next
            End Set
        End Property
        ' As a click on Cancel (also with the footer hidden).
        Public Sub NavigateCancel()
            RaiseEvent CancelButtonClick(Me, New System.ComponentModel.CancelEventArgs())
        End Sub
    End Class
End Namespace
