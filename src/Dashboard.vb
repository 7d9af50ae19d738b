Option Strict On
Option Explicit On
Option Infer On

Public Class Dashboard

    ''' <summary>
    ''' Gives the whole text of the report definition's file, boxed as Object.
    ''' </summary>
    Public Shared Function Abrir(rd As Sydadex.Sql.ReportDefinition) As Object
        Return IO.File.ReadAllText(rd.File.FullName)
    End Function

    ''' <summary>
    ''' The token goes to ReadAllTextAsync, so cancelling it throws OperationCanceledException.
    ''' </summary>
    Public Shared Async Function AbrirAsync(rd As Sydadex.Sql.ReportDefinition, token As Threading.CancellationToken) As Task(Of Object)
        Return Await IO.File.ReadAllTextAsync(rd.File.FullName, token)
    End Function

End Class
