' Stand-in for Microsoft.Reporting.WinForms: only the types and members the program calls. The
' viewer shows the ReportTitle, ReportRange and UserID parameters above a grid of the rows of its
' first data source that has a value (one column per public property of the row class). It reads
' no report definition and does no grouping.

Namespace Microsoft.Reporting.WinForms

    Public Class ReportDataSource
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class ReportParameter
        Friend ReadOnly Name As String
        Friend ReadOnly Value As String

        Public Sub New(ByVal name As String, ByVal value As String)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

    Public Class LocalReport
        Friend Parameters As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public ReadOnly Property DataSources As New System.Collections.ObjectModel.Collection(Of ReportDataSource)
        ''' <summary>Kept as given; the stand-in reads no report definition.</summary>
        Public Property ReportEmbeddedResource As String

        Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
            For Each p As ReportParameter In parameters
                Me.Parameters(p.Name) = p.Value
            Next
        End Sub
    End Class

    Public Class ReportViewer
        Inherits UserControl
        Private _title As New Label With {.Dock = DockStyle.Top, .Height = 26, .Font = New Font("Tahoma", 12.0!, FontStyle.Bold)}
        Private _range As New Label With {.Dock = DockStyle.Top, .Height = 18}
        Private _user As New Label With {.Dock = DockStyle.Top, .Height = 18}
        Private _grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AutoGenerateColumns = True, .BackgroundColor = Color.White, .RowHeadersVisible = False}

        Public Property LocalReport As New LocalReport
        Public Property ShowPrintButton As Boolean = True

        Public Sub New()
            BackColor = Color.White
            ' Added in reverse so that the title ends up on top.
            Controls.Add(_grid)
            Controls.Add(_user)
            Controls.Add(_range)
            Controls.Add(_title)
        End Sub

        ''' <summary>Empties the report: no data sources, no parameters, no resource.</summary>
        Public Sub Reset()
            LocalReport = New LocalReport
            RefreshReport()
        End Sub

        Public Sub RefreshReport()
            Dim params As Dictionary(Of String, String) = LocalReport.Parameters
            _title.Text = If(params.ContainsKey("ReportTitle"), params("ReportTitle"), LocalReport.ReportEmbeddedResource)
            _range.Text = If(params.ContainsKey("ReportRange"), params("ReportRange"), "")
            _user.Text = If(params.ContainsKey("UserID"), params("UserID"), "")
            _grid.DataSource = Nothing
            For Each ds As ReportDataSource In LocalReport.DataSources
                If ds.Value IsNot Nothing Then
                    _grid.DataSource = ds.Value
                    Exit For
                End If
            Next
        End Sub
    End Class

End Namespace
