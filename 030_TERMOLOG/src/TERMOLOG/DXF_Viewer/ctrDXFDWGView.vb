Namespace TERMOLOG.DXF_Viewer
''' <summary>
''' Shows the DXF/DWG model set in modello, fitted to the control with the same margin DxfPreview
''' uses (written for part 016's import wizard, which names it; the control was not in the files).
''' </summary>
Public Class ctrDXFDWGView
    Inherits UserControl

    Private mModello As WW.Cad.Model.DxfModel

    Public Sub New()
        DoubleBuffered = True
        BackColor = Color.White
    End Sub

    Public Property modello As WW.Cad.Model.DxfModel
        Get
            Return mModello
        End Get
        Set(value As WW.Cad.Model.DxfModel)
            mModello = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If mModello Is Nothing OrElse Width < 1 OrElse Height < 1 Then Exit Sub
        Dim h_cad As New WW.Cad.Drawing.GDI.GDIGraphics3D(WW.Cad.Drawing.GraphicsConfig.WhiteBackgroundCorrectForBackColor)
        h_cad.CreateDrawables(mModello)
        Dim bo As New WW.Math.Bounds3D
        h_cad.BoundingBox(bo, WW.Math.Matrix4D.Identity)
        If Not bo.Initialized Then Exit Sub
        Dim m As Double = Width * 0.125
        h_cad.To2DTransform = WW.Cad.Base.DxfUtil.GetScaleTransform(bo.Corner1, bo.Corner2, bo.Center, New WW.Math.Point3D(m, Height - m, 0), New WW.Math.Point3D(Width - m, m, 0), New WW.Math.Point3D(Width / 2, Height / 2, 0))
        h_cad.Draw(e.Graphics, ClientRectangle)
    End Sub
End Class
End Namespace
