<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a clean registry and the message boxes a job shows, answered and kept.
''' </summary>
Module Helpers
    ''' <summary>
    ''' Clean registry; the program's DATA folder beside the running exe, as its installer puts it.
    ''' </summary>
    Public Sub ResetRegistry()
        My.Computer.FileSystem.CopyDirectory(AppDomain.CurrentDomain.BaseDirectory & "/DATA", Application.StartupPath & "/DATA", True)
        Registry.CurrentUser.DeleteSubKeyTree("software\LANVIREX\NETCHANGEEX", False)
    End Sub

    ''' <summary>
    ''' Runs the job, answers every message box and closes every file or folder dialog it shows;
    ''' returns their texts (a dialog's title).
    ''' </summary>
    Public Function CloseMessages(ByVal job As Action, Optional ByVal answer As DialogResult = DialogResult.Cancel) As List(Of String)
        Dim t As New Timer With {.Interval = 50}
        Dim texts As New List(Of String)
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm" Or x.GetType().Name = "DialogForm").ToList()
                                   Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                   texts.Add(If(text Is Nothing, f.Text, text.GetValue(f)))
                                   f.DialogResult = answer
                               Next
                           End Sub
        t.Start()
        Try
            job()
        Finally
            t.Stop()
        End Try
        Return texts
    End Function
End Module
