''' <summary>The screen's scale against 96 dpi (1.25 at 120 dpi), by which the archive screens widen their columns and hit areas.</summary>
Partial Public Class ClGlobal
    Public Shared ReadOnly Property RapportoSchermo_Larghezza As Single
        Get
            Using g = System.Drawing.Graphics.FromHwnd(IntPtr.Zero)
                Return g.DpiX / 96.0F
            End Using
        End Get
    End Property

    Public Shared ReadOnly Property RapportoSchermo_Altezza As Single
        Get
            Using g = System.Drawing.Graphics.FromHwnd(IntPtr.Zero)
                Return g.DpiY / 96.0F
            End Using
        End Get
    End Property
End Class
