''' <summary>
''' Runs each console part's built .exe under mono, as its users start it, and reads what it prints;
''' 008's Form1 runs in this process.
''' One class, so that the parts run one at a time.
''' </summary>
Public Class PartTests

    ''' <summary>
    ''' Runs a part with its input closed, pressing the OK of each MsgBox it shows; returns the lines
    ''' it printed, and in boxes how many MsgBoxes it showed.
    ''' </summary>
    Private Shared Function RunPart(ByVal exe As String, Optional ByRef boxes As Integer = 0, Optional ByVal tries As Integer = 2) As String()
        Dim info As New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, exe))
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        info.RedirectStandardOutput = True
        Dim part As Process = Process.Start(info)
        part.StandardInput.Close()
        Dim output As Task(Of String) = part.StandardOutput.ReadToEndAsync()
        boxes = PressOk(Function() part.HasExited)
        If Not part.WaitForExit(1000) Then
            ' Mono's modal loop can leave two MsgBoxes that come up at one moment each disabled by the
            ' other, so that no press closes them: such a run is ended and made once more.
            part.Kill()
            Assert.True(tries > 1, exe & " did not end")
            Return RunPart(exe, boxes, tries - 1)
        End If
        Return output.Result.Split({vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>
    ''' Presses the OK of every MsgBox on the display until done, or for at most 60 s; returns how many
    ''' boxes it found.
    ''' </summary>
    Private Shared Function PressOk(ByVal done As Func(Of Boolean)) As Integer
        Dim found As New HashSet(Of String)
        Dim deadline As Date = Date.Now.AddSeconds(60)
        Do Until done() OrElse Date.Now > deadline
            For Each box As String In Xdotool("search --name ^OK$").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                found.Add(box)
                Xdotool("mousemove --window " & box & " 10 10 click 1")
            Next
            Threading.Thread.Sleep(200)
        Loop
        Return found.Count
    End Function

    Private Shared Function Xdotool(ByVal args As String) As String
        Dim info As New ProcessStartInfo("xdotool", args)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.RedirectStandardError = True
        Dim tool As Process = Process.Start(info)
        Dim output As String = tool.StandardOutput.ReadToEnd()
        tool.WaitForExit()
        Return output
    End Function

    ''' <summary>
    ''' Asserts that the output is one whole block per header, each header followed by the counts 1 to 5.
    ''' </summary>
    Private Shared Sub AssertWholeBlocks(ByVal lines As String(), ByVal ParamArray headers As String())
        Dim expected As New List(Of String)(headers)
        Assert.Equal(6 * headers.Length, lines.Length)
        For block As Integer = 0 To lines.Length - 1 Step 6
            Assert.True(expected.Remove(lines(block)), "unexpected line: " & lines(block))
            For count As Integer = 1 To 5
                Assert.Equal("Secondary Thread Count = " & count, lines(block + count))
            Next
        Next
    End Sub

    <Fact>
    Public Sub P001_ThreadsCountOnOneSharedCounterWithoutLock()
        Dim lines As String() = RunPart("ConsoleApplication2.exe")
        Assert.Equal(2, lines.Count(Function(l) l = "I am executing thread work"))
        Dim counts As Integer() = lines.Where(Function(l) l.StartsWith("Secondary Thread Count = ")).Select(Function(l) CInt(l.Substring(25))).ToArray()
        ' Both loops step the one Shared I, so together they print fewer than their 2 x 5 counts.
        Assert.InRange(counts.Length, 5, 9)
        Assert.All(counts, Sub(c) Assert.InRange(c, 1, 5))
        Assert.Equal(5, counts.Last())
    End Sub

    ''' <summary>
    ''' 002 and 003 under SyncLock; 004 and 007 then show one MsgBox for each thread that completes.
    ''' </summary>
    <Theory>
    <InlineData("ConsoleApplication4.exe", 0)>
    <InlineData("ConsoleApplication8.exe", 0)>
    <InlineData("ConsoleApplication7.exe", 2)>
    <InlineData("ConsoleApplication6.exe", 2)>
    Public Sub P002_003_004_007_NamedThreadsCountWholeBlocks(ByVal exe As String, ByVal msgBoxes As Integer)
        Dim boxes As Integer
        AssertWholeBlocks(RunPart(exe, boxes),
            "I am executing thread work for the First thread", "I am executing thread work for the Second thread")
        Assert.Equal(msgBoxes, boxes)
    End Sub

    <Fact>
    Public Sub P005_ThreadsCountWholeBlocksUnderLockInVariable()
        AssertWholeBlocks(RunPart("ConsoleApplication3.exe"), "I am executing thread work", "I am executing thread work")
    End Sub

    <Fact>
    Public Sub P006_WorkerCountsToTenPrimaryCountsAfterMsgBox()
        Dim boxes As Integer
        Dim lines As String() = RunPart("ConsoleApplication1.exe", boxes)
        Assert.Equal(1, boxes)
        Assert.Contains("Primary Thread", lines)
        Assert.Contains("I am executing thread work", lines)
        Assert.Equal(Enumerable.Range(1, 10).Select(Function(c) "Secondary Thread Count = " & c), lines.Where(Function(l) l.StartsWith("Secondary")))
        Assert.Equal(Enumerable.Range(1, 250).Select(Function(c) "Primary Thread Count = " & c), lines.Where(Function(l) l.StartsWith("Primary Thread Count")))
    End Sub

    <Fact>
    Public Sub P008_StartFillsEachBarAndShowsEachThreadName()
        Dim form As New WindowsApplication1.Form1()
        form.Show()
        ' A step raised on a worker's own thread reaches its bar through the UI thread.
        Control.CheckForIllegalCrossThreadCalls = True
        Dim stepped As Task = Task.Run(Sub() GetType(WindowsApplication1.Form1).GetMethod("UpdateProgress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {1, 1}))
        Do Until stepped.IsCompleted
            Application.DoEvents()
        Loop
        Control.CheckForIllegalCrossThreadCalls = False
        stepped.Wait()
        ' Joined after Form1_Load's own handler, so a name arrives once its MsgBox is pressed.
        Dim names As New List(Of String)
        For Each field As String In {"BackgroundThread1", "BackgroundThread2", "BackgroundThread3"}
            Dim worker As WindowsApplication1.MyUIUpdateThread = CType(GetType(WindowsApplication1.Form1).GetField(field, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form), WindowsApplication1.MyUIUpdateThread)
            AddHandler worker.ThreadCompleted, Sub(name As String)
                                                   SyncLock names
                                                       names.Add(name)
                                                   End SyncLock
                                               End Sub
        Next
        form.Button1.PerformClick()
        ' Pressed again while the workers run: no thread is started twice.
        form.Button1.PerformClick()
        Dim boxes As Task(Of Integer) = Task.Run(Function() PressOk(Function() names.Count = 3))
        Do Until boxes.IsCompleted
            Application.DoEvents()
        Loop
        Assert.Equal(3, boxes.Result)
        Assert.Equal({"First thread", "Second thread", "Third thread"}, names.OrderBy(Function(name) name))
        Assert.Equal({100, 100, 100}, {form.ProgressBar1.Value, form.ProgressBar2.Value, form.ProgressBar3.Value})
        form.Close()
    End Sub

    <Fact>
    Public Sub P008_WorkerIdOfZeroShowsErrorKeepsZeroAndFillsNoBar()
        Dim worker As WindowsApplication1.MyUIUpdateThread = Nothing
        Dim made As Task = Task.Run(Sub() worker = New WindowsApplication1.MyUIUpdateThread(0))
        Assert.Equal(1, PressOk(Function() made.IsCompleted))
        Assert.Equal(0, worker.m_WorkerID)
        Dim form As New WindowsApplication1.Form1()
        GetType(WindowsApplication1.Form1).GetMethod("UpdateProgress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {worker.m_WorkerID, 50})
        Assert.Equal({0, 0, 0}, {form.ProgressBar1.Value, form.ProgressBar2.Value, form.ProgressBar3.Value})
        form.Dispose()
    End Sub

End Class
