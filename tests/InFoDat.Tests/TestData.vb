Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite

' The program keeps its settings, user and forms in process-wide state, so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Makes a fresh data store and user file (schema from src/Data, sample rows from stubs/data) in a temporary
''' folder and points the program's settings at them, as stubs/data/make-data.sh does for the start command.
''' </summary>
Public Module TestData

    Public ReadOnly Property RepositoryRoot As String
        Get
            Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
            While Not File.Exists(Path.Combine(folder, "InFoDat.sln"))
                folder = Path.GetDirectoryName(folder)
            End While
            Return folder
        End Get
    End Property

    Public Function MakeDataFiles() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "infodat-tests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim store As String = Path.Combine(folder, "InFoDat.mdb")
        Dim users As String = Path.Combine(folder, "InFoDatUsers.bofrp")
        RunScripts(store, "src/Data/InFoDat.sql", "stubs/data/InFoDat-sample.sql")
        RunScripts(users, "src/Data/InFoDatUsers.sql", "stubs/data/InFoDatUsers-sample.sql")
        InFoDat.My.MySettings.Default("InFoDatDataStoreFile") = store
        InFoDat.My.MySettings.Default("InFoDatUserFile") = users
        Return store
    End Function

    ''' <summary>The Jet-form connection string the program's DataStore builds for a file.</summary>
    Public Function ConnectionStringFor(file As String) As String
        Return New InFoDat.DataStore With {.DataSource = file}.ConnectionString
    End Function

    ''' <summary>
    ''' Sets a report up as StateMainForm.ProcessReport does for region NW and 2015 on fresh sample files, builds it
    ''' and returns its generated text.
    ''' </summary>
    Public Function ReportText(name As String) As String
        Dim report As InFoDat.IInFoDatReport = CType(Activator.CreateInstance(GetType(InFoDat.IInFoDatReport).Assembly.GetType("InFoDat." & name)), InFoDat.IInFoDatReport)
        report.ConnectionString = ConnectionStringFor(MakeDataFiles())
        report.RegionCode = "NW"
        report.RegionName = "Northwest"
        report.ReportYear = 2015
        report.BuildReport()
        Return CType(report, C1.C1Preview.C1PrintDocument).GeneratedText.Replace(vbCrLf, vbLf)
    End Function

    ''' <summary>The texts a modal dialog holds (a message box's message and caption), for timers that answer it.</summary>
    Public Function DialogTexts(dialog As Form) As IEnumerable(Of String)
        Return dialog.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).
            Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(dialog))).Where(Function(s) Not String.IsNullOrEmpty(s))
    End Function

    Private Sub RunScripts(file As String, ParamArray scripts As String())
        Using connection As New SqliteConnection("Data Source=" & file)
            connection.Open()
            For Each script As String In scripts
                Using command As SqliteCommand = connection.CreateCommand()
                    command.CommandText = System.IO.File.ReadAllText(Path.Combine(RepositoryRoot, script))
                    command.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

End Module
