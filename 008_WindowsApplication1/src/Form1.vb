Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim BackgroundThread1 As New MyUIUpdateThread(1)
    Dim BackgroundThread2 As New MyUIUpdateThread(2)
    Dim BackgroundThread3 As New MyUIUpdateThread(3)

    Dim ThreadA As New System.Threading.Thread(AddressOf BackgroundThread1.Work)
    Dim ThreadB As New System.Threading.Thread(AddressOf BackgroundThread2.Work)
    Dim ThreadC As New System.Threading.Thread(AddressOf BackgroundThread3.Work)

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '// Set up Thread names (for debugging purposes)
        ThreadA.Name = "First thread"
        ' A thread's Name can be set only once, so these assignments run once per Thread object.
        ThreadB.Name = "Second thread"
        ThreadC.Name = "Third thread"

        '// Set up background Thread1 (class instance) to 
        '// handle thread updating Thread1's ProgressBar
        AddHandler BackgroundThread1.ThreadCompleted, AddressOf BackGroundThread_ThreadComplete
        ' One handler serves all three workers, which are told apart only by the name passed in.
        AddHandler BackgroundThread2.ThreadCompleted, AddressOf BackGroundThread_ThreadComplete
        AddHandler BackgroundThread3.ThreadCompleted, AddressOf BackGroundThread_ThreadComplete

        AddHandler BackgroundThread1.UpdateProgress, AddressOf UpdateProgress
        AddHandler BackgroundThread2.UpdateProgress, AddressOf UpdateProgress
        AddHandler BackgroundThread3.UpdateProgress, AddressOf UpdateProgress
    End Sub

    '// Method to receive the ThreadCompleted
    '// event from the class instance (of type
    '// MyUIUpdateThread)
    Private Sub BackGroundThread_ThreadComplete(ByVal ThreadName As String)
        '// Do something interesting when thread complete
        MsgBox(ThreadName, MsgBoxStyle.Exclamation)
    End Sub

    '// Method to receive the UpdateProgress
    '// event from the classs instance, and
    '// update the UI in the code below
    Private Sub UpdateProgress(ByVal ID As Integer, ByVal Progress As Integer)
        '// If you have many progress bars, just use some sort of ID
        '// to match the worker thread to a UI element

        '// Workers raise this on their own threads: hand it on to the UI thread
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Integer, Integer)(AddressOf UpdateProgress), ID, Progress)
            Return
        End If

        '// Tell the progress bar that it should update
        Select Case ID
            ' Only IDs 1 to 3 reach a bar; any other ID is ignored.
            Case 1
                ProgressBar1.Value = Progress
            Case 2
                ProgressBar2.Value = Progress
            Case 3
                ProgressBar3.Value = Progress
        End Select
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A Thread object can be started only once, so the button is disabled once pressed.
        Button1.Enabled = False
        ThreadA.Start()
        ' Each Sleep blocks the UI thread for 100 ms, so the three workers start about 100 ms
        ' apart and the click takes about 200 ms to return.
        System.Threading.Thread.Sleep(100)
        ThreadB.Start()
        System.Threading.Thread.Sleep(100)
        ThreadC.Start()
    End Sub

    '// Coded as type <<System.Windows.Forms.Form>> for
    '// easy integration into a WinForm solution.

    '// Hence, this entire class could also be easily 
    '// implemented as a Custom Control (by inheriting 
    '// from System.Windows.Forms.Control or one of 
    '// its derivatives, such as UserControl).
End Class

''' <summary>
''' Counts to 100 and reports each step through events, tagged with its worker ID.
''' </summary>
Friend Class MyUIUpdateThread

    '// Event that allows an external class access to 
    '// this class's UI elements.
    '//-------------------------------------------------------
    Public Event UpdateProgress(ByVal ID As Integer, ByVal Progress As Integer)

    Public Event ThreadCompleted(ByVal ThreadName As String)


    '// ID for worker, lets you match a worker with 
    '// a UI element by some sort of unique ID.
    '//-------------------------------------------------------
    Public m_WorkerID As Integer


    '// Constructor shows an error if the ID is not valid.
    '//-------------------------------------------------------
    Public Sub New(ByVal ID As Integer)

        '// Replace this with whatever error checking you need.
        '//----------------------------------------------------
        If ID > 0 Then
            ' When the ID is zero or negative this is skipped and the ID stays 0, which matches no
            ' bar.
            m_WorkerID = ID
        Else
            MsgBox("ID must be > 0")
        End If
    End Sub


    '// Sample worker method
    '// Could really be called from anywhere... even a 
    '// thread-pooled method.
    '//-------------------------------------------------------
    Public Sub Work()
        Randomize()
        '// Make the thread sleep a bit for Progress demo 
        '// purposes.
        '//---------------------------------------
        Dim iSleepInterval As Integer = CInt(Rnd() * 250)
        System.Diagnostics.Debug.WriteLine("I am executing thread work for the " & System.Threading.Thread.CurrentThread.Name)

        '// Count in loop 100-times
        '//---------------------------------------
        Dim iCounter As Integer
        ' The bars keep the default range of 0 to 100, so a count above 100 would be out of range.
        For iCounter = 1 To 100
            '// Raise event so external class knows to
            '// update it's UI ProgressBar control
            '//---------------------------------------
            RaiseEvent UpdateProgress(m_WorkerID, iCounter)

            ' Debug output appears only in builds with DEBUG defined.
            System.Diagnostics.Debug.WriteLine("Secondary Thread Count = " & _
            iCounter.ToString & " for: " & _
            System.Threading.Thread.CurrentThread.Name)
            '// Make the thread sleep a bit... just for
            '// demo purposes, or for some random thread
            '// collision detection (tough to test for
            '// without any real code).. 
            System.Threading.Thread.Sleep(iSleepInterval)
        Next iCounter

        '//---------------------------------------
        '// When the loop above completes, raise
        '// an event to let the UI class know that
        '// this thread did complete. 
        '//---------------------------------------
        RaiseEvent ThreadCompleted(System.Threading.Thread.CurrentThread.Name)
    End Sub

End Class
