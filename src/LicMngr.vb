' Collects a user's contact details, gated by an access code, and turns them into a license
' request that is either saved as a text file on the desktop or handed to the default mail client.
' Typing the code into TextBox3 unlocks the input fields and Button1. Button1 validates the fields
' and builds the request text in TextBox1, then enables Button2 (mail) and Button3 (file).
' Completing either of those enables Button4, which ends the application.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class LicMngr
    Private Sub LicMngr_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "License Manager" + ":" + Form1.Text
        If (Me.WindowState = FormWindowState.Normal) Then
            ' Starts at the minimum size that the Resize handler enforces.
            Me.Width = 333
            Me.Height = 490
        End If

        If (isDebug = False) Then
            ' Outside debug mode the checkbox is moved off-screen, so it is still on the form but
            ' cannot be seen.
            CheckBox2.Top = -200
        End If

    End Sub

    Private Sub LicMngr_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Clamps the window to 333–433 wide and 490–590 high. Maximized and minimized states are
        ' left alone.
        If Me.WindowState = FormWindowState.Normal Then
            If (Me.Width < 333) Then Me.Width = 333
            If (Me.Width > 433) Then Me.Width = 433
            If (Me.Height < 490) Then Me.Height = 490
            If (Me.Height > 590) Then Me.Height = 590

        End If

    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.Cursor = Cursors.WaitCursor
        ' Fields are checked in a fixed order, and only the first failing one is reported.
        If Len(TextBox4.Text) < 2 Then
            MsgBox("Please fill your name!", MsgBoxStyle.OkOnly, "Caution")
        ElseIf Len(TextBox5.Text) < 3 Then
            MsgBox("Please fill Company Name!", MsgBoxStyle.OkOnly, "Caution")
        ElseIf Len(TextBox6.Text) < 6 Then
            MsgBox("Please fill TEL No. !", MsgBoxStyle.OkOnly, "Caution")
        ElseIf Len(TextBox7.Text) < 5 Then
            MsgBox("Please fill Address !", MsgBoxStyle.OkOnly, "Caution")
        ElseIf Len(TextBox8.Text) < 3 Then
            MsgBox("Please fill your Country !", MsgBoxStyle.OkOnly, "Caution")
        ElseIf Trim(TextBox2.Text) = "" Then
            MsgBox("Please fill mail address!", MsgBoxStyle.OkOnly, "Caution")
        ElseIf InStr(TextBox2.Text, "@") < 2 Then
            MsgBox("Not right mail address!", MsgBoxStyle.OkOnly, "Caution")
        ElseIf InStr(Mid(TextBox2.Text, 3), ".") < 2 Then
            MsgBox("Not right mail address!", MsgBoxStyle.OkOnly, "Caution")
        Else
            ' Address and country come before the telephone number here, which differs from the
            ' order in which the fields are validated.
            TextBox1.Text = Trim(TextBox4.Text)
            TextBox1.Text += vbCrLf + Trim(TextBox5.Text)
            TextBox1.Text += vbCrLf + Trim(TextBox7.Text)
            TextBox1.Text += vbCrLf + Trim(TextBox8.Text)
            TextBox1.Text += vbCrLf + Trim(TextBox6.Text)
            TextBox1.Text += vbCrLf + Trim(TextBox2.Text)
            TextBox1.Text += vbCrLf + getPCinfos()

            Button2.Enabled = True
            Button3.Enabled = True
        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim ires As Integer
        Dim sFileName As String

        sFileName = My.Computer.FileSystem.SpecialDirectories.Desktop + "\" + "info.txt"
        If TextBox1.Text = "" Then Exit Sub

        ' StreamWriter with only a path overwrites any existing info.txt.
        Dim writer As New System.IO.StreamWriter(sFileName)
        writer.WriteLine(sLicenseType)
        writer.WriteLine(Date.Now.ToString)
        writer.Write(TextBox1.Text)
        writer.WriteLine()
        writer.Close()
        ires = MsgBox("Inmormation File was created :" + vbCr +
                      sFileName + vbCr +
                      "Please Email this file to us", vbOKCancel, "Confirm!")

        ' Any answer other than OK deletes the file just written, so it is kept only on
        ' confirmation.
        If ires <> vbOK Then
            System.IO.File.Delete(sFileName)
        End If
        ' Enabled whatever the answer, even when the file was just deleted.
        Button4.Enabled = True
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim ires As Integer
        Dim strMailAddress As String
        Dim strSubject As String
        Dim strBody As String

        If TextBox2.Text = "" Then
            MsgBox("Please Input Your Email Address!", MsgBoxStyle.Exclamation, "Caution!!")
            Exit Sub
        End If

        ' A looser check than Button1 uses, because this button can be pressed after the fields
        ' are edited again.
        If InStr(TextBox2.Text, "@") < 2 Or Len(TextBox2.Text) < 5 Then
            MsgBox("Please Input Right Your Email Address!", MsgBoxStyle.Exclamation, "Caution!!")
            Exit Sub
        End If

        ires = MsgBox("Email to ExampleLab Co.,Ltd." & vbCr & _
        "for Generate License", vbOKCancel, "Confirm!")
        If ires <> vbOK Then Exit Sub

        ' 送信先メールアドレス
        strMailAddress = "license@examplelab.example"
        ' 件名
        strSubject = sLicenseType
        ' 本文
        strBody = ""
        ' Each line is joined with "%0D%0A", the URL-encoded CR LF, so the mail client shows the
        ' original line breaks.
        Dim alines As String() = TextBox1.Lines

        For i = 0 To alines.GetUpperBound(0)
            strBody &= alines(i) & "%0D%0A"
        Next

        ' Prepends the license type and timestamp, the same header that Button3 writes to the
        ' file.
        strBody = sLicenseType + "%0D%0A" + Date.Now.ToString + "%0D%0A" + strBody

        Process.Start("mailto:" & strMailAddress & "?subject=" & strSubject & "&body=" & strBody)
        Button4.Enabled = True

    End Sub

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        ' Runs on every keystroke and needs an exact match. Any other text locks the fields again
        ' and also disables Button2 and Button3, so Button1 has to be pressed again before sending
        ' or saving.
        If TextBox3.Text = AccessCode Then
            TextBox2.Enabled = True
            TextBox4.Enabled = True
            TextBox5.Enabled = True
            TextBox6.Enabled = True
            TextBox7.Enabled = True
            TextBox8.Enabled = True
            Button1.Enabled = True
        Else
            TextBox2.Enabled = False
            TextBox4.Enabled = False
            TextBox5.Enabled = False
            TextBox6.Enabled = False
            TextBox7.Enabled = False
            TextBox8.Enabled = False
            Button1.Enabled = False
            Button2.Enabled = False
            Button3.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Ends the whole application, not just this form.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        End
    End Sub

End Class
