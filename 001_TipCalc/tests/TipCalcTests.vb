Imports System.Threading
Imports TipCalc

Public Class TipCalcTests
    Private Const AppKey As String = "SOFTWARE\ObbeVik\TipCalc"

    ' Each test starts from a fresh install: no key of the program's own.
    Public Sub New()
        Registry.LocalMachine.DeleteSubKeyTree(AppKey, False)
    End Sub

    ' Starts the program the way its own start does, runs the steps on its UI thread once the main
    ' window shows, then closes the window; a failed step fails the test once the program has ended.
    Private Shared Sub RunProgram(ByVal steps As Action(Of frmMain))
        Dim failure As Exception = Nothing
        WhenShown(Of frmMain)(Sub(main)
                                  Try
                                      steps(main)
                                  Catch ex As Exception
                                      failure = ex
                                  End Try
                                  main.Close()
                              End Sub)
        Call New TipCalc.My.MyApplication().Run(New String() {})
        Registry.LocalMachine.DeleteSubKeyTree(AppKey, False)
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ' Runs a step on the UI thread once a form of the given kind shows; waiting is done on another
    ' thread, since the window, a dialog and a message box each block the thread that opened them.
    Private Shared Sub WhenShown(Of T As Form)(ByVal stepOnForm As Action(Of T), Optional ByVal typeName As String = Nothing)
        Dim poller As New Thread(Sub()
                                     Dim shown As Form = Nothing
                                     Do While shown Is Nothing
                                         Thread.Sleep(100)
                                         SyncLock Application.OpenForms
                                             shown = Application.OpenForms.Cast(Of Form).FirstOrDefault(
                                                 Function(f) f.Visible AndAlso TypeOf f Is T AndAlso (typeName Is Nothing OrElse f.GetType.Name = typeName))
                                         End SyncLock
                                     Loop
                                     shown.BeginInvoke(stepOnForm, shown)
                                 End Sub)
        poller.IsBackground = True
        poller.Start()
    End Sub

    ' Closes the next message box and hands on its text, which Mono's MessageBox keeps in a field.
    Private Shared Sub WhenMessageBox(ByVal seen As List(Of String))
        WhenShown(Of Form)(Sub(box)
                               seen.Add(CStr(box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                               box.Close()
                           End Sub, "MessageBoxForm")
    End Sub

    <Fact>
    Public Sub StartStoresTheFirstRunAndTheTrialEndsAfter60Days()
        RunProgram(Sub(main)
                       Assert.Equal("0%", main.cbTip.Text)
                       Assert.True(main.pnlMain.Enabled)
                       Dim firstRun As Date = CDate(funDecrypt(funGetRegistryKey(AppKey, "Run"), keyEncryptionKey))
                       Assert.InRange(firstRun, Now.AddMinutes(-1), Now)
                   End Sub)

        subUpdateRegistryKeyValue(AppKey, "Run", funEncrypt(Format(Now.AddDays(-61), "yyyy/MM/dd HH:mm:ss"), keyEncryptionKey))
        RunProgram(Sub(main) Assert.False(main.pnlMain.Enabled))
    End Sub

    <Fact>
    Public Sub CalculateFillsTheResultsAndEditingAnInputClearsThem()
        RunProgram(Sub(main)
                       Dim results = Function() {main.txtTotalTip.Text, main.txtTotalCheck.Text, main.txtTipPerPerson.Text, main.txtTotalPerPerson.Text}
                       Dim cleared = {"0.00", "0.00", "0.00", "0.00"}
                       main.nudNumPeople.Value = 2
                       main.txtSubTotal.Text = "80.00"
                       main.cbTip.SelectedItem = "15%"
                       main.mnuCalculate.PerformClick()
                       Assert.Equal({"12.00", "92.00", "6.00", "46.00"}, results())
                       ' Coming back to the window, as after a dialog, keeps the tip and the results.
                       main.GetType.GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {EventArgs.Empty})
                       Assert.Equal("15%", main.cbTip.Text)
                       Assert.Equal({"12.00", "92.00", "6.00", "46.00"}, results())

                       main.nudNumPeople.Value = 3
                       Assert.Equal(cleared, results())
                       main.mnuCalculate.PerformClick()
                       main.cbTip.SelectedItem = "20%"
                       Assert.Equal(cleared, results())
                       main.mnuCalculate.PerformClick()
                       ' An amount being typed anew stays as typed; text that cannot become one is reset.
                       For Each typed In {"", ".", ".5"}
                           main.txtSubTotal.Text = typed
                           Assert.Equal(typed, main.txtSubTotal.Text)
                       Next
                       main.txtSubTotal.Text = "abc"
                       Assert.Equal("0.00", main.txtSubTotal.Text)
                       Assert.Equal(cleared, results())
                   End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheNameAndVersion()
        Dim shown As String = ""
        RunProgram(Sub(main)
                       WhenShown(Of frmAbout)(Sub(about)
                                                  shown = about.lblName.Text & " " & about.lblVersion.Text
                                                  about.Close()
                                              End Sub)
                       main.mnuAbout.PerformClick()
                   End Sub)
        Assert.StartsWith("TipCalc ", shown)
        Assert.EndsWith(GetType(frmMain).Assembly.GetName.Version.ToString, shown)
    End Sub

    <Fact>
    Public Sub RegisterRefusesEmptyNonNumericAndWrongCodesAndStoresNothing()
        Dim seen As New List(Of String)
        RunProgram(Sub(main)
                       For Each code In {"", "abc", "1"}
                           WhenShown(Of frmRegistration)(Sub(dialog)
                                                             dialog.txtRegistrationCode.Text = code
                                                             dialog.mnuRegister.PerformClick()
                                                         End Sub)
                           WhenMessageBox(seen)
                           main.mnuRegister.PerformClick()
                       Next
                       Assert.Null(funGetRegistryKey(AppKey, "RegistrationCode"))
                   End Sub)
        Assert.Equal({"Registration code cannot be empty!", "Registration code has to be a numeric value!", "Registration code is invalid."}, seen)
    End Sub
End Class
