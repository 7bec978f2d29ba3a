Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' What the tests share: a thread for the forms, a database of their own, the answers to message and
' input boxes, and clicks on the program's controls.
Module Helpers
    Friend Const DatabaseFile = "C:\zendedor - Zahlen\daten\zhl.mdb"
    ' Two entries of the current list and one of the archive.
    Friend Const Entries = "insert into kennw (anwendung, benutznam, kennw, sonst, kdnr, häufig, aktdatum) values
        ('bank', 'max', 'geheim', 'pin 1', '4711', 'j', '01.12.2026'), ('Alt', 'ute', 'alt', '', '', 'n', '01.01.2020'),
        ('Amazon', 'moritz', 'pw', '', '', 'j', '02.12.2026');"

    ' The texts of the boxes answered, in order.
    Friend ReadOnly Answered As New List(Of String)

    ' Runs a test on a thread of its own, so that the forms' default instances begin anew.
    Sub OnFormThread(test As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Answered.Clear()
        Dim thread As New Threading.Thread(Sub()
                                               Try
                                                   test()
                                               Catch ex As Exception
                                                   failure = ExceptionDispatchInfo.Capture(ex)
                                               Finally
                                                   For Each form In Application.OpenForms.Cast(Of Form).ToList()
                                                       form.Dispose()
                                                   Next
                                               End Try
                                           End Sub)
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        thread.Join()
        failure?.Throw()
    End Sub

    ' Makes a new folder the current one and the database file in it from the shipped schema,
    ' followed by the statements given.
    Function NewDatabase(Optional statements As String = "") As String
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "ixtarex-tests", Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim schema = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "zhl.sql"))
        Environment.CurrentDirectory = folder
        Query(schema & statements)
        Return folder
    End Function

    ' Runs sql on the database file in the current folder; each row of its result as its values joined by "|".
    Function Query(sql As String) As List(Of String)
        Dim rows As New List(Of String)
        Using connection As New SqliteConnection("Data Source=" & DatabaseFile)
            connection.Open()
            Using command As New SqliteCommand(sql, connection), reader = command.ExecuteReader()
                While reader.Read()
                    rows.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(i) reader(i).ToString())))
                End While
            End Using
        End Using
        Return rows
    End Function

    ' Answers the next modal box from a timer tick: keeps its text (else its type's name), puts input
    ' into its text box where given, and clicks the button named, or closes the box.
    Sub AnswerNext(button As String, Optional input As String = Nothing)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                                   If box Is Nothing Then Exit Sub
                                   timer.Dispose()
                                   Dim said = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(box)
                                   Answered.Add(If(said, If(box.Controls.OfType(Of Label).FirstOrDefault()?.Text, box.GetType().Name)))
                                   If input IsNot Nothing Then box.Controls.OfType(Of TextBox).First().Text = input
                                   If button Is Nothing Then
                                       box.Close()
                                   Else
                                       box.Controls.OfType(Of Button).First(Function(b) b.Text = button).PerformClick()
                                   End If
                               End Sub
        timer.Start()
    End Sub

    ' A click on a control, raised as the control raises it.
    Sub ClickOn(control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub
End Module
