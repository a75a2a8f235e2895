' Shared program state and small helpers: main fills the working folder, project, building and
' engine fields before evaluation, and File_DB is derived from folderTemp, so folderTemp must be
' set first. The helpers check a condensate amount against a per-structure limit, give month
' lengths, swap apostrophes for HTML or storage, find the first forbidden path character, and turn
' boundary enums into Italian labels that also decide which zone names may be used as neighbours.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.vano.PAR
Imports TERMOLOG.Archivi.vano
Imports TERMOLOG.Archivi.vanoStruttura


Public Class ClGlobal

    Public Const DEFAULT_Stato As String = "STATODIFATTO"

    Public Const SENZAIMPIANTO_Stato As String = "SENZAIMPIANTO"

    Public Const ctxtAttenzione As String = "Attenzione"

    ''' <summary>
    ''' Working folder; main sets it from the second command-line argument, and File_DB reads it on
    ''' every access.
    ''' </summary>
    Public Shared folderTemp As String = ""


    Public Shared motoreh As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016

    Public Shared sched As TERMOLOG.Archivi.DIAGNOSI.clSchedulings


    ''' <summary>
    ''' Replaces the shared sched with a fresh instance, loads scheduling.xml from the folder and
    ''' returns it; under On Error Resume Next an unreadable file still yields the new, unloaded
    ''' object.
    ''' </summary>
    Public Shared Function getScheduling(folder As String) As TERMOLOG.Archivi.DIAGNOSI.clSchedulings
        On Error Resume Next

        sched = New TERMOLOG.Archivi.DIAGNOSI.clSchedulings

        Dim fileScheduling As String = IO.Path.Combine(folder, "scheduling.xml")

        sched.Load(fileScheduling)

        Return sched
    End Function
    Public Shared impi As TERMOLOG.Archivi.clImpianto2

    Public Shared edificio As TERMOLOG.Archivi.Edificio.Edificio
    Public Shared ReadOnly Property File_DB As String
        Get
            Return TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp)
        End Get
    End Property
    Public Shared prog As TERMOLOG.Archivi.clProgetto

    Public Shared terzaseriefaq As Boolean = True


    ''' <summary>
    ''' Picks qmax from type, density, thickness and Lambda, converts it, may force it to zero, caps
    ''' it at 0.5 and tests q against it; qmax is ByRef so the caller receives the final limit.
    ''' </summary>
    Public Shared Function CondensaAccettabile(q As Single, ByRef qmax As Single, Densità As Single, Lambda As Single, Tipo As Integer, Spessore As Single, legge90 As Boolean, lombardia As Boolean) As Boolean
        On Error Resume Next
        Select Case (Tipo)
            Case clTipoStrutturaOpaca.E_TIPO_STRUTTURA.MATANN
                qmax = 500

            Case clTipoStrutturaOpaca.E_TIPO_STRUTTURA.MATLEG
                qmax = 500
            Case clTipoStrutturaOpaca.E_TIPO_STRUTTURA.LATFOR 'MODIFICATO a 29/09/2014
                ' Example: Densità 800 and Spessore 250 give 30*800*250/1000 = 6000, which becomes
                ' 6 after the division below and is then capped to 0.5.
                qmax = 30 * Densità * Spessore / 1000 'm/s formatoisotatti Rhog/s
            Case clTipoStrutturaOpaca.E_TIPO_STRUTTURA.SILSAB 'MODIFICATO a 29/09/2014
                qmax = 30 * Densità * Spessore / 1000 'm/s Gbtf/s 
            Case clTipoStrutturaOpaca.E_TIPO_STRUTTURA.GBTG, clTipoStrutturaOpaca.E_TIPO_STRUTTURA.GBTP
                qmax = 5 * Densità * Spessore / 1000 'm/s GBT
            Case clTipoStrutturaOpaca.E_TIPO_STRUTTURA.PREFAB

                qmax = 5000 * Densità * Spessore / 1000 * (Lambda / (1 - 1.7 * Lambda))
            Case clTipoStrutturaOpaca.E_TIPO_STRUTTURA.SottoFinestreraCalata
                qmax = 5000 * Densità * Spessore / 1000 * (Lambda / (1 - 1.7 * Lambda))

            Case clTipoStrutturaOpaca.E_TIPO_STRUTTURA.SilSab_PANNELLO3
                qmax = 5000 * Densità * Spessore / 1000 * (Lambda / (1 - 1.7 * Lambda))

            Case Else
                qmax = 500
        End Select

        ' Every branch is divided by 1000 here, so the default 500 becomes 0.5, exactly the cap
        ' applied below.
        qmax = qmax / 1000 'Kg/m²s ->gr/m²s

        '05/05/2015 CORREZIONE SULL'UNICO MODO PER RENDERE ACCETTABILE UNA STRUTTURA ANCHE FUORI DALLA LEGGE 90/2013
        If legge90 = False AndAlso lombardia = False Then
            ' Only in this combination is the limit zeroed, after which any positive q is
            ' rejected.
            If terzaseriefaq = False Then
                qmax = 0
            End If
        End If

        If qmax > 0.5 Then qmax = 0.5
        Dim res As Boolean
        ' Zero or negative q is always accepted, even when qmax is 0.
        If q > 0 Then
            res = q < qmax
        Else
            res = True
        End If
        Return res

    End Function

    Public Shared Function GiorniDiUnMese(mese As Integer) As Integer
        If mese > 0 And mese < 13 Then
            ' A fixed non-leap year is used, so February always gives 28; months outside 1 to 12
            ' give 0.
            Return Date.DaysInMonth(2014, mese)
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Empty input is returned unchanged; otherwise every apostrophe becomes the text &amp;#39 so
    ''' the value can sit inside quoted script or HTML.
    ''' </summary>
    Public Shared Function controlloPathPerHTML(ByVal s As String) As String

        If (s = "") Then
            Return s

        End If

        'se si dimostrerà necessario al fine di evitare codice javascript di rilevare altri casi, bisogna fare in modo di ottenere VB.
        'in termojs bisgona prevedere la sostituzione nuovamente alle origini di &#39 con '
        Return Replace(s, Chr(39), "&#39")
    End Function

    ''' <summary>
    ''' Apostrophes become backticks before storing; controlloStringaDaVisualizzare reverses this,
    ''' so a backtick typed by the user also comes back as an apostrophe.
    ''' </summary>
    Public Shared Function controlloStringaDaRegistrare(ByVal s As String) As String

        If (s = "") Then
            Return s

        End If
        Return Replace(s, Chr(39), "`")
    End Function
    Public Shared Function controlloStringaDaVisualizzare(ByVal s As String) As String

        If (s = "") Then
            Return s

        End If
        Return Replace(s, "`", Chr(39))
    End Function
    ''' <summary>
    ''' Returns the 1-based position of the first forbidden character found, testing characters in a
    ''' fixed order rather than by position: for "a/b:c" it returns 4, the colon, although the slash
    ''' comes first.
    ''' </summary>
    Public Shared Function controllaCaratteriVietati(ByVal str As String, Optional ByVal skipSlash As Boolean = False) As Integer
        Dim i As Integer
        i = InStr(str, ":")
        If i > 0 Then Return i
        i = InStr(str, "*")
        If i > 0 Then Return i
        i = InStr(str, Chr(34))
        If i > 0 Then Return i
        i = InStr(str, "?")
        If i > 0 Then Return i
        i = InStr(str, "<")
        If i > 0 Then Return i
        i = InStr(str, ">")
        If i > 0 Then Return i
        i = InStr(str, "|")
        If i > 0 Then Return i
        i = InStr(str, "&")
        If i > 0 Then Return i
        i = InStr(str, "%")
        If i > 0 Then Return i
        i = InStr(str, "$")
        If i > 0 Then Return i
        i = InStr(str, "/")
        ' With skipSlash True a slash is ignored and the search goes on to the backslash.
        If i > 0 And skipSlash = False Then Return i
        i = InStr(str, "\")
        If i > 0 Then Return i
        ' Reached only when no backslash was found, so the result here is 0, meaning no forbidden
        ' character.
        Return i

    End Function
    Enum E_COME_CALCOLO_INVOLUCRO
        RIFERIMENTO
        EFFETTIVO
    End Enum
    Enum E_COSA_Umedie

        ZR
        UI
        EI
        INTERO_EDIFICIO

    End Enum

    Enum E_COSA_STAMPO
        RELAZIONE
        CONTABILIZZAZIONE
        STAMPA_CLASSICA
        RELAZIONE_MODELLO
        MODELLO2_15459
        PONTETERMICO
        DIAGNOSI_DINAMICA
    End Enum
    Enum E_VERSO
        ESTERNO
        TERRENO
        ZONA_NON_RISCALDATA_o_SERRA_SOLARE
        EDIFICIO_CONFINANTE_RISCALDATO
        DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
        LOCALE_INTERNO_ALLA_ZONA
        SERRA_SOLARE
    End Enum
    Enum E_COSA_CALCOLO

        Legge90_STATO_DI_FATTO
        Legge90_EDIFICIO_RIFERIMENTO_PROGETTO
        Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE
        Legge192
        ORARIO

    End Enum
    Enum E_QUANTO_CALCOLO
        Tutto
        Una_Zona_Riscaldata
        Una_Unita_Immobiliare
        Un_Edificio_Impianto_2012 'Usato in stampa classica
    End Enum
    Enum E_SERVIZIO
        H
        W
        C
    End Enum


    ''' <summary>
    ''' Both ZONA_NON_RISCALDATA_o_SERRA_SOLARE and SERRA_SOLARE get their own label; an integer
    ''' outside the enum falls through to an empty string.
    ''' </summary>
    Public Shared Function VERSO_DaEnumAStringa(enumVerso As E_VERSO) As String

        Select Case enumVerso

            Case clGlobal.E_VERSO.ESTERNO
                Return "Esterno"
            Case clGlobal.E_VERSO.TERRENO
                Return "Terreno"

            Case clGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE

                Return "Zona non riscaldata"

            Case clGlobal.E_VERSO.SERRA_SOLARE
                Return "Serra solare"
            Case clGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO

                Return "Edificio confinante riscaldato"

            Case clGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
                Return "Da zona non riscaldata verso esterno"
            Case clGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                Return "Locale interno alla zona"
        End Select
        Return ""
    End Function


    ''' <summary>
    ''' Refuses, case-insensitively, the labels Esterno, Terreno, Da zona non riscaldata verso
    ''' esterno and Locale interno alla zona; any other name, including Zona non riscaldata and
    ''' Serra solare, is allowed.
    ''' </summary>
    Public Shared Function NomeZonaConfinante_Permesso(nome As String) As Boolean
        On Error Resume Next

        Dim res As Boolean = False
        If nome.ToLower = VERSO_DaEnumAStringa(clGlobal.E_VERSO.ESTERNO).ToLower Then Return res
        If nome.ToLower = VERSO_DaEnumAStringa(clGlobal.E_VERSO.TERRENO).ToLower Then Return res

        If nome.ToLower = VERSO_DaEnumAStringa(clGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO).ToLower Then Return res
        If nome.ToLower = VERSO_DaEnumAStringa(clGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA).ToLower Then Return res
        res = True
        Return res

    End Function

End Class
