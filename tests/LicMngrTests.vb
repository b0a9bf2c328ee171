''' <summary>
''' Exercises the LicMngr form and the start-up path in Module1.main inside Ui.Run's temporary
''' working folder. Most tests build a filled form, click its buttons, and read the raised dialogs
''' from Ui.Asked, in the order the queued answers were used. Files land in the Desktop folder that
''' Ui.Run creates. The manual test puts recording scripts on PATH to capture the arguments handed
''' to outside programs.
''' </summary>
Public Class LicMngrTests
    ''' <summary>
    ''' Opens a LicMngr whose access code box holds "f", which enables the fields and Button1.
    ''' AccessCode is set first because Load runs inside Ui.Open.
    ''' </summary>
    Private Shared Function Filled() As LicMngr
        ' main sets the access code of the licence type.
        AccessCode = AccessCodeFree
        Dim l = Ui.Open(New LicMngr)
        l.TextBox3.Text = "f"
        l.TextBox4.Text = "Taro Yamada"
        l.TextBox5.Text = "Example Co."
        l.TextBox6.Text = "03-1234-5678"
        l.TextBox7.Text = "1-2-3 Chiyoda, Tokyo"
        l.TextBox2.Text = "taro@example.com"
        Return l
    End Function

    <Fact>
    Public Sub TheAccessCodeEnablesTheFieldsAndAWrongOneDisablesThem()
        Ui.Run(Sub()
                   Dim l = Filled()
                   Assert.True(l.TextBox4.Enabled And l.TextBox2.Enabled And l.Button1.Enabled)
                   l.TextBox3.Text = "x"
                   Assert.False(l.TextBox4.Enabled Or l.TextBox2.Enabled Or l.Button1.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub GetPcInformationChecksEachFieldThenListsTheEntriesAndAdapters()
        Ui.Run(Sub()
                   Dim l = Filled()
                   l.TextBox4.Text = "T"
                   l.TextBox2.Text = "taro.example.com"
                   ' There are two answers for three clicks. Each click stops at the first bad
                   ' field, so the one-letter name is refused first, then the address without @.
                   ' The third click raises no dialog.
                   Ui.Answer(Ui.Click("OK"), Ui.Click("OK"))
                   l.Button1.PerformClick()
                   l.TextBox4.Text = "Taro Yamada"
                   l.Button1.PerformClick()
                   Assert.Contains("Please fill your name!", Ui.Asked(0))
                   Assert.Contains("Not right mail address!", Ui.Asked(1))
                   ' A refused entry leaves Button3 disabled. Only a successful listing enables
                   ' Button2 and Button3.
                   Assert.False(l.Button3.Enabled)
                   l.TextBox2.Text = "taro@example.com"
                   l.Button1.PerformClick()
                   Assert.StartsWith("Taro Yamada" & vbCrLf & "Example Co.", l.TextBox1.Text)
                   Assert.Contains("Computer Name," & Environment.MachineName, l.TextBox1.Text)
                   ' Each adapter whose address is not only zeros and colons should appear as a
                   ' line holding the colon-separated hex address, a comma and the adapter name.
                   For Each ni In NetworkInterface.GetAllNetworkInterfaces()
                       Dim mac = BitConverter.ToString(ni.GetPhysicalAddress().GetAddressBytes()).Replace("-", ":")
                       If mac.Trim("0"c, ":"c) <> "" Then Assert.Contains(mac & "," & ni.Name & vbCrLf, l.TextBox1.Text)
                   Next
                   Assert.True(l.Button2.Enabled And l.Button3.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub TheInformationFileIsKeptOnOkAndDeletedOnCancel()
        Ui.Run(Sub()
                   Dim l = Filled()
                   l.Button1.PerformClick()
                   ' This is the Desktop folder that Ui.Run made inside the working folder.
                   Dim info As String = Path.Combine(Environment.CurrentDirectory, "Desktop", "info.txt")
                   Ui.Answer(Ui.Click("OK"))
                   l.Button3.PerformClick()
                   Assert.Contains("Inmormation File was created", Ui.Asked(0))
                   ' Carriage returns are stripped so the first-line check holds with either line
                   ' ending.
                   Assert.StartsWith("FreeLicense" & vbLf, File.ReadAllText(info).Replace(vbCr, ""))
                   Assert.Contains(l.TextBox1.Text, File.ReadAllText(info))
                   Ui.Answer(Ui.Click("Cancel"))
                   l.Button3.PerformClick()
                   Assert.False(File.Exists(info))
               End Sub)
    End Sub

    <Fact>
    Public Sub SendingRefusesAnEmptyAddressAndSendsNothingOnCancel()
        Ui.Run(Sub()
                   Dim l = Filled()
                   l.Button1.PerformClick()
                   l.TextBox2.Text = ""
                   ' OK answers the refusal of the empty address. Cancel declines the second send
                   ' at its confirmation dialog, so nothing is sent.
                   Ui.Answer(Ui.Click("OK"), Ui.Click("Cancel"))
                   l.Button2.PerformClick()
                   l.TextBox2.Text = "taro@example.com"
                   ' Sending would hand a mailto: URL to the system, which fails on this machine.
                   l.Button2.PerformClick()
                   Assert.Contains("Please Input Your Email Address!", Ui.Asked(0))
                   Assert.Contains("Email to ExampleLab", Ui.Asked(1))
               End Sub)
    End Sub

    <Fact>
    Public Sub CheckLicenseRefusesAFileThatIsNotALicence()
        Ui.Run(Sub()
                   File.WriteAllText(Path.Combine("Desktop", "license.lic"), "this is not a licence file")
                   ' main raises exactly three dialogs for an unreadable licence: two answered
                   ' with OK and a third answered No, after which no further dialog opens.
                   Ui.Answer(Ui.Click("OK"), Ui.Click("OK"), Ui.Click("No"))
                   Module1.main(Nothing)
                   Assert.Contains("License expired", Ui.Asked(1))
                   Assert.Contains("if not debug==>END", Ui.Asked(2))
                   Assert.Equal(3, Ui.Asked.Count)
               End Sub)
    End Sub

    ''' <summary>A recorder at name that runs the stand-in at stubs/name and, when it opened the file, keeps its arguments in record.</summary>
    Private Shared Sub Recorder(ByVal name As String, ByVal record As String)
        If Path.GetDirectoryName(name) <> "" Then Directory.CreateDirectory(Path.GetDirectoryName(name))
        File.WriteAllText(name, "#!/bin/sh" & vbLf & "'" & Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../stubs", name)) &
                          "' ""$@"" && printf '%s' ""$*"" > '" & record & "'" & vbLf)
        Process.Start("chmod", "+x '" & name & "'").WaitForExit()
    End Sub

    <Fact>
    Public Sub TheManualBesideTheProgramIsHandedToExplorerAndWord()
        Ui.Run(Sub()
                   ' Both programs found from the working folder: recorders in front of the stand-ins.
                   Dim word As String = "C:/Program Files/Microsoft Office/root/Office16/WINWORD.EXE"
                   Recorder("Explorer.exe", Path.GetFullPath("explorer.txt"))
                   Recorder(word, Path.GetFullPath("word.txt"))
                   ' The symlink carries the backslashed name, so that name also reaches the
                   ' recorder.
                   Process.Start("ln", "-s '" & word & "' '" & word.Replace("/", "\") & "'").WaitForExit()
                   Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
                   ' The working folder goes first on PATH so Explorer.exe is found there. Finally
                   ' restores PATH even if the click throws.
                   Environment.SetEnvironmentVariable("PATH", Environment.CurrentDirectory & ":" & oldPath)
                   Dim f = Ui.Open(New Form1)
                   Try
                       f.Button3.PerformClick()
                   Finally
                       Environment.SetEnvironmentVariable("PATH", oldPath)
                   End Try
                   Dim manual As String = Path.Combine(My.Application.Info.DirectoryPath, "音速分散減衰の取説_help.mht")
                   Assert.True(File.Exists(manual))
                   For Each record In {"explorer.txt", "word.txt"}
                       ' The programs run on their own, so each record is polled up to 100 times
                       ' at 50 ms, five seconds in all.
                       For i = 1 To 100
                           If File.Exists(record) AndAlso File.ReadAllText(record) <> "" Then Exit For
                           Threading.Thread.Sleep(50)
                       Next
                       Assert.Equal(manual, File.ReadAllText(record).Replace("\", "/"))
                   Next
                   ' Without Word the manual is still handed to Explorer, and the missing program is told.
                   Directory.Delete("C:", True)
                   File.Delete(word.Replace("/", "\"))
                   Ui.Answer(Ui.Click("OK"))
                   f.Button3.PerformClick()
                   Assert.StartsWith("取説", Ui.Asked(0))
                   ' Pending messages run first, so a close after the message would show in the
                   ' check.
                   Application.DoEvents()
                   Assert.True(f.Visible And Not f.IsDisposed)
               End Sub)
    End Sub
End Class
