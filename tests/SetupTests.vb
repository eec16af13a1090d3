''' <summary>
''' Runs the tests in this program with NUnit's own runner, so that Setup's forms find installer.exe
''' beside the program as they do when Setup runs.
''' </summary>
Public Class clsRunner

    ''' <summary>
    ''' Loads this assembly's tests with no settings and runs every one without a listener. It
    ''' prints each failure and a tally, then returns 1 as the exit code if any test failed, else 0.
    ''' </summary>
    Public Shared Function Main() As Integer
        Dim runner As New NUnitTestAssemblyRunner(New DefaultTestAssemblyBuilder)
        Dim result As ITestResult

        runner.Load(GetType(clsRunner).Assembly, New Dictionary(Of String, Object))
        result = runner.Run(TestListener.NULL, TestFilter.Empty)
        PrintFailures(result)
        Console.WriteLine(result.PassCount & " passed, " & result.FailCount & " failed")
        Return If(result.FailCount > 0, 1, 0)
    End Function

    ''' <summary>
    ''' Walks the result tree depth first and checks only leaves, so a failed suite is reported
    ''' through its failing test cases.
    ''' </summary>
    Private Shared Sub PrintFailures(ByVal result As ITestResult)
        If result.HasChildren Then
            For Each child As ITestResult In result.Children
                PrintFailures(child)
            Next
        ElseIf result.ResultState.Status = TestStatus.Failed Then
            Console.WriteLine(result.FullName & ": " & result.Message)
        End If
    End Sub

End Class

''' <summary>
''' Drives Setup's forms and registry code the way the program joins them.
''' </summary>
<TestFixture()> _
Public Class clsSetupTests

    Private Const sKey As String = "Software\SelreTor\SQL-RD"

    ''' <summary>
    ''' Handles the forms' messages until Done returns True or ten seconds pass.
    ''' </summary>
    Private Shared Sub WaitFor(ByVal Done As Func(Of Boolean))
        ' The deadline is fixed once, so a Done that never turns True ends the wait after about
        ' ten seconds without failing; callers assert afterward.
        Dim Limit As DateTime = DateTime.Now.AddSeconds(10)

        ' DoEvents lets the forms handle queued messages such as a close, and the 50 ms sleep
        ' keeps the loop from spinning.
        Do Until Done() Or DateTime.Now > Limit
            Application.DoEvents()
            Thread.Sleep(50)
        Loop
    End Sub

    <Test()> _
    Public Sub Start_NoticeClosesWithOK_MainShowsWelcome()
        Dim frmm As New frmMsg
        Dim frm As New frmMain

        ' Clicking OK from the Shown handler lets the modal ShowDialog return instead of blocking
        ' the test.
        AddHandler frmm.Shown, Sub() CType(frmm.Controls("cmdOK"), Button).PerformClick()
        Assert.AreEqual(DialogResult.OK, frmm.ShowDialog())

        frm.Show()
        ' Pumps pending messages so the form's show work has run before its text and accept button
        ' are checked.
        Application.DoEvents()
        StringAssert.StartsWith("Welcome to the installer", frm.Controls("txtMsg").Text)
        Assert.AreSame(frm.Controls("cmdContinue"), frm.AcceptButton)
        frm.Close()
    End Sub

    <Test()> _
    Public Sub Exit_ClosesMain()
        Dim frm As New frmMain

        frm.Show()
        Application.DoEvents()
        CType(frm.Controls("cmdAbort"), Button).PerformClick()
        ' Closing can finish on a later message, so messages are pumped until the form reports
        ' disposed.
        WaitFor(Function() frm.IsDisposed)
        Assert.IsTrue(frm.IsDisposed)
    End Sub

    <Test()> _
    Public Sub Continue_EndsProcess_StartsInstaller_KeepsRegistration()
        ' Values written before Continue and expected unchanged after it.
        Dim Values As New Dictionary(Of String, String) From {{"RegCo", "Co"}, {"RegUser", "User"}, {"RegNo", "123"}, {"Poll", "45"}}
        Dim RegKey As RegistryKey = Registry.LocalMachine.CreateSubKey(sKey)
        Dim sLog As String = Path.Combine(Application.StartupPath, "installer.log")
        Dim sApp As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim app As Process
        Dim frm As New frmMain
        Dim cmd As Button = CType(frm.Controls("cmdContinue"), Button)

        For Each Pair As KeyValuePair(Of String, String) In Values
            RegKey.SetValue(Pair.Key, Pair.Value)
        Next
        RegKey.Close()
        ' With the log deleted first, its later existence shows the installer ran during this
        ' test.
        File.Delete(sLog)
        ' A copy of sleep under the name of the product's program, for Continue to end.
        Directory.CreateDirectory(sApp)
        sApp = Path.Combine(sApp, "sqlrdapp")
        ' Copying sleep into a temp folder under this name gives a running process with that name,
        ' and "60" keeps it alive long enough for Continue to end it.
        File.Copy("/bin/sleep", sApp)
        app = Process.Start(sApp, "60")

        frm.Show()
        cmd.PerformClick()
        Assert.IsFalse(cmd.Enabled)
        ' Passes only if the process exits within ten seconds, well before its 60-second sleep
        ' ends.
        Assert.IsTrue(app.WaitForExit(10000))
        WaitFor(Function() File.Exists(sLog))
        Assert.IsTrue(File.Exists(sLog))
        RegKey = Registry.LocalMachine.OpenSubKey(sKey)
        For Each Pair As KeyValuePair(Of String, String) In Values
            Assert.AreEqual(Pair.Value, RegKey.GetValue(Pair.Key))
        Next
    End Sub

    <Test()> _
    Public Sub Registry_DefaultWhenAbsent_SaveCreatesKey_NothingStoredAsEmpty()
        Dim install As New clsMain
        ' A random subkey keeps each run from seeing values left by an earlier one.
        Dim sTestKey As String = "Software\SetupTests\" & Path.GetRandomFileName()

        Assert.AreEqual("none", install._ReadRegistry(Registry.LocalMachine, sTestKey, "Value", "none"))
        Assert.IsTrue(install._SaveRegistry(Registry.LocalMachine, sTestKey, "Value", "saved"))
        Assert.AreEqual("saved", install._ReadRegistry(Registry.LocalMachine, sTestKey, "Value", "none"))
        Assert.AreEqual("none", install._ReadRegistry(Registry.LocalMachine, sTestKey, "Other", "none"))
        ' Saving Nothing still succeeds and reads back as an empty string, not the default.
        Assert.IsTrue(install._SaveRegistry(Registry.LocalMachine, sTestKey, "Empty", Nothing))
        Assert.AreEqual("", install._ReadRegistry(Registry.LocalMachine, sTestKey, "Empty", "none"))
    End Sub

End Class
