' All in one class, so xunit runs them one after another.
Public Class ClockTests

    ' The expected texts, worked out apart from the program.
    Private Shared Function Expected() As String()
        ' Builds the texts the labels should hold. The hour is padded to width 2 and maps 0 to 12,
        ' so 00:07 gives "12:07 am" and 13:05 gives " 1:05 pm". The date uses the invariant
        ' culture, so day and month names stay in English.
        Dim n = DateTime.Now
        Dim h = n.Hour Mod 12
        If h = 0 Then h = 12
        Return {String.Format("{0,2}:{1:00} {2}", h, n.Minute, If(n.Hour < 12, "am", "pm")),
                n.ToString("ddd, MMM d", CultureInfo.InvariantCulture)}
    End Function

    ' Reads both labels, taking the expected texts before and after so a minute turning over can't fail it.
    Private Shared Sub AssertShowsNow(form As Form)
        Dim before = Expected()
        Dim shown = {form.Controls("Time_Label").Text, form.Controls("Date_Label").Text}
        Dim after = Expected()
        Assert.True(shown.SequenceEqual(before) OrElse shown.SequenceEqual(after),
                    $"shows ""{shown(0)}"" ""{shown(1)}"", expected ""{before(0)}"" ""{before(1)}""")
    End Sub

    ' Runs the program's entry point on its own thread; onIdle gets its main form once the loop is idle.
    Private Shared Sub RunProgram(onIdle As Action(Of Form))
        ' The handler and the thread write these locals, and they are read only after Join, so a
        ' failure inside the program thread is rethrown on the test thread.
        Dim failure As Exception = Nothing
        Dim done = False
        Dim idle As EventHandler =
            Sub()
                ' Idle fires again and again while the loop runs. The done flag lets onIdle run
                ' only once, and only after a form is open.
                If done OrElse Application.OpenForms.Count = 0 Then Return
                done = True
                Try
                    onIdle(Application.OpenForms(0))
                Catch ex As Exception
                    failure = ex
                    ' Ends the program's message loop so its thread can finish and Join returns
                    ' instead of timing out.
                    Application.ExitThread()
                End Try
            End Sub
        Dim entry = GetType(Simple_Clock.Simple_Clock).Assembly.EntryPoint
        Dim t As New Thread(Sub()
                                AddHandler Application.Idle, idle
                                Try
                                    ' The argument array holds one element, an empty string array,
                                    ' to pass as the command-line arguments.
                                    entry.Invoke(Nothing, {New String() {}})
                                Catch ex As Exception
                                    failure = ex
                                Finally
                                    RemoveHandler Application.Idle, idle
                                End Try
                            End Sub)
        ' Windows Forms needs a single-threaded apartment, and this must be set before Start.
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Assert.True(t.Join(20000), "the program did not end")
        If failure IsNot Nothing Then Throw failure
        ' If done is still false, the loop ended without the Idle handler ever seeing an open
        ' form.
        Assert.True(done, "no main form was shown")
    End Sub

    ''' <summary>
    ''' Shows the form on the test thread itself. DoEvents then handles the messages the Show call
    ''' queued, so the form's startup code has run before the test reads it.
    ''' </summary>
    Private Shared Function ShowClock() As Simple_Clock.Simple_Clock
        Dim form As New Simple_Clock.Simple_Clock()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    <Fact>
    Public Sub Start_OpensTheWindowWithBothLabelsFilled()
        RunProgram(Sub(form)
                       Assert.IsType(Of Simple_Clock.Simple_Clock)(form)
                       Assert.Equal("Simple Clock", form.Text)
                       Assert.NotNull(form.Icon)
                       AssertShowsNow(form)
                       Application.ExitThread()
                   End Sub)
    End Sub

    <Fact>
    Public Sub Close_EndsTheProgram()
        ' Closing the main form must end the program's loop. Otherwise the 20-second Join in
        ' RunProgram fails.
        RunProgram(Sub(form) form.Close())
    End Sub

    <Fact>
    Public Sub Timer_RefreshesBothLabels()
        Using form = ShowClock()
            ' Both labels are blanked, so only a timer tick can refill them. The loop below pumps
            ' messages for up to five seconds, waiting until the date label has text again.
            form.Controls("Time_Label").Text = ""
            form.Controls("Date_Label").Text = ""
            Dim until = DateTime.UtcNow.AddSeconds(5)
            While form.Controls("Date_Label").Text = "" AndAlso DateTime.UtcNow < until
                Application.DoEvents()
                Thread.Sleep(20)
            End While
            AssertShowsNow(form)
        End Using
    End Sub

    ' Grows the window with the layout engine held back, so only the form's own Resize handler moves the labels.
    Private Shared Sub Grow(form As Form)
        ' Layout is never resumed. The form is disposed right after the test.
        form.SuspendLayout()
        form.Size = New Drawing.Size(form.Width + 100, form.Height + 60)
    End Sub

    <Fact>
    Public Sub Resize_KeepsBothLabelsCentred()
        Using form = ShowClock()
            Dim time = form.Controls("Time_Label").Location, day = form.Controls("Date_Label").Location
            Grow(form)
            ' Centring moves each label by half the growth. A window 100 wider and 60 taller
            ' shifts both labels by (50, 30).
            Assert.Equal(New Drawing.Point(time.X + 50, time.Y + 30), form.Controls("Time_Label").Location)
            Assert.Equal(New Drawing.Point(day.X + 50, day.Y + 30), form.Controls("Date_Label").Location)
        End Using
    End Sub

    <Fact>
    Public Sub Resize_BeforeLoad_LeavesTheLabelsAlone()
        ' The form is never shown, so its load step has not run. The resize must leave the labels
        ' where the designer placed them.
        Using form As New Simple_Clock.Simple_Clock()
            Dim time = form.Controls("Time_Label").Location
            Grow(form)
            Assert.Equal(time, form.Controls("Time_Label").Location)
        End Using
    End Sub

    ' Midnight is 12 am, noon stays 12 pm, an afternoon hour loses 12, a one-digit hour has its zero blanked.
    <Theory>
    <InlineData(0, "12:")>
    <InlineData(9, " 9:")>
    <InlineData(12, "12:")>
    <InlineData(13, " 1:")>
    Public Sub Time_FollowsTheTwelveHourRules(hour As Integer, start As String)
        Dim zone = Environment.GetEnvironmentVariable("TZ")
        ' Picks the whole-hour offset that makes local time read the wanted hour. For hour 13 at
        ' 20 UTC, (13 − 20 + 24) mod 24 is 17, which becomes −7. The zone is then Etc/GMT+7, whose
        ' sign is inverted, so local time is UTC−7, which is 13.
        Dim offset = (hour - DateTime.UtcNow.Hour + 24) Mod 24
        If offset > 14 Then offset -= 24
        Environment.SetEnvironmentVariable("TZ", If(offset = 0, "Etc/GMT", $"Etc/GMT{-offset:+0;-0}"))
        ' Drops the cached local zone so the new TZ value is read.
        TimeZoneInfo.ClearCachedData()
        Try
            Using form = ShowClock()
                Dim text = form.Controls("Time_Label").Text
                Assert.StartsWith(start, text)
                Assert.EndsWith(If(hour < 12, " am", " pm"), text)
                AssertShowsNow(form)
            End Using
        Finally
            ' Restores the caller's zone even when an assertion fails.
            Environment.SetEnvironmentVariable("TZ", zone)
            TimeZoneInfo.ClearCachedData()
        End Try
    End Sub
End Class
