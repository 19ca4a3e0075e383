''' <summary>
''' Splash form that closes itself three seconds after it first appears, or at once on a key press;
''' a timer started on Shown triggers the close, and FormClosing disables that timer.
''' </summary>
Public NotInheritable Class SplashScreen1
    Dim tTimer As New Timer

    Private Sub SplashScreen1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Disabling the timer here stops any later Tick from calling Close again.
        tTimer.Enabled = False
    End Sub

    Private Sub SplashScreen1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Me.Close()
    End Sub

    Private Sub SplashScreen1_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Set up the dialog text at runtime according to the application's assembly information.  
        Version.Text = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build

        '  Copyright info
        Copyright.Text = "Copyright © LANNEREL Data Solutions, LLC 2015"
    End Sub

    Private Sub SplashScreen1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            tTimer = New Timer
            ' The interval is in milliseconds, so the form stays up for three seconds.
            tTimer.Interval = 3000
            tTimer.Enabled = True
            ' TimerTick takes no parameters, and Visual Basic's relaxed delegate conversion still
            ' lets it handle Tick.
            AddHandler tTimer.Tick, AddressOf TimerTick
        Catch ex As Exception
            MsgBox(Err.Description)
            Exit Sub
        End Try
    End Sub

    Private Sub TimerTick()
        Me.Close()
    End Sub

End Class
