''' <summary>
''' Runs each part's built .exe under mono, as its users start it, and reads what it prints.
''' One class, so that the parts run one at a time.
''' </summary>
Public Class PartTests

    Private Shared Function RunPart(ByVal exe As String) As String()
        Dim info As New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, exe))
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Dim part As Process = Process.Start(info)
        Dim output As String = part.StandardOutput.ReadToEnd()
        Assert.True(part.WaitForExit(60000), exe & " did not end")
        Return output.Split({vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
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

    <Fact>
    Public Sub P002_NamedThreadsCountWholeBlocksUnderSyncLock()
        AssertWholeBlocks(RunPart("ConsoleApplication4.exe"),
            "I am executing thread work for the First thread", "I am executing thread work for the Second thread")
    End Sub

    <Fact>
    Public Sub P003_NamedThreadsCountWholeBlocksOnInstanceCounter()
        AssertWholeBlocks(RunPart("ConsoleApplication8.exe"),
            "I am executing thread work for the First thread", "I am executing thread work for the Second thread")
    End Sub

    <Fact>
    Public Sub P005_ThreadsCountWholeBlocksUnderLockInVariable()
        AssertWholeBlocks(RunPart("ConsoleApplication3.exe"), "I am executing thread work", "I am executing thread work")
    End Sub

End Class
