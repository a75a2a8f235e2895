' Describes one appliance entry in a building record: what kind it is, how many there are, a
' utilization factor and a Gwv_p figure. Shared functions convert between the enum and fixed
' Italian labels in both directions, and map each kind to a constant integer. WriteXml and ReadXml
' save and load an instance as an "item" element. The enum is stored in the XML by its numeric
' value, so the label text never reaches the file. ReadXml expects the child elements in the same
' order WriteXml writes them, and optional fields that are zero are left out.
Namespace Edificio
''' <summary>
''' The attribute covers runtime serialization of the auto-property backing fields; the XML path
''' below is separate and writes only the fields it names.
''' </summary>
<Serializable> _
Public Class clZR_Apparecchiatura_UmDeum
    Public Property Gwv_p As Integer = 0        ' In UMI deve avere valore solo durante la fase di restituzione dei valori, ma non per l'immissione

    ''' <summary>
    ''' Defaults to 0, which WriteXml treats as absent and does not write.
    ''' </summary>
    Public Property FattoreUtilizzo As Double
    ''' <summary>
    ''' A zero count is also left out of the XML, so a reader sees no Numero element and keeps the
    ''' value the object already had, which for a new instance is 0.
    ''' </summary>
    Public Property Numero As Integer = 0

    ''' <summary>
    ''' Without an explicit assignment this holds the enum's first member, whose value is 0.
    ''' </summary>
    Public Property Apparecchiatura As E_APPARECCHIATURA

    ''' <summary>
    ''' Members take implicit values from 0 upward in declaration order: MacchineDelCaffè is 0,
    ''' Bagni_1275_W is 2 and Altro is 28. WriteXml stores these numbers, so inserting, removing or
    ''' reordering members changes how files saved earlier are read back.
    ''' </summary>
    Public Enum E_APPARECCHIATURA
        MacchineDelCaffè
        Bagni_750_W
        Bagni_1275_W
        Bagni_1800_W

        ELETTRICHE_Caffettiera
        ELETTRICHE_Lavastoviglie
        ELETTRICHE_Riscaldatore_a_immersione
        ELETTRICHE_Griglia
        ELETTRICHE_Piatto_riscaldatore
        ELETTRICHE_Carrello_servizio_cibi_caldi
        ELETTRICHE_Tostatrice

        GAS_SENZA_CAPPA_Griglia
        GAS_SENZA_CAPPA_Lavastoviglie
        GAS_SENZA_CAPPA_Forno_per_pizza


        GAS_CON_CAPPA_Friggitrice

        A_VAPORE_Riscaldatore
        A_VAPORE_Lavastoviglie_900
        A_VAPORE_Lavastoviglie_350
        Surgelati_1_piano
        Surgelati_2_piani
        Surgelati_3_piani
        Surgelati_4_o_5_piani
        Gelati
        Carni_1_piano
        Carni_piu_piani
        Latticini_piu_piani
        Altri_prodotti_1_piano
        Altri_prodotti_piu_piani
        Altro
    End Enum

    ''' <summary>
    ''' Matching ignores case because both the input and each label are upper-cased before
    ''' comparison. The labels are exactly the strings DaENUM_aTesto_Apparecchiatura returns, so
    ''' passing a member through both functions gives back the same member.
    ''' </summary>
    Public Shared Function DaTesto_aENUM_Apparecchiatura(apparecchiatura As String) As E_APPARECCHIATURA
        On Error Resume Next
        ' Text that matches no label leaves the Select without a Return, so the function yields
        ' the default value 0, which is MacchineDelCaffè and not Altro.
        Select Case apparecchiatura.ToUpper
            Case "Macchine del caffè".ToUpper
                Return E_APPARECCHIATURA.MacchineDelCaffè
            Case "Bagni (Pmax 750 W)".ToUpper
                Return E_APPARECCHIATURA.Bagni_750_W
            Case "Bagni (Pmax 1275 W)".ToUpper
                Return E_APPARECCHIATURA.Bagni_1275_W
            Case "Bagni (Pmax 1800 W)".ToUpper
                Return E_APPARECCHIATURA.Bagni_1800_W
            Case "Caffettiera (per litro)".ToUpper
                Return E_APPARECCHIATURA.ELETTRICHE_Caffettiera
            Case "Lavastoviglie elettrica (per 100 piatti/h)".ToUpper
                Return E_APPARECCHIATURA.ELETTRICHE_Lavastoviglie
            Case "Riscaldatore a immersione (per litro)".ToUpper
                Return E_APPARECCHIATURA.ELETTRICHE_Riscaldatore_a_immersione
            Case "Griglia elettrica (per metro quadro)".ToUpper
                Return E_APPARECCHIATURA.ELETTRICHE_Griglia
            Case "Piatto riscaldatore".ToUpper
                Return E_APPARECCHIATURA.ELETTRICHE_Piatto_riscaldatore
            Case "Carrello servizio cibi caldi (per litro)".ToUpper
                Return E_APPARECCHIATURA.ELETTRICHE_Carrello_servizio_cibi_caldi
            Case "Tostatrice".ToUpper
                Return E_APPARECCHIATURA.ELETTRICHE_Tostatrice
            Case "Griglia a gas (per metro quadro)".ToUpper
                Return E_APPARECCHIATURA.GAS_SENZA_CAPPA_Griglia
            Case "Lavastoviglie a gas (per 100 piatti/h)".ToUpper
                Return E_APPARECCHIATURA.GAS_SENZA_CAPPA_Lavastoviglie
            Case "Forno per pizza (per metro quadro)".ToUpper
                Return E_APPARECCHIATURA.GAS_SENZA_CAPPA_Forno_per_pizza
            Case "Friggitrice (per chilogrammo olio)".ToUpper
                Return E_APPARECCHIATURA.GAS_CON_CAPPA_Friggitrice
            Case "Riscaldatore (per chilogrammo all'ora di cibo)".ToUpper
                Return E_APPARECCHIATURA.A_VAPORE_Riscaldatore
            Case "Lavastoviglie a vapore (per 100 piatti/h, Pmax 900 W)".ToUpper
                Return E_APPARECCHIATURA.A_VAPORE_Lavastoviglie_900
            Case "Lavastoviglie a vapore (per 100 piatti/h, Pmax 350 W))".ToUpper
                Return E_APPARECCHIATURA.A_VAPORE_Lavastoviglie_350
            Case "Surgelati, ad un piano (per metro di banco)".ToUpper
                Return E_APPARECCHIATURA.Surgelati_1_piano
            Case "Surgelati, a due piani (per metro di banco)".ToUpper
                Return E_APPARECCHIATURA.Surgelati_2_piani
            Case "Surgelati, a tre piani (per metro di banco)".ToUpper
                Return E_APPARECCHIATURA.Surgelati_3_piani
            Case "Surgelati, a 4 o 5 piani (per metro di banco)".ToUpper
                Return E_APPARECCHIATURA.Surgelati_4_o_5_piani
            Case "Gelati (per metro di banco)".ToUpper
                Return E_APPARECCHIATURA.Gelati
            Case "Carni, ad un piano (per metro di banco)".ToUpper
                Return E_APPARECCHIATURA.Carni_1_piano
            Case "Carni, a più piani (per metro di banco)".ToUpper
                Return E_APPARECCHIATURA.Carni_piu_piani
            Case "Latticini, a più piani (per metro di banco)".ToUpper
                Return E_APPARECCHIATURA.Latticini_piu_piani
            Case "Altri prodotti, ad un piano".ToUpper
                Return E_APPARECCHIATURA.Altri_prodotti_1_piano
            Case "Altri prodotti, a più piani".ToUpper
                Return E_APPARECCHIATURA.Altri_prodotti_piu_piani
            Case "Altro".ToUpper
                Return E_APPARECCHIATURA.Altro

        End Select
    End Function
    ''' <summary>
    ''' Inverse of DaTesto_aENUM_Apparecchiatura, giving the label for each member. An integer cast
    ''' to the enum that matches no member reaches no Return, so the result is Nothing.
    ''' </summary>
    Public Shared Function DaENUM_aTesto_Apparecchiatura(apparecchiatura As E_APPARECCHIATURA) As String
        On Error Resume Next
        Select Case apparecchiatura
            Case E_APPARECCHIATURA.MacchineDelCaffè
                Return "Macchine del caffè"
            Case E_APPARECCHIATURA.Bagni_750_W
                Return "Bagni (Pmax 750 W)"
            Case E_APPARECCHIATURA.Bagni_1275_W
                Return "Bagni (Pmax 1275 W)"
            Case E_APPARECCHIATURA.Bagni_1800_W
                Return "Bagni (Pmax 1800 W)"
            Case E_APPARECCHIATURA.ELETTRICHE_Caffettiera
                Return "Caffettiera (per litro)"
            Case E_APPARECCHIATURA.ELETTRICHE_Lavastoviglie
                Return "Lavastoviglie elettrica (per 100 piatti/h)"
            Case E_APPARECCHIATURA.ELETTRICHE_Riscaldatore_a_immersione
                Return "Riscaldatore a immersione (per litro)"
            Case E_APPARECCHIATURA.ELETTRICHE_Griglia
                Return "Griglia elettrica (per metro quadro)"
            Case E_APPARECCHIATURA.ELETTRICHE_Piatto_riscaldatore
                Return "Piatto riscaldatore"
            Case E_APPARECCHIATURA.ELETTRICHE_Carrello_servizio_cibi_caldi
                Return "Carrello servizio cibi caldi (per litro)"
            Case E_APPARECCHIATURA.ELETTRICHE_Tostatrice
                Return "Tostatrice"
            Case E_APPARECCHIATURA.GAS_SENZA_CAPPA_Griglia
                Return "Griglia a gas (per metro quadro)"
            Case E_APPARECCHIATURA.GAS_SENZA_CAPPA_Lavastoviglie
                Return "Lavastoviglie a gas (per 100 piatti/h)"
            Case E_APPARECCHIATURA.GAS_SENZA_CAPPA_Forno_per_pizza
                Return "Forno per pizza (per metro quadro)"
            Case E_APPARECCHIATURA.GAS_CON_CAPPA_Friggitrice
                Return "Friggitrice (per chilogrammo olio)"
            Case E_APPARECCHIATURA.A_VAPORE_Riscaldatore
                Return "Riscaldatore (per chilogrammo all'ora di cibo)"
            Case E_APPARECCHIATURA.A_VAPORE_Lavastoviglie_900
                Return "Lavastoviglie a vapore (per 100 piatti/h, Pmax 900 W)"
            Case E_APPARECCHIATURA.A_VAPORE_Lavastoviglie_350
                Return "Lavastoviglie a vapore (per 100 piatti/h, Pmax 350 W))"
            Case E_APPARECCHIATURA.Surgelati_1_piano
                Return "Surgelati, ad un piano (per metro di banco)"
            Case E_APPARECCHIATURA.Surgelati_2_piani
                Return "Surgelati, a due piani (per metro di banco)"
            Case E_APPARECCHIATURA.Surgelati_3_piani
                Return "Surgelati, a tre piani (per metro di banco)"
            Case E_APPARECCHIATURA.Surgelati_4_o_5_piani
                Return "Surgelati, a 4 o 5 piani (per metro di banco)"
            Case E_APPARECCHIATURA.Gelati
                Return "Gelati (per metro di banco)"
            Case E_APPARECCHIATURA.Carni_1_piano
                Return "Carni, ad un piano (per metro di banco)"
            Case E_APPARECCHIATURA.Carni_piu_piani
                Return "Carni, a più piani (per metro di banco)"
            Case E_APPARECCHIATURA.Latticini_piu_piani
                Return "Latticini, a più piani (per metro di banco)"
            Case E_APPARECCHIATURA.Altri_prodotti_1_piano
                Return "Altri prodotti, ad un piano"
            Case E_APPARECCHIATURA.Altri_prodotti_piu_piani
                Return "Altri prodotti, a più piani"
            Case E_APPARECCHIATURA.Altro
                Return "Altro"
        End Select
    End Function

    ''' <summary>
    ''' Fixed table from appliance kind to an integer constant; the class never calls it itself, so
    ''' whichever code fills the Gwv_p property decides when to use it. For example, Bagni_1275_W
    ''' returns 600 and GAS_SENZA_CAPPA_Griglia returns 13000.
    ''' </summary>
    Public Shared Function function_Gwv_p(Apparecchiatura As E_APPARECCHIATURA) As Integer
        On Error Resume Next
        Select Case Apparecchiatura
            Case E_APPARECCHIATURA.MacchineDelCaffè
                Return 650
            Case E_APPARECCHIATURA.Bagni_750_W
                Return 350
            Case E_APPARECCHIATURA.Bagni_1275_W
                Return 600
            Case E_APPARECCHIATURA.Bagni_1800_W
                Return 850
            Case E_APPARECCHIATURA.ELETTRICHE_Caffettiera
                Return 300
            Case E_APPARECCHIATURA.ELETTRICHE_Lavastoviglie
                Return 150
            Case E_APPARECCHIATURA.ELETTRICHE_Riscaldatore_a_immersione
                Return 10
            Case E_APPARECCHIATURA.ELETTRICHE_Griglia
                Return 1600
            Case E_APPARECCHIATURA.ELETTRICHE_Piatto_riscaldatore
                Return 2300
            Case E_APPARECCHIATURA.ELETTRICHE_Carrello_servizio_cibi_caldi
                Return 5
            Case E_APPARECCHIATURA.ELETTRICHE_Tostatrice
                Return 3500
            Case E_APPARECCHIATURA.GAS_SENZA_CAPPA_Griglia
                Return 13000
            Case E_APPARECCHIATURA.GAS_SENZA_CAPPA_Lavastoviglie
                Return 50
            Case E_APPARECCHIATURA.GAS_SENZA_CAPPA_Forno_per_pizza
                Return 1000
            Case E_APPARECCHIATURA.GAS_CON_CAPPA_Friggitrice
                Return 100
            Case E_APPARECCHIATURA.A_VAPORE_Riscaldatore
                Return 15
            Case E_APPARECCHIATURA.A_VAPORE_Lavastoviglie_900
                Return 150
            Case E_APPARECCHIATURA.A_VAPORE_Lavastoviglie_350
                Return 150
            ' Every member from Surgelati_1_piano through Altri_prodotti_piu_piani returns a
            ' negative value, while every member above returns a positive one.
            Case E_APPARECCHIATURA.Surgelati_1_piano
                Return -50
            Case E_APPARECCHIATURA.Surgelati_2_piani
                Return -200
            Case E_APPARECCHIATURA.Surgelati_3_piani
                Return -450
            Case E_APPARECCHIATURA.Surgelati_4_o_5_piani
                Return -550
            Case E_APPARECCHIATURA.Gelati
                Return -100
            Case E_APPARECCHIATURA.Carni_1_piano
                Return -100
            Case E_APPARECCHIATURA.Carni_piu_piani
                Return -300
            Case E_APPARECCHIATURA.Latticini_piu_piani
                Return -250
            Case E_APPARECCHIATURA.Altri_prodotti_1_piano
                Return -50
            Case E_APPARECCHIATURA.Altri_prodotti_piu_piani
                Return -250
            ' Only Altro, or a value outside the enum, lands here and gets 0.
            Case Else
                Return 0
        End Select

    End Function
    ''' <summary>
    ''' Writes one "item" element whose first child is always Apparecchiatura, followed by Numero,
    ''' FattoreUtilizzo and Gwv_p in that fixed order, each written only when nonzero. Str gives
    ''' culture-independent text with a leading space for non-negative numbers, so Numero 3 and
    ''' FattoreUtilizzo 0.5 become " 3" and " .5". Val on the read side ignores the space and always
    ''' reads "." as the decimal point, so the text means the same under any locale.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next

        writer.WriteStartElement("item")

        ' Str of the enum writes its numeric value, such as " 2" for Bagni_1275_W, not the member
        ' name.
        writer.WriteElementString("Apparecchiatura", Str(Apparecchiatura))
        If Numero <> 0 Then
            writer.WriteElementString("Numero", Str(Numero))
        End If
        ' A usage factor of exactly 0 and an unset one give the same XML, so both read back as 0
        ' on a new instance.
        If FattoreUtilizzo <> 0 Then
            writer.WriteElementString("FattoreUtilizzo", Str(FattoreUtilizzo))
        End If
        If Gwv_p <> 0 Then
            writer.WriteElementString("Gwv_p", Str(Gwv_p))
        End If

        writer.WriteEndElement()
    End Sub
    ''' <summary>
    ''' Mirrors WriteXml: after entering "item" it checks the current element name before each
    ''' child, so omitted zero fields are skipped and the property keeps its existing value. Each
    ''' check runs once, in the order Apparecchiatura, Numero, FattoreUtilizzo, Gwv_p, so a child
    ''' that appears in any other order is not read.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader)
        ' Any exception, such as one from a malformed element, is passed over and execution
        ' continues with the next statement, so values assigned before the failure stay in place.
        On Error Resume Next

        ' Consumes the opening tag and moves the reader onto the first child, which is the element
        ' the following Name checks test.
        reader.ReadStartElement("item")
        If reader.Name = "Apparecchiatura" Then
            ' Val parses the stored number and CInt narrows it before the cast. A value outside
            ' the enum is kept as it is, and DaENUM_aTesto_Apparecchiatura would then return
            ' Nothing for it.
            Apparecchiatura = CType(CInt(Val(reader.ReadElementString("Apparecchiatura"))), E_APPARECCHIATURA)
        End If
        If reader.Name = "Numero" Then
            Numero = CInt(Val(reader.ReadElementString("Numero")))
        End If
        If reader.Name = "FattoreUtilizzo" Then
            ' Assigned without conversion because Val already returns a Double.
            FattoreUtilizzo = Val(reader.ReadElementString("FattoreUtilizzo"))
        End If
        If reader.Name = "Gwv_p" Then
            Gwv_p = CInt(Val(reader.ReadElementString("Gwv_p")))
        End If

        ' Consumes the closing tag so the reader is positioned after this item for the caller's
        ' next read.
        reader.ReadEndElement()

    End Sub
End Class

End Namespace
