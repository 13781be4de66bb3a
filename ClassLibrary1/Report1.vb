''' <summary>
''' Adds three text boxes bound, in order, to the Name, OrderID and OrderAmount fields.
''' </summary>
Public Class Report1
    Inherits Telerik.Reporting.Report

    Public Sub New()
        For Each field As String In {"Name", "OrderID", "OrderAmount"}
            Items.Add(New Telerik.Reporting.TextBox With {.Value = "=Fields." & field})
        Next
    End Sub
End Class
