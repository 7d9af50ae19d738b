''' <summary>
''' xUnit makes a new instance per test, so the constructor rewrites the settings file each time.
''' That file's [OTHER] section contradicts [USER PROPERTIES]. The tests cover reading by section,
''' the language kept for each catalog, icons chosen by extension, and reopening a report with and
''' without cancellation.
''' </summary>
Public Class AnalysisTests

    Public Sub New() ' Before Current is first read.
        IO.File.WriteAllLines(Files.AnalysisConfiguration.FullName,
            {"[USER PROPERTIES]", "IdiomaPreferidoDelCatalogo = English", "Missing = 1", "ReadOnlyMode = True", "[OTHER]", "ReadOnlyMode = False"})
    End Sub

    <Fact>
    Sub CurrentReadsItsOwnSectionOfTheSettingsFile()
        ' True must come from [USER PROPERTIES], and the later False under [OTHER] must be
        ' ignored.
        Assert.True(AnalysisUserProperties.Current.ReadOnlyMode)
    End Sub

    <Fact>
    Sub CatalogLanguageIsKeptPerCatalog()
        Dim cat As New Sydadex.Sql.Catalog, props As New AnalysisUserProperties
        AnalysisUserProperties.Current(cat) = Languages.English
        props(Nothing) = Languages.Spanish
        ' The language set through Current must show through another instance, while a new catalog
        ' and the Nothing key read back Unknown.
        Assert.Equal({Languages.English, Languages.Unknown, Languages.Unknown}, {props(cat), props(New Sydadex.Sql.Catalog), props(Nothing)})
    End Sub

    <Fact>
    Sub JobFilesShowTheProjectIcon()
        Dim job As New AnalysisRecentFile With {.Location = New FileLocation("a.sdxjob")}
        ' Only .sdxjob gives Project, and an entry with no Location falls back to
        ' ReportDefinition.
        Assert.Equal({Images32.Project, Images32.ReportDefinition, Images32.ReportDefinition},
                     {job.Image, New AnalysisRecentFile With {.Location = New FileLocation("a.sdx")}.Image, New AnalysisRecentFile().Image})
    End Sub

    <Fact>
    Async Function ReopeningReadsTheReport() As Task
        IO.File.WriteAllText("r.sdx", "report")
        Dim entry As New AnalysisRecentFile With {.Location = New FileLocation("r.sdx")}
        Assert.Equal(Of Object)("report", entry.Abrir())
        Assert.Equal(Of Object)("report", Await entry.AbrirAsync(Nothing))
        ' ThrowsAnyAsync also accepts subclasses such as TaskCanceledException.
        Await Assert.ThrowsAnyAsync(Of OperationCanceledException)(Function() entry.AbrirAsync(New Threading.CancellationToken(True)))
    End Function

End Class
