' Holds per-user analysis settings tied to a settings file, exposed through the shared Current
' instance loaded once by Read. Whether the entry assembly is the viewer decides both which file
' is used and the starting ReadOnlyMode. Preferred catalog languages are not held here but
' forwarded to RecentCatalog.
Option Strict On
Option Explicit On
Option Infer On

Imports System.IO
Imports Sydadex.Common
Imports Sydadex.Sql

<SDL("ANALYSIS USER PROPERTIES")>
<ObsoleteName("USER PROPERTIES")>
Public Class AnalysisUserProperties : Inherits UserProperties(Of AnalysisRecentFile)

    ''' <summary>
    ''' Filled by Read from the file chosen in _FicheroSettings when the shared members initialise.
    ''' </summary>
    Public Shared ReadOnly Property Current As AnalysisUserProperties = Read()

    Private _ReadOnlyMode As Boolean
    Public Property ReadOnlyMode As Boolean
        Get
            Return _ReadOnlyMode
        End Get
        Set(value As Boolean)
            _ReadOnlyMode = value
        End Set
    End Property

    ''' <summary>
    ''' A Nothing catalog reads as Languages.Unknown and a write to it is ignored.
    ''' </summary>
    <NoSerialize>
    Default Public Property IdiomaPreferidoDelCatalogo(cat As ICommonCatalog) As Languages
        Get
            Return If(cat Is Nothing,
                      Languages.Unknown,
                      RecentCatalog.GetCatalogPreferredLanguage(cat))
        End Get

        Set(value As Languages)
            If cat IsNot Nothing Then RecentCatalog.ChangeCatalogPreferredLanguage(cat, value)
        End Set
    End Property

    Public Sub New()
        Me.ReadOnlyMode = EntryAssembly.IsSydadexViewer
    End Sub

    ''' <summary>
    ''' Shared so the shared Read can pick the file before any instance exists; FicheroSettings
    ''' returns the same file.
    ''' </summary>
    Private Shared ReadOnly Property _FicheroSettings As FileInfo
        Get
            Return If(EntryAssembly.IsSydadexViewer,
                      Files.AnalysisViewerConfiguration,
                      Files.AnalysisConfiguration)
        End Get
    End Property

    Protected Overrides ReadOnly Property FicheroSettings As FileInfo
        Get
            Return _FicheroSettings
        End Get
    End Property

    Private Shared Function Read() As AnalysisUserProperties
        ' Passing the concrete type lets the generic base Read return an AnalysisUserProperties.
        Return UserProperties(Of AnalysisRecentFile).Read(Of AnalysisUserProperties)(_FicheroSettings)
    End Function

End Class
