' Stand-in for Syncfusion.Windows.Forms.Diagram.ConnectorTool: which connector the controller draws by default.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Enum ConnectorTool
        NormalConnector
        OrgLineConnector
        OrthogonalConnector
    End Enum
End Namespace
