' Holds shared values for the whole process and a few stand-alone helpers for forms. The helpers
' read an enum constant's Description attribute, fill a context menu with fixed commands and the
' stored contacts, turn an integer into Roman numerals, and rebind a control property to an object
' member. The shared fields start as empty strings or Nothing, and every caller reads and
' overwrites the same copy. No helper uses these fields or calls another helper, so they can be
' called in any order. RiempiAnagrafiche loads the contact collection afresh on each call.
Imports System.Reflection
Imports System.ComponentModel
Namespace TERMOLOG.Contabilizzazione
Public Class Globale
    Public Shared folderTemp As String = ""
    Public Shared nomeFileCondo As String = ""
    Public Shared ilCondo As Archivi.Contabilizzazione.Condominio
    Public Shared formPrincipale As Form
    Public Shared Function GetEnumDescription(ByVal EnumConstant As [Enum]) As String
        ' Finds the enum field whose name matches the constant and reads its DescriptionAttribute.
        ' A constant marked Description("Caldo") returns "Caldo"; a constant without the attribute
        ' returns its own name.
        Dim fi As FieldInfo = EnumConstant.GetType().GetField(EnumConstant.ToString())
        Dim attributes() As DescriptionAttribute = _
    DirectCast(fi.GetCustomAttributes(GetType(DescriptionAttribute), False), _
    DescriptionAttribute())
        If attributes.Length > 0 Then
            Return attributes(0).Description
        Else
            Return EnumConstant.ToString()
        End If
    End Function

    Public Shared Function RiempiAnagrafiche(ContextMenuStrip1 As ContextMenuStrip) As Integer
        ' Any failing statement below is skipped and the next one runs, so a failed load or menu
        ' call still leaves a partly built menu and a return value.
        On Error Resume Next
        ' The menu is rebuilt from scratch on each call. The fixed commands carry negative integer
        ' tags and the separator carries 0, while each contact entry carries the contact object
        ' itself as its Tag.
        ContextMenuStrip1.Items.Clear()
        ContextMenuStrip1.Items.Add("Nuovo contatto")
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Tag = -1
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).ToolTipText = "Registra nell'anagrafica un nuovo contatto con i dati che hai inserito"
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Image = Archivi.My.Resources.nuovo_
        ContextMenuStrip1.Items.Add("Visualizza archivio...")
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Tag = -2
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).ToolTipText = "Visualizza l'archivio delle anagrafiche"
        ContextMenuStrip1.Items.Add("Copia indirizzo occupanti...")
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Tag = -3
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).ToolTipText = "Copia l'indirizzo su tutti gli occupanti"
        ContextMenuStrip1.Items.Add("-")
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Tag = 0
        Dim CollAnagrafica As Archivi.Elementi.clCollezione_Anagrafica
        CollAnagrafica = New Archivi.Elementi.clCollezione_Anagrafica
        CollAnagrafica.RetrieveFromDbSqlce(True)
        ' With more than 20 contacts they are grouped into letter submenus and 1 is returned. With
        ' 20 or fewer they are listed flat after the separator and 2 is returned, so 21 contacts
        ' give submenus and 20 do not.
        If 20 < CollAnagrafica.Count Then
            Dim ContactLetter As String = ""
            ' The array has 27 slots: 0 to 25 for the letters A to Z, built as Chr(65 + ix), and
            ' 26 for the "?" catch-all.
            Dim SubMenuType(26) As ToolStripMenuItem
            Dim ix As Integer
            For ix = 0 To 25
                SubMenuType(ix) = ContextMenuStrip1.Items.Add(Chr(65 + ix))
                SubMenuType(ix).Tag = -3
            Next
            SubMenuType(26) = ContextMenuStrip1.Items.Add("?")
            SubMenuType(26).Tag = -4
            For Each Anagrafica As Archivi.Elementi.clAnagrafica In CollAnagrafica
                ' A contact whose initial is a blank goes into the "?" submenu at index 26.
                If Anagrafica.Iniziale = " " Then
                    SubMenuType(26).DropDownItems.Add(Anagrafica.ToString)
                    SubMenuType(26).DropDownItems(SubMenuType(26).DropDownItems.Count - 1).Tag = Anagrafica
                    SubMenuType(26).DropDownItems(SubMenuType(26).DropDownItems.Count - 1).ToolTipText = "Clicca per compilare automaticamente i campi con i dati di " & Anagrafica.ToString
                    SubMenuType(26).DropDownItems(SubMenuType(26).DropDownItems.Count - 1).Image = Archivi.My.Resources.anagrafica_16
                Else
                    ' The uppercase initial is turned into a submenu index by its character code
                    ' minus that of "A", so "a" or "A" gives 0 and "C" gives 2. Digits, accented
                    ' letters and other signs fall outside A to Z and go to the "?" submenu.
                    Dim eachItemType As Integer = Asc(Anagrafica.Iniziale.ToUpper) - 65
                    ' For example, an initial of "1" gives 49 - 65 = -16, which falls outside 0 to
                    ' 25 and is sent to slot 26.
                    If eachItemType < 0 Or eachItemType > 25 Then eachItemType = 26
                    SubMenuType(eachItemType).DropDownItems.Add(Anagrafica.ToString)
                    SubMenuType(eachItemType).DropDownItems(SubMenuType(eachItemType).DropDownItems.Count - 1).Tag = Anagrafica
                    SubMenuType(eachItemType).DropDownItems(SubMenuType(eachItemType).DropDownItems.Count - 1).ToolTipText = "Clicca per compilare automaticamente i campi con i dati di " & Anagrafica.ToString
                    SubMenuType(eachItemType).DropDownItems(SubMenuType(eachItemType).DropDownItems.Count - 1).Image = Archivi.My.Resources.anagrafica_16
                End If
            Next
            ' Letter submenus that received no contact are removed, and so is "?" if it stayed
            ' empty. Only letters that have contacts remain visible.
            For ix = 0 To 26
                If 0 = SubMenuType(ix).DropDownItems.Count Then
                    ContextMenuStrip1.Items.Remove(SubMenuType(ix))
                End If
            Next
            Return 1
        Else
            For Each Anagrafica As Archivi.Elementi.clAnagrafica In CollAnagrafica
                ContextMenuStrip1.Items.Add(Anagrafica.ToString)
                ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Tag = Anagrafica
                ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).ToolTipText = "Clicca per compilare automaticamente i campi con i dati di " & Anagrafica.ToString
                ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Image = Archivi.My.Resources.anagrafica_16
            Next
            Return 2
        End If
    End Function

    Public Shared Function ToRoman(ByVal number As Integer) As String
        On Error Resume Next
        ' Values outside 0 to 3999 return an empty string, and 0 also yields an empty string on
        ' the next line. The largest number accepted, 3999, gives MMMCMXCIX.
        If number < 0 Or number > 3999 Then Return ""
        If (number < 1) Then Return String.Empty
        ' Each call subtracts the largest value that fits and recurses on the rest. 1994 gives M +
        ' ToRoman(994), then CM + ToRoman(94), then XC + ToRoman(4), then IV, for MCMXCIV. The
        ' checks must stay in descending order, with each subtractive pair before its smaller
        ' base, or 900 would come out as DCCCC.
        If (number >= 1000) Then Return "M" & ToRoman(number - 1000)
        If (number >= 900) Then Return "CM" & ToRoman(number - 900)
        If (number >= 500) Then Return "D" & ToRoman(number - 500)
        If (number >= 400) Then Return "CD" & ToRoman(number - 400)
        If (number >= 100) Then Return "C" & ToRoman(number - 100)
        If (number >= 90) Then Return "XC" & ToRoman(number - 90)
        If (number >= 50) Then Return "L" & ToRoman(number - 50)
        If (number >= 40) Then Return "XL" & ToRoman(number - 40)
        If (number >= 10) Then Return "X" & ToRoman(number - 10)
        If (number >= 9) Then Return "IX" & ToRoman(number - 9)
        If (number >= 5) Then Return "V" & ToRoman(number - 5)
        If (number >= 4) Then Return "IV" & ToRoman(number - 4)
        If (number >= 1) Then Return "I" & ToRoman(number - 1)
        Return ""
    End Function


    ''' <summary>
    ''' Binds the control's property to the object's member, replacing an earlier binding of that property; the
    ''' object is written as the control changes.
    ''' </summary>
    Public Shared Sub SetBinding(controllo As Control, proprieta As String, oggetto As Object, membro As String)
        ' The indexer returns Nothing when the property has no binding. Removing an existing
        ' binding first is required, because adding a second binding for the same property raises
        ' an ArgumentException.
        Dim b As Binding = controllo.DataBindings(proprieta)
        If b IsNot Nothing Then controllo.DataBindings.Remove(b)
        ' Formatting is enabled, so values are converted between the control's display type and
        ' the member's type in both directions.
        controllo.DataBindings.Add(proprieta, oggetto, membro, True, DataSourceUpdateMode.OnPropertyChanged)
    End Sub
End Class
End Namespace
