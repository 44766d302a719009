' Stand-in for Crystal Reports' viewer control: no layout engine, no printing, no export. Given a
' ReportDocument it lists, read-only, the report's parameters with their values and the rows of
' each table of its data source.
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.Control

        Private ReadOnly view As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill,
            .ScrollBars = ScrollBars.Both, .WordWrap = False, .Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 9)}
        Private source As Object

        Public Sub New()
            Controls.Add(view)
        End Sub

        Public Property ActiveViewIndex As Integer
        Public Property BorderStyle As BorderStyle

        Public Property ReportSource As Object
            Get
                Return source
            End Get
            Set(ByVal value As Object)
                source = value
                ' Unlike the real viewer, which also takes a report file path as a string,
                ' anything but a ReportDocument shows empty text here, though the getter still
                ' returns the value as set.
                view.Text = Describe(TryCast(value, ReportDocument))
            End Set
        End Property

        ''' <summary>The text the viewer shows for a report.</summary>
        Public ReadOnly Property ReportText As String
            Get
                Return view.Text
            End Get
        End Property

        Private Shared Function Describe(ByVal report As ReportDocument) As String
            If report Is Nothing Then Return ""
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("Report: " & IO.Path.GetFileName(report.FileName))
            sb.AppendLine()
            For Each p In report.ParameterValues
                sb.AppendLine(p.Key & ": " & Convert.ToString(p.Value).Replace(vbCrLf, ", "))
            Next
            If report.DataSource IsNot Nothing Then
                For Each table As DataTable In report.DataSource.Tables
                    sb.AppendLine()
                    sb.AppendLine("[" & table.TableName & "]")
                    sb.AppendLine(String.Join(" | ", table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
                    For Each row As DataRow In table.Rows
                        sb.AppendLine(String.Join(" | ", row.ItemArray.Select(Function(v) Convert.ToString(v).Trim)))
                    Next
                Next
            End If
            Return sb.ToString
        End Function
    End Class

End Namespace
