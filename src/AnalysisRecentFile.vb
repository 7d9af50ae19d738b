' Records an item reopened from the dashboard and rebuilds it on demand. IsJob checks whether the
' stored location is a file with the job extension, and Image uses that to pick the icon. Both
' reopen paths cast Location to IFileLocation, convert it to a report definition and pass it to
' Dashboard.Abrir or AbrirAsync, so they require a file location.
Option Strict On
Option Explicit On
Option Infer On

Imports Sydadex.Common
Imports Sydadex.Sql

''' <summary>
''' Almacena información de un elemento que se ha abierto/minado/... desde el Dashboard.
''' </summary>
Public Class AnalysisRecentFile : Inherits RecentFile : Implements IAnalysisRecentFile

    Public ReadOnly Property IsJob As Boolean
        Get
            ' AndAlso short-circuits, so the cast runs only once Location is known to be an
            ' IFileLocation.
            Return TypeOf Me.Location Is IFileLocation AndAlso
                   Me.Location.Cast(Of IFileLocation)().FileExtension = FileExtensions.SydadexJob
        End Get
    End Property

    Public ReadOnly Property Image As Images32
        Get
            ' Jobs get the Project icon; every other entry, including non-file locations, gets
            ' ReportDefinition.
            Return If(IsJob, Images32.Project, Images32.ReportDefinition)
        End Get
    End Property

    Protected Overrides Function ObjetoReciente() As Object
        Dim rd = Me.Location.Cast(Of IFileLocation)().ToReportDefinition
        Return Dashboard.Abrir(rd)
    End Function

    Protected Overrides Async Function ObjetoRecienteAsync(token As Threading.CancellationToken) _
                                                    As Task(Of Object)
        Dim rd = Me.Location.Cast(Of IFileLocation)().ToReportDefinition
        ' The token is forwarded so cancellation reaches the dashboard open.
        Return Await Dashboard.AbrirAsync(rd, token)
    End Function

End Class ' AnalysisRecentFile
