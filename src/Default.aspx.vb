' On first load the page builds a one-row in-memory table, binds it as the data of a new Report1
' and shows that report in ReportViewer1; Button1 repeats this with a fresh value.
Imports ClassLibrary1
Imports Telerik.Reporting.Processing
Public Class _Default
    Inherits System.Web.UI.Page

    Public Sub New()
        AddHandler Me.Load, AddressOf Page_Load
    End Sub

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Postbacks skip this call, because a Button1 click already reaches Button1_Click through
        ' its Handles clause.
        If Not IsPostBack Then Button1_Click(sender, e)
    End Sub

    Public Function GenerateDummyDataSource() As System.Data.DataTable
        Dim objectDataSource As New DataTable()
        ' Create columns
        objectDataSource.Columns.Add("Name", GetType(String))
        objectDataSource.Columns.Add("OrderID", GetType(Int32))
        objectDataSource.Columns.Add("OrderAmount", GetType(Double))

        ' Create rows
        For i As Int32 = 0 To 0
            For j As Int32 = 1 To 1
                ' Xor binds looser than +, so with i=0 and j=1 the seed is (ms Xor 3) Xor 3, which
                ' is just the current millisecond.
                Dim ranGen As New System.Random((Date.Now.Millisecond + i Xor 2 + j) Xor 3)
                ' NextDouble lies in [0,1), so the amount falls in [0,100).
                Dim dValue As Double = ranGen.NextDouble() * 100

                ' OrderID takes i, so the single row gets 0.
                objectDataSource.Rows.Add("John Smith", i, dValue)
            Next j
        Next i

        Return objectDataSource
    End Function


    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim report As New Report1()
        report.DataSource = GenerateDummyDataSource()
        ReportViewer1.Report = report
    End Sub


End Class
