' Adds a DevComponents CheckBoxX field to the partial ctrParete user control, declared WithEvents
' so other parts of the class can handle its events.
Imports TERMOLOG.Strumenti

Imports System.Xml.XPath
Imports System.Data.SqlServerCe
Imports Bralerex.XCAD2D
Imports TERMOLOG.Archivi
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports TERMOLOG.Viewer
Imports devDept.Eyeshot.Entities
Imports Newtonsoft.Json

Imports TERMOLOG.IG.Utility
Imports TERMOLOG.IG.RensaTra


Namespace TERMOLOG.IG
Partial Public Class ctrParete
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Because the field is WithEvents, any Handles clauses bound to it move to each new control
    ''' instance assigned here, and stop receiving the old instance's events.
    ''' </summary>
    Public WithEvents chkAggettiAuto As DevComponents.DotNetBar.Controls.CheckBoxX

#Region "Eventi"

#End Region

End Class
End Namespace
