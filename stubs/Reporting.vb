' Stand-in for the reporting engine and its web viewer, not the real library: a report's text
' boxes are evaluated against each row of its DataTable and shown as a plain HTML table.
Imports System.Web
Imports System.Web.UI

Namespace Telerik.Reporting
    Public Class TextBox
        Public Property Value As String
    End Class

    Public Class Report
        Public Property DataSource As Object
        Public ReadOnly Property Items As New List(Of TextBox)
    End Class
End Namespace

Namespace Telerik.Reporting.Processing
    Public Class ReportProcessor
        ' One array of cell texts per data row, one cell per text box.
        Public Function Process(ByVal report As Telerik.Reporting.Report) As List(Of String())
            Dim rows As New List(Of String())
            For Each row As DataRow In CType(report.DataSource, DataTable).Rows
                rows.Add(report.Items.Select(Function(box) Evaluate(box.Value, row)).ToArray())
            Next
            Return rows
        End Function

        Private Shared Function Evaluate(ByVal value As String, ByVal row As DataRow) As String
            If value.StartsWith("=Fields.") Then Return Convert.ToString(row(value.Substring(8)))
            Return value
        End Function
    End Class
End Namespace

Namespace Telerik.ReportViewer.WebForms
    Public Class ReportViewer
        Inherits Control

        Public Property Report As Telerik.Reporting.Report

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            If Report Is Nothing Then Return
            writer.Write("<table>")
            For Each cells As String() In New Telerik.Reporting.Processing.ReportProcessor().Process(Report)
                writer.Write("<tr>")
                For Each cell As String In cells
                    writer.Write("<td>" & HttpUtility.HtmlEncode(cell) & "</td>")
                Next
                writer.Write("</tr>")
            Next
            writer.Write("</table>")
        End Sub
    End Class
End Namespace
