Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test on a thread of its own: the program's default form instances belong to the thread,
''' so each test starts with new forms, as a new start of the program would.
''' </summary>
Module Ui
    Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    body()
                                Catch ex As Exception
                                    failure = ex
                                Finally
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        f.Dispose()
                                    Next
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
    End Sub

    ''' <summary>The program's own default instance of TopForm, shown.</summary>
    Function ShowTopForm() As prilerio.TopForm
        Dim top = prilerio.My.MyProject.Forms.TopForm
        top.Show()
        Application.DoEvents()
        Return top
    End Function

    ''' <summary>Raises an event of a control as the user's action would, through its On... method.</summary>
    Sub Raise(ByVal ctl As Control, ByVal onName As String, ByVal e As EventArgs)
        Dim t As Type = ctl.GetType()
        While t.GetMethod(onName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly) Is Nothing
            t = t.BaseType
        End While
        t.GetMethod(onName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).Invoke(ctl, New Object() {e})
    End Sub

    ''' <summary>
    ''' Runs body while a timer closes every message box that opens, and hands every other modal
    ''' dialog to answer; gives the texts of the messages in order.
    ''' </summary>
    Function Messages(ByVal body As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           texts.Add(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f))
                                           f.Close()
                                       ElseIf f.Modal AndAlso answer IsNot Nothing Then
                                           answer(f)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            body()
        Finally
            timer.Dispose()
        End Try
        Return texts
    End Function

    ''' <summary>A private field of a common dialog behind its open form.</summary>
    Function DialogPart(ByVal dialogForm As Form, ByVal name As String) As Object
        Dim owner As Object = dialogForm.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialogForm)
        Dim t As Type = owner.GetType()
        While t.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic) Is Nothing
            t = t.BaseType
        End While
        Return t.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(owner)
    End Function
End Module
