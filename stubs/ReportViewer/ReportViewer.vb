' Stand-in for the Microsoft.Reporting.WinForms report viewer, which no package registry here serves.
' It renders nothing: RefreshReport lists, as text, the report file, the parameters and the rows of
' each data source that the program handed it, so the figures can be read on screen.
Imports System.IO
Imports System.Text

Namespace Microsoft.Reporting.WinForms

    Public Enum ProcessingMode
        Local = 0
        Remote = 1
    End Enum

    Public Class ReportParameter
        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As String

        Public Sub New(ByVal name As String, ByVal value As String)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

    Public Class ReportDataSource
        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As Object

        Public Sub New(ByVal name As String, ByVal dataSourceValue As Object)
            Me.Name = name
            Me.Value = dataSourceValue
        End Sub
    End Class

    Public Class LocalReport
        Public Property ReportPath As String
        Public ReadOnly Property DataSources As New List(Of ReportDataSource)
        Public ReadOnly Property Parameters As New List(Of ReportParameter)

        Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
            For Each p As ReportParameter In parameters
                Me.Parameters.RemoveAll(Function(x) x.Name = p.Name)
                Me.Parameters.Add(p)
            Next
        End Sub
    End Class

    Public Class ReportViewer
        Inherits UserControl

        Private ReadOnly txtReport As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill}

        Public Property ProcessingMode As ProcessingMode
        Public Property DocumentMapWidth As Integer
        Public Property LocalReport As New LocalReport

        Public Sub New()
            Controls.Add(txtReport)
        End Sub

        Public Sub Reset()
            LocalReport = New LocalReport
            txtReport.Clear()
        End Sub

        ''' <summary>
        ''' Unlike the real viewer, which processes and renders the report definition, this stub
        ''' writes a plain-text listing of the file name, the parameters and the DataTable rows; a
        ''' data source that is not a DataTable is listed by name only.
        ''' </summary>
        Public Sub RefreshReport()
            txtReport.Text = Render()
        End Sub

        Private Function Render() As String
            Dim sb As New StringBuilder
            If Not File.Exists(LocalReport.ReportPath) Then
                Return "Erro: o relatório '" & LocalReport.ReportPath & "' não foi encontrado."
            End If
            sb.AppendLine(Path.GetFileName(LocalReport.ReportPath))
            For Each p As ReportParameter In LocalReport.Parameters
                sb.AppendLine(p.Name & ": " & p.Value)
            Next
            For Each ds As ReportDataSource In LocalReport.DataSources
                sb.AppendLine().AppendLine("[" & ds.Name & "]")
                Dim table As DataTable = TryCast(ds.Value, DataTable)
                If table Is Nothing Then Continue For
                Dim cols As New List(Of String)
                For Each c As DataColumn In table.Columns
                    cols.Add(c.ColumnName)
                Next
                sb.AppendLine(String.Join(vbTab, cols))
                For Each r As DataRow In table.Rows
                    sb.AppendLine(String.Join(vbTab, r.ItemArray))
                Next
            Next
            Return sb.ToString()
        End Function
    End Class

End Namespace
