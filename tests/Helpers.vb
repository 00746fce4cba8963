<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a clean registry and the message boxes a job shows, closed and kept.
''' </summary>
Module Helpers
    Public Messages As New List(Of String)
    Private WithEvents closer As Timer

    ''' <summary>
    ''' Clean registry; the program's DATA folder beside the running exe, as its installer puts it.
    ''' </summary>
    Public Sub ResetRegistry()
        My.Computer.FileSystem.CopyDirectory(AppDomain.CurrentDomain.BaseDirectory & "/DATA", Application.StartupPath & "/DATA", True)
        Registry.CurrentUser.DeleteSubKeyTree("software\LANVIREX\NETCHANGEEX", False)
    End Sub

    ''' <summary>Closes every message box shown while it runs and keeps its text.</summary>
    Public Function CloseMessages(ByVal job As Action) As List(Of String)
        Messages.Clear()
        closer = New Timer With {.Interval = 50}
        closer.Start()
        Try
            job()
        Finally
            closer.Stop()
        End Try
        Return New List(Of String)(Messages)
    End Function

    Private Sub closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles closer.Tick
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If f.GetType().Name = "MessageBoxForm" Then
                Dim t = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messages.Add(If(t Is Nothing, f.Text, CStr(t.GetValue(f))))
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>Like CloseMessages, but answers はい (Yes) to each message box.</summary>
    Public Function AnswerYes(ByVal job As Action) As List(Of String)
        Dim t As New Timer With {.Interval = 50}
        Dim texts As New List(Of String)
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                                   texts.Add(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                                   f.DialogResult = DialogResult.Yes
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
