' Holds part of the drawing control's state as properties. Setting the database name re-runs the
' form initialisation. Setting the state also resets the viewport's selection handling.
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.PontiTermici
Imports RensaTra
Imports devDept.Graphics
Imports BRALEREX.ModConst
Imports TERMOLOG.Archivi
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.Strumenti

Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

    Public Property Modificato As Boolean
    Private WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Public Property AngoloRotazione As Double


    Public Property NomeDB() As String
        Set(value As String)
            Me._pnomeDB = value

            ' Every assignment runs initForm, even when the new name equals the old one.
            initForm()

        End Set
        Get
            Return _pnomeDB
        End Get
    End Property





    Property Stato() As E_STATO
        Get
            Return Me._Stato
        End Get
        Set(value As E_STATO)
            Me._Stato = value

            ' The action mode is reset the same way whatever the new state is.
            ViewportLayout1.ActionMode = actionType.SelectVisibleByPickDynamic

            Me.ViewportLayout1.Entities.ClearSelection()

            ' Invalidate makes the viewport repaint, so the cleared selection shows at once.
            Me.ViewportLayout1.Invalidate()

        End Set
    End Property


End Class
