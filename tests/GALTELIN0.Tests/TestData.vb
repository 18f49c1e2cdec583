Imports System.Reflection
Imports System.Runtime.CompilerServices

' Shared helpers: a temp data folder made the program's own way, and answers to the dialogs the jobs open.
Public Module TestData

    ''' <summary>
    ''' Copies 001_GALTELIN0/data into a new temp folder and picks it in setup as on a first start
    ''' (setup's btnFolder_Click, its dialogs answered OK): setup creates its files there and writes
    ''' settings.stgs next to the program, pointing every data file at the folder. Returns the folder.
    ''' </summary>
    Public Function UseTempDataFolder() As String
        Dim dir = Path.Combine(Path.GetTempPath(), "galtelin-data-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        For Each f In Directory.GetFiles(ShippedDataFolder())
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        Using s As New setup
            s.FolderBrowser.SelectedPath = dir
            AnswerDialogs(Sub() GetType(setup).GetMethod("btnFolder_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s, {Nothing, EventArgs.Empty}))
        End Using
        Return dir
    End Function

    ''' <summary>001_GALTELIN0/data, found from this source file's path (the build may be elsewhere).</summary>
    Public Function ShippedDataFolder(<CallerFilePath> Optional thisFile As String = "") As String
        Return Path.GetFullPath(Path.Combine(Path.GetDirectoryName(thisFile), "..", "..", "001_GALTELIN0", "data"))
    End Function

    ''' <summary>
    ''' Runs action while a timer answers each modal dialog it opens (folder browser, message box):
    ''' presses its default button, or closes it when it has none. Returns the dialogs' titles.
    ''' The answer is posted, not run in the tick: Mono fires no tick while one runs, so a dialog
    ''' that an answer opens in turn (a message box from an OK handler) is answered too.
    ''' </summary>
    Public Function AnswerDialogs(action As Action) As List(Of String)
        Dim seen As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso answered.Add(f) Then
                                       seen.Add(f.Text)
                                       Dim d = f
                                       f.BeginInvoke(Sub()
                                                         If d.AcceptButton IsNot Nothing Then d.AcceptButton.PerformClick() Else d.Close()
                                                         answered.Remove(d)
                                                     End Sub)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
        Return seen
    End Function

End Module
