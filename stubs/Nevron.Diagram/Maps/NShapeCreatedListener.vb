' Stand-in for Nevron.Diagram.Maps.NShapeCreatedListener: told of each element made while importing a map; returning False drops the importer's own element.
Namespace Nevron.Diagram.Maps
    Public MustInherit Class NShapeCreatedListener
        Public Overridable Function OnPolylineCreated(element As NDiagramElement, mapFeature As NMapFeature) As Boolean
            Return True
        End Function

        Public Overridable Function OnMultiPolylineCreated(element As NDiagramElement, mapFeature As NMapFeature) As Boolean
            Return True
        End Function

        Public Overridable Function OnPolygonCreated(element As NDiagramElement, mapFeature As NMapFeature) As Boolean
            Return True
        End Function

        Public Overridable Function OnMultiPolygonCreated(element As NDiagramElement, mapFeature As NMapFeature) As Boolean
            Return True
        End Function

        Public Overridable Function OnPolygonLabelCreated(label As NMapPolygonLabel, mapFeature As NMapFeature) As Boolean
            Return True
        End Function

        Public Overridable Function OnMultiPointCreated(element As NDiagramElement, mapFeature As NMapFeature) As Boolean
            Return True
        End Function

        Public Overridable Function OnPointCreated(pointLabel As NMapPointLabel, mapFeature As NMapFeature) As Boolean
            Return True
        End Function
    End Class
End Namespace
