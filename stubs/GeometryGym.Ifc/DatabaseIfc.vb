' Stand-in for GeometryGym.Ifc.DatabaseIfc: holds the model's entities; WriteFile writes them as an IFC4 STEP physical file (HEADER and DATA sections).
Namespace GeometryGym.Ifc
    Public Class DatabaseIfc
        Private ReadOnly mEntities As New List(Of BaseClassIfc)
        Private ReadOnly mView As ModelView
        Private mContext As BaseClassIfc

        ''' <summary>The name written in FILE_NAME; the file's own name when not set.</summary>
        Public Property FileName As String
        Public ReadOnly Property Factory As New FactoryIfc

        Public Sub New(generate As Boolean, view As ModelView)
            mView = view
        End Sub

        Friend Sub Add(entity As BaseClassIfc)
            mEntities.Add(entity)
            entity.StepId = mEntities.Count
        End Sub

        ''' <summary>The 3D model context every shape representation refers to, made at first use.</summary>
        Friend ReadOnly Property Context As BaseClassIfc
            Get
                If mContext Is Nothing Then
                    Dim wcs As New IfcAxis2Placement3D(New IfcCartesianPoint(Me, 0, 0, 0))
                    mContext = New StepLine(Me, "IFCGEOMETRICREPRESENTATIONCONTEXT", [STEP].StepFormat.Args(Nothing, "Model", 3, 0.00001, wcs, Nothing))
                End If
                Return mContext
            End Get
        End Property

        Public Sub WriteFile(path As String)
            Dim lines As New List(Of String)
            For Each e As BaseClassIfc In mEntities
                lines.Add("#" & e.StepId & "= " & e.StepKeyword & "(" & e.StepArgs() & ");")
            Next
            Dim n As Integer = mEntities.Count
            For Each e As BaseClassIfc In mEntities
                For Each r As String In e.StepRelations()
                    n += 1
                    lines.Add("#" & n & "= " & r & ";")
                Next
            Next
            Using w As New System.IO.StreamWriter(path, False, System.Text.Encoding.ASCII)
                w.WriteLine("ISO-10303-21;")
                w.WriteLine("HEADER;")
                w.WriteLine("FILE_DESCRIPTION(('ViewDefinition [" & mView.ToString() & "]'),'2;1');")
                w.WriteLine("FILE_NAME(" & [STEP].StepFormat.Args(If(FileName, System.IO.Path.GetFileName(path)), DateTime.Now.ToString("s"), {""}, {If(Factory.ApplicationDeveloper, "")}, "GeometryGym.Ifc stand-in", Factory.ApplicationFullName, "") & ");")
                w.WriteLine("FILE_SCHEMA(('IFC4'));")
                w.WriteLine("ENDSEC;")
                w.WriteLine("DATA;")
                lines.ForEach(AddressOf w.WriteLine)
                w.WriteLine("ENDSEC;")
                w.WriteLine("END-ISO-10303-21;")
            End Using
        End Sub
    End Class
End Namespace
