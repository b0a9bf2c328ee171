<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test body on its own STA thread in a new temporary working folder, and answers the
''' dialogs the program opens there, in order, from the answers the test queued.
''' </summary>
Friend Module Ui
    ''' <summary>What the program asked: each dialog's title and, for a message box, its text.</summary>
    Friend Asked As New List(Of String)
    Private Answers As New Queue(Of Action(Of Form))
    Private Handled As New HashSet(Of Form)
    Private Mine As New HashSet(Of Form)

    Friend Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ut_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        ' Its own Desktop folder, for license.lic and info.txt.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Path.Combine(folder, "Desktop"))
        Directory.CreateDirectory(Path.Combine(folder, "Desktop"))
        Dim oldDir As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = folder
        Asked.Clear() : Answers.Clear() : Handled.Clear() : Mine.Clear()
        Dim t As New Thread(Sub()
                                Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
                                AddHandler tm.Tick, AddressOf Tick
                                tm.Start()
                                Try
                                    body()
                                Catch ex As Exception
                                    failure = ex
                                End Try
                                tm.Stop()
                                For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                    f.Dispose()
                                Next
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        Environment.CurrentDirectory = oldDir
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        Assert.True(Answers.Count = 0, "answers left over; asked: " & String.Join(" | ", Asked))
    End Sub

    ''' <summary>Shows a form the test made itself; its Load runs here.</summary>
    Friend Function Open(Of T As Form)(ByVal f As T) As T
        Mine.Add(f)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Queues answers for the next dialogs, in order.</summary>
    Friend Sub Answer(ByVal ParamArray actions() As Action(Of Form))
        For Each a In actions
            Answers.Enqueue(a)
        Next
    End Sub

    Friend Function Click(ByVal text As String) As Action(Of Form)
        Return Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text = text).PerformClick()
    End Function

    ''' <summary>Types into an InputBox, then OK.</summary>
    Friend Function Type(ByVal text As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of TextBox).First().Text = text
                   Click("OK")(f)
               End Sub
    End Function

    ''' <summary>Picks a colour in the ColorDialog dlg, then OK.</summary>
    Friend Function Pick(ByVal dlg As ColorDialog, ByVal c As Color) As Action(Of Form)
        Return Sub(f)
                   dlg.Color = c
                   Click("OK")(f)
               End Sub
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(
            Function(x) x.Visible AndAlso Not Handled.Contains(x) AndAlso Not Mine.Contains(x))
        If f Is Nothing Then Exit Sub
        Handled.Add(f)
        ' A common dialog shows the same form again the next time it is opened.
        AddHandler f.VisibleChanged, AddressOf Forget
        Dim text As String = f.Text
        Dim field = f.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        If field IsNot Nothing Then text &= ": " & CStr(field.GetValue(f))
        Asked.Add(text)
        If Answers.Count = 0 Then
            ' Unexpected: closed, and the test sees it in Asked.
            Asked.Add("(unanswered)")
            f.Close()
        Else
            Try
                Answers.Dequeue()(f)
            Catch ex As Exception
                Asked.Add("(answer failed: " & ex.Message & ")")
                f.Close()
            End Try
        End If
    End Sub

    Private Sub Forget(ByVal sender As Object, ByVal e As EventArgs)
        Dim f As Form = sender
        If f.Visible Then Exit Sub
        RemoveHandler f.VisibleChanged, AddressOf Forget
        Handled.Remove(f)
    End Sub

    ''' <summary>The blue of a wave and the red of a distribution, as the graph draws them.</summary>
    Friend Function Bluish(ByVal c As Color) As Boolean
        Return c.B > c.R + 100 AndAlso c.B > c.G + 100
    End Function
    Friend Function Reddish(ByVal c As Color) As Boolean
        Return c.R > c.B + 100 AndAlso c.R > c.G + 100
    End Function

    ''' <summary>Counts the pixels of the image that satisfy the test.</summary>
    Friend Function Count(ByVal img As Image, ByVal test As Func(Of Color, Boolean)) As Integer
        Dim bmp As New Bitmap(img)
        Dim n As Integer = 0
        For y = 0 To bmp.Height - 1
            For x = 0 To bmp.Width - 1
                If test(bmp.GetPixel(x, y)) Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>Reads one of the form's own private fields.</summary>
    Friend Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    ''' <summary>Calls one of the form's own private methods, as its controls do.</summary>
    Friend Sub Invoke(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object)
        target.GetType.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Sub
End Module
