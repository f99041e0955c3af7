''' <summary>
''' The quotation layout behind "Print - LetrHead". Its .rpt design is not part of this source.
''' </summary>
Public Class OEPrntSQTLH
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
