Imports System.Threading
Imports dissipativeChannel

''' <summary>
''' Drives Form1 as a user does: the wave type checked in the list, the buttons pressed, the boxes
''' read.
''' </summary>
Friend Module FormDriver

    Function OpenForm(waveType As String) As Form1
        Dim form As New Form1()
        form.Show()
        If waveType IsNot Nothing Then
            Dim list = CType(form.Controls("CheckedListBox1"), CheckedListBox)
            list.SetItemChecked(list.Items.IndexOf(waveType), True)
        End If
        Return form
    End Function

    Sub Press(form As Form, ParamArray buttons As String())
        For Each name In buttons
            CType(form.Controls(name), Button).PerformClick()
        Next
    End Sub

    Function Box(form As Form, name As String) As String
        Return form.Controls(name).Text
    End Function

    ''' <summary>Asserts each box's text, given as name, text, name, text and so on.</summary>
    Sub AssertBoxes(form As Form, ParamArray namesAndTexts As String())
        For i = 0 To namesAndTexts.Length - 1 Step 2
            Assert.Equal(namesAndTexts(i + 1), Box(form, namesAndTexts(i)))
        Next
    End Sub

    Function Shown(form As Form, name As String) As Boolean
        Return form.Controls(name).Visible
    End Function

    ''' <summary>
    ''' Sets up a 10 m tank through buttons 1, 2, 3 and 6, with the boxes that `edit` fills before
    ''' Button2, then presses Button4 on the form's own STA thread, and closes the form once the run
    ''' has taken `steps` time steps: the run must then end.
    ''' </summary>
    Function Run(waveType As String, steps As Integer, Optional edit As Action(Of Form1) = Nothing) As Form1
        Dim form As Form1 = Nothing
        Dim failure As Exception = Nothing
        Dim runner As New Thread(
            Sub()
                Try
                    Dim f = OpenForm(waveType)
                    Press(f, "Button1")
                    f.Controls("Channelp").Text = "10"
                    If edit IsNot Nothing Then edit(f)
                    Press(f, "Button2", "Button3", "Button6")
                    form = f
                    Press(f, "Button4")
                Catch ex As ThreadAbortException
                Catch ex As Exception
                    failure = ex
                End Try
            End Sub)
        runner.SetApartmentState(ApartmentState.STA)
        runner.Start()
        Dim deadline = DateTime.Now.AddMinutes(2)
        Do While runner.IsAlive AndAlso DateTime.Now < deadline AndAlso
            (form Is Nothing OrElse form.time < (steps - 0.5) * form.dt)
            Thread.Sleep(20)
        Loop
        If runner.IsAlive AndAlso form IsNot Nothing Then form.BeginInvoke(New Action(AddressOf form.Close))
        Dim ended = runner.Join(TimeSpan.FromSeconds(30))
        If Not ended Then runner.Abort() : runner.Join()
        If failure IsNot Nothing Then Throw New Exception("the run failed", failure)
        Assert.True(ended, "the run went on after its form was closed")
        Assert.True(form IsNot Nothing AndAlso form.time >= (steps - 0.5) * form.dt, "the run took no steps")
        Return form
    End Function
End Module
