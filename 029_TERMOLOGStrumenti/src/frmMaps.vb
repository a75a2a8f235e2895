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
        Dim luogo As String = If(UtilizzaCoordinate, Latitudine.ToString(Globalization.CultureInfo.InvariantCulture) & "," & Longitudine.ToString(Globalization.CultureInfo.InvariantCulture), Comune)
        browser.Navigate(String.Format(url, Uri.EscapeDataString(luogo)))
    End Sub
End Class
