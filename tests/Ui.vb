Imports System.Collections.Concurrent
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Data.OleDb

''' <summary>
''' Runs test bodies on one thread, as the programs run: Windows Forms and VB's default form
''' instances (My.Forms) belong to the thread that makes them. Each body starts in a new working
''' folder that holds the song.mdb and juyin.mdb made by the build, and no config.ini.
''' </summary>
Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly uiThread As Thread = StartThread()

    Private Function StartThread() As Thread
        Dim t As New Thread(Sub()
                                For Each body As Action In work.GetConsumingEnumerable()
                                    body()
                                Next
                            End Sub) With {.IsBackground = True}
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>alone runs the body on a thread of its own, for one that ends the application.</summary>
    Public Sub Run(body As Action, Optional alone As Boolean = False)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim done As New ManualResetEventSlim()
        Dim job As Action = Sub()
                     Try
                         Environment.CurrentDirectory = NewFolder()
                         body()
                     Catch ex As Exception
                         failure = ExceptionDispatchInfo.Capture(ex)
                     Finally
                         For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                             f.Dispose()
                         Next
                         JetKTVConfig.Main.dbClose()
                         JetKTV2025.Main.dbClose()
                         done.Set()
                     End Try
                 End Sub
        If alone Then
            Dim t As New Thread(Sub() job())
            t.Start()
        Else
            work.Add(job)
        End If
        done.Wait()
        ' Mono posts the quit of Application.Exit to the first UI thread: it is handled there now.
        If alone Then work.Add(AddressOf Application.DoEvents)
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    Public Function NewFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "jetktv-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        For Each db As String In {"song.mdb", "juyin.mdb"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, db), Path.Combine(dir, db))
        Next
        Return dir
    End Function

    ''' <summary>Handles window messages until done is true, or fails after the given seconds.</summary>
    Public Sub Pump(done As Func(Of Boolean), Optional seconds As Integer = 10)
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        While Not done()
            If Date.Now > limit Then Throw New TimeoutException()
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Clicks the button of the next message box that answers result (Mono labels it so); returns its caption.</summary>
    Public Function Answer(result As DialogResult, action As Action) As String
        Dim text As String = Nothing
        Dim timer As New Windows.Forms.Timer() With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                       For Each b As Button In box.Controls.OfType(Of Button)().Where(Function(c) c.Text = result.ToString())
                                           text = box.Text
                                           timer.Stop()
                                           b.PerformClick()
                                       Next
                                   Next
                               End Sub
        timer.Start()
        action()
        timer.Dispose()
        Return text
    End Function

    ''' <summary>Types file into dialog once action shows it, and opens it, as a user picks a file.</summary>
    Public Sub Pick(dialog As FileDialog, file As String, action As Action)
        Dim field = Function(name As String) GetType(FileDialog).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)
        Dim timer As New Windows.Forms.Timer() With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim open As Button = field("openSaveButton")
                                   If Not open.Visible Then Return
                                   timer.Stop()
                                   CType(field("fileNameComboBox"), ComboBox).Text = file
                                   open.PerformClick()
                               End Sub
        timer.Start()
        action()
        timer.Dispose()
    End Sub

    ''' <summary>The first value of the first row of a query, or Nothing.</summary>
    Public Function Value(conn As OleDbConnection, sql As String) As Object
        Dim r As OleDbDataReader = New OleDbCommand(sql, conn).ExecuteReader()
        Value = If(r.Read(), r("v"), Nothing)
        r.Close()
    End Function
End Module
