''' <summary>
''' The quotation layout behind "Print - Suv.". Its .rpt design is not part of this source.
''' </summary>
Public Class OEPrntSQTSurv
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
