Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Runs every test on one thread, as the program's default form instances belong to the thread
''' that made them, and answers the modal forms and message boxes a job opens, from a timer that
''' finds them in Application.OpenForms.
''' </summary>
Module UI
    Private objQueue As New BlockingCollection(Of Action)
    Private objThread As Thread
    Private objAnswers As New Queue(Of Tuple(Of Func(Of Form, Boolean), Action(Of Form)))
    Private objHandled As New HashSet(Of Form)
    Private tmrAnswer As System.Windows.Forms.Timer
    Private exAnswer As Exception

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
                             If exAnswer IsNot Nothing Then Throw exAnswer
                             Assert.Empty(objAnswers)
                         Catch ex As Exception
                             exFailed = If(exAnswer, ex)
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
        exAnswer = Nothing
        objProtocol = New clsProtocol
        DataFolder = IO.Path.Combine(IO.Path.GetTempPath(), "telescopio-" & Guid.NewGuid.ToString("N"))
        IO.File.WriteAllText(G_AppPath & "/data/settings.ini", "[GENERAL]" & vbCrLf & "DataFolder=" & DataFolder & vbCrLf)
        G_SET_Datafolder = DataFolder
        IO.Directory.CreateDirectory(DataFolder)
        WriteSettings()
        G_SET_ListAutoSort = ""
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\MeltaVia", False)
    End Sub

    Private Sub tmrAnswer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        If objAnswers.Count = 0 Then Exit Sub
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If frm.Visible AndAlso objHandled.Contains(frm) = False AndAlso objAnswers.Peek().Item1(frm) Then
                objHandled.Add(frm)
                Dim actAnswer As Action(Of Form) = objAnswers.Dequeue().Item2
                ' Posted, so that the timer is free to answer a form that the answer opens
                frm.BeginInvoke(Sub()
                                    Try
                                        actAnswer(frm)
                                    Catch ex As Exception
                                        ' The test fails with it; the form is closed so that the job can end
                                        If exAnswer Is Nothing Then exAnswer = ex
                                        objAnswers.Clear()
                                        frm.Close()
                                    End Try
                                End Sub)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Answers the next form of type T with act.</summary>
    Public Sub Answer(Of T As Form)(ByVal act As Action(Of T))
        objAnswers.Enqueue(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(Function(frm) TypeOf frm Is T, Sub(frm) act(DirectCast(frm, T))))
    End Sub

    ''' <summary>Answers the next message box with its button strButton and keeps its text.</summary>
    Public Sub AnswerMsgBox(ByVal strButton As String)
        objAnswers.Enqueue(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(
                           Function(frm) frm.GetType.Name = "MessageBoxForm",
                           Sub(frm)
                               Messages.Add(Field(frm, "msgbox_text"))
                               DirectCast(Field(frm, "buttons"), Button()).First(Function(btn) btn IsNot Nothing AndAlso btn.Text.Replace("&", "") = strButton).PerformClick()
                           End Sub))
    End Sub

    ''' <summary>Answers the next save dialog with the file name strFile.</summary>
    Public Sub AnswerSaveDialog(ByVal strFile As String)
        objAnswers.Enqueue(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(
                           Function(frm) frm.GetType.Name = "DialogForm",
                           Sub(frm)
                               Dim objDialog As Object = Field(frm, "owner")
                               DirectCast(Field(objDialog, "fileNameComboBox"), ComboBox).Text = strFile
                               DirectCast(Field(objDialog, "openSaveButton"), Button).PerformClick()
                           End Sub))
    End Sub

    ''' <summary>A private field of Mono's dialogs.</summary>
    Private Function Field(ByVal obj As Object, ByVal strName As String) As Object
        Dim objType As Type = obj.GetType
        Do While objType.GetField(strName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) Is Nothing
            objType = objType.BaseType
        Loop
        Return objType.GetField(strName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(obj)
    End Function

    ''' <summary>The default instances of the program's forms, as the program reaches them.</summary>
    Public ReadOnly Property Program As Telescopio.My.MyProject.MyForms
        Get
            Return Telescopio.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Writes a file into the data folder of the test.</summary>
    Public Sub WriteData(ByVal strFile As String, ByVal ParamArray arrLines As String())
        IO.File.WriteAllLines(IO.Path.Combine(DataFolder, strFile), arrLines)
    End Sub

    Public Function ReadData(ByVal strFile As String) As String
        Return IO.File.ReadAllText(IO.Path.Combine(DataFolder, strFile))
    End Function
End Module
