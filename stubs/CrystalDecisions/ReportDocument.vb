' Stand-in for Crystal Reports' ReportDocument: Crystal Reports is a Windows-only renderer that no
' registry serves, so this keeps only what frmReport calls. It renders nothing: it holds the data
' set and the parameter values for the stand-in CrystalReportViewer to list, until it is closed.
Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits System.ComponentModel.Component

        Public ReadOnly Property FileName As String
        Public ReadOnly Property DataSource As DataSet
        Public ReadOnly Property ParameterValues As New Dictionary(Of String, Object)

        ''' <summary>Fails as the real one does when the report file is missing.</summary>
        Public Sub Load(ByVal path As String)
            If Not IO.File.Exists(path) Then
                Throw New IO.FileNotFoundException("Load report failed.", path)
            End If
            _FileName = path
        End Sub

        Public Sub SetDataSource(ByVal dataSet As DataSet)
            _DataSource = dataSet
        End Sub

        Public Sub SetParameterValue(ByVal name As String, ByVal value As Object)
            ParameterValues(name) = value
        End Sub

        ''' <summary>Unloads the report: its file, data set and parameter values are let go.</summary>
        Public Sub Close()
            _FileName = Nothing
            _DataSource = Nothing
            ParameterValues.Clear()
        End Sub
    End Class

End Namespace
