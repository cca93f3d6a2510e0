' Stand-in for the ComponentOne C1.C1Report and C1.Win.C1Report namespaces (not obtainable here): InFoDat only
' imports them and uses none of their types, so each holds one empty placeholder type for its Imports to resolve.

Namespace C1.C1Report
    Public NotInheritable Class C1Report
    End Class
End Namespace

Namespace C1.Win.C1Report
    Public NotInheritable Class C1ReportViewer
    End Class
End Namespace
