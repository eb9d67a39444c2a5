Imports System.Threading
Imports PSKExpress

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one long-lived UI thread, as the program does, and starts the
''' program the way My.Application does: the main form's default instance, shown.
''' </summary>
Public Module UI
    Private host As Form
    Private ReadOnly ready As New ManualResetEvent(False)
    Public ReadOnly SettingsKey As String = "Software\VB and VBA Program Settings\PSKExpress"

    ''' <summary>
    ''' Runs the action on the UI thread and waits for it; its exception is thrown here.
    ''' </summary>
    Public Sub Run(ByVal action As Action)
        If host Is Nothing Then
            Dim t As New Thread(Sub()
                                    host = New Form
                                    Dim h As IntPtr = host.Handle
                                    Watch()
                                    ready.Set()
                                    Application.Run()
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.IsBackground = True
            t.Start()
            ready.WaitOne()
        End If
        Dim err As Exception = Nothing
        host.Invoke(Sub()
                        Try
                            action()
                        Catch ex As Exception
                            err = ex
                        End Try
                    End Sub)
        If err IsNot Nothing Then Throw New Exception(err.ToString, err)
    End Sub

    ''' <summary>
    ''' Pumps the UI thread's messages until the condition holds or the time runs out.
    ''' </summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        While Not condition() AndAlso Date.Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Return condition()
    End Function

    ''' <summary>
    ''' Modal windows that opened while no test expected one; each was closed.
    ''' </summary>
    Public Unexpected As New List(Of String)
    Private answer As Action(Of Form)
    Private watcher As System.Windows.Forms.Timer
    Private ReadOnly answered As New List(Of Form)

    ''' <summary>
    ''' Until Done is called on the result, every modal window that opens (message boxes,
    ''' dialogs) is handed to handler, which closes it; the windows seen are kept in seen. Any
    ''' other time a modal window is closed and kept in Unexpected.
    ''' </summary>
    Public Function AnswerDialogs(ByVal handler As Action(Of Form), Optional ByVal seen As List(Of Form) = Nothing) As Answering
        answer = Sub(f)
                     If seen IsNot Nothing Then seen.Add(f)
                     handler(f)
                 End Sub
        Return New Answering
    End Function

    Public Class Answering
        Public Sub [Stop]()
            answer = Nothing
        End Sub
    End Class

    Private Sub Watch()
        watcher = New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler watcher.Tick, Sub()
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                         If f.Modal AndAlso f.Visible AndAlso Not answered.Contains(f) Then
                                             answered.Add(f)
                                             AddHandler f.VisibleChanged, Sub() If Not f.Visible Then answered.Remove(f)
                                             If answer IsNot Nothing Then
                                                 answer(f)
                                             Else
                                                 Unexpected.Add(f.GetType.Name & ": " & String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                                 f.DialogResult = DialogResult.Cancel
                                                 f.Close()
                                             End If
                                         End If
                                     Next
                                 End Sub
        watcher.Start()
    End Sub

    ''' <summary>
    ''' The settings of a station that has started before, with the log in a new database.
    ''' </summary>
    Public Sub SaveStation(Optional ByVal callsign As String = "K1ABC")
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        Dim s As New clsSettings
        s.Callsign = callsign
        s.Grid = "FN31pr"
        s.DataBaseName = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".db")
        s.WriteData()
        Module1.mySettings = s
        Module1.myData.CreateNewTable(s.Logname, s.DataBaseName)
    End Sub

    ''' <summary>
    ''' Starts the program's main window as My.Application does and waits for its Load to end.
    ''' </summary>
    Public Function StartProgram() As Form1
        Dim f As Form1 = Nothing
        Run(Sub()
                Module1.mySettings = New clsSettings
                f = PSKExpress.My.MyProject.Forms.Form1
                f.Show()
                WaitFor(Function() CBool(Field(f, "appEnabled")))
            End Sub)
        Return f
    End Function

    ''' <summary>
    ''' The program with the modem's air and tx files given and PSK250 chosen.
    ''' </summary>
    Public Function StartOnAir(ByVal tx As String, ByVal air As String) As Form1
        Dim f As Form1 = StartProgram()
        Run(Sub()
                Dim m = CType(f.MM.GetOcx(), MMVARI.Modem)
                m.TxFile = tx
                m.AirFile = air
                f.cboSpeed.SelectedItem = "250.0"
            End Sub)
        Return f
    End Function

    Public Sub CloseProgram(ByVal f As Form1)
        Run(Sub()
                f.Close()
                PSKExpress.My.MyProject.Forms.Form1 = Nothing
                ' The closed windows' fonts are finalized now, while this thread draws nothing.
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End Sub)
        Dim seen As List(Of String) = Unexpected.ToList
        Unexpected.Clear()
        Assert.Empty(seen)
    End Sub

    ''' <summary>
    ''' A field of the program's object that the program keeps to itself.
    ''' </summary>
    ''' <summary>
    ''' A right-click on the text box: the mouse's button-down and button-up messages. Mono's own
    ''' edit menu of a text box holds this thread while it is open; it is closed after a second
    ''' and kept in Unexpected.
    ''' </summary>
    Public Sub RightClick(ByVal box As TextBox)
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim t As New System.Windows.Forms.Timer With {.Interval = 1000}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               Unexpected.Add(box.Name & "'s own edit menu")
                               Dim tracker As Object = GetType(Menu).GetField("tracker", flags).GetValue(Field(box, "menu"))
                               tracker.GetType.GetMethod("Deactivate", flags).Invoke(tracker, Nothing)
                           End Sub
        t.Start()
        Send(box, &H204, 2, 5 Or 5 << 16)
        Send(box, &H205, 0, 5 Or 5 << 16)
        t.Stop()
    End Sub

    ''' <summary>
    ''' A window message, as the keyboard or the mouse gives it, handled by the control.
    ''' </summary>
    Public Sub Send(ByVal c As Control, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {Message.Create(c.Handle, msg, New IntPtr(wParam), New IntPtr(lParam))})
    End Sub

    Public Function Field(ByVal o As Object, ByVal name As String) As Object
        Return o.GetType.GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(o)
    End Function
End Module
