''' <summary>
''' The map of a municipality (by name, or by coordinates when UtilizzaCoordinate) in a browser window; the map
''' address is the MapsUrl setting of the calling program ({0} = the place searched), none when it is unset.
''' </summary>
Public Class frmMaps
    Inherits System.Windows.Forms.Form

    Public Property CaptureMaps As Boolean
    Public Property Comune As String = ""
    Public Property UtilizzaCoordinate As Boolean
    Public Property Latitudine As Double
    Public Property Longitudine As Double
    ' the address searched with the municipality, and the folder where a captured map (CaptureMaps) is saved
    Public Property Indirizzo As String = ""
    Public Property Civico As String = ""
    Public Property folder As String = ""
    ' raised with the file of the map captured
    Public Event aggiorna(ByVal nomeImmagine As String)
    Private ReadOnly browser As New System.Windows.Forms.WebBrowser With {.Dock = System.Windows.Forms.DockStyle.Fill, .ScriptErrorsSuppressed = True}

    Public Sub New(ByVal titolo As String)
        Text = titolo
        Size = New System.Drawing.Size(900, 700)
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Controls.Add(browser)
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        Dim url As String = System.Configuration.ConfigurationManager.AppSettings("MapsUrl")
        If String.IsNullOrEmpty(url) Then Return
        Dim luogo As String = If(UtilizzaCoordinate, Latitudine.ToString(Globalization.CultureInfo.InvariantCulture) & "," & Longitudine.ToString(Globalization.CultureInfo.InvariantCulture), String.Join(" ", New String() {Indirizzo, Civico, Comune}).Trim)
        browser.Navigate(String.Format(url, Uri.EscapeDataString(luogo)))
    End Sub

    Protected Overrides Sub OnFormClosing(e As System.Windows.Forms.FormClosingEventArgs)
        If CaptureMaps AndAlso folder <> "" AndAlso browser.Width > 0 AndAlso browser.Height > 0 Then
            Dim nome As String = IO.Path.Combine(folder, "mappa.png")
            Using bm As New System.Drawing.Bitmap(browser.Width, browser.Height)
                browser.DrawToBitmap(bm, New System.Drawing.Rectangle(0, 0, bm.Width, bm.Height))
                bm.Save(nome, System.Drawing.Imaging.ImageFormat.Png)
            End Using
            RaiseEvent aggiorna(nome)
        End If
        MyBase.OnFormClosing(e)
    End Sub
End Class
