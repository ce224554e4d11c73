Imports System.Reflection
Imports System.Text

' Drives the main window as a user does, on the form that the program's own start makes.
Public Class MainFormTests
    Implements IDisposable

    Private Const DefaultPath As String = "\KONAMI\Pro Evolution Soccer 2012"
    ''' <summary>
    ''' Each test gets a new random folder under the temp directory, and Dispose deletes it with
    ''' everything written into it.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' The drop tests show that Panel1 keeps only a file with this name and Panel2 only one named
    ''' like SettingsFile.
    ''' </summary>
    Private ReadOnly GameFile As String = Path.Combine(Folder, "pes2012.exe")
    Private ReadOnly SettingsFile As String = Path.Combine(Folder, "settings.exe")
    ''' <summary>
    ''' Exposes the application's protected startup steps, so the form is the one the program itself
    ''' builds.
    ''' </summary>
    Private ReadOnly App As New StartedApplication()
    Private ReadOnly Form As MainForm
    ''' <summary>
    ''' Captions of the message boxes answered by AnswerMessage, in order; tests count them to prove
    ''' how many boxes opened.
    ''' </summary>
    Private ReadOnly Captions As New List(Of String)

    ''' <summary>
    ''' The folder must exist before any test writes files, and the form is shown so that Close and
    ''' Visible act as on screen.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Folder)
        Form = App.CreateMainForm()
        Form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
        ' Mono's NotifyIcon leaves the form's container, so the form's Dispose does not reach it.
        Form.NotifyIcon1.Dispose()
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub StartMakesTheMainFormWithItsResourcesAndTheSplashScreen()
        Assert.NotNull(Form.Panel1.BackgroundImage)
        Assert.NotNull(Form.Panel2.BackgroundImage)
        Assert.NotNull(Form.NotifyIcon1.Icon)
        Assert.NotNull(Form.Icon)
        Assert.Equal("No File !", Form.lblFileGet.Text)
        Assert.IsType(Of SplashScreen)(App.CreateSplashScreen())
    End Sub

    <Fact>
    Public Sub AcceptsOnlyTheGameFileAndThenEnablesTheSettingsPanel()
        ' Panel2 starts disabled, so Drop returns early and this settings file is ignored.
        Drop(Form.Panel2, SettingsFile)
        Drop(Form.Panel1, Path.Combine(Folder, "other.exe"))
        Assert.Equal("No File !", Form.lblFileGet.Text)
        Assert.False(Form.Panel2.Enabled)
        ' The answer is armed only before the drop of a.exe, so the single caption comes from that
        ' drop; the earlier drop of other.exe must open no box, or it would wait unanswered.
        AnswerMessage(DialogResult.OK)
        Drop(Form.Panel1, "a.exe")
        Assert.Single(Captions)
        Drop(Form.Panel1, GameFile)
        Assert.Equal("Pes2012.exe Get !", Form.lblFileGet.Text)
        Assert.Equal(GameFile, Form.lblPes12_Exe.Text)
        Assert.True(Form.Panel2.Enabled)
        ' Another file dropped later leaves the accepted one in place.
        Drop(Form.Panel1, Path.Combine(Folder, "other.exe"))
        Assert.Equal(GameFile, Form.lblPes12_Exe.Text)
    End Sub

    <Fact>
    Public Sub AcceptsTheSettingsFileAndLoadsTheNamesFromTheGameFile()
        ' The sub-name starts 7 bytes after the main name (17889573 + 7 = 17889580), leaving room
        ' for six characters and one more byte.
        MakeFile(GameFile, 18242048, 17889573, "ABCDEF", 17889580, "A Folder Of 25 Characters")
        MakeFile(SettingsFile, 548160)
        Form.Orginal.Checked = True
        DropBothFiles()
        Assert.Equal("Pes2012.exe Get ! - Setting.exe Get !", Form.lblFileGet.Text)
        Assert.Equal(SettingsFile, Form.lbl_Setting.Text)
        Drop(Form.Panel2, Path.Combine(Folder, "other.exe"))
        Assert.Equal(SettingsFile, Form.lbl_Setting.Text)
        Assert.Equal("ABCDEF", Form.txtMainName.Text)
        Assert.Equal("A Folder Of 25 Characters", Form.txtSubMainName.Text)
    End Sub

    <Fact>
    Public Sub LoadsTheDefaultNamesInNoneChangeMode()
        ' Both files hold only zeros, so the names shown cannot come from their bytes; they match
        ' the two parts of DefaultPath.
        MakeFile(GameFile, 64)
        MakeFile(SettingsFile, 64)
        Form.btn_NoneChange.Checked = True
        DropBothFiles()
        Assert.Equal("KONAMI", Form.txtMainName.Text)
        Assert.Equal("Pro Evolution Soccer 2012", Form.txtSubMainName.Text)
    End Sub

    <Fact>
    Public Sub ApplyInOrginalModeWritesBothNamesAtEveryOffsetPair()
        MakeFile(GameFile, 18242048, 17889573, "KONAMI", 17889580, "Pro Evolution Soccer 2012")
        MakeFile(SettingsFile, 548160, 548117, "KONAMI", 548124, "Pro Evolution Soccer 2012")
        Dim Game As Byte() = File.ReadAllBytes(GameFile)
        Dim Settings As Byte() = File.ReadAllBytes(SettingsFile)
        ' The expected game bytes have both names patched at each of the five offsets, the
        ' sub-name always 7 bytes after the main name.
        For Each Offset In New Integer() {17889573, 18191189, 18191477, 18191817, 18241989}
            Put(Game, Offset, "MyName")
            Put(Game, Offset + 7, "A Folder Of 25 Characters")
        Next
        Put(Settings, 548117, "MyName")
        Put(Settings, 548124, "A Folder Of 25 Characters")
        Form.Orginal.Checked = True
        DropBothFiles()
        Form.txtMainName.Text = "MyName"
        Form.txtSubMainName.Text = "A Folder Of 25 Characters"
        Form.cmd_Apply.PerformClick()
        Assert.True(Game.SequenceEqual(File.ReadAllBytes(GameFile)))
        Assert.Equal(Settings, File.ReadAllBytes(SettingsFile))
        Assert.Equal("Save Successfull For Orginal Exe version 1.3", Form.NotifyIcon1.BalloonTipText)
        ' Apply resets the label, so both files must be dropped again before the next Apply.
        Assert.Equal("No File !", Form.lblFileGet.Text)
        ' The next drops may come in the other order, and the names then load from the changed file.
        Form.txtMainName.Text = ""
        Drop(Form.Panel2, SettingsFile)
        Assert.Equal("Setting.exe Get !", Form.lblFileGet.Text)
        Drop(Form.Panel1, GameFile)
        Assert.Equal("MyName", Form.txtMainName.Text)
    End Sub

    <Fact>
    Public Sub ApplyRefusesNamesOfOtherLengthsAndWritesNothing()
        MakeFile(GameFile, 18242048)
        MakeFile(SettingsFile, 548160)
        Form.Orginal.Checked = True
        DropBothFiles()
        ' "Short" has five characters where six are required, so the answered box is the refusal,
        ' and the all-zero files prove nothing was written.
        Form.txtMainName.Text = "Short"
        Form.txtSubMainName.Text = "A Folder Of 25 Characters"
        AnswerMessage(DialogResult.OK)
        Form.cmd_Apply.PerformClick()
        Assert.Single(Captions)
        Assert.True(File.ReadAllBytes(GameFile).All(Function(b) b = 0))
        Assert.True(File.ReadAllBytes(SettingsFile).All(Function(b) b = 0))
        ' None Change mode refuses them the same way.
        File.WriteAllText(GameFile, DefaultPath)
        Form.btn_NoneChange.Checked = True
        Form.txtMainName.Text = "Short"
        Form.txtSubMainName.Text = "A Folder Of 25 Characters"
        AnswerMessage(DialogResult.OK)
        Form.cmd_Apply.PerformClick()
        Assert.Equal(2, Captions.Count)
        Assert.Equal(DefaultPath, File.ReadAllText(GameFile))
    End Sub

    <Fact>
    Public Sub ApplyInNoneChangeModeReplacesEveryCopyOfTheDefaultPath()
        ' The brackets keep the five copies apart, and the tail shows that nothing after the last
        ' copy is touched.
        File.WriteAllText(GameFile, String.Concat(Enumerable.Repeat("<" & DefaultPath & ">", 5)) & "tail")
        File.WriteAllText(SettingsFile, "head" & DefaultPath & "tail")
        Form.btn_NoneChange.Checked = True
        DropBothFiles()
        Form.txtMainName.Text = "MyName"
        Form.txtSubMainName.Text = "A Folder Of 25 Characters"
        Form.cmd_Apply.PerformClick()
        ' NewPath has 1 + 6 + 1 + 25 = 33 characters, the same as DefaultPath, which the six- and
        ' 25-character name rules keep.
        Dim NewPath As String = "\MyName\A Folder Of 25 Characters"
        Assert.Equal(String.Concat(Enumerable.Repeat("<" & NewPath & ">", 5)) & "tail", File.ReadAllText(GameFile))
        Assert.Equal("head" & NewPath & "tail", File.ReadAllText(SettingsFile))
        Assert.Equal("Save Successfull For None Data Change", Form.NotifyIcon1.BalloonTipText)
        ' A game file with fewer copies has each of them replaced, and the settings file still is.
        File.WriteAllText(GameFile, "<" & DefaultPath & ">")
        File.WriteAllText(SettingsFile, DefaultPath)
        ' This Apply runs without new drops, relying on the file paths kept from the first drops.
        Form.cmd_Apply.PerformClick()
        Assert.Equal("<" & NewPath & ">", File.ReadAllText(GameFile))
        Assert.Equal(NewPath, File.ReadAllText(SettingsFile))
    End Sub

    <Fact>
    Public Sub BackupReplacesOlderCopiesWithTheBytesFromBeforeApply()
        Dim Game As String = String.Concat(Enumerable.Repeat(DefaultPath & "|", 5))
        File.WriteAllText(GameFile, Game)
        File.WriteAllText(SettingsFile, DefaultPath)
        ' An existing backup of the game file must be overwritten, not kept.
        File.WriteAllText(GameFile & ".backup", "older")
        Form.btn_NoneChange.Checked = True
        Form.backup.Checked = True
        DropBothFiles()
        ' Only the main name is typed; the sub-name keeps the default loaded at the drop, so the
        ' length rules still pass.
        Form.txtMainName.Text = "MyName"
        Form.cmd_Apply.PerformClick()
        Assert.Equal(Game, File.ReadAllText(GameFile & ".backup"))
        Assert.Equal(DefaultPath, File.ReadAllText(SettingsFile & ".backup"))
        Assert.StartsWith("\MyName\", File.ReadAllText(GameFile))
    End Sub

    <Fact>
    Public Sub ModesExcludeEachOtherAndLeavingNoneChangeClearsTheNames()
        Form.btn_NoneChange.Checked = True
        Assert.False(Form.Orginal.Checked)
        Form.txtMainName.Text = "MyName"
        Form.txtSubMainName.Text = "A Folder Of 25 Characters"
        ' Unchecking None Change must check Orginal and empty both name boxes.
        Form.btn_NoneChange.Checked = False
        Assert.True(Form.Orginal.Checked)
        Assert.Equal("", Form.txtMainName.Text)
        Assert.Equal("", Form.txtSubMainName.Text)
    End Sub

    <Fact>
    Public Sub ThanksLinkRunsExplorerWithTheAddress()
        ' A recorder named explorer, first on PATH, keeps the arguments it is run with.
        Dim Recorded As String = Path.Combine(Folder, "arguments")
        ' The shell script writes its arguments to the Recorded file; chmod runs through Shell
        ' with wait set, so the script is executable before the link is clicked.
        File.WriteAllText(Path.Combine(Folder, "explorer"), "#!/bin/sh" & vbLf & "echo ""$@"" > """ & Recorded & """" & vbLf)
        Shell("chmod +x " & Path.Combine(Folder, "explorer"), AppWinStyle.Hide, True)
        Dim OldPath As String = Environment.GetEnvironmentVariable("PATH")
        ' Prepending the folder to PATH makes this script the explorer that is found first;
        ' Finally restores PATH even when the assert fails.
        Environment.SetEnvironmentVariable("PATH", Folder & ":" & OldPath)
        Try
            Raise(Form.LinkLabel1, "OnClick", EventArgs.Empty)
            ' The command runs in its own process, so this waits up to 50 × 100 ms = 5 seconds for
            ' the recorded arguments to appear.
            For i = 1 To 50
                If File.Exists(Recorded) AndAlso File.ReadAllText(Recorded) <> "" Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Equal("http://www.corvella.example", File.ReadAllText(Recorded).Trim())
        Finally
            Environment.SetEnvironmentVariable("PATH", OldPath)
        End Try
    End Sub

    <Fact>
    Public Sub QuitAsksAndOnlyYesClosesTheWindow()
        AnswerMessage(DialogResult.No)
        ' Answering No cancels the close, so the form stays undisposed and visible.
        Form.Close()
        Assert.False(Form.IsDisposed)
        Assert.True(Form.Visible)
        AnswerMessage(DialogResult.Yes)
        Form.Close()
        Assert.True(Form.IsDisposed)
        Assert.Equal(New String() {"Quit ?", "Quit ?"}, Captions)
    End Sub

    ' A drop as Windows Forms raises it: only on an enabled panel, and DragDrop only when DragEnter
    ' accepted a copy.
    Private Sub Drop(Target As Panel, FilePath As String)
        ' The allowed effect is Copy and the current effect None, so DragDrop follows only if the
        ' DragEnter handler sets Copy.
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {FilePath}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
        If Not Target.Enabled Then Return
        Raise(Target, "OnDragEnter", e)
        If e.Effect = DragDropEffects.Copy Then Raise(Target, "OnDragDrop", e)
    End Sub

    Private Sub DropBothFiles()
        Drop(Form.Panel1, GameFile)
        Drop(Form.Panel2, SettingsFile)
    End Sub

    Private Shared Sub Raise(Target As Control, Method As String, e As EventArgs)
        ' Calls Control's protected On method by name through reflection, which raises the event
        ' to the form's handlers as a real drag or click would.
        GetType(Control).GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Target, New Object() {e})
    End Sub

    ' Answers the next message box that opens on this thread and keeps its caption.
    Private Sub AnswerMessage(Result As DialogResult)
        ' A Windows Forms timer ticks on this thread, so it keeps firing inside the modal loop of
        ' a message box opened later.
        Dim Answer As New Timer With {.Interval = 50}
        AddHandler Answer.Tick,
            Sub()
                ' This relies on the message box being a modal Form listed in
                ' Application.OpenForms; until one opens, each tick returns and the timer keeps
                ' running.
                Dim Box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                If Box Is Nothing Then Return
                ' Stopping on the first box makes each call answer exactly one message box.
                Answer.Stop()
                Captions.Add(Box.Text)
                ' Setting DialogResult on a modal form closes it and makes its Show call return
                ' this result.
                Box.DialogResult = Result
            End Sub
        Answer.Start()
    End Sub

    ' A sparse file of the given length holding each text at the offset before it.
    Private Shared Sub MakeFile(FilePath As String, Length As Integer, ParamArray Fields As Object())
        Using Stream As New FileStream(FilePath, FileMode.Create)
            ' SetLength fills the file with zero bytes up to Length; Fields must alternate offset
            ' and text, and an odd count fails at Fields(i + 1).
            Stream.SetLength(Length)
            For i = 0 To Fields.Length - 1 Step 2
                Stream.Seek(Fields(i), SeekOrigin.Begin)
                ' ASCII gives one byte per character, so each text fills exactly its length in
                ' bytes at its offset.
                Dim Bytes As Byte() = Encoding.ASCII.GetBytes(Fields(i + 1))
                Stream.Write(Bytes, 0, Bytes.Length)
            Next
        End Using
    End Sub

    Private Shared Sub Put(Data As Byte(), Offset As Integer, Text As String)
        ' CopyTo throws if the text runs past the end of Data.
        Encoding.ASCII.GetBytes(Text).CopyTo(Data, Offset)
    End Sub
End Class

' The program's own start, with its protected steps opened to the tests.
Friend Class StartedApplication
    Inherits Global.SaveDataFolder_Changer.My.MyApplication

    Public Function CreateMainForm() As MainForm
        ' OnCreateMainForm sets MainForm without starting a message loop, so the form can be
        ' driven directly.
        OnCreateMainForm()
        Return Me.MainForm
    End Function

    Public Function CreateSplashScreen() As Form
        ' OnCreateSplashScreen sets SplashScreen the same way the program's start would, without
        ' showing it.
        OnCreateSplashScreen()
        Return Me.SplashScreen
    End Function
End Class
