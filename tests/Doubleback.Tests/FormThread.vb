''' <summary>
''' One thread for all the tests' form work. Under Mono, every thread's Windows Forms context
''' hands its work to the thread that created the first control, so only that thread can pump it.
''' </summary>
Public NotInheritable Class FormThread

    Private Shared ReadOnly mobjWork As New Concurrent.BlockingCollection(Of Action)

    Shared Sub New()
        Dim objThread As New Threading.Thread(
            Sub()
                For Each objAction As Action In mobjWork.GetConsumingEnumerable()
                    objAction()
                Next
            End Sub)
        objThread.IsBackground = True
        objThread.Start()
    End Sub

    'Runs objAction on the form thread and waits for it; an exception it throws is thrown here
    Public Shared Sub Run(ByVal objAction As Action)
        Dim objError As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Using objDone As New Threading.ManualResetEventSlim
            mobjWork.Add(
                Sub()
                    Try
                        objAction()
                    Catch ex As Exception
                        objError = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                    End Try
                    objDone.Set()
                End Sub)
            objDone.Wait()
        End Using
        If objError IsNot Nothing Then objError.Throw()
    End Sub

End Class
