''' <summary>
''' Shows a 12-hour time and a short date in two labels, refreshed on each Main_Timer tick after
''' Load draws them once and enables the timer. Load records how far each label sits from a centered
''' position, and Resize reapplies those offsets so both labels keep their layout as the form is
''' resized.
''' </summary>
Public Class Simple_Clock
    Dim Months() As String = {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
    Private Date_Left, Date_Top As Integer
    ''' <summary>
    ''' Stays False until Load stores the offsets, so Resize events raised before then leave the
    ''' labels where they are.
    ''' </summary>
    Dim Offsets_Saved As Boolean = False
    Dim Time_Left, Time_Top As Integer
    Dim The_Hour As Integer = 0

    Private Sub Display_Time_and_Date()
        ' In order to conserve space, I included code to change 09:25 to 9:25
        Dim AMPM As String
        Dim MyHour As Integer
        Dim MyMinutes As Integer
        Dim Hour_and_Minutes As String

        Dim T_Now = Now               ' Read the clock just once
        MyHour = T_Now.Hour
        MyMinutes = T_Now.Minute
        If MyHour < 12 Then
            AMPM = "am"
        Else
            AMPM = "pm"
        End If
        ' Hour 0 becomes 12 am, 13 becomes 1 pm, and 12 stays 12 pm.
        If MyHour = 0 Then
            MyHour = 12
        ElseIf MyHour > 12 Then
            MyHour = MyHour - 12
        End If
        Hour_and_Minutes = MyHour.ToString("00") & ":" & MyMinutes.ToString("00") & " " & AMPM
        ' A leading zero becomes a space, so "09:25 am" shows as " 9:25 am" at the same width.
        If Mid(Hour_and_Minutes, 1, 1) = "0" Then Mid(Hour_and_Minutes, 1, 1) = " "
        Time_Label.Text = Hour_and_Minutes

        ' Month runs 1 to 12, so subtracting 1 indexes Months. For example, "Monday" is cut to
        ' "Mon", giving "Mon, Jan 5".
        Date_Label.Text = Mid(T_Now.DayOfWeek.ToString, 1, 3) & ", " & Months(T_Now.Month - 1) & " " & T_Now.Day.ToString
    End Sub

    Private Sub Main_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Main_Timer.Tick
        Display_Time_and_Date()
    End Sub

    Private Sub Simple_Clock_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub Simple_Clock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Startup
        ' Store offsets
        Time_Left = CInt((Me.Width - Time_Label.Width) / 2 - Time_Label.Left)
        Time_Top = CInt((Me.Height - Time_Label.Height) / 2 - Time_Label.Top)
        Date_Left = Date_Label.Left - Time_Label.Left
        Date_Top = Date_Label.Top - Time_Label.Top
        Offsets_Saved = True

        Display_Time_and_Date()
        Main_Timer.Enabled = True
    End Sub

    Private Sub Simple_Clock_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Reposition
        If Offsets_Saved Then
            ' Don't move labels until we have saved offsets
            Time_Label.Left = CInt((Me.Width - Time_Label.Width) / 2 - Time_Left)
            ' The date label moves with the time label by the same stored gap.
            Time_Label.Top = CInt((Me.Height - Time_Label.Height) / 2 - Time_Top)
            Date_Label.Left = Time_Label.Left + Date_Left
            Date_Label.Top = Time_Label.Top + Date_Top
        End If
    End Sub
End Class
