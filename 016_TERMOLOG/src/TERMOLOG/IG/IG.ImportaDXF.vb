' Works out the drawing extent of the current level's background, reads single parameters out of
' semicolon-separated text, and exposes the DXF entry points of the control. DXF_Ingombro reads
' pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF and, as a side effect, loads that
' background's layer dictionary into the shared pDizionarioLayer field. The two recognition
' commands check that a background file is loaded, then switch the control's mode and refresh it.
' Every import overload ends in DXF_ImportaNEW: the one-argument overload fills in the defaults,
' and DXF_ImoprtaIlPrimo passes an empty file name.
#Region "Imports"

Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports My.Resources
Imports TERMOLOG.Archivi.Edificio
Imports media = System.Math
Imports TERMOLOG.Strumenti
Imports W = WW.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.Programma
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices
Imports devDept.Serialization
Imports devDept.Graphics
Imports TERMOLOG.Archivi.DatiAmbiente
Imports TERMOLOG.Archivi.DXF
Imports WW
Imports WW.Drawing
Imports WW.Cad.IO
Imports WW.Cad.Model.Tables
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model
Imports WW.Cad.Drawing
Imports WW.Drawing.WinForms
Imports System.Windows

#End Region
Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl


#Region "DXF"

    ''' <summary>
    ''' Returns the bounding rectangle of the current level's background in drawing coordinates. It
    ''' returns an empty rectangle at the origin if there is no background, the background is
    ''' hidden, or no visible line or text was found.
    ''' </summary>
    Public Function DXF_Ingombro() As RectangleF

        On Error Resume Next

        ' The min/max values start at opposite extremes so that the first point counted sets both
        ' bounds. Any value still at its sentinel is reset to 0 further down.
        Dim minX As Single = Single.MaxValue
        Dim maxX As Single = Single.MinValue
        Dim minY As Single = Single.MaxValue
        Dim maxY As Single = Single.MinValue

        If Not pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF Is Nothing Then

            ' A hidden background contributes no extent, so the method returns early and skips the
            ' layer scan.
            If Not pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.Visibile Then
                Return New RectangleF(0, 0, 0, 0)
            End If

            ' A bitmap background is centred on the origin. For example, a BMPSize of 200×100
            ' gives minX -100, maxX 100, minY -50 and maxY 50, so the result is RectangleF(-100,
            ' -50, 200, 100).
            If Not pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF Is Nothing AndAlso pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.IsBMP Then

                minX = -pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.BMPSize.Width / 2
                maxX = pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.BMPSize.Width / 2
                minY = -pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.BMPSize.Height / 2
                maxY = pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.BMPSize.Height / 2

            Else


                ' Loading the layer dictionary here also changes the shared pDizionarioLayer
                ' field. After this call, other code that reads the field sees the layers of the
                ' current level.
                pDizionarioLayer = pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.DizionarioLayer

                Dim isvisibile As Boolean = False


                If pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee IsNot Nothing Then
                    For t As Integer = 0 To pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee.Length - 1
                        ' Lines with an empty layer name are never counted in the extent.
                        If pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(t).Layer = "" Then

                        Else

                            isvisibile = isvisibile


                            If pDizionarioLayer.ContainsKey(pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(t).Layer) Then
                                isvisibile = pDizionarioLayer(pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(t).Layer)
                            End If


                            If isvisibile Then
                                ' Both endpoints p1 and p2 widen the bounds, so a line's full span
                                ' is covered whatever its direction.
                                minX = media.Min(pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(t).p1.X, minX)
                                maxX = media.Max(pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(t).p1.X, maxX)
                                minY = media.Min(pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(t).p1.Y, minY)
                                maxY = media.Max(pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(t).p1.Y, maxY)

                                minX = media.Min(pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(t).p2.X, minX)
                                maxX = media.Max(pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(t).p2.X, maxX)
                                minY = media.Min(pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(t).p2.Y, minY)
                                maxY = media.Max(pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(t).p2.Y, maxY)
                            End If
                        End If
                    Next
                End If

                ' Only a text's anchor point p is counted. The size and reach of the rendered
                ' string do not widen the rectangle.
                If pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListTesti IsNot Nothing Then
                    For t As Integer = 0 To pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListTesti.Count - 1

                        isvisibile = pDizionarioLayer(pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListTesti(t).Layer)

                        If isvisibile Then
                            minX = media.Min(pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListTesti(t).p.X, minX)
                            maxX = media.Max(pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListTesti(t).p.X, maxX)
                            minY = media.Min(pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListTesti(t).p.Y, minY)
                            maxY = media.Max(pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListTesti(t).p.Y, maxY)
                        End If
                    Next
                End If
            End If
        End If

        ' Each coordinate is reset on its own when nothing updated it. This keeps Single.MaxValue
        ' and Single.MinValue out of the width and height subtraction below.
        If minX = Single.MaxValue Then minX = 0
        If minY = Single.MaxValue Then minY = 0
        If maxX = Single.MinValue Then maxX = 0
        If maxY = Single.MinValue Then maxY = 0

        Return New RectangleF(minX, minY, maxX - minX, maxY - minY)
    End Function

    ''' <summary>
    ''' Finds the first "key=value" entry in a ';'-separated string that matches the requested type,
    ''' and returns its value with '.' replaced by Sep_Dec(). It returns "" if there is no match.
    ''' For example, "S=0.25; H = 2.7" with type H gives "2.7", with the separator converted.
    ''' </summary>
    Private Function DXF_Importa_GetParametro(stringa As String, tipo As E_TIPO_PARAMETRO_DXF) As String

        On Error Resume Next

        Dim sp As String() = stringa.Split(";"c)
        Dim res As String = ""

        For t As Integer = 0 To sp.Length - 1
            ' Spaces are removed only from entries that contain '=', so " H = 2.7" becomes "H=2.7"
            ' before the prefix test.
            If sp(t).Contains("=") Then
                sp(t) = sp(t).Replace(" ", "")
                ' Keys are matched case-insensitively through ToUpper, but the value keeps its
                ' original case. Because each test includes the '=', type H does not match an
                ' "HT=" entry, and type L does not match "LN=".
                If tipo = E_TIPO_PARAMETRO_DXF.S AndAlso sp(t).ToUpper.StartsWith("S=") Then
                    ' The value is the text between the first and second '='. Anything after a
                    ' second '=' is dropped.
                    res = sp(t).Split("="c)(1)
                    res = res.Replace(".", Sep_Dec())
                    Exit For
                End If
                If tipo = E_TIPO_PARAMETRO_DXF.RW AndAlso sp(t).ToUpper.StartsWith("RW=") Then
                    res = sp(t).Split("="c)(1)
                    res = res.Replace(".", Sep_Dec())
                    Exit For
                End If
                If tipo = E_TIPO_PARAMETRO_DXF.LN AndAlso sp(t).ToUpper.StartsWith("LN=") Then
                    res = sp(t).Split("="c)(1)
                    res = res.Replace(".", Sep_Dec())
                    Exit For
                End If
                If tipo = E_TIPO_PARAMETRO_DXF.U AndAlso sp(t).ToUpper.StartsWith("U=") Then
                    res = sp(t).Split("="c)(1)
                    res = res.Replace(".", Sep_Dec())
                    Exit For
                End If
                If tipo = E_TIPO_PARAMETRO_DXF.H AndAlso sp(t).ToUpper.StartsWith("H=") Then
                    res = sp(t).Split("="c)(1)
                    res = res.Replace(".", Sep_Dec())
                    Exit For
                End If
                If tipo = E_TIPO_PARAMETRO_DXF.HT AndAlso sp(t).ToUpper.StartsWith("HT=") Then
                    res = sp(t).Split("="c)(1)
                    res = res.Replace(".", Sep_Dec())
                    Exit For
                End If
                If tipo = E_TIPO_PARAMETRO_DXF.L AndAlso sp(t).ToUpper.StartsWith("L=") Then
                    res = sp(t).Split("="c)(1)
                    res = res.Replace(".", Sep_Dec())
                    Exit For
                End If
                If tipo = E_TIPO_PARAMETRO_DXF.C AndAlso sp(t).ToUpper.StartsWith("C=") Then
                    res = sp(t).Split("="c)(1)
                    res = res.Replace(".", Sep_Dec())
                    Exit For
                End If
            End If
        Next

        Return res

    End Function

    ''' <summary>
    ''' Imports with scale 1, with the UI shown, and with no preselected layer.
    ''' </summary>
    Private Sub DXF_Importa(nomefile As String)
        DXF_Importa(nomefile, 1, False, "")
    End Sub


    ''' <summary>
    ''' Starts recognition of rooms from the loaded DXF. It needs a background with a non-empty
    ''' FileName; otherwise it only shows an information message and leaves the mode unchanged.
    ''' </summary>
    Public Sub DXF_FromDXFToLocale()

        On Error Resume Next

        If pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF Is Nothing Then
            MsgBox(Per_usare_questa_funzione_devi, MsgBoxStyle.Information, Attenzione)
        Else
            If pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.FileName = "" Then
                MsgBox(Per_usare_questa_funzione_devi, MsgBoxStyle.Information, Attenzione)
            Else

                ' The mode is changed before Aggiorna, so the refresh already runs in recognition
                ' mode.
                Modo_Cambia(E_MODO.E_RICONOSCI_LOCALE_DADXF)

                Aggiorna(False)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Same checks and sequence as DXF_FromDXFToLocale, but switches to the zone-recognition mode
    ''' E_RICONOSCI_ZNR_DADXF.
    ''' </summary>
    Public Sub DXF_FromDXFToZNR()

        On Error Resume Next

        If pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF Is Nothing Then
            MsgBox(Per_usare_questa_funzione_devi, MsgBoxStyle.Information, Attenzione)
        Else
            If pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.FileName = "" Then
                MsgBox(Per_usare_questa_funzione_devi, MsgBoxStyle.Information, Attenzione)
            Else

                Modo_Cambia(E_MODO.E_RICONOSCI_ZNR_DADXF)

                Aggiorna(False)

            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Passes an empty file name, so the file is not chosen by this call.
    ''' </summary>
    Public Sub DXF_ImoprtaIlPrimo()
        DXF_Importa("")
    End Sub

    ''' <summary>
    ''' Scale, the SaltaUI flag and the preselected layer name are passed unchanged to
    ''' DXF_ImportaNEW, which does all the import work.
    ''' </summary>
    Public Sub DXF_Importa(nomeFile As String, Optional Scala As Single = 1, Optional SaltaUI As Boolean = False, Optional nomeLayerSelezionato As String = "")
        DXF_ImportaNEW(nomeFile, Scala, SaltaUI, nomeLayerSelezionato)
    End Sub

End Class

End Namespace
