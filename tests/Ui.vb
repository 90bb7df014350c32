Imports System.Reflection
Imports System.Threading
Imports Mono.Data.Sqlite

''' <summary>
''' Runs each test on its own STA thread, as the program's UI thread, so it gets fresh default form
''' instances; pumps messages while waiting, and acts on modal forms and message boxes.
''' </summary>
Module Ui
    Sub RunUI(body As Action)
        Dim err As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    body()
                                Catch ex As Exception
                                    err = ex
                                Finally
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        f.Dispose()
                                    Next
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If err IsNot Nothing Then Throw New Exception(err.ToString())
    End Sub

    ''' <summary>Starts the program as its start does, and runs act once the main window is up.</summary>
    Sub RunApp(act As Action(Of FrmMain))
        Dim bStuck As Boolean
        RunUI(Sub()
                  Dim tm As New Windows.Forms.Timer With {.Interval = 200}
                  AddHandler tm.Tick, Sub()
                                          tm.Stop()
                                          act(TestTCP.My.MyProject.Forms.FrmMain)
                                      End Sub
                  tm.Start()
                  ' Ends a program that did not close, so the test fails instead of hanging.
                  Dim watchdog As New Windows.Forms.Timer With {.Interval = 20000}
                  AddHandler watchdog.Tick, Sub()
                                                bStuck = True
                                                Application.ExitThread()
                                            End Sub
                  watchdog.Start()
                  TestTCP.My.MyProject.Application.Run(New String() {})
                  watchdog.Dispose()
              End Sub)
        Assert.False(bStuck, "The program did not close.")
    End Sub

    Function WaitFor(cond As Func(Of Boolean), Optional ms As Integer = 5000) As Boolean
        Dim sw = Stopwatch.StartNew()
        Do Until cond() OrElse sw.ElapsedMilliseconds > ms
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return cond()
    End Function

    Sub Pump(ms As Integer)
        WaitFor(Function() False, ms)
    End Sub

    ''' <summary>Runs click, and act on the modal form of that type that it shows.</summary>
    Sub OnModal(click As Action, typeName As String, act As Action(Of Form))
        Dim tm As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If f.GetType().Name = typeName AndAlso f.Visible Then
                                        tm.Stop()
                                        act(f)
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
        click()
        tm.Dispose()
    End Sub

    ''' <summary>Runs click and answers the message box it shows; returns the box's text.</summary>
    Function AnswerBox(click As Action, answer As DialogResult) As String
        Dim text As String = Nothing
        OnModal(click, "MessageBoxForm", Sub(f)
                                             text = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                             f.DialogResult = answer
                                         End Sub)
        Return text
    End Function

    ''' <summary>Raises a control's event through its protected On method, as the control would.</summary>
    Sub Raise(ctl As Control, strMethod As String, e As EventArgs)
        Dim t As Type = ctl.GetType()
        Do Until t.GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly) IsNot Nothing
            t = t.BaseType
        Loop
        t.GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).Invoke(ctl, {e})
    End Sub

    ''' <summary>A fresh PortBytes.accdb beside the program, made from the shipped schema.</summary>
    Function NewDatabase() As String
        Dim strFile As String = DatabaseFile()
        If IO.File.Exists(strFile) Then IO.File.Delete(strFile)
        Sql(strFile, IO.File.ReadAllText(IO.Path.Combine(My.Application.Info.DirectoryPath, "PortBytes.sql")))
        Return strFile
    End Function

    Function DatabaseFile() As String
        Return IO.Path.Combine(My.Application.Info.DirectoryPath, "PortBytes.accdb")
    End Function

    Function Sql(strFile As String, strSql As String) As DataTable
        Using cn As New SqliteConnection("Data Source=" & strFile & ";Version=3")
            Dim dt As New DataTable
            Using ad As New SqliteDataAdapter(strSql, cn)
                ad.Fill(dt)
            End Using
            Return dt
        End Using
    End Function

    ''' <summary>A listener on 127.0.0.1, the TCP peer; its port goes to the program's settings.</summary>
    Function StartPeer() As TcpListener
        Dim peer As New TcpListener(Net.IPAddress.Loopback, 0)
        peer.Start()
        TestTCP.Main.strRemoteHost = "127.0.0.1"
        TestTCP.Main.nRemotePort = CType(peer.LocalEndpoint, Net.IPEndPoint).Port
        Return peer
    End Function
End Module
