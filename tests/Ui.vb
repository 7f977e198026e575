Imports System.Threading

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
End Module
