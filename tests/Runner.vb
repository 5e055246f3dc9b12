Imports System.Reflection

''' <summary>
''' Runs every public shared Sub of the classes named *Tests on the UI thread, and drives the
''' dialogs that they open through the steps queued with WhenShown. Ends with "N passed, N failed".
''' </summary>
Public Module Runner
  Public ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "frmMakeStartPara-tests-" & Process.GetCurrentProcess().Id)
  Private ReadOnly steps As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
  Private WithEvents timer As New Timer With {.Interval = 50}
  Private stepError As Exception
  Private waited As Integer

  <STAThread()>
  Public Sub Main(ByVal args() As String)
    ' Started again by a test with this argument: a process in which no kernel32 call ran before.
    If args.Length > 0 AndAlso args(0) = "RunningInVisualStudio" Then
      Console.Write(frmMakeStartPara.Globals.RunningInVisualStudio())
      Return
    End If
    IO.Directory.CreateDirectory(Dir)
    Environment.SetEnvironmentVariable("TEMP", Dir)
    ' Tools reads TEMP when it starts, which Mono may do as soon as a method that names it is compiled.
    SetConfigDriver()
    timer.Start()
    Dim passed As Integer = 0, failed As Integer = 0
    For Each t As Type In GetType(Runner).Assembly.GetTypes().Where(Function(x) x.Name.EndsWith("Tests"))
      For Each m As MethodInfo In t.GetMethods(BindingFlags.Public Or BindingFlags.Static).Where(Function(x) x.GetParameters().Length = 0)
        steps.Clear()
        stepError = Nothing
        Try
          m.Invoke(Nothing, Nothing)
          If stepError IsNot Nothing Then Throw stepError
          If steps.Count > 0 Then Throw New Exception("never shown: " & steps.Peek().Key)
          passed += 1
          Console.WriteLine("PASS " & t.Name & "." & m.Name)
        Catch ex As Exception
          If TypeOf ex Is TargetInvocationException Then ex = ex.InnerException
          failed += 1
          Console.WriteLine("FAIL " & t.Name & "." & m.Name & ": " & ex.ToString())
        End Try
      Next
    Next
    Console.WriteLine(passed & " passed, " & failed & " failed")
    Environment.Exit(If(failed = 0, 0, 1))
  End Sub

  Private Sub SetConfigDriver()
    frmMakeStartPara.Tools._ConfigDriver = Dir
  End Sub

  ''' <summary>Once a form of that type is shown, runs the action on it.</summary>
  Public Sub WhenShown(ByVal sFormType As String, ByVal act As Action(Of Form))
    steps.Enqueue(New KeyValuePair(Of String, Action(Of Form))(sFormType, act))
  End Sub

  Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
    ' Mono's finalizer of an undisposed dialog lays out its owner, whose font may be gone by then.
    For Each shown As Form In Application.OpenForms
      GC.SuppressFinalize(shown)
    Next
    If steps.Count = 0 Then
      ' A dialog that no step expects would wait for ever.
      waited = If(Application.OpenForms.Cast(Of Form).Any(Function(x) x.Visible), waited + 1, 0)
      If waited > 200 Then Abort(New TimeoutException("a form that no step expects"))
      Exit Sub
    End If
    Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = steps.Peek().Key)
    If f Is Nothing Then
      waited += 1
      If waited > 200 Then Abort(New TimeoutException("never shown: " & steps.Peek().Key))
      Exit Sub
    End If
    waited = 0
    Dim act As Action(Of Form) = steps.Dequeue().Value
    ' Run outside the tick: Mono fires no tick while one runs, and a step may open a dialog.
    f.BeginInvoke(New MethodInvoker(Sub()
                                      Try
                                        act.Invoke(f)
                                      Catch ex As Exception
                                        Abort(ex)
                                      End Try
                                    End Sub))
  End Sub

  Private Sub Abort(ByVal ex As Exception)
    If stepError Is Nothing Then stepError = ex
    waited = 0
    steps.Clear()
    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
      f.Close()
    Next
  End Sub

  Public Function Find(ByVal parent As Control, ByVal sName As String) As Control
    Return parent.Controls.Find(sName, True)(0)
  End Function

  ''' <summary>Clicks the control as a person does.</summary>
  Public Sub Click(ByVal parent As Control, ByVal sName As String)
    GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Find(parent, sName), {EventArgs.Empty})
  End Sub

  ''' <summary>The text of a message box (Mono's MessageBoxForm keeps it in a private field).</summary>
  Public Function MessageText(ByVal f As Form) As String
    Return CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
  End Function

  Public Sub Check(ByVal ok As Boolean, ByVal sWhat As String)
    If Not ok Then Throw New Exception("check failed: " & sWhat)
  End Sub
End Module
