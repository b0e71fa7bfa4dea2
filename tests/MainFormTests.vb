''' <summary>
''' Each test makes MainForm as the program does and works it through its menus and buttons.
''' </summary>
Public Class MainFormTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own random temp folder as config home, so tests do not share a
    ''' profile.
    ''' </summary>
    Private ReadOnly home As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' This is the mail folder of the fake profile that profiles.ini names below, and
    ''' StartPointsOpenDialogAtProfileMailFolder expects the Open dialog to start here.
    ''' </summary>
    Private ReadOnly mail As String = Path.Combine(home, "Thunderbird", "Profiles", "x.default", "Mail")
    Private ReadOnly form As MainForm
    ''' <summary>
    ''' Polls every 100 ms for modal forms; as a Windows Forms timer it ticks only while messages
    ''' are pumped, by Pump or by a modal loop.
    ''' </summary>
    Private ReadOnly answer As New Timer With {.Interval = 100}
    ''' <summary>
    ''' Holds the text of each modal form the timer answered, in order.
    ''' </summary>
    Private ReadOnly shown As New List(Of String)

    Public Sub New()
        Directory.CreateDirectory(mail)
        ' Profile0 points at x.default relative to the Thunderbird folder, matching the mail path
        ' above.
        File.WriteAllText(Path.Combine(home, "Thunderbird", "profiles.ini"), "[General]" & vbCrLf & "[Profile0]" & vbCrLf & "Path=Profiles/x.default" & vbCrLf)
        ' Must be set before MainForm is built, since the form's start folder is expected to come
        ' from this home.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", home)
        form = New MainForm()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer goes first, so no further tick reaches the form being disposed; then the temp
        ' tree is removed recursively.
        answer.Dispose()
        form.Dispose()
        Directory.Delete(home, True)
    End Sub

    ''' <summary>Picks the file in the Open dialog, which starts the scan. Any later modal form is answered too, and its text kept.</summary>
    Private Sub Open(ByVal mbox As String)
        ' The file name is set up front, so the open step picks it without user input.
        form.OpenFileDialog1.FileName = mbox
        AddHandler answer.Tick, Sub()
                                    ' Only the first modal form is answered per tick; any other
                                    ' waits for a later tick.
                                    Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                                    If dialog IsNot Nothing Then
                                        ' Reads every non-public instance field; non-string fields
                                        ' give Nothing, which Concat treats as empty, so the entry
                                        ' is the joined text of the dialog's private strings.
                                        shown.Add(String.Concat(dialog.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Select(Function(f) TryCast(f.GetValue(dialog), String))))
                                        dialog.AcceptButton.PerformClick()
                                    End If
                                End Sub
        answer.Start()
        ' The click starts the scan; callers Pump until ToolStripButton1 is enabled again to wait
        ' for its end.
        form.ToolStripButton1.PerformClick()
    End Sub

    ''' <summary>Pumps messages until done, for 60 seconds at most.</summary>
    Private Shared Sub Pump(ByVal done As Func(Of Boolean))
        Dim deadline As DateTime = DateTime.Now.AddSeconds(60)
        ' On timeout it returns quietly and leaves the caller's asserts to fail.
        Do Until done() OrElse DateTime.Now > deadline
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>Writes the mbox file with CRLF lines and scans it to the end.</summary>
    Private Function Scan(ByVal ParamArray lines() As String) As String
        Dim mbox As String = Path.Combine(mail, "Inbox")
        ' Joining with CRLF and appending one more makes every line, the last included, end in
        ' CRLF.
        File.WriteAllText(mbox, String.Join(vbCrLf, lines) & vbCrLf)
        Open(mbox)
        Pump(Function() form.ToolStripButton1.Enabled)
        Return mbox
    End Function

    Private Function Column(ByVal name As String) As String()
        ' Values come back in grid row order, one string per row.
        Return form.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(name).Value)).ToArray()
    End Function

    <Fact>
    Public Sub StartPointsOpenDialogAtProfileMailFolder()
        ' Backslashes are normalised so the check holds for either path style, and the folder is
        ' expected with a trailing separator.
        Assert.Equal(mail & "/", form.OpenFileDialog1.InitialDirectory.Replace("\", "/"))
    End Sub

    <Fact>
    Public Sub ScanListsDeletedMessages()
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim arabic As New Globalization.CultureInfo("ar-SA")
        ' A machine culture with another calendar and other month names; the worker takes it on.
        Threading.Thread.CurrentThread.CurrentCulture = arabic
        Try
            ' Four messages with statuses 1009, 0001, none and 000E; the expected columns hold
            ' only the first and fourth, the two whose status has the 8 bit that the undelete test
            ' clears.
            Scan("From - Tue Dec 15 10:20:30 2026", "X-Mozilla-Status: 1009", "Date: Tue, 15 Dec 2026 10:20:00 +0900",
                 "From: =?UTF-8?B?R3LDvMOfZQ==?= <a@example.com>", "Subject: Re: =?ISO-2022-JP?B?GyRCJDMkcyRLJEEkTxsoQg==?=!", "", "body", "",
                 "From - Wed Dec 16 11:00:00 2026", "X-Mozilla-Status: 0001", "Subject: read", "", "body", "",
                 "From - Thu Dec 17 12:00:00 2026", "Subject: no status", "", "body", "",
                 "From - Fri Dec 18 13:00:00 2026", "X-Mozilla-Status: 000E", "Date: Fri, 18 Dec 2026 12:59:00 +0000",
                 "From: =?UTF-8?B?***?=", "Subject: =?UTF-8?Q?caf=C3=A9?=", "", "body")
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try

        ' RecvDate comes from the From - separator line, not the Date header (13:00:00 rather than
        ' 12:59:00 for the fourth), formatted in the Arabic culture.
        Assert.Equal({New DateTime(2026, 12, 15, 10, 20, 30).ToString(arabic), New DateTime(2026, 12, 18, 13, 0, 0).ToString(arabic)}, Column("RecvDate"))
        ' The broken base64 word is kept raw, with the space that followed From:.
        Assert.Equal({"Grüße", " =?UTF-8?B?***?="}, Column("Sender"))
        Assert.Equal({"Tue, 15 Dec 2026 10:20:00 +0900", "Fri, 18 Dec 2026 12:59:00 +0000"}, Column("SendDate"))
        ' The B-encoded word inside plain text is decoded, but a Q-encoded word is left as is.
        Assert.Equal({"Re: こんにちは!", "=?UTF-8?Q?caf=C3=A9?="}, Column("Subject"))
        Assert.Equal({"OT", "RF"}, Column("Status"))
    End Sub

    <Fact>
    Public Sub ScanShowsWhyALockedMailboxCannotBeRead()
        Dim mbox As String = Path.Combine(mail, "Inbox")
        File.WriteAllText(mbox, "")
        Using lock As New FileStream(mbox, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            ' Captures the message a plain reader gets on the locked file, so the form's shown
            ' error can be matched to it.
            Dim reason As String = Assert.Throws(Of IOException)(Function() New FileStream(mbox, FileMode.Open, FileAccess.Read)).Message
            Open(mbox)
            Pump(Function() form.ToolStripButton1.Enabled)
            Assert.Contains(shown, Function(text) text.Contains(reason))
        End Using
    End Sub

    <Fact>
    Public Sub AbortShowsTheRowsFoundSoFar()
        Dim mbox As String = Path.Combine(home, "big")
        ' Writes 100,000 messages, all flagged 0009, so the scan runs long enough to be stopped
        ' midway.
        File.WriteAllText(mbox, String.Concat(Enumerable.Repeat("From - Tue Dec 15 10:20:30 2026" & vbCrLf & "X-Mozilla-Status: 0009" & vbCrLf & "Subject: s" & vbCrLf & vbCrLf, 100000)))
        Open(mbox)
        ' Waits for the first found row before aborting.
        Pump(Function() form.DataSet1.Tables("Table1").Rows.Count > 0)
        form.ToolStripButton3.PerformClick()
        Pump(Function() form.ToolStripButton1.Enabled)

        ' At least one row and fewer than all 100,000 shows the abort stopped the scan but kept
        ' its rows.
        Assert.InRange(form.DataGridView1.Rows.Count, 1, 99999)
        Assert.True(form.ToolStripButton1.Enabled)
    End Sub

    <Fact>
    Public Sub SelectAllSelectsEveryRow()
        Scan("From - Tue Dec 15 10:20:30 2026", "X-Mozilla-Status: 0008", "", "From - Tue Dec 15 10:20:31 2026", "X-Mozilla-Status: 0008", "")
        For Each item As ToolStripMenuItem In {form.SelectAllToolStripMenuItem, form.ToolStripMenuItem1}
            ' Clearing first keeps the second item from passing on the first item's selection.
            form.DataGridView1.ClearSelection()
            item.PerformClick()
            Assert.Equal(2, form.DataGridView1.SelectedRows.Count)
        Next
    End Sub

    <Fact>
    Public Sub UndeleteClearsTheDeletedBitOfTheSelectedRows()
        ' All three statuses have the 8 bit, but only rows 0 and 2 are selected, so b stays
        ' unchanged in the file.
        Dim lines() As String = {"From - Tue Dec 15 10:20:30 2026", "X-Mozilla-Status: 0009", "Subject: a", "", "body", "",
                                 "From - Tue Dec 15 10:20:31 2026", "X-Mozilla-Status: 000B", "Subject: b", "", "body", "",
                                 "From - Tue Dec 15 10:20:32 2026", "X-Mozilla-Status: 100D", "Subject: c", "", "body"}
        Dim mbox As String = Scan(lines)
        form.DataGridView1.ClearSelection()
        form.DataGridView1.Rows(0).Selected = True
        form.DataGridView1.Rows(2).Selected = True
        form.ToolStripButton4.PerformClick()

        ' The file may differ only in the two statuses, each with 8 removed, and the undeleted
        ' rows leave the grid.
        Assert.Equal(String.Join(vbCrLf, lines).Replace(": 0009", ": 0001").Replace(": 100D", ": 1005") & vbCrLf, File.ReadAllText(mbox))
        Assert.Equal({"b"}, Column("Subject"))
    End Sub

    <Fact>
    Public Sub AboutShowsDialog1AndOkClosesIt()
        form.AboutThunderBirdUndeleteToolStripMenuItem.PerformClick()
        ' The click returns with the dialog still open and no answer timer running, so it is shown
        ' without blocking.
        Dim about As Dialog1 = Application.OpenForms.OfType(Of Dialog1)().Single()
        Assert.True(about.Visible)
        about.OK_Button.PerformClick()
        Assert.True(about.IsDisposed)
    End Sub

    <Fact>
    Public Sub ExitClosesTheMainWindow()
        form.ExitToolStripMenuItem.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub DecodeMailFromDecodesBase64WordsOnly()
        ' Only the decoded display name is returned, and the address in angle brackets is dropped.
        Assert.Equal("Grüße", MainForm.DecodeMailFrom("=?UTF-8?B?R3LDvMOfZQ==?= <a@example.com>"))
        ' Q encoding, invalid base64 and an unknown charset each come back unchanged.
        For Each raw As String In {"=?UTF-8?Q?caf=C3=A9?=", "=?UTF-8?B?***?=", "=?X-NONE?B?R3LDvMOfZQ==?="}
            Assert.Equal(raw, MainForm.DecodeMailFrom(raw))
        Next
    End Sub

End Class
