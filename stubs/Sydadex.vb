' Stands in for the Sydadex.Common and Sydadex.Sql libraries, which cannot be had, with only the members ObviDex uses.
Public Class SDLAttribute : Inherits Attribute
    Public ReadOnly Name As String
    Public Sub New(name As String)
        Me.Name = name
    End Sub
End Class
Public Class ObsoleteNameAttribute : Inherits SDLAttribute
    Public Sub New(name As String)
        MyBase.New(name)
    End Sub
End Class
Public Class NoSerializeAttribute : Inherits Attribute
End Class
Public Enum Languages
    Unknown
    Spanish
    English
End Enum
Public Enum Images32
    Project
    ReportDefinition
End Enum
Public Module FileExtensions
    Public Const SydadexJob = ".sdxjob"
End Module
Public Interface ILocation
End Interface
Public Interface IFileLocation : Inherits ILocation
    ReadOnly Property File As IO.FileInfo
    ReadOnly Property FileExtension As String
End Interface
Public Class FileLocation : Implements IFileLocation
    Public ReadOnly Property File As IO.FileInfo Implements IFileLocation.File
    Public ReadOnly Property FileExtension As String Implements IFileLocation.FileExtension
    Public Sub New(path As String)
        File = New IO.FileInfo(path)
        FileExtension = File.Extension
    End Sub
End Class
Public Module Extensions
    <Runtime.CompilerServices.Extension>
    Public Function Cast(Of T)(location As ILocation) As T
        Return DirectCast(location, T)
    End Function
    <Runtime.CompilerServices.Extension>
    Public Function ToReportDefinition(location As IFileLocation) As Sql.ReportDefinition
        Return New Sql.ReportDefinition With {.File = location.File}
    End Function
End Module
Public Interface IAnalysisRecentFile
End Interface
Public MustInherit Class RecentFile
    Public Property Location As ILocation
    Protected MustOverride Function ObjetoReciente() As Object
    Protected MustOverride Function ObjetoRecienteAsync(token As Threading.CancellationToken) As Task(Of Object)
    Public Function Abrir() As Object
        Return ObjetoReciente()
    End Function
    Public Function AbrirAsync(token As Threading.CancellationToken) As Task(Of Object)
        Return ObjetoRecienteAsync(token)
    End Function
End Class
Public Module EntryAssembly
    Public ReadOnly IsSydadexViewer As Boolean = Reflection.Assembly.GetEntryAssembly()?.GetName().Name = "SydadexViewer"
End Module
Public Module Files
    Public ReadOnly AnalysisConfiguration As New IO.FileInfo(AppContext.BaseDirectory & "Analysis.sdl")
    Public ReadOnly AnalysisViewerConfiguration As New IO.FileInfo(AppContext.BaseDirectory & "AnalysisViewer.sdl")
End Module
Public Module RecentCatalog
    Private ReadOnly _Idiomas As New Dictionary(Of Sql.ICommonCatalog, Languages)
    Public Function GetCatalogPreferredLanguage(cat As Sql.ICommonCatalog) As Languages
        Return _Idiomas.GetValueOrDefault(cat)
    End Function
    Public Sub ChangeCatalogPreferredLanguage(cat As Sql.ICommonCatalog, value As Languages)
        _Idiomas(cat) = value
    End Sub
End Module
Public MustInherit Class UserProperties(Of T As RecentFile)
    Protected MustOverride ReadOnly Property FicheroSettings As IO.FileInfo
    ' Sets the Name = Value lines of TP's [SECTION].
    Public Shared Function Read(Of TP As {UserProperties(Of T), New})(file As IO.FileInfo) As TP
        Dim props As New TP, enSeccion = False
        For Each linea In If(IO.File.Exists(file.FullName), IO.File.ReadAllLines(file.FullName), {})
            Dim par = linea.Split("="c, 2), p = GetType(TP).GetProperty(par(0).Trim)
            If linea.StartsWith("[") Then
                enSeccion = GetType(TP).GetCustomAttributes(GetType(SDLAttribute), True).Any(Function(a) $"[{a.Name}]" = linea)
            ElseIf enSeccion AndAlso p IsNot Nothing AndAlso Not p.IsDefined(GetType(NoSerializeAttribute), True) Then
                p.SetValue(props, Convert.ChangeType(par(1).Trim, p.PropertyType))
            End If
        Next
        Return props
    End Function
End Class
Namespace Global.Sydadex.Sql
    Public Interface ICommonCatalog
    End Interface
    Public Class Catalog : Implements ICommonCatalog
    End Class
    Public Class ReportDefinition
        Public File As IO.FileInfo
    End Class
End Namespace
