''' <summary>
''' Drives Form1 through its own controls and checks its label, lamp image, port state and button
''' caption. ConnectedToBoard starts a board script, takes its port path from the first error line,
''' then shows the form, selects that port and clicks Connect; StopBoard ends the script afterwards.
''' Lamp images are compared only by size.
''' </summary>
Public Class Form1Tests

    ''' <summary>
    ''' Subclasses the generated application class to reach its protected OnCreateMainForm and
    ''' MainForm, building the startup form without running the application.
    ''' </summary>
    Private Class Start
        Inherits My.MyApplication

        Function MainFormCreated() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    ' The board stand-in on its own port; what the test writes to its input, it sends there.
    Private Shared Function ConnectedToBoard(form As Form1) As Process
        Dim board = Process.Start(New ProcessStartInfo("bash", "../../../../stubs/board.sh") With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardError = True})
        ' The first error line is "board on " followed by the port path, so the path is whatever
        ' follows that prefix.
        Dim port = board.StandardError.ReadLine().Substring("board on ".Length)
        ' Selecting or opening the port before the script has created the path would fail.
        Do Until File.Exists(port)
            Threading.Thread.Sleep(50)
        Loop
        form.Show()
        form.ComboBox1.SelectedItem = port
        ' Show loads the form, which fills the combo box from the port list; if the path isn't
        ' listed, the selection doesn't take and this check fails.
        Assert.Equal(port, form.ComboBox1.Text)
        form.Button1.PerformClick()
        Return board
    End Function

    Private Shared Sub StopBoard(board As Process)
        board.StandardInput.Close()
        Process.Start("kill", board.Id.ToString()).WaitForExit()
    End Sub

    <Fact>
    Sub StartOpensForm1ShowingTheLampOff()
        Dim form = New Start().MainFormCreated()
        Assert.Equal(My.Resources.Light_OFF.Size, DirectCast(form, Form1).PictureBox1.Image.Size)
    End Sub

    <Fact>
    Sub ConnectOpensTheChosenPortAndDisconnectClosesIt()
        Using form As New Form1()
            Dim board = ConnectedToBoard(form)
            Assert.True(form.SerialPort1.IsOpen)
            Assert.Equal(9600, form.SerialPort1.BaudRate)
            Assert.Equal("Disconnect", form.Button1.Text)
            form.Button1.PerformClick()
            Assert.False(form.SerialPort1.IsOpen)
            Assert.Equal("Connect", form.Button1.Text)
            StopBoard(board)
        End Using
    End Sub

    <Fact>
    Sub ConnectWithNoPortChosenSaysSoAndOpensNothing()
        Using form As New Form1(), timer As New Timer With {.Interval = 200, .Enabled = True}
            form.Show()
            Dim told = False
            ' The click shows a modal prompt and blocks; while it waits, this tick closes every
            ' other open form and records that one appeared.
            AddHandler timer.Tick, Sub()
                                       For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot form).ToList()
                                           told = True
                                           box.Close()
                                       Next
                                   End Sub
            form.Button1.PerformClick()
            Assert.True(told)
            Assert.False(form.SerialPort1.IsOpen)
        End Using
    End Sub

    <Fact>
    Sub EachLineFromTheBoardShowsWithItsLamp()
        Using form As New Form1()
            Dim board = ConnectedToBoard(form)
            board.StandardInput.Write("800" & vbLf & "120" & vbLf)
            ' Pairs each expected label text with its lamp: 800 is not below 500, so it shows the
            ' off image, and 120 shows the red light.
            For Each shown In {("800", My.Resources.Light_OFF), ("120", My.Resources.Red_Light)}
                Dim deadline = Date.Now.AddSeconds(10)
                ' Pumps messages for up to ten seconds so Timer1 can tick and read the lines.
                Do Until form.Label1.Text = shown.Item1 OrElse Date.Now > deadline
                    Application.DoEvents()
                Loop
                Assert.Equal(shown.Item1, form.Label1.Text)
                Assert.Equal(shown.Item2.Size, form.PictureBox1.Image.Size)
            Next
            StopBoard(board)
        End Using
    End Sub

    <Fact>
    Sub DarkIsBelow500AndALineThatIsNoNumberChangesNothing()
        Using form As New Form1()
            form.ShowReading("499")
            ' "abc" fails to parse, so the 499 text and the red image stay.
            form.ShowReading("abc")
            Assert.Equal("499", form.Label1.Text)
            Assert.Equal(My.Resources.Red_Light.Size, form.PictureBox1.Image.Size)
            form.ShowReading("500")
            Assert.Equal(My.Resources.Light_OFF.Size, form.PictureBox1.Image.Size)
        End Using
    End Sub
End Class
