Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' UI work on one thread with its own message loop, as the program does, and
''' answers the modal dialogs that the program opens while an action runs.
''' </summary>
Public Module Ui

    Private host As Control
    Private ReadOnly dialogHandlers As New Queue(Of Action(Of Form))
    ''' <summary>Texts of every message box (frmVisualizzaMessaggio) shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)

    Private Sub EnsureThread()
        If host IsNot Nothing Then Return
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(
            Sub()
                host = New Control()
                host.CreateControl()
                Dim tmr As New System.Windows.Forms.Timer With {.Interval = 50}
                AddHandler tmr.Tick, AddressOf AnswerDialogs
                tmr.Start()
                ready.Set()
                Application.Run()
            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>Runs action on the UI thread and waits for it; its exception is rethrown.</summary>
    Public Sub Run(action As Action, Optional timeoutSeconds As Integer = 120)
        EnsureThread()
        Dim err As Exception = Nothing
        Dim done As New ManualResetEvent(False)
        host.BeginInvoke(New MethodInvoker(
            Sub()
                Try
                    action()
                Catch ex As Exception
                    err = ex
                Finally
                    done.Set()
                End Try
            End Sub))
        If Not done.WaitOne(timeoutSeconds * 1000) Then Throw New TimeoutException("UI action did not finish")
        If err IsNot Nothing Then Throw New Exception("UI action failed", err)
    End Sub

    Public Function Run(Of T)(f As Func(Of T)) As T
        Dim r As T
        Run(Sub() r = f())
        Return r
    End Function

    ''' <summary>Lets the UI thread process its messages and timers for a while.</summary>
    Public Sub Pump(milliseconds As Integer)
        Dim until = Date.Now.AddMilliseconds(milliseconds)
        Run(Sub()
                Do While Date.Now < until
                    Application.DoEvents()
                    Thread.Sleep(10)
                Loop
            End Sub)
    End Sub

    ''' <summary>The next modal dialog that opens is handed to handler.</summary>
    Public Sub OnDialog(handler As Action(Of Form))
        SyncLock dialogHandlers
            dialogHandlers.Enqueue(handler)
        End SyncLock
    End Sub

    ''' <summary>The next message box is answered OK (True) or Cancel (False).</summary>
    Public Sub Answer(ok As Boolean)
        OnDialog(Sub(f)
                     Dim m = DirectCast(f, WindowsApplication1.frmVisualizzaMessaggio)
                     If ok Then m.btnOK.PerformClick() Else m.btnCancel.PerformClick()
                 End Sub)
    End Sub

    ''' <summary>Folder that the last dialog answered by AnswerFileDialog opened in.</summary>
    Public LastDialogFolder As String

    ''' <summary>
    ''' The next file or folder dialog (under Mono a form that holds its CommonDialog) is answered
    ''' with path as a user does (file name typed, then Open or Save), or Cancel when path is Nothing.
    ''' </summary>
    Public Sub AnswerFileDialog(path As String)
        OnDialog(Sub(f)
                     Dim d = f.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                     If TypeOf d Is FolderBrowserDialog Then
                         LastDialogFolder = DirectCast(d, FolderBrowserDialog).SelectedPath
                         If path IsNot Nothing Then DirectCast(d, FolderBrowserDialog).SelectedPath = path
                     Else
                         LastDialogFolder = DirectCast(d, FileDialog).InitialDirectory
                         If path IsNot Nothing Then
                             For Each c In f.Controls.OfType(Of ComboBox)().Where(Function(x) x.GetType() Is GetType(ComboBox) AndAlso x.DropDownStyle = ComboBoxStyle.DropDown)
                                 c.Text = path
                             Next
                             f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                             Return
                         End If
                     End If
                     f.DialogResult = If(path Is Nothing, DialogResult.Cancel, DialogResult.OK)
                 End Sub)
    End Sub

    ''' <summary>Forgets the queued answers and the recorded messages.</summary>
    Public Sub Reset()
        SyncLock dialogHandlers
            dialogHandlers.Clear()
        End SyncLock
        Messages.Clear()
    End Sub

    Private busy As Boolean
    Private ReadOnly answered As New HashSet(Of Form)
    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        If busy Then Return
        ' a dialog is handed on once each time it is shown (Mono shows a file dialog's form again)
        answered.RemoveWhere(Function(x) Not x.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.Modal AndAlso f.Visible AndAlso answered.Add(f) Then
                busy = True
                If TypeOf f Is WindowsApplication1.frmVisualizzaMessaggio Then
                    Messages.Add(DirectCast(f, WindowsApplication1.frmVisualizzaMessaggio).txtMsg.Text)
                End If
                Dim handler As Action(Of Form) = Nothing
                SyncLock dialogHandlers
                    If dialogHandlers.Count > 0 Then handler = dialogHandlers.Dequeue()
                End SyncLock
                Try
                    If handler Is Nothing Then
                        ' an unexpected dialog is closed so that the test does not hang
                        f.DialogResult = DialogResult.Cancel
                    Else
                        handler(f)
                    End If
                Finally
                    busy = False
                End Try
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts the S401 program as its start does (once per test run) and builds a new main form,
    ''' shown on its welcome page.
    ''' </summary>
    Private started As Boolean
    Public Function StartS401() As WindowsApplication1.Procedura_guidata
        Return Run(Function()
                       If Not started Then
                           WindowsApplication1.My.MyApplication.InitApplication()
                           started = True
                       End If
                       If WindowsApplication1.My.MyProject.Forms.m_Procedura_guidata IsNot Nothing Then
                           WindowsApplication1.My.MyProject.Forms.Procedura_guidata = Nothing
                       End If
                       Dim f = WindowsApplication1.My.MyProject.Forms.Procedura_guidata
                       f.Show()
                       Return f
                   End Function)
    End Function

    ''' <summary>StartS401, then Next, Work offline, the model (0 S401, 1 S401 v2, 2 S401 v3) and Next: the configuration menu.</summary>
    Public Function StartS401Offline(Optional model As Integer = 0) As WindowsApplication1.Procedura_guidata
        Dim f = StartS401()
        Run(Sub()
                f.btnAvanti.PerformClick()
                f.btnOffline.PerformClick()
                f.cmbOffline.SelectedIndex = model
                f.btnAvanti.PerformClick()
            End Sub)
        Return f
    End Function

End Module
