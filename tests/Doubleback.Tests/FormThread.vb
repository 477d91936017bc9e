'The tests share gobjSettings, so they run one at a time
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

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

    'Closes each message box the form thread shows until disposed, clicking strAnswer where it has
    'that button; keeps each box's title in lstTitles
    Public Shared Function AnswerMessageBoxes(ByVal lstTitles As List(Of String), Optional ByVal strAnswer As String = "") As IDisposable
        Dim objTimer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler objTimer.Tick,
            Sub()
                For Each objBox As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList()
                    If objBox.GetType.Name <> "MessageBoxForm" Then Continue For
                    lstTitles.Add(objBox.Text)
                    Dim objButton As System.Windows.Forms.Button = objBox.Controls.OfType(Of System.Windows.Forms.Button).FirstOrDefault(Function(objItem) objItem.Text.Replace("&", "") = strAnswer)
                    If objButton Is Nothing Then objBox.Close() Else objButton.PerformClick()
                Next
            End Sub
        objTimer.Start()
        Return objTimer
    End Function

End Class
