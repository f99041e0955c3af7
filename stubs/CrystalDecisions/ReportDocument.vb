' Stand-in for Crystal Reports' report engine: a report keeps its rows and its parameter values
' so that the viewer stand-in can show them. No .rpt layout is read or rendered.
Namespace CrystalReports.Engine

    Public Class ReportDocument
        Inherits System.ComponentModel.Component
        Friend DataSource As DataTable
        Friend ReadOnly ParameterValues As New SortedDictionary(Of Integer, Object)

        Public Sub SetDataSource(ByVal table As DataTable)
            DataSource = table
        End Sub

        Public Sub SetParameterValue(ByVal index As Integer, ByVal value As Object)
            ParameterValues(index) = value
        End Sub
    End Class

    Public Class ReportClass
        Inherits ReportDocument
    End Class

End Namespace
