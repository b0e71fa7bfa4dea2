' Scans a Thunderbird mbox file for messages whose X-Mozilla-Status value has the 0x0008 bit set,
' lists them in a grid, and clears that bit in the file for the rows the user selects. Opening a
' file clears DataSet1, starts Timer1 and runs BackgroundWorker1, whose DoWork parses the file
' line by line and adds one row per flagged message. RunWorkerCompleted then binds the grid and
' enables the commands. The shared fst field holds the open stream so ProgressChanged, raised on
' each timer tick, can read its position. Each row stores the byte offset of the status digits,
' which the undelete handler uses to overwrite one digit.
Imports System.IO
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Text

Public Class MainForm
    ''' <summary>
    ''' Bytes read per block; DoWork declares its buffer with this as the upper bound, so the buffer
    ''' has one extra element that stays zero.
    ''' </summary>
    Private Const RBuff = 10240
    Private fst As FileStream
    Dim s As New String(" ", RBuff)
    ''' <summary>
    ''' Passed to ReportProgress on each timer tick; the progress bar is computed from fst's
    ''' position, not from this value.
    ''' </summary>
    Dim RPV As Integer

    ''' <summary>
    ''' Win32 INI reader: copies the value of lpKeyName in section lpAppName of lpFileName into
    ''' lpReturnedString, up to nSize characters, or lpDefault when the key is absent.
    ''' </summary>
    Public Declare Auto Function GetPrivateProfileString Lib "KERNEL32.DLL" (ByVal lpAppName As String, _
            ByVal lpKeyName As String, _
            ByVal lpDefault As String, _
            ByVal lpReturnedString As StringBuilder, _
            ByVal nSize As Integer, _
            ByVal lpFileName As String) _
            As Integer


    ''' <summary>
    ''' Points the open dialog at the Mail folder of the profile listed under Profile0 in
    ''' Thunderbird's profiles.ini; if the Path key is missing, the default "0" becomes the path
    ''' segment.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim TBAppdata As String
        TBAppdata = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Thunderbird\"

        Dim TBIni As String = TBAppdata & "profiles.ini"
        Dim buf As New StringBuilder(256)
        GetPrivateProfileString("Profile0", "Path", "0", buf, buf.Capacity, TBIni)
        Dim ProfilePath As String = buf.ToString
        ' Path is treated as relative to the Thunderbird folder with its forward slashes turned
        ' around, so "Profiles/abc.default" gives "...\Thunderbird\Profiles\abc.default\Mail\".
        Dim MailFolder As String = TBAppdata & ProfilePath.Replace("/", "\") & "\Mail\"

        OpenFileDialog1.InitialDirectory = MailFolder

    End Sub

    Private Sub FileOpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileOpenToolStripMenuItem.Click
        ' Cancelling the dialog leaves the current grid and controls untouched.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        ToolStripProgressBar1.Visible = True
        ToolStripStatusLabel1.Text = "Analyzing..."
        ToolStripButton1.Enabled = False
        ToolStripButton3.Enabled = True
        ToolStripButton4.Enabled = False

        FileOpenToolStripMenuItem.Enabled = False
        SelectAllToolStripMenuItem.Enabled = False
        ToolStripMenuItem1.Enabled = False
        UndeleteToolStripMenuItem.Enabled = False
        UndeleteToolStripMenuItem1.Enabled = False

        ToolStripProgressBar1.Value = 0
        Me.DataSet1.Clear()
        ' Unbinds the grid so rows added from the worker thread do not update the control;
        ' RunWorkerCompleted binds it again.
        Me.DataGridView1.DataSource = Nothing

        ' Each tick calls ReportProgress, which raises ProgressChanged on the UI thread to move
        ' the progress bar.
        Timer1.Enabled = True

        Me.BackgroundWorker1.RunWorkerAsync()

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.FileOpenToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. CR ends a line, LF is only counted, and zero bytes are skipped
    ''' without being counted. The counter i therefore matches the file offset just past each CR
    ''' only while the file holds no zero bytes, and a line ends only when a CR appears.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Kept in the field so ProgressChanged can read its position. It is opened before the Try,
        ' so a failure to open reaches RunWorkerCompleted as e.Error.
        fst = New FileStream(OpenFileDialog1.FileName, FileMode.Open, FileAccess.Read)
        Try
            Dim b As Byte
            Dim rbuf(RBuff) As Byte
            Dim i As Long = 0
            Dim spos As Long
            Dim sb As System.Text.StringBuilder

            Dim recvdateText As String
            Dim digit As Integer
            Dim m As Match
            Dim from As String
            Dim state As Integer
            Dim recvdate As DateTime
            Dim dr As DataRow

            Dim subject, status, sendDate, bits As String
            Dim statusLetters As String

            spos = 0
            state = 0
            sb = New System.Text.StringBuilder()
            recvdate = DateTime.Parse("1900-01-01 00:00:00", Globalization.CultureInfo.InvariantCulture)
            status = ""
            subject = ""
            from = ""
            sendDate = ""
            bits = ""
            statusLetters = ""
            fst.Seek(0, SeekOrigin.Begin)
            Do While fst.Seek(0, SeekOrigin.Current) < fst.Length
                If BackgroundWorker1.CancellationPending Then
                    ' Leaving here still runs the Finally, so the stream is closed;
                    ' RunWorkerCompleted then shows the rows found before the cancel.
                    Exit Sub
                End If
                ' Clearing first makes the tail past a short final read zero. Zero bytes are
                ' skipped below, so bytes left from the previous block are not parsed again.
                Array.Clear(rbuf, 0, RBuff)
                fst.Read(rbuf, 0, RBuff)
                For Each b In rbuf
                    If b = &H0 Then
                    ElseIf b = &HD Then
                        i += 1
                        ' State 0 waits for a "From - " separator line. State 1 collects headers until
                        ' the blank line that ends them.
                        Select Case state
                            Case 0
                                m = Regex.Match(sb.ToString, "^From\s-\s([a-zA-Z]*)\s([a-zA-Z]*)\s(\d*)\s(\d\d:\d\d:\d\d)\s(\d*)$")
                                If m.Success Then
                                    ' Rebuilds the separator's date as "year-month-day time" from
                                    ' groups 5, 2, 3 and 4 for DateTime.Parse, which reads the English
                                    ' month name in the invariant culture.
                                    recvdateText = m.Groups.Item(5).Value & "-" & m.Groups.Item(2).Value & "-" & m.Groups.Item(3).Value & " " & m.Groups.Item(4).Value
                                    ' Fields are reset at each separator so values from the
                                    ' previous message do not carry into this one.
                                    status = ""
                                    subject = ""
                                    from = ""
                                    sendDate = ""
                                    ' A separator whose rebuilt date cannot be parsed throws here
                                    ' and ends the scan; RunWorkerCompleted shows the message.
                                    recvdate = DateTime.Parse(recvdateText, Globalization.CultureInfo.InvariantCulture)
                                    state += 1
                                End If
                            Case 1
                                ' A blank line ends the header block; without a status header
                                ' nothing is recorded for this message.
                                If sb.ToString = "" Then
                                    If status = "" Then
                                        state = 0
                                    Else
                                        ' Builds a 16-character binary string, most significant
                                        ' bit first, one nibble per hex digit. Convert gives the
                                        ' digit's binary text, CInt turns it into a number whose
                                        ' decimal digits are those bits, and the format pads it to
                                        ' four. Status "0009" gives "0000000000001001".
                                        bits = ""
                                        digit = 0
                                        Do
                                            bits = bits & String.Format("{0:0000}", CInt(Convert.ToString(Convert.ToInt32(status.Substring(digit, 1), 16), 2)))
                                            digit += 1
                                        Loop Until digit > 3
                                        ' Index 12 is the 0x0008 bit, and only messages with it
                                        ' set get a row. Letters come from indexes 15 (0x0001), 14
                                        ' (0x0002), 13 (0x0004) and 3 (0x1000), so "0009" yields
                                        ' "O".
                                        If bits.Substring(12, 1) = "1" Then
                                            statusLetters = ""
                                            If bits.Substring(15, 1) = "1" Then
                                                statusLetters = statusLetters & "O"
                                            End If

                                            If bits.Substring(14, 1) = "1" Then
                                                statusLetters = statusLetters & "R"
                                            End If

                                            If bits.Substring(13, 1) = "1" Then
                                                statusLetters = statusLetters & "F"
                                            End If

                                            If bits.Substring(3, 1) = "1" Then
                                                statusLetters = statusLetters & "T"
                                            End If

                                            dr = DataSet1.Tables.Item("Table1").NewRow()
                                            dr.Item("SendDate") = sendDate
                                            dr.Item("Sender") = from
                                            dr.Item("RecvDate") = recvdate
                                            dr.Item("Subject") = subject
                                            dr.Item("Status") = statusLetters
                                            dr.Item("bit") = bits
                                            ' spos was taken just past the status line's CR, five
                                            ' bytes after its first hex digit (four digits plus
                                            ' CR). For a line starting at offset 100, the digits
                                            ' are at 118 to 121, the CR at 122, spos is 123 and
                                            ' pos is 118.
                                            dr.Item("pos") = spos - 5
                                            DataSet1.Tables.Item("Table1").Rows.Add(dr)
                                        End If
                                        ' Lines after the blank line, the body, are ignored until
                                        ' the next separator.
                                        state = 0
                                    End If
                                Else
                                    ' Each header line is tried against all four patterns, and a
                                    ' repeated header overwrites the earlier value. Folded
                                    ' continuation lines match none and are dropped.
                                    m = Regex.Match(sb.ToString, "^X-Mozilla-Status:\s([0-9a-fA-F][0-9a-fA-F][0-9a-fA-F][0-9a-fA-F])$")
                                    If m.Success Then
                                        status = m.Groups.Item(1).Value
                                        ' i already includes this line's CR, which the pos
                                        ' arithmetic relies on.
                                        spos = i
                                    End If

                                    m = Regex.Match(sb.ToString, "^Date:\s(.*)$")
                                    If m.Success Then
                                        sendDate = m.Groups.Item(1).Value
                                    End If

                                    ' Unlike the other patterns, no space is required after the
                                    ' colon; the raw rest of the line goes to DecodeMailFrom.
                                    m = Regex.Match(sb.ToString, "^From:(.*)$")
                                    If m.Success Then
                                        from = DecodeMailFrom(m.Groups.Item(1).Value)
                                    End If

                                    m = Regex.Match(sb.ToString, "^Subject:\s(.*)$")
                                    If m.Success Then
                                        subject = DecodeMailSubject(m.Groups.Item(1).Value)
                                    End If
                                End If
                        End Select
                        sb = New System.Text.StringBuilder()

                    ElseIf b = &HA Then
                        i += 1
                    Else
                        i += 1
                        ' Chr maps each byte to one character, so headers are matched as
                        ' single-byte text and encoded words are decoded afterwards.
                        sb.Append(Chr(b))
                    End If
                Next

            Loop

        Finally
            fst.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork ends, whether it finished, was cancelled or threw. The
    ''' undelete and select commands are enabled only when rows were found.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Timer1.Enabled = False
        ToolStripProgressBar1.Visible = False
        ToolStripStatusLabel1.Text = ""
        ToolStripButton3.Enabled = False
        ToolStripButton1.Enabled = True
        FileOpenToolStripMenuItem.Enabled = True

        Me.DataGridView1.Refresh()
        Me.DataGridView1.Visible = True
        Me.DataGridView1.DataSource = Me.DataSet1
        Me.DataGridView1.DataMember = "Table1"

        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
        ElseIf DataSet1.Tables.Item("table1").Rows.Count < 1 Then
            MsgBox("Oops! Deleted messages is not found.")
        Else
            ToolStripButton4.Enabled = True
            SelectAllToolStripMenuItem.Enabled = True
            ToolStripMenuItem1.Enabled = True
            UndeleteToolStripMenuItem.Enabled = True
            UndeleteToolStripMenuItem1.Enabled = True
        End If
       
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' CanSeek turns false once the stream is closed, so a tick that arrives after DoWork's
        ' Finally does not read Position. At position 5120 of 10240 bytes the bar is set to 50.
        If Not BackgroundWorker1.CancellationPending AndAlso fst.CanSeek Then
            ToolStripProgressBar1.Value = Int(fst.Position / fst.Length * 100)
        End If
    End Sub

    ''' <summary>
    ''' Only requests cancellation; DoWork checks the flag once per block, so the scan stops at the
    ''' next block boundary.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        If BackgroundWorker1.IsBusy Then
            BackgroundWorker1.CancelAsync()
            ToolStripButton3.Enabled = False
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        BackgroundWorker1.ReportProgress(RPV)
    End Sub

    ''' <summary>
    ''' Decodes one base64 ("B") encoded word and keeps the text around it. The greedy groups bind
    ''' to the last "=?" and "?B?" in the line, so "Re: =?UTF-8?B?&lt;base64&gt;?=" gives group 1
    ''' "Re: ", group 2 "UTF-8", group 3 the base64 and group 4 empty. Invalid base64 or an unknown
    ''' charset throws, and the subject comes back unchanged.
    ''' </summary>
    Private Shared Function DecodeMailSubject(ByVal subject As String) As String
        Dim m As Match = Regex.Match(subject, "(.*)=\?(.*)\?B\?(.*)\?=(.*)")

        If m.Success Then
            Dim resbyte As Byte()
            Dim decoded As String
            Try
                resbyte = Convert.FromBase64String(m.Groups.Item(3).Value)
                decoded = m.Groups.Item(1).Value + System.Text.Encoding.GetEncoding(m.Groups.Item(2).Value).GetString(resbyte) + m.Groups.Item(4).Value
            Catch
                Trace.WriteLine(m.Groups.Item(3))
                Return subject
            End Try
            Return decoded
        End If

        Return subject
    End Function

    ''' <summary>
    ''' Returns only group 3 decoded with the charset in group 2, dropping groups 1 and 4; it has no
    ''' Try, so bad base64 or an unknown charset throws to the caller.
    ''' </summary>
    Private Shared Function RepSubject(ByVal m As Match) As String
        Return System.Text.Encoding.GetEncoding(m.Groups.Item(2).Value).GetString(Convert.FromBase64String(m.Groups.Item(3).Value))
    End Function

    ''' <summary>
    ''' Splitting "=?charset?B?payload?=..." on "?" puts the charset in part 1 and the payload in
    ''' part 3. On success only the decoded text is returned, and text after the encoded word is
    ''' dropped. With exactly three parts, parts(3) throws inside the Try and the input comes back
    ''' unchanged.
    ''' </summary>
    Shared Function DecodeMailFrom(ByVal address As String) As String
        Dim parts() As String = address.Split(New Char() {"?"c})

        If parts.Length > 2 Then
            ' Only an uppercase B is recognised; any other encoding letter, or an address without
            ' "?", comes back unchanged.
            If parts(2) = "B" Then
                Dim resbyte As Byte()
                Dim str As String
                Try
                    resbyte = Convert.FromBase64String(parts(3))
                    str = System.Text.Encoding.GetEncoding(parts(1)).GetString(resbyte)
                Catch
                    Return address
                End Try
                Return str
            End If
        End If

        Return address
    End Function

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        DataGridView1.SelectAll()
    End Sub

    Private Sub SelectAllToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectAllToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Forwards to the Select All menu item so both commands share one handler.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Me.SelectAllToolStripMenuItem.PerformClick()

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub AboutThunderBirdUndeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutThunderBirdUndeleteToolStripMenuItem.Click
        My.Forms.Dialog1.Show()
    End Sub

    ''' <summary>
    ''' Writes directly into the mailbox file. For each selected row it keeps bits 13 to 15 (the
    ''' 0x4, 0x2 and 0x1 bits of the last status digit), drops the 0x8 bit and overwrites that digit
    ''' at pos + 3. Bits ending in "1001" give "0001", value 1, character "1", turning status "0009"
    ''' into "0001".
    ''' </summary>
    Private Sub UndeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndeleteToolStripMenuItem1.Click
        Dim sbit As String
        Dim dr As DataRow

        ToolStripStatusLabel1.Text = "Undeleting..."
        ToolStripButton1.Enabled = False
        ToolStripButton3.Enabled = True
        ToolStripButton4.Enabled = False

        SelectAllToolStripMenuItem.Enabled = False
        ToolStripMenuItem1.Enabled = False
        UndeleteToolStripMenuItem.Enabled = False
        UndeleteToolStripMenuItem1.Enabled = False

        With DataSet1
            With .Tables.Item("table1")
                ' FileMode.Open with no access argument opens for reading and writing; the file
                ' must still have the layout the scan saw, because pos comes from that scan.
                fst = New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                RPV = 0

                For Each r As DataGridViewRow In DataGridView1.SelectedRows
                    sbit = r.Cells.Item("bit").Value
                    sbit = "0" & sbit.Substring(13, 3)
                    Dim lowDigit As Short = Convert.ToInt16(sbit, 2)
                    ' Values 0 to 7 format as a single hex character, so exactly one byte replaces
                    ' exactly one digit.
                    Dim d As Byte = Asc(lowDigit.ToString("X"))
                    fst.Seek(r.Cells.Item("pos").Value + 3, SeekOrigin.Begin)

                    fst.WriteByte(d)

                    ' Rows.Find looks up by the table's primary key, here the seq cell; deleting
                    ' the DataRow also removes it from the bound grid.
                    dr = .Rows.Find(r.Cells.Item("seq").Value)
                    dr.Delete()
                Next

                fst.Close()
            End With

        End With

        ToolStripStatusLabel1.Text = ""
        ToolStripButton3.Enabled = False
        ToolStripButton1.Enabled = True

        ' Commands are re-enabled only while rows remain to act on.
        If DataSet1.Tables.Item("table1").Rows.Count > 0 Then
            ToolStripButton4.Enabled = True

            SelectAllToolStripMenuItem.Enabled = True
            UndeleteToolStripMenuItem.Enabled = True
            UndeleteToolStripMenuItem1.Enabled = True
            ToolStripMenuItem1.Enabled = True
        End If

        DataGridView1.Refresh()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Forwards so the toolbar button and both menu items run the same undelete code.
        UndeleteToolStripMenuItem1.PerformClick()
    End Sub

    Private Sub UndeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndeleteToolStripMenuItem.Click
        UndeleteToolStripMenuItem1.PerformClick()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Writes the Seq value of the first selected row to trace output.
        Trace.WriteLine(DataGridView1.SelectedRows.Item(0).Cells("Seq").Value)
    End Sub

End Class
