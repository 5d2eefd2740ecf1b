Imports System.Collections.Generic
Imports System.Threading
Imports System.Windows.Forms
Imports Jalbebex.TalneRix

''' <summary>
''' Runs test code on one UI thread with a message loop, as the program does, and answers the modal
''' dialogs the program opens on the way: a test sets Answer before the call that opens one, and a
''' dialog no test expected is closed and recorded in Unexpected.
''' </summary>
Public Module Ui

    Private s_invoker As Control
    Private ReadOnly s_ready As New ManualResetEvent(False)
    Private s_workspace As FWorkspace
    ''' <summary>Why the UI thread cannot be used: it did not start, or it stopped answering.</summary>
    Private s_failure As Exception

    ''' <summary>Answers the next modal dialogs; returns False to leave one to the default handling.</summary>
    Public Answer As Func(Of Form, Boolean)
    ''' <summary>Captions and texts of the modal dialogs that nothing answered.</summary>
    Public ReadOnly Unexpected As New List(Of String)

    Private Sub EnsureThread()
        If s_failure IsNot Nothing Then Throw New InvalidOperationException("The UI thread cannot be used.", s_failure)
        If s_invoker IsNot Nothing Then Exit Sub
        Dim objThread As New Thread(AddressOf Loop_)
        objThread.SetApartmentState(ApartmentState.STA)
        objThread.IsBackground = True
        objThread.Start()
        s_ready.WaitOne()
        If s_invoker Is Nothing Then Throw New InvalidOperationException("The UI thread did not start.", s_failure)
    End Sub

    Private Sub Loop_()
        Try
            Dim objInvoker As New Control
            objInvoker.CreateControl()
            Dim objTimer As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler objTimer.Tick, AddressOf AnswerDialogs
            objTimer.Start()
            s_invoker = objInvoker
        Catch ex As Exception
            s_failure = ex
            Exit Sub
        Finally
            s_ready.Set()
        End Try
        Application.Run()
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not objForm.Modal OrElse objForm.Tag Is "answered" Then Continue For
            objForm.Tag = "answered"
            Dim objAnswer As Func(Of Form, Boolean) = Answer
            If objAnswer IsNot Nothing AndAlso objAnswer(objForm) Then Continue For
            Unexpected.Add(objForm.Text & ": " & TextOf(objForm))
            objForm.DialogResult = DialogResult.Cancel
            objForm.Close()
        Next
    End Sub

    ''' <summary>All text shown on a form, for assertions on a dialog's message.</summary>
    Public Function TextOf(ByVal objControl As Control) As String
        Dim strText As String = objControl.Text
        For Each objChild As Control In objControl.Controls
            strText &= " " & TextOf(objChild)
        Next
        Return strText
    End Function

    ''' <summary>Clicks the button whose caption (without its access key) is strCaption.</summary>
    Public Function Press(ByVal objForm As Control, ByVal strCaption As String) As Boolean
        For Each objChild As Control In objForm.Controls
            If TypeOf objChild Is Button AndAlso objChild.Text.Replace("&", "") = strCaption Then
                CType(objChild, Button).PerformClick()
                Return True
            End If
            If Press(objChild, strCaption) Then Return True
        Next
        Return False
    End Function

    ''' <summary>Runs the action on the UI thread and waits for it; its exceptions reach the caller.</summary>
    Public Sub Run(ByVal action As Action)
        EnsureThread()
        Dim objError As Exception = Nothing
        Dim objWork As New MethodInvoker(Sub()
                                             Try
                                                 action()
                                             Catch ex As Exception
                                                 objError = ex
                                             End Try
                                         End Sub)
        If Not s_invoker.InvokeRequired Then
            objWork()
        ElseIf Not s_invoker.BeginInvoke(objWork).AsyncWaitHandle.WaitOne(TimeSpan.FromMinutes(2)) Then
            ' A UI thread that hangs fails this test and the rest at once, instead of the whole run.
            s_failure = New TimeoutException("The UI thread has not answered for two minutes.")
            Throw s_failure
        End If
        If objError IsNot Nothing Then Throw New Exception(objError.Message, objError)
    End Sub

    Public Function Run(Of T)(ByVal func As Func(Of T)) As T
        Dim objResult As T = Nothing
        Run(Sub() objResult = func())
        Return objResult
    End Function

    ''' <summary>
    ''' The main window as MStartUp creates it (its field initializer), shown so that its Load
    ''' routines run, as Application.Run does after the evaluation screen.
    ''' </summary>
    Public Function Workspace() As FWorkspace
        Run(Sub()
                If s_workspace Is Nothing Then
                    s_workspace = MStartUp.Workspace
                    s_workspace.Show()
                    Application.DoEvents()
                End If
            End Sub)
        Return s_workspace
    End Function

    ''' <summary>Lets the UI thread handle what is queued, e.g. timers and repaints.</summary>
    Public Sub Pump(Optional ByVal intMilliseconds As Integer = 200)
        Dim dtmEnd As Date = Now.AddMilliseconds(intMilliseconds)
        Do
            Run(Sub() Application.DoEvents())
            Thread.Sleep(20)
        Loop While Now < dtmEnd
    End Sub

End Module
