' Declares the keyboard-input and invalidation delegate signatures and the snap, layer-index and
' state enumerations for the drawing user control.
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub InputTastieraEventHandler(Testo As String)

    Public Delegate Sub InvalidaCalcoloEventHandler(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Each nonzero value is a distinct power of two, so modes combine with Or and test with And;
    ''' Ortho Or Griglia gives 10.
    ''' </summary>
    Public Enum E_SNAP
        Nessuno = 0
        Ortho = 2
        Punti = 4
        Griglia = 8
        XY = 16
        Vicino = 32
    End Enum

    Public Enum E_LAYER_INDEXES
        Contorni = 2
        Materiali = 1
        Infittimenti = 3
        CC = 4
        SegmentiCalcolo = 5
        Quote = 6
        CallOut = 7
    End Enum

    Public Enum E_STATO
        Rigenera = 0
        Editing = 1
    End Enum

End Class
