''' <summary>
''' Lets the user pick a serial port and connect or disconnect with one button, while a timer drains
''' whole text lines from the open port. Each line that parses as an integer goes to the label and
''' chooses the lamp image. Lines that don't parse are dropped without changing anything.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox1.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
            Button1.Text = "Connect"
        ElseIf ComboBox1.Text = "" Then
            MessageBox.Show("Choose a serial port first.")
        Else
            Try
                SerialPort1.PortName = ComboBox1.Text
                SerialPort1.Open()
                Button1.Text = "Disconnect"
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Do While SerialPort1.IsOpen AndAlso SerialPort1.BytesToRead > 0
            ShowReading(SerialPort1.ReadLine())
        Loop
    End Sub

    Friend Sub ShowReading(line As String)
        Dim reading As Integer
        If Integer.TryParse(line, reading) Then
            Label1.Text = reading.ToString()
            ' Below 500 shows the red light: 499 gives Red_Light, while 500 gives Light_OFF.
            PictureBox1.Image = If(reading < 500, My.Resources.Red_Light, My.Resources.Light_OFF)
        End If
    End Sub
End Class
