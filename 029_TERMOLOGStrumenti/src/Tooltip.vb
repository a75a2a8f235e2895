''' <summary>
''' Attaches tooltips to Windows Forms controls, ToolStrip items and DotNetBar components, and
''' builds DotNetBar SuperTooltipInfo and Syncfusion ToolTipInfo objects. Tooltip_Crea picks, by the
''' component's runtime type, either the item's own ToolTipText property or a new Windows Forms
''' ToolTip. The Tooltip_CreaSuper overloads call each other. The one without a SuperTooltip creates
''' one, configures it through Tooltip_InitSuperTooltip, which also hooks OnBeforeTooltipDisplay to
''' reposition tips, and passes it to the overload that takes a SuperTooltip. That overload sends a
''' Nothing tooltip back the other way. Most methods use On Error Resume Next, so a failing
''' statement is skipped silently.
''' </summary>
Public Class Tooltip
    Public Shared Sub Tooltip_Crea(ByVal Bottone As Object, ByVal TestoH As String, ByVal TestoB As String, ByVal TestoF As String, ByVal Immagine As Boolean)
        Dim A As New System.Windows.Forms.ToolTip
        A.BackColor = Color.White
        A.IsBalloon = False
        A.UseAnimation = False
        A.UseFading = False
        ' The footer is joined to the body after a blank line, e.g. body "Salva" and footer "F2"
        ' give "Salva" & vbCrLf & vbCrLf & "F2". A new ToolTip is created on every call, but only
        ' the Control branches use it.
        If TestoF <> "" Then TestoB = TestoB + vbCrLf + vbCrLf + TestoF

        If TypeOf (Bottone) Is ToolStripButton Then
            ' AutoToolTip = False makes the ToolStrip item show ToolTipText rather than its Text.
            CType(Bottone, ToolStripButton).AutoToolTip = False
            CType(Bottone, ToolStripButton).ToolTipText = TestoB
        ElseIf TypeOf (Bottone) Is ToolStripDropDownButton Then
            CType(Bottone, ToolStripDropDownButton).AutoToolTip = False
            CType(Bottone, ToolStripDropDownButton).ToolTipText = TestoB
        ElseIf TypeOf (Bottone) Is ToolStripStatusLabel Then
            CType(Bottone, ToolStripStatusLabel).AutoToolTip = False
            CType(Bottone, ToolStripStatusLabel).ToolTipText = TestoB
        ElseIf TypeOf (Bottone) Is TextBox Then
            A.SetToolTip(CType(Bottone, TextBox), TestoB)
        ElseIf TypeOf (Bottone) Is ComboBox Then
            A.SetToolTip(CType(Bottone, ComboBox), TestoB)
        ElseIf TypeOf (Bottone) Is CheckBox Then
            A.SetToolTip(CType(Bottone, CheckBox), TestoB)
        ElseIf TypeOf (Bottone) Is RadioButton Then
            A.SetToolTip(CType(Bottone, RadioButton), TestoB)
        ElseIf TypeOf (Bottone) Is LinkLabel Then
            ' LinkLabel is tested before Label because a LinkLabel is also a Label; both branches
            ' do the same thing.
            A.SetToolTip(CType(Bottone, LinkLabel), TestoB)
        ElseIf TypeOf (Bottone) Is Label Then
            A.SetToolTip(CType(Bottone, Label), TestoB)
        ElseIf TypeOf (Bottone) Is Button Then
            A.SetToolTip(CType(Bottone, Button), TestoB)
        ElseIf TypeOf (Bottone) Is PictureBox Then
            A.SetToolTip(CType(Bottone, PictureBox), TestoB)
        ElseIf TypeOf (Bottone) Is ToolStripTextBox Then
            CType(Bottone, ToolStripTextBox).ToolTipText = TestoB
        ElseIf TypeOf (Bottone) Is ToolStripSplitButton Then
            CType(Bottone, ToolStripSplitButton).ToolTipText = TestoB
        ElseIf TypeOf (Bottone) Is ToolStripMenuItem Then
            CType(Bottone, ToolStripMenuItem).ToolTipText = TestoB
        ElseIf TypeOf (Bottone) Is TrackBar Then
            ' non fare nualla
        ElseIf TypeOf (Bottone) Is DevComponents.DotNetBar.ButtonItem Then
            ' The property is set through late binding on Object rather than through a typed cast.
            CType(Bottone, Object).ToolTip = TestoB
        ElseIf TypeOf (Bottone) Is Panel Then
            Dim bt As String = A.GetToolTip(CType(Bottone, Panel))
            A.SetToolTip(CType(Bottone, Panel), TestoB)
        Else
            Try
                ' If the cast to Control fails, control jumps to Catch and the late-bound tooltip
                ' property is never set. All errors here are swallowed.
                A.SetToolTip(CType(Bottone, Control), TestoB)
                CType(Bottone, Object).tooltip = TestoB
            Catch ex As Exception
            End Try


        End If

    End Sub

    ''' <summary>
    ''' Each call adds another BeforeTooltipDisplay handler, so initialising the same SuperTooltip
    ''' twice runs OnBeforeTooltipDisplay twice per display.
    ''' </summary>
    Public Shared Sub Tooltip_InitSuperTooltip(ByRef Tooltip As DevComponents.DotNetBar.SuperTooltip)
        On Error Resume Next

        With Tooltip
            .ShowTooltipImmediately = False
            .DefaultFont = clFont.FontStandard(12, False)
            .DefaultTooltipSettings.Color = DevComponents.DotNetBar.eTooltipColor.Yellow
            .PositionBelowControl = True
            .CheckOnScreenPosition = True
            .CheckTooltipPosition = True
            .AntiAlias = True
            ' The 350-pixel minimum width is the same figure the screen-edge check in
            ' OnBeforeTooltipDisplay relies on.
            .MinimumTooltipSize = New Size(350, 0)
        End With

        AddHandler Tooltip.BeforeTooltipDisplay, AddressOf OnBeforeTooltipDisplay
    End Sub

    Private Shared Sub OnBeforeTooltipDisplay(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.SuperTooltipEventArgs)
        ' Controlla se le informazioni del tooltip provengono da un DotNetBar ButtonItem
        If TypeOf e.Source Is DevComponents.DotNetBar.BaseItem Then
            Dim Item As DevComponents.DotNetBar.BaseItem = CType(e.Source, DevComponents.DotNetBar.BaseItem)
            ' Individua il punto in cui il tooltip sara' ancorato
            If (Not Item.ContainerControl Is Nothing) AndAlso (TypeOf Item.ContainerControl Is Control) Then
                ' The anchor is one third of the item's width in from its right edge and 10 pixels
                ' below it, in container coordinates. For Right 160, Width 50, Bottom 40: 160 -
                ' 16.67 = 143.33, and CInt gives (143, 50).
                Dim A As New System.Drawing.Point(CInt(Item.DisplayRectangle.Right - Item.DisplayRectangle.Width / 3), Item.DisplayRectangle.Bottom + 10)
                Dim C As Control = CType(Item.ContainerControl, Control)
                Dim S As Point = C.PointToScreen(A)

                ' Assicurati che l'angolo dx del tooltip sia entro i limiti dello schermo
                If (S.X + 350) < My.Computer.Screen.WorkingArea.Right Then e.Location = S

                C = Nothing
            End If

            Item = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Every call builds and configures a fresh SuperTooltip, so components set up this way do not
    ''' share one.
    ''' </summary>
    Public Shared Function Tooltip_CreaSuper(ByRef controllo As System.ComponentModel.IComponent, ByVal header As String, ByVal body As String, Optional ByVal immagine As System.Drawing.Image = Nothing) As DevComponents.DotNetBar.SuperTooltipInfo
        On Error Resume Next

        Dim tooltip As New DevComponents.DotNetBar.SuperTooltip
        tooltip.ShowTooltipImmediately = False
        Tooltip_InitSuperTooltip(tooltip)


        ' The first argument is a SuperTooltip, so this resolves to the overload below, which
        ' registers the info on the new tooltip.
        Return Tooltip_CreaSuper(tooltip, controllo, header, body, immagine)

    End Function

    Public Shared Function Tooltip_CreaSuper(ByRef Tooltip As DevComponents.DotNetBar.SuperTooltip, ByRef controllo As System.ComponentModel.IComponent, ByVal header As String, ByVal body As String, Optional ByVal immagine As System.Drawing.Image = Nothing) As DevComponents.DotNetBar.SuperTooltipInfo
        On Error Resume Next

        ' The overload above always passes a non-Nothing tooltip back, so this redirect cannot
        ' recurse more than once.
        If Tooltip Is Nothing Then Return Tooltip_CreaSuper(controllo, header, body, immagine)

        Dim tipInfo As New DevComponents.DotNetBar.SuperTooltipInfo
        ' If header is Nothing, ToUpper throws, and On Error Resume Next leaves HeaderText unset.
        tipInfo.HeaderText = header.ToUpper
        tipInfo.HeaderVisible = True
        tipInfo.BodyText = body
        tipInfo.BodyImage = immagine
        tipInfo.FooterVisible = False
        Tooltip.ShowTooltipImmediately = False

        tipInfo.Color = DevComponents.DotNetBar.eTooltipColor.Yellow
        ' The ButtonItem's plain Tooltip text is cleared, so the text lives only in the
        ' SuperTooltip info.
        If TypeOf controllo Is DevComponents.DotNetBar.ButtonItem Then CType(controllo, DevComponents.DotNetBar.ButtonItem).Tooltip = ""


        Tooltip.SetSuperTooltip(controllo, tipInfo)

        Return tipInfo

    End Function
    Public Shared Function Tooltip_CreaSuper(ByRef Tooltip As DevComponents.DotNetBar.SuperTooltip, ByRef controllo As System.ComponentModel.IComponent, ByVal testo As String, Optional ByVal immagine As System.Drawing.Image = Nothing) As DevComponents.DotNetBar.SuperTooltipInfo
        On Error Resume Next
        Dim header As String
        Dim body As String = ""
        Dim footer As String
        ' Pipe-separated text maps to header|body|footer. "Salva|Salva il file|F2" gives header
        ' "SALVA" and footer "F2". "Salva" alone leaves body and footer empty and the footer
        ' hidden. Parts after the third are ignored.
        Dim parti As String() = testo.Split("|"c)
        header = parti(0)
        body = ""
        If parti.Length > 1 Then body = parti(1)
        footer = ""
        If parti.Length > 2 Then footer = parti(2)

        ' In this redirect the footer is dropped, because the called overload takes only header
        ' and body.
        If Tooltip Is Nothing Then Return Tooltip_CreaSuper(controllo, header, body, immagine)

        Dim tipInfo As New DevComponents.DotNetBar.SuperTooltipInfo
        tipInfo.HeaderText = header.ToUpper
        tipInfo.HeaderVisible = True
        tipInfo.BodyText = body
        tipInfo.BodyImage = immagine
        tipInfo.FooterVisible = footer <> ""
        tipInfo.FooterText = footer
        tipInfo.Color = DevComponents.DotNetBar.eTooltipColor.Yellow
        If TypeOf controllo Is DevComponents.DotNetBar.ButtonItem Then CType(controllo, DevComponents.DotNetBar.ButtonItem).Tooltip = ""

        Tooltip.SetSuperTooltip(controllo, tipInfo)

        Return tipInfo

    End Function
    Public Shared Function Tooltip_CreaSuper(ByRef Tooltip As DevComponents.DotNetBar.SuperTooltip, ByRef controllo As System.ComponentModel.IComponent, ByVal header As String, ByVal body As String, ByVal immagine As System.Drawing.Image, ByVal footer As String, Optional ByVal immaginefooter As System.Drawing.Image = Nothing) As DevComponents.DotNetBar.SuperTooltipInfo
        On Error Resume Next

        ' The info is built and registered first. The footer is then added, and SetSuperTooltip is
        ' called again with the updated info.
        Dim tipInfo As DevComponents.DotNetBar.SuperTooltipInfo = Tooltip_CreaSuper(Tooltip, controllo, header, body, immagine)
        Tooltip_SetFooter(tipInfo, footer, immaginefooter)
        Tooltip.SetSuperTooltip(controllo, tipInfo)

        Return tipInfo

    End Function

    Public Shared Sub Tooltip_SetFooter(ByRef tip As DevComponents.DotNetBar.SuperTooltipInfo, ByVal footer As String, Optional ByVal immagine As System.Drawing.Image = Nothing)
        On Error Resume Next

        ' The footer is made visible even when footer is empty, unlike the pipe-text overload.
        tip.FooterVisible = True
        tip.FooterText = footer
        tip.FooterImage = immagine

    End Sub

    ''' <summary>
    ''' Builds a Syncfusion tooltip description without attaching it to any component. The header is
    ''' uppercased in the bold font, and any body image sits left of the text on a white background.
    ''' </summary>
    Public Shared Function Tooltip_CreaInfo(ByVal header As String, ByVal body As String, Optional ByVal immagine As Image = Nothing) As Syncfusion.Windows.Forms.Tools.ToolTipInfo
        On Error Resume Next

        Dim tipInfo As New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        tipInfo.Header.Text = header.ToUpper
        tipInfo.Header.Font = Programma.fontNuovoBold
        tipInfo.Body.Text = body
        tipInfo.Body.Font = Programma.fontNuovo
        tipInfo.Body.Image = immagine
        tipInfo.Body.ImageAlign = ContentAlignment.MiddleLeft
        tipInfo.Body.TextImageRelation = Syncfusion.Windows.Forms.Tools.ToolTipTextImageRelation.ImageBeforeText
        tipInfo.BackColor = Color.White

        Return tipInfo

    End Function

End Class
