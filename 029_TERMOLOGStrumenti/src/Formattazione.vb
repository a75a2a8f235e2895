' Keeps the application-wide number format strings for each quantity, plus the energy unit label,
' as shared state that is loaded lazily. The first getter that finds its backing field empty calls
' CaricaFormattazione. That method reads a one-format-per-line text file under the user's
' Documents folder. If the file is missing, it falls back to an older XML settings file, and if
' that supplies every required value it writes them out as the text file; otherwise it loads
' built-in defaults. The Decimali properties derive the digit count after the decimal point from
' the current format. Setters change only memory; SalvaFormattazione persists them.
Imports System.Xml
Public Class Formattazione
    ''' <summary>
    ''' An empty string in any of these fields means "not loaded yet". Any getter that sees "" runs
    ''' a full reload, which rewrites every field, not just its own.
    ''' </summary>
    Private Shared _FormatSpessori As String = ""
    Private Shared _FormatR As String = ""
    Private Shared _FormatU As String = ""
    Private Shared _FormatArea As String = ""
    Private Shared _FormatVolume As String = ""
    Private Shared _FormatL As String = ""
    Private Shared _FormatFen As String = ""
    Private Shared _FormatW As String = ""
    Private Shared _FormatRo As String = ""
    Private Shared _FormatMu As String = ""
    Private Shared _FormatCapacita As String = ""
    Private Shared _FormatMuUA As String = ""
    Private Shared _UMEnergia As String = ""
    Public Shared Property FormatSpessori() As String
        Get
            ' Lazy load on first read. The same check guards every Format getter and UMEnergia.
            If _FormatSpessori = "" Then CaricaFormattazione()
            Return _FormatSpessori
        End Get
        Set(ByVal value As String)
            _FormatSpessori = value
        End Set
    End Property
    ''' <summary>
    ''' Derived from the current format, e.g. the default "#,##0.0" gives 1 decimal.
    ''' </summary>
    Public Shared ReadOnly Property DecimaliSpessori As Integer
        Get
            Return NrDecimali(FormatSpessori)
        End Get
    End Property
    Public Shared Property FormatR() As String
        Get
            If _FormatR = "" Then CaricaFormattazione()
            Return _FormatR
        End Get
        Set(ByVal value As String)
            _FormatR = value
        End Set
    End Property
    Public Shared ReadOnly Property DecimaliR As Integer
        Get
            Return NrDecimali(FormatR)
        End Get
    End Property
    Public Shared Property FormatU() As String
        Get
            If _FormatU = "" Then CaricaFormattazione()
            Return _FormatU
        End Get
        Set(ByVal value As String)
            _FormatU = value
        End Set
    End Property
    Public Shared ReadOnly Property DecimaliU As Integer
        Get
            Return NrDecimali(FormatU)
        End Get
    End Property
    Public Shared Property FormatArea() As String
        Get
            If _FormatArea = "" Then CaricaFormattazione()
            Return _FormatArea
        End Get
        Set(ByVal value As String)
            _FormatArea = value
        End Set
    End Property
    Public Shared ReadOnly Property DecimaliArea As Integer
        Get
            Return NrDecimali(FormatArea)
        End Get
    End Property
    Public Shared Property FormatVolume() As String
        Get
            If _FormatVolume = "" Then CaricaFormattazione()
            Return _FormatVolume
        End Get
        Set(ByVal value As String)
            _FormatVolume = value
        End Set
    End Property
    Public Shared ReadOnly Property DecimaliVolume As Integer
        Get
            Return NrDecimali(FormatVolume)
        End Get
    End Property
    Public Shared Property FormatL() As String
        Get
            If _FormatL = "" Then CaricaFormattazione()
            Return _FormatL
        End Get
        Set(ByVal value As String)
            _FormatL = value
        End Set
    End Property
    Public Shared ReadOnly Property DecimaliL As Integer
        Get
            Return NrDecimali(FormatL)
        End Get
    End Property
    Public Shared Property FormatFen() As String
        Get
            If _FormatFen = "" Then CaricaFormattazione()
            Return _FormatFen
        End Get
        Set(ByVal value As String)
            _FormatFen = value
        End Set
    End Property
    Public Shared ReadOnly Property DecimaliFen As Integer
        Get
            Return NrDecimali(FormatFen)
        End Get
    End Property
    Public Shared Property FormatW() As String
        Get
            If _FormatW = "" Then CaricaFormattazione()
            Return _FormatW
        End Get
        Set(ByVal value As String)
            _FormatW = value
        End Set
    End Property
    Public Shared ReadOnly Property DecimaliW As Integer
        Get
            Return NrDecimali(FormatW)
        End Get
    End Property
    Public Shared Property FormatRo() As String
        Get
            If _FormatRo = "" Then CaricaFormattazione()
            Return _FormatRo
        End Get
        Set(ByVal value As String)
            _FormatRo = value
        End Set
    End Property
    Public Shared ReadOnly Property DecimaliRo As Integer
        Get
            Return NrDecimali(FormatRo)
        End Get
    End Property
    Public Shared Property FormatMu() As String
        Get
            If _FormatMu = "" Then CaricaFormattazione()
            Return _FormatMu
        End Get
        Set(ByVal value As String)
            _FormatMu = value
        End Set
    End Property
    Public Shared ReadOnly Property DecimaliMu As Integer
        Get
            Return NrDecimali(FormatMu)
        End Get
    End Property
    Public Shared Property FormatCapacita() As String
        Get
            If _FormatCapacita = "" Then CaricaFormattazione()
            Return _FormatCapacita
        End Get
        Set(ByVal value As String)
            _FormatCapacita = value
        End Set
    End Property
    Public Shared ReadOnly Property DecimaliCapacita As Integer
        Get
            Return NrDecimali(FormatCapacita)
        End Get
    End Property
    Public Shared Property FormatMuUA() As String
        Get
            If _FormatMuUA = "" Then CaricaFormattazione()
            Return _FormatMuUA
        End Get
        Set(ByVal value As String)
            _FormatMuUA = value
        End Set
    End Property
    Public Shared ReadOnly Property DecimaliMuUA As Integer
        Get
            Return NrDecimali(FormatMuUA)
        End Get
    End Property
    ''' <summary>
    ''' The unit label is not a numeric format, so it has no Decimali counterpart; loading forces it
    ''' to "kWh" whenever it ends up empty.
    ''' </summary>
    Public Shared Property UMEnergia() As String
        Get
            If _UMEnergia = "" Then CaricaFormattazione()
            Return _UMEnergia
        End Get
        Set(ByVal value As String)
            _UMEnergia = value
        End Set
    End Property
    ''' <summary>
    ''' Overwrites all thirteen fields at once with fixed formats, so no field is left empty and no
    ''' getter will trigger another load.
    ''' </summary>
    Private Shared Sub CaricaDefault()
        _FormatRo = "#,##0.000"
        _FormatCapacita = "#,##0.000"
        _FormatMu = "#,##0.000"
        _FormatMuUA = "#,##0"
        _FormatSpessori = "#,##0.0"
        _FormatR = "#,##0.000"
        _FormatU = "#,##0.000"
        _FormatArea = "#,##0.00"
        _FormatVolume = "#,##0.000"
        _FormatL = "#,##0.00"
        _FormatFen = "#,##0.00"
        _FormatW = "#,##0.0"
        _UMEnergia = "kWh"
    End Sub
    ''' <summary>
    ''' Counts the characters after the single decimal point. For example, "#,##0.000" splits into
    ''' "#,##0" and "000", giving 3. It returns 2 when the format is null or empty, has no dot, or
    ''' has more than one dot, since the split then gives other than two parts.
    ''' </summary>
    Public Shared Function NrDecimali(ByVal formattazione As String) As Integer
        On Error Resume Next
        Dim DEC As Integer = 2
        If String.IsNullOrEmpty(formattazione) Then
            Return DEC
        End If
        If formattazione.Contains(".") = False Then
            Return DEC
        End If
        Dim ar() As String = formattazione.Split("."c)
        If ar.Length <> 2 Then
            Return DEC
        End If
        Return ar(1).Length
    End Function
    ''' <summary>
    ''' Writes thirteen lines in the exact order CaricaFormattazione reads them back. Reading
    ''' through the properties rather than the fields means an empty field triggers a load before it
    ''' is written. Errors such as a missing folder are swallowed by On Error Resume Next, and the
    ''' file is then left unwritten or partly written.
    ''' </summary>
    Public Shared Sub SalvaFormattazione()
        On Error Resume Next
        Dim pathTermolog As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 15")
        Dim pathFileFormattazione As String = IO.Path.Combine(pathTermolog, "Formattazione.txt")
        Dim oWrite As System.IO.StreamWriter
        ' CreateText replaces any existing file, so the saved set always reflects the current
        ' values only.
        oWrite = System.IO.File.CreateText(pathFileFormattazione)
        oWrite.WriteLine(FormatSpessori)
        oWrite.WriteLine(FormatR)
        oWrite.WriteLine(FormatU)
        oWrite.WriteLine(FormatArea)
        oWrite.WriteLine(FormatVolume)
        oWrite.WriteLine(FormatL)
        oWrite.WriteLine(FormatFen)
        oWrite.WriteLine(FormatW)
        oWrite.WriteLine(FormatRo)
        oWrite.WriteLine(FormatCapacita)
        oWrite.WriteLine(FormatMu)
        oWrite.WriteLine(FormatMuUA)
        oWrite.WriteLine(UMEnergia)
        oWrite.Close()
        oWrite = Nothing
    End Sub
    ''' <summary>
    ''' Migrates from an older XML settings file whose root is Settings. It walks the root's child
    ''' elements, copying each recognised gb_ value into its backing field. Fields whose element is
    ''' absent keep their previous value. The energy unit is never set here.
    ''' </summary>
    Private Shared Function RecuperaFormattazioniDaMySettings()
        On Error Resume Next
        Dim pathMy As String = Programma.PathVecchioFileMySettings
        If System.IO.File.Exists(pathMy) Then
            Dim lettore As System.IO.StreamReader
            lettore = New System.IO.StreamReader(pathMy)
            Dim xmlReader As XmlTextReader
            xmlReader = New XmlTextReader(lettore)
            ' Ignore makes the reader skip any DOCTYPE declaration in the file instead of
            ' processing it.
            xmlReader.DtdProcessing = DtdProcessing.Ignore
            xmlReader.ReadStartElement("Settings")
            While xmlReader.EOF = False
                ' ReadElementString returns the element's text and moves past its end tag, which
                ' is what advances the loop. Reaching the name "Settings" again means the closing
                ' root tag has been hit.
                Select Case xmlReader.Name
                    Case "gb_FormatSpessori"
                        _FormatSpessori = xmlReader.ReadElementString
                    Case "gb_FormatR"
                        _FormatR = xmlReader.ReadElementString
                    Case "gb_FormatU"
                        _FormatU = xmlReader.ReadElementString
                    Case "gb_FormatArea"
                        _FormatArea = xmlReader.ReadElementString
                    Case "gb_FormatVolume"
                        _FormatVolume = xmlReader.ReadElementString
                    Case "gb_FormatL"
                        _FormatL = xmlReader.ReadElementString
                    Case "gb_FormatFen"
                        _FormatFen = xmlReader.ReadElementString
                    Case "gb_FormatW"
                        _FormatW = xmlReader.ReadElementString
                    Case "gb_FormatRo"
                        _FormatRo = xmlReader.ReadElementString
                    Case "gb_FormatC"
                        _FormatCapacita = xmlReader.ReadElementString
                    Case "gb_FormatMu"
                        _FormatMu = xmlReader.ReadElementString
                    Case "gb_FormatMUUA"
                        _FormatMuUA = xmlReader.ReadElementString
                    Case "Settings"
                        xmlReader.ReadEndElement()
                        Exit While
                    Case Else
                        ' Unrecognised elements are still consumed, otherwise the reader would
                        ' stay on the same node and the loop would never advance.
                        xmlReader.ReadElementString()
                End Select
            End While
            xmlReader.Close()
            lettore.Close()
        End If
    End Function
    ''' <summary>
    ''' Fills every backing field, from the text file if present, else from the legacy XML, else
    ''' from defaults. A text file ending after the eighth line has the older eight-format layout,
    ''' and that case loads the built-in defaults instead of reading the last five lines.
    ''' </summary>
    Private Shared Sub CaricaFormattazione()
        On Error Resume Next
        Dim pathTermolog As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 15")
        Dim pathFileFormattazione As String = IO.Path.Combine(pathTermolog, "Formattazione.txt")
        ' The path must match the one SalvaFormattazione writes to, or saved settings would never
        ' be found.
        If System.IO.File.Exists(pathFileFormattazione) Then
            Dim oreader As IO.StreamReader
            oreader = System.IO.File.OpenText(pathFileFormattazione)
            _FormatSpessori = oreader.ReadLine
            _FormatR = oreader.ReadLine
            _FormatU = oreader.ReadLine
            _FormatArea = oreader.ReadLine
            _FormatVolume = oreader.ReadLine
            _FormatL = oreader.ReadLine
            _FormatFen = oreader.ReadLine
            _FormatW = oreader.ReadLine
            If Not oreader.EndOfStream Then
                _FormatRo = oreader.ReadLine
                _FormatCapacita = oreader.ReadLine
                _FormatMu = oreader.ReadLine
                _FormatMuUA = oreader.ReadLine
                _UMEnergia = oreader.ReadLine
            Else
                CaricaDefault()
            End If
            ' Older files may lack the unit line, and ReadLine then yields Nothing, so the unit
            ' falls back to "kWh".
            If _UMEnergia = Nothing OrElse _UMEnergia = "" Then _UMEnergia = "kWh"
            oreader.Close()
            oreader = Nothing
        Else
            ' Without a text file, values come only from the legacy XML. It never contains the
            ' unit, so "kWh" is set right after.
            RecuperaFormattazioniDaMySettings()
            If _UMEnergia = Nothing OrElse _UMEnergia = "" Then _UMEnergia = "kWh"
            ' Only the eight original formats and the unit are checked; Ro, Capacita, Mu and MuUA
            ' are not. If all checked values came through, they are saved so the next start reads
            ' the text file. A single missing one switches everything to defaults.
            If _FormatSpessori = "" OrElse _
            _FormatR = "" OrElse _
            _FormatU = "" OrElse _
            _FormatArea = "" OrElse _
            _FormatVolume = "" OrElse _
            _FormatL = "" OrElse _
            _FormatFen = "" OrElse _
            _FormatW = "" OrElse _
            _UMEnergia = "" Then
                CaricaDefault()
            Else
                SalvaFormattazione()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Styles a DotNetBar metro tile with a light grey background, 2-pixel silver bottom and right
    ''' borders, and a 4-pixel left border in the given colour. The title is grey Arial with the
    ''' requested alignment, TopLeft when omitted.
    ''' </summary>
    Public Shared Function PreparaPiastrella(ByVal piastrella As DevComponents.DotNetBar.Metro.MetroTileItem, _
                                        ByVal colorebordo As System.Drawing.Color, _
                                       Optional ByVal Allinea As System.Drawing.ContentAlignment = Drawing.ContentAlignment.TopLeft)
        On Error Resume Next
        piastrella.TileStyle.BackColor = Color.FromArgb(239, 239, 239)
        piastrella.TileStyle.BackColor2 = Color.FromArgb(239, 239, 239)
        piastrella.TileStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        piastrella.TileStyle.BorderBottomColor = System.Drawing.Color.Silver
        piastrella.TileStyle.BorderBottomWidth = 2
        piastrella.TileStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        piastrella.TileStyle.BorderRightColor = System.Drawing.Color.Silver
        piastrella.TileStyle.BorderRightWidth = 2
        piastrella.TileStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        piastrella.TileStyle.BorderLeftColor = colorebordo
        piastrella.TileStyle.BorderLeftWidth = 4
        piastrella.TileStyle.Font = New System.Drawing.Font("Tahoma", 8)
        piastrella.TileStyle.TextColor = System.Drawing.Color.FromArgb(155, 155, 155)
        piastrella.TitleTextColor = System.Drawing.Color.DimGray
        Dim dimensione As Single = 12
        ' Uses 11 pt instead of 12 pt when Programma.isWinXP is true.
        If Programma.isWinXP Then
            dimensione = 11
        End If
        piastrella.TitleTextFont = New Drawing.Font("Arial", dimensione)
        piastrella.TitleTextAlignment = Allinea
    End Function
End Class
