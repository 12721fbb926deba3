Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Runs every test on one thread, as the program's default form instances belong to the thread
''' that made them, and answers the modal forms and message boxes a job opens, from a timer that
''' finds them in Application.OpenForms.
''' </summary>
Public Module UI
    Private objQueue As New BlockingCollection(Of Action)
    Private objThread As Thread
    Private objAnswers As New Queue(Of Func(Of Form, Boolean))
    Private objHandled As New HashSet(Of Form)
    Private tmrAnswer As System.Windows.Forms.Timer

    ''' <summary>The texts of the message boxes answered during the test.</summary>
    Public Messages As New List(Of String)
    ''' <summary>The data folder of the test.</summary>
    Public DataFolder As String

    Public Sub Run(ByVal act As Action)
        SyncLock objQueue
            If objThread Is Nothing Then
                objThread = New Thread(Sub()
                                           For Each actNext As Action In objQueue.GetConsumingEnumerable()
                                               actNext()
                                           Next
                                       End Sub)
                objThread.SetApartmentState(ApartmentState.STA)
                objThread.IsBackground = True
                objThread.Start()
            End If
        End SyncLock

        Dim exFailed As Exception = Nothing
        Dim objDone As New ManualResetEventSlim
        objQueue.Add(Sub()
                         Try
                             Fresh()
                             act()
                             Assert.Empty(objAnswers)
                         Catch ex As Exception
                             exFailed = ex
                         Finally
                             objAnswers.Clear()
                             For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                 frm.Dispose()
                             Next
                             objDone.Set()
                         End Try
                     End Sub)
        If objDone.Wait(60000) = False Then Throw New TimeoutException("The test did not end.")
        If exFailed IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(exFailed).Throw()
    End Sub

    ''' <summary>
    ''' A new data folder for each test, named in the settings file, and no stored settings.
    ''' </summary>
    Private Sub Fresh()
        If tmrAnswer Is Nothing Then
            tmrAnswer = New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler tmrAnswer.Tick, AddressOf tmrAnswer_Tick
            tmrAnswer.Start()
        End If
        Messages.Clear()
        objProtocol = New clsProtocol
        DataFolder = IO.Path.Combine(IO.Path.GetTempPath(), "telescopio-" & Guid.NewGuid.ToString("N"))
        IO.File.WriteAllText(G_AppPath & "/data/settings.ini", "[GENERAL]" & vbCrLf & "DataFolder=" & DataFolder & vbCrLf)
        G_SET_Datafolder = DataFolder
        WriteSettings()
        IO.Directory.CreateDirectory(G_SET_CompositionsDirectory)
        IO.Directory.CreateDirectory(G_SET_ScriptDirectory)
        IO.Directory.CreateDirectory(G_SET_DevicelistDirectory)
        G_SET_ListAutoSort = ""
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\MeltaVia", False)
    End Sub

    Private Sub tmrAnswer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        If objAnswers.Count = 0 Then Exit Sub
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If frm.Visible AndAlso objHandled.Contains(frm) = False AndAlso objAnswers.Peek()(frm) Then
                objHandled.Add(frm)
                objAnswers.Dequeue()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Answers the next form of type T with act.</summary>
    Public Sub Answer(Of T As Form)(ByVal act As Action(Of T))
        objAnswers.Enqueue(Function(frm As Form)
                               If TypeOf frm IsNot T Then Return False
                               act(DirectCast(frm, T))
                               Return True
                           End Function)
    End Sub

    ''' <summary>Answers the next message box with its button strButton and keeps its text.</summary>
    Public Sub AnswerMsgBox(ByVal strButton As String)
        objAnswers.Enqueue(Function(frm As Form)
                               If frm.GetType.Name <> "MessageBoxForm" Then Return False
                               For Each btn As Button In Field(frm, "buttons")
                                   If btn IsNot Nothing AndAlso btn.Text.Replace("&", "") = strButton Then
                                       Messages.Add(Field(frm, "msgbox_text"))
                                       btn.PerformClick()
                                   End If
                               Next
                               Return True
                           End Function)
    End Sub

    Private Function Field(ByVal frm As Form, ByVal strName As String) As Object
        Return frm.GetType.GetField(strName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)
    End Function

    Public Sub Click(ByVal ctl As Object)
        ctl.PerformClick()
    End Sub
End Module
