' Drives Form1's default instance as the program does: shown, its buttons clicked, its boxes read.
Public Class Form1Tests
    ''' <summary>
    ''' The settings file sits beside the executable, so each test's constructor can delete it and
    ''' closing a form can write a new one for the next start to read.
    ''' </summary>
    Private ReadOnly IniFile As String = IO.Path.Combine(Application.StartupPath, "LanraNia_INI.txt")
    Private Const DefaultCoeffs As String = "+346.000000" & vbCrLf & "-003.600000" & vbCrLf & "-003.040000" & vbCrLf

    Public Sub New()
        ' Every test starts from the designer's values, not from what an earlier test saved.
        IO.File.Delete(IniFile)
    End Sub

    ''' <summary>
    ''' Closing the default instance in Finally, even after a failed assertion, means the next
    ''' access to My.Forms.Form1 makes a new form, and the close runs the save that the next start
    ''' loads.
    ''' </summary>
    Private Sub WithForm(job As Action(Of Global.LanraNia.Form1))
        Dim f As Global.LanraNia.Form1 = Global.LanraNia.My.Forms.Form1
        f.Show()
        Try
            job(f)
        Finally
            f.Close()
        End Try
    End Sub

    ' Runs action from the message loop once the loop is running.
    Private Function Later(action As Action) As Timer
        ' This Windows Forms timer ticks only inside a running message loop on this thread, so the
        ' action waits until Application.Run or a modal dialog is pumping.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' Stopping before the action keeps it to one run, even when the
                               ' action itself enters a modal loop where the timer could tick
                               ' again.
                               t.Stop()
                               action()
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub StartShowsForm1WithTheTitle()
        Dim title As String = Nothing
        Dim isDefaultInstance As Boolean
        Using Later(Sub()
                        Dim shown As Form = Application.OpenForms(0)
                        title = shown.Text
                        isDefaultInstance = shown Is Global.LanraNia.My.Forms.Form1
                        shown.Close()
                    End Sub)
            ' Main blocks in the message loop until the form closes, which is why the timer closes
            ' it from inside.
            Global.LanraNia.My.MyApplication.Main(New String() {})
        End Using
        Assert.True(isDefaultInstance)
        Assert.Equal("LanraNia - V1.0", title)
    End Sub

    <Fact>
    Public Sub ComputeCoeffsFitsThePoints()
        WithForm(Sub(f)
                     f.Button1.PerformClick()
                     Assert.Equal(DefaultCoeffs, f.txt_Coeffs.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ComputeCoeffsWritesDotsWhateverTheCulture()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' Italian culture writes decimals with a comma, so rerunning the fit checks that the
        ' coefficients still use dots.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            ComputeCoeffsFitsThePoints()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub InterpolateTabulatesFromToByStep()
        WithForm(Sub(f)
                     f.Button1.PerformClick()
                     f.Button2.PerformClick()
                     ' The default table runs 0 to 10 by 1, and each row holds x padded to eight
                     ' characters, then y. For example, at x = 5: 346 - 3.6*5 - 3.04*25 = 252.
                     Dim lines = f.txt_Interpolations.Lines
                     Assert.Equal("0.0     346.0", lines(0))
                     Assert.Equal("5.0     252.0", lines(5))
                     Assert.Equal("10.0    6.0", lines(10))
                     ' The last row ends with a line break, so Lines has an empty twelfth entry.
                     Assert.Equal("", lines(11))
                 End Sub)
    End Sub

    <Fact>
    Public Sub NegativeStepCountsDownAndZeroStepGivesNoRows()
        WithForm(Sub(f)
                     f.Button1.PerformClick()
                     f.txt_FROM.Text = "10"
                     f.txt_TO.Text = "0"
                     f.txt_STEP.Text = "-5"
                     f.Button2.PerformClick()
                     ' Counting down from 10 to 0 by -5 includes both ends and still ends the text
                     ' with an extra blank line.
                     Assert.Equal("10.0    6.0" & vbCrLf & "5.0     252.0" & vbCrLf & "0.0     346.0" & vbCrLf & vbCrLf, f.txt_Interpolations.Text)
                     ' A zero step never reaches TO: a table past a hundred rows fails the test instead of
                     ' hanging it.
                     f.txt_TO.Text = "10"
                     f.txt_STEP.Text = "0"
                     Dim rows As Integer
                     ' Each row raises TextChanged, so the count tracks rows; the exception leaves
                     ' through PerformClick and fails the test.
                     AddHandler f.txt_Interpolations.TextChanged, Sub()
                                                                      rows += 1
                                                                      If rows > 100 Then Throw New TimeoutException("STEP 0 never ends.")
                                                                  End Sub
                     f.Button2.PerformClick()
                     Assert.Equal("", f.txt_Interpolations.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ShowCurveHandsTheEquationToTheBrowser()
        Dim handed As String = IO.Path.Combine(IO.Path.GetTempPath(), "LanraNia_browser.txt")
        ' Deleting first keeps an earlier run's file from passing the wait below.
        IO.File.Delete(handed)
        ' Child processes started from this one inherit the variable, and the test then waits for
        ' the file it names.
        Environment.SetEnvironmentVariable("CHROME_STAND_IN_FILE", handed)
        WithForm(Sub(f) f.Button3.PerformClick())
        ' The browser runs on its own: wait up to ten seconds for what it was handed.
        For i As Integer = 1 To 100
            ' The file may exist before its text is written, so an empty file keeps the loop
            ' waiting.
            If IO.File.Exists(handed) AndAlso New IO.FileInfo(handed).Length > 0 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("? y = 346 -3.6 * x^1 -3.04 * x^2", IO.File.ReadAllText(handed).Trim())
    End Sub

    <Fact>
    Public Sub CtrlASelectsAllTheText()
        WithForm(Sub(f)
                     f.Button1.PerformClick()
                     f.Button2.PerformClick()
                     ' Xvfb has no window manager to make the form active for SendKeys, so the key
                     ' is raised on each box itself.
                     Dim onKeyDown = GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                     For Each box As TextBox In {f.txt_Data, f.txt_Coeffs, f.txt_Interpolations}
                         ' Clearing the selection first means the assertion can pass only if the
                         ' key selected everything.
                         box.Select(0, 0)
                         ' OnKeyDown is protected, and calling it through reflection raises the
                         ' box's KeyDown handlers.
                         onKeyDown.Invoke(box, {New KeyEventArgs(Keys.Control Or Keys.A)})
                         Assert.Equal(box.Text, box.SelectedText)
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub ClosingSavesTheFieldsAndTheNextStartLoadsThem()
        WithForm(Sub(f)
                     ' Enter typed in a box under Mono gives a bare line feed.
                     f.txt_Data.Text = "1 2" & vbLf & "3 4"
                     f.txt_Coeffs.Text = "+1" & vbCrLf & "-2"
                     f.txt_FROM.Text = "7"
                     f.Left = 40
                     f.Top = 30
                 End Sub)
        ' The saved line pads the value after the key, so the test matches the whole line.
        Assert.Contains("FROM=                  7", IO.File.ReadAllLines(IniFile))
        WithForm(Sub(f)
                     ' Line feeds in the box come back as CRLF after a save and load.
                     Assert.Equal("1 2" & vbCrLf & "3 4", f.txt_Data.Text)
                     Assert.Equal("+1" & vbCrLf & "-2", f.txt_Coeffs.Text)
                     Assert.Equal("7", f.txt_FROM.Text)
                     Assert.Equal(40, f.Left)
                     Assert.Equal(30, f.Top)
                 End Sub)
        ' A file that cannot be opened leaves the designer's values. The start runs on a thread of
        ' its own, so that a hang fails the test instead of stopping the run.
        Dim from As String = Nothing
        ' FileShare.None keeps the form from opening the file while this handle is held.
        Using IO.File.Open(IniFile, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
            ' A background thread does not keep the process alive if the start never returns.
            Dim start As New Threading.Thread(Sub() WithForm(Sub(f) from = f.txt_FROM.Text)) With {.IsBackground = True}
            start.Start()
            ' Join returns False when the ten seconds pass before the thread ends.
            Assert.True(start.Join(10000), "The start hangs.")
        End Using
        ' "0" is the designer's FROM, not the saved 7.
        Assert.Equal("0", from)
    End Sub

    <Fact>
    Public Sub AWindowSavedOffScreenIsPulledBackOn()
        ' Only the position keys are written; the other fields keep the designer's values.
        IO.File.WriteAllLines(IniFile, {"Form1_Top=5000", "Form1_Left=5000"})
        WithForm(Sub(f)
                     Dim screenBounds = Screen.PrimaryScreen.WorkingArea
                     ' A saved position past the screen is clamped to 50 pixels inside the right
                     ' edge and 100 inside the bottom of the primary working area.
                     Assert.Equal(screenBounds.Right - 50, f.Left)
                     Assert.Equal(screenBounds.Bottom - 100, f.Top)
                 End Sub)
    End Sub

    <Fact>
    Public Sub DataLinesWithoutTwoFieldsAreSkipped()
        WithForm(Sub(f)
                     ' The lines with three fields, with one field and with none are dropped, and
                     ' a tab with a space still separates two fields. So only (0, 346), (5, 252)
                     ' and (10, 6) are fitted, which gives the default coefficients.
                     f.txt_Data.Text = "0 346" & vbCrLf & "1 2 3" & vbCrLf & "7" & vbCrLf & vbCrLf & "5" & vbTab & " 252" & vbCrLf & "10 6"
                     f.Button1.PerformClick()
                     Assert.Equal(DefaultCoeffs, f.txt_Coeffs.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ADegreeOutside0To9LeavesTheEarlierCoeffs()
        WithForm(Sub(f)
                     ' Show curve with no coeffs yet has no equation to hand on.
                     f.txt_Degree.Text = "10"
                     ' This click only has to get through without an exception.
                     f.Button3.PerformClick()
                     f.txt_Degree.Text = "2"
                     f.Button1.PerformClick()
                     ' Ten and -1 sit just outside 0 to 9, so each must leave the degree-2 result
                     ' unchanged.
                     For Each degree In {"10", "-1"}
                         f.txt_Degree.Text = degree
                         f.Button1.PerformClick()
                         Assert.Equal(DefaultCoeffs, f.txt_Coeffs.Text)
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub TooFewDistinctPointsShowNoUniqueSolution()
        WithForm(Sub(f)
                     ' Both points share x = 1, so a degree-2 fit has no unique solution.
                     f.txt_Data.Text = "1 2" & vbCrLf & "1 3"
                     Dim caption As String = Nothing
                     ' The message box is modal: a timer in its loop reads and closes it.
                     Using Later(Sub()
                                     ' The message box is the newest open form, so it is read from
                                     ' the end of OpenForms.
                                     Dim box As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                     caption = box.Text
                                     box.Close()
                                 End Sub)
                         ' PerformClick returns only after the box closes, because the timer ticks
                         ' inside the box's modal loop.
                         f.Button1.PerformClick()
                     End Using
                     Assert.Equal("Message from LanraNia", caption)
                     ' A failed fit leaves the coefficients box empty.
                     Assert.Equal("", f.txt_Coeffs.Text)
                 End Sub)
    End Sub
End Class
