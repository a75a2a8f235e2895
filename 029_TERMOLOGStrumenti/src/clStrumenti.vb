' Helper routines that build DotNetBar ribbon items and WinForms controls with shared default
' settings. InitButton applies the common button look and is reused by creaPulsante; the second
' creaPulsante overload also attaches the new button to a ribbon bar, an item container or a
' parent button. creaItemContainer and CreaCombo return ready-made containers and combo boxes, and
' InitNumericUpDownAnno prepares a year picker. Most routines use On Error Resume Next, so a
' failing property assignment is skipped and the rest still runs.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Drawing
Imports System.Windows.Forms

Public Class clStrumenti

    Private Shared pStileBoldConBordo As ElementStyle
    Private Shared pStileBoldSenzaBordo As ElementStyle

    Public Shared Sub InitButton(ByRef bottone As ButtonItem, text As String, Optional icona As Image = Nothing, Optional ImagePosition As eImagePosition = eImagePosition.Top)
        On Error Resume Next
        bottone.Style = CType(9, eDotNetBarStyle)
        bottone.Text = text
        bottone.RibbonWordWrap = False
        bottone.SubItemsExpandWidth = 14
        bottone.AutoExpandOnClick = True
        bottone.ShowSubItems = False
        ' Without an icon the button shows text only, and ImagePosition is ignored.
        If icona Is Nothing Then
            bottone.ButtonStyle = eButtonStyle.TextOnlyAlways
        Else
            bottone.Image = icona
            bottone.ButtonStyle = eButtonStyle.ImageAndText
            bottone.ImagePosition = ImagePosition
        End If
        bottone.PopupAnimation = ePopupAnimation.ManagerControlled
    End Sub

    Public Shared Function creaPulsante(testo As String, name As String, img As Image, autocheck As Boolean, begingroup As Boolean, tooltip As String, Optional SuperTooltip As SuperTooltip = Nothing) As ButtonItem
        On Error Resume Next
        Dim myIt As New ButtonItem
        InitButton(myIt, testo, img)
        myIt.Name = name
        myIt.AutoCheckOnClick = autocheck
        myIt.BeginGroup = begingroup
        ' A tooltip is attached only when text is given. That text goes to Tooltip_CreaSuper
        ' together with the button's text and the optional SuperTooltip.
        If Not String.IsNullOrEmpty(tooltip) Then
            Tooltip_CreaSuper(SuperTooltip, myIt, myIt.Text, tooltip, Nothing)
        End If
        Return myIt
    End Function

    Public Shared Function creaPulsante(testo As String, name As String, img As Image, autocheck As Boolean, begingroup As Boolean, tooltip As String, ribbonBar As RibbonBar, ItemCont As ItemContainer, bottone As ButtonItem) As ButtonItem
        ' Crea Pulsante legato alla Ribbon (verrà aggiunto anche alla ribbon)
        On Error Resume Next
        Dim myIt As ButtonItem = creaPulsante(testo, name, img, autocheck, begingroup, tooltip)
        ' The parent is the first one that is not Nothing, checked in the order ribbon bar, item
        ' container, button. If all three are Nothing, the button is returned unattached. This
        ' overload never passes a SuperTooltip.
        If ribbonBar IsNot Nothing Then
            ribbonBar.Items.Add(myIt)
        ElseIf ItemCont IsNot Nothing Then
            ItemCont.SubItems.Add(myIt)
        ElseIf bottone IsNot Nothing Then
            bottone.SubItems.Add(myIt)
        End If
        Return myIt
    End Function

    Public Shared Function creaItemContainer(name As String, verticale As Boolean, ribbonBar As RibbonBar) As ItemContainer
        Dim myItemContainer As New ItemContainer
        myItemContainer.BackgroundStyle.CornerType = eCornerType.Square
        If verticale Then
            myItemContainer.LayoutOrientation = eOrientation.Vertical
        Else
            myItemContainer.LayoutOrientation = eOrientation.Horizontal
        End If
        myItemContainer.Name = name
        If ribbonBar IsNot Nothing Then
            ribbonBar.Items.Add(myItemContainer)
        End If
        Return myItemContainer
    End Function

    Public Shared Function CreaCombo(name As String, Optional DropDownStyle As ComboBoxStyle = ComboBoxStyle.DropDownList) As ComboBoxEx
        On Error Resume Next
        Dim cmb As New ComboBoxEx
        cmb.Name = name
        cmb.DropDownStyle = DropDownStyle
        ' With owner drawing and DisplayMember set to Text, each item is shown by its Text
        ' property.
        cmb.DisplayMember = "Text"
        cmb.DrawMode = DrawMode.OwnerDrawFixed
        cmb.FormattingEnabled = True
        cmb.ItemHeight = 14
        cmb.Style = CType(9, eDotNetBarStyle)
        Return cmb
    End Function

    Public Shared Sub InitNumericUpDownAnno(ByRef ctr As NumericUpDown)
        On Error Resume Next
        ' Accepts years 1870 to 2100 and starts on the current year. If that year were outside the
        ' range, the Value assignment would fail and be skipped.
        ctr.Maximum = 2100
        ctr.Minimum = 1870
        ctr.TextAlign = HorizontalAlignment.Right
        ctr.Value = Now.Year
    End Sub

End Class
