' Stand-in for the ERP's sales-order module: shows a small window naming the document (LINKDOC)
' that the calling module handed it.
Public Class ModuleMain
    Public Function Execute(ByVal pass As String, ByVal callType As String) As String
        Dim first As Integer = InStr(pass, "<LINKDOC>") + Len("<LINKDOC>")
        Dim linkDoc As String = Mid(pass, first, InStr(pass, "</LINKDOC>") - first)
        Using frm As New Form With {.Name = "SalesOrder", .Text = "Sales Order", .Size = New Drawing.Size(320, 120)}
            frm.Controls.Add(New Label With {.Name = "LinkDoc", .Text = "Sales order for quotation " & linkDoc, .Dock = DockStyle.Fill})
            frm.ShowDialog()
        End Using
        Return ""
    End Function
End Class
