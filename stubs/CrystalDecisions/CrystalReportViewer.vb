' Stand-in for the Crystal Reports viewer: setting ReportSource lists the report's parameter
' values above a grid of its rows, so a person sees what the module computed.
Imports CrystalDecisions.CrystalReports.Engine

Namespace Windows.Forms

    Public Enum ToolPanelViewType
        None
    End Enum

    Public Class CrystalReportViewer
        Inherits Global.System.Windows.Forms.UserControl

        Private ReadOnly parameters As New ListBox With {.Dock = DockStyle.Top}
        Private ReadOnly rows As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
        Private mReportSource As Object

        ''' <summary>
        ''' In this stub these display switches and selection formulas are only stored, while the
        ''' real viewer uses them to show or hide its toolbar, buttons and status bar and to filter
        ''' records.
        ''' </summary>
        Public Property ShowGotoPageButton As Boolean
        Public Property DisplayToolbar As Boolean
        Public Property EnableToolTips As Boolean
        Public Property DisplayStatusBar As Boolean
        Public Property ShowZoomButton As Boolean
        Public Property EnableDrillDown As Boolean
        Public Property ShowCloseButton As Boolean
        Public Property ToolPanelView As ToolPanelViewType
        Public Property ActiveViewIndex As Integer
        Public Property SelectionFormula As String
        Public Property ViewTimeSelectionFormula As String

        Public Sub New()
            Controls.Add(rows)
            Controls.Add(parameters)
        End Sub

        Public Property ReportSource As Object
            Get
                Return mReportSource
            End Get
            Set(ByVal value As Object)
                mReportSource = value
                Dim report As ReportDocument = TryCast(value, ReportDocument)
                parameters.Items.Clear()
                rows.DataSource = Nothing
                If report Is Nothing Then Return
                For Each parameter As KeyValuePair(Of Integer, Object) In report.ParameterValues
                    parameters.Items.Add(parameter.Key & ": " & Convert.ToString(parameter.Value))
                Next
                rows.DataSource = report.DataSource
            End Set
        End Property
    End Class

End Namespace
