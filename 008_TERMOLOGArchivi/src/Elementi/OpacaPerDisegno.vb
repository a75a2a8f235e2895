' Renders the layer drawing of an Opaca structure to bitmap files through the inherited DrawOpaca
' drawing code. An instance is built either by loading a structure by id from a named database or
' from an existing Opaca object. DisegnaSuFile draws it at a fixed 600×275 size, and the shared
' CreaAnteprima loads a structure itself and writes its preview into the program's image folder.
Imports System.Drawing.Imaging
Imports LOGICAL.ArchivioBase

Namespace Elementi

    Public Class OpacaPerDisegno
        Inherits TERMOLOG.Archivi.Draw.DrawOpaca

        Public Sub New(ByVal id As Int32, ByVal nomedb As String, ByVal progettoCorrente As clProgetto, ByVal folder As String)
            MyBase.New(progettoCorrente, folder)
            MyBase.RetrieveFromId(nomedb, id, False, Nothing)
        End Sub

        Public Sub New(ByVal struttura As Archivi.Elementi.Opaca)
            MyBase.New(struttura)

        End Sub

        ''' <summary>
        ''' Sets the drawing options on the inherited state before rendering, where the last
        ''' assignment wins, so DrawFreccia ends up False. DisegnaPerStampa draws at 3/4 (0.75), and
        ''' the result is saved as BMP, replacing any file at nomeFile.
        ''' </summary>
        Public Sub DisegnaSuFile(ByVal nomeFile As String)
            On Error Resume Next
            Dim W As Double = 600
            Dim H As Double = 275
            Dim bmp As New System.Drawing.Bitmap(W, H, PixelFormat.Format32bppArgb)
            Dim g As System.Drawing.Graphics = Graphics.FromImage(bmp)
            g.SmoothingMode = Drawing.Drawing2D.SmoothingMode.HighQuality
            g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
            g.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality
            g.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighQuality
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            g.Clear(Color.White)
            DrawFreccia = True
            Ghost = False
            NoFill = False
            Legenda = True
            LegendaConLettere = True
            DrawFreccia = False
            Colore = System.Drawing.Color.Gray
            OverRideColor = False
            ScalaAgg = 1.0F
            DisegnaPerStampa(g, New System.Drawing.Rectangle(0, 0, W, H), 3 / 4, True, False)
            g.Dispose()
            g = Nothing
            bmp.Save(nomeFile, ImageFormat.Bmp)
            bmp.Dispose()
        End Sub

        ''' <summary>
        ''' Returns False for ids of 0 or below. Otherwise it deletes any old opaca-&lt;id&gt;.bmp
        ''' first and draws with Disegna at 3/5. It returns True only when no statement raised an
        ''' error, since On Error Resume Next lets later steps run and Err.Number keeps the failure.
        ''' </summary>
        Public Shared Function CreaAnteprima(ByVal nomedb As String, ByVal id As Int32, ByVal w As Single, ByVal h As Single) As Boolean
            On Error Resume Next
            If id <= 0 Then Return False

            Dim nomeFile_Anteprima As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Immagini, "opaca-" + id.ToString + ".bmp")
            If IO.File.Exists(nomeFile_Anteprima) Then
                IO.File.Delete(nomeFile_Anteprima)
            End If

            Dim bmp As New System.Drawing.Bitmap(w, h, PixelFormat.Format24bppRgb)
            Dim g As System.Drawing.Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            Dim opac As New TERMOLOG.Archivi.Draw.DrawOpaca
            opac.RetrieveFromId(nomedb, id, False, Nothing)
            opac.DrawFreccia = False
            opac.Ghost = False
            opac.NoFill = False
            opac.Colore = Color.Gray
            opac.OverRideColor = False
            opac.Disegna(g, Rectangle.FromLTRB(0, 0, w, h), 3 / 5, False, False)
            opac.Colore = Color.FromArgb(&H20, &H20, &H20)
            opac.OverRideColor = False
            bmp.Save(nomeFile_Anteprima, ImageFormat.Bmp)
            g.Dispose()
            bmp.Dispose()
            Return Err.Number = 0
        End Function

        Public Enum E_TIPO_ANTEPRIMA
            COMPLETA = 0
            THUMBNAIL = 1
        End Enum

    End Class

End Namespace
