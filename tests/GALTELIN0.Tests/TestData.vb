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
    ''' that an answer opens in turn (a message box from an OK handler) is answered too. Text
    ''' given as typed is entered first in the dialog's text and combo boxes (an input box's
    ''' answer, a file dialog's file name).
    ''' </summary>
    Public Function AnswerDialogs(action As Action, Optional typed As String = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso answered.Add(f) Then
                                       seen.Add(f.Text)
                                       f.BeginInvoke(Sub()
                                                         If typed IsNot Nothing Then
                                                             For Each c In AllControls(f)
                                                                 If TypeOf c Is TextBox OrElse TypeOf c Is ComboBox Then c.Text = typed
                                                             Next
                                                         End If
                                                         If f.AcceptButton IsNot Nothing Then f.AcceptButton.PerformClick() Else f.Close()
                                                         answered.Remove(f)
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

    Private Iterator Function AllControls(c As Control) As IEnumerable(Of Control)
        For Each k As Control In c.Controls
            Yield k
            For Each kk In AllControls(k)
                Yield kk
            Next
        Next
    End Function

    ''' <summary>Calls an object's method by name, private ones included (a form's handlers and helpers).</summary>
    Public Function Invoke(target As Object, method As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Runs a form's handler as a click would (sender Nothing, EventArgs.Empty; a parameterless
    ''' method without them), answering the dialogs it opens; returns their titles.
    ''' </summary>
    Public Function ClickAnswering(target As Object, handler As String, Optional typed As String = Nothing) As List(Of String)
        Dim m = target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Return AnswerDialogs(Sub() m.Invoke(target, If(m.GetParameters().Length = 0, Nothing, {Nothing, EventArgs.Empty})), typed)
    End Function

    ''' <summary>
    ''' Runs a report's document_PrintPage handler page by page on bitmaps (no printer is needed),
    ''' at most 20 pages; returns the page count and keeps the pages in pages when it is given.
    ''' </summary>
    Public Function PrintPages(form As Object, Optional pages As List(Of Bitmap) = Nothing) As Integer
        Dim n = 0
        Do
            Dim bmp As New Bitmap(850, 1100)
            Dim e As New Printing.PrintPageEventArgs(Graphics.FromImage(bmp), New Rectangle(50, 50, 750, 1000), New Rectangle(0, 0, 850, 1100), New Printing.PageSettings())
            Invoke(form, "document_PrintPage", Nothing, e)
            If pages Is Nothing Then bmp.Dispose() Else pages.Add(bmp)
            n += 1
            If Not e.HasMorePages OrElse n >= 20 Then Return n
        Loop
    End Function

    ''' <summary>A number from the web stand-in's data files (written with a decimal point).</summary>
    Public Function StandInNumber(text As String) As Double
        Return Double.Parse(text, Globalization.CultureInfo.InvariantCulture)
    End Function

End Module
