''' <summary>
''' The quotation layout behind "Print - ZenmeVia". Its .rpt design is not part of this source.
''' </summary>
Public Class OEPrntSQTAA
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
