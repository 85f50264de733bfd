''' <summary>
''' Drives the program's form as a user would: its Load, its text boxes and its buttons, with the
''' dialogs and message boxes answered by the test itself. The test host's current folder holds
''' the native libraries the form loads.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own random folder under the temp path, so files made by one test
    ''' never meet another's; Dispose deletes it.
    ''' </summary>
    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' The form is created for each test but not shown; tests that need the form's load call Show,
    ''' directly or through FillFields, before reading what it fills.
    ''' </summary>
    ReadOnly form As New SecureDELTA_DemoApp_VB_NET_ClientForm_x64()

    Public Sub New()
        Directory.CreateDirectory(folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A test may already have closed the form, so Close runs only when it is not yet disposed.
        If Not form.IsDisposed Then form.Close()
        ' The recursive delete removes the made files and any delta output along with the folder.
        Directory.Delete(folder, True)
    End Sub

    Private Function Find(Of T As Control)(name As String) As T
        ' The search goes into nested containers; a name that matches nothing makes index 0 throw,
        ' so a renamed control fails the test at once.
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Clicks the button and hands each window it opens to answer, which closes it.
    ''' </summary>
    Private Sub ClickAndAnswer(buttonName As String, answer As Action(Of Form))
        ' Windows that were already handed over are remembered, so one that stays open for another
        ' tick is not answered twice.
        Dim answered As New List(Of Form)
        ' PerformClick blocks while a modal window runs its own message loop, and that loop still
        ' delivers this timer's ticks, which is how the answer reaches the window.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    ' The first open form that is neither the main form nor already answered is
                    ' taken as the window the click opened.
                    Dim shown = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(open) open IsNot form AndAlso Not answered.Contains(open))
                    If shown IsNot Nothing Then
                        answered.Add(shown)
                        answer(shown)
                    End If
                End Sub
            timer.Start()
            Find(Of Button)(buttonName).PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' Clicks the button and returns the message boxes it shows, each as "caption: text".
    ''' </summary>
    Private Function ClickForMessage(buttonName As String) As String
        Dim messages As New List(Of String)
        ClickAndAnswer(buttonName,
            Sub(box)
                ' The test relies on the message box window having a private instance field of
                ' this name that holds the text.
                Dim text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                ' The window's title becomes the caption, so a result reads like "Done!:
                ' SecureENCODE Action result: 0".
                messages.Add(box.Text & ": " & CStr(text.GetValue(box)))
                box.Close()
            End Sub)
        Return String.Join(" | ", messages)
    End Function

    Private Function MakeFile(name As String, lines As Integer, changeEvery As Integer) As String
        Dim made = Path.Combine(folder, name)
        File.WriteAllLines(made, Enumerable.Range(0, lines).Select(
            Function(i) If(i Mod changeEvery = 0, "changed line " & i, "line " & i & " of the program")))
        Return made
    End Function

    Private Sub FillFields(source As String, target As String)
        form.Show()
        Find(Of TextBox)("SourceFile_textBox").Text = source
        Find(Of TextBox)("TargetFile_textBox").Text = target
    End Sub

    <Fact>
    Public Sub Start_WithoutLibraries_StatusBoxesNameFolderAndError126_ButtonsShowError()
        ' The current folder is the empty test folder only while Show runs, so the form's load
        ' finds no libraries there; Finally restores it even if Show throws.
        Dim started = Directory.GetCurrentDirectory()
        Directory.SetCurrentDirectory(folder)
        Try
            form.Show()
        Finally
            Directory.SetCurrentDirectory(started)
        End Try

        For Each library In {"SecureENCODE", "SecureDECODE"}
            Dim status = Find(Of TextBox)("txtBox" & library & "_Status").Text
            ' Each status box must name the folder that was searched, the loader error and the
            ' missing entry point.
            Assert.Contains(library & " x64 DLL could not be loaded from current folder: ", status)
            Assert.Contains(folder, status)
            Assert.Contains("GetLastError = 126", status)
            Assert.Contains(library & " x64 DLL Main Proc could not be found", status)
        Next

        FillFields(Path.Combine(folder, "old.txt"), Path.Combine(folder, "new.txt"))
        Assert.Equal("Error: SecureENCODE x64 DLL Main Proc could not be found", ClickForMessage("Button_SecureENCODE"))
        Assert.Equal("Error: SecureDECODE x64 DLL Main Proc could not be found", ClickForMessage("Button_Decode"))
    End Sub

    <Fact>
    Public Sub Start_WithLibraries_LoadsBoth_AndClosingFreesThem()
        form.Show()
        For Each library In {"SecureENCODE", "SecureDECODE"}
            Assert.Equal(library & " x64 DLL was loaded successfuly" & Environment.NewLine &
                         library & " x64 DLL Main Proc was successfuly located",
                         Find(Of TextBox)("txtBox" & library & "_Status").Text)
        Next
        ' /proc/self/maps lists the files mapped into the test process, so a loaded library's name
        ' appears there.
        Assert.Contains("SecureDECODE_SDK_DLL_x64.dll", File.ReadAllText("/proc/self/maps"))

        ' After Close, neither library name may remain in the mapping list.
        form.Close()
        Dim mapped = File.ReadAllText("/proc/self/maps")
        Assert.DoesNotContain("SecureENCODE_SDK_DLL_x64.dll", mapped)
        Assert.DoesNotContain("SecureDECODE_SDK_DLL_x64.dll", mapped)
    End Sub

    <Fact>
    Public Sub BrowseSource_FillsSourceFilename()
        Dim source = MakeFile("old.txt", 10, 3)
        form.Show()
        ClickAndAnswer("BrowseBtn_Source",
            Sub(dialog)
                ' The file dialog's editable combo box is its filename field, and its Open button
                ' confirms the choice.
                dialog.Controls.OfType(Of ComboBox)().First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = source
                dialog.Controls.OfType(Of Button)().First(Function(button) button.Text = "Open").PerformClick()
            End Sub)
        Assert.Equal(source, Find(Of TextBox)("SourceFile_textBox").Text)
    End Sub

    <Fact>
    Public Sub TypingTargetName_FillsSecureDeltaFilename()
        ' Without Show, typing the target name alone fills the delta field with ".secureDelta"
        ' appended.
        Find(Of TextBox)("TargetFile_textBox").Text = "new.exe"
        Assert.Equal("new.exe.secureDelta", Find(Of TextBox)("SecureDELTA_File_textBox").Text)
    End Sub

    <Fact>
    Public Sub BrowsePublicKeyFolder_FillsFolderBox()
        form.Show()
        ClickAndAnswer("buttonBrowseFor_PublicKey",
            Sub(dialog)
                Dim tree = dialog.Controls.OfType(Of TreeView)().First()
                tree.SelectedNode = tree.Nodes(0)
                dialog.Controls.OfType(Of Button)().First(Function(button) button.Text = "OK").PerformClick()
            End Sub)
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), Find(Of TextBox)("PublicKey_Folder_TextBox").Text)
    End Sub

    <Fact>
    Public Sub EncodeThenDecode_RebuildsTargetFromSourceAndDelta()
        ' The target changes every 97th line and the source every 101st; encoding must write the
        ' delta and leave both bars at 100.
        Dim target = MakeFile("new.txt", 20000, 97)
        Dim original = File.ReadAllBytes(target)
        FillFields(MakeFile("old.txt", 20000, 101), target)

        Assert.Equal("Done!: SecureENCODE Action result: 0", ClickForMessage("Button_SecureENCODE"))
        Assert.True(File.Exists(target & ".secureDelta"))
        Assert.Equal(100, Find(Of ProgressBar)("ctrlProgressBar_Action").Value)
        Assert.Equal(100, Find(Of ProgressBar)("ctrlProgressBar_Main").Value)

        ' Deleting the target and resetting the main bar shows that decoding rebuilds the exact
        ' bytes and drives the bar to 100 again.
        File.Delete(target)
        Find(Of ProgressBar)("ctrlProgressBar_Main").Value = 0
        Assert.Equal("Done!: SecureDECODE Action result: 0", ClickForMessage("Button_Decode"))
        Assert.Equal(original, File.ReadAllBytes(target))
        Assert.Equal(100, Find(Of ProgressBar)("ctrlProgressBar_Main").Value)
    End Sub

    <Fact>
    Public Sub ClickOrCloseDuringEncode_IsIgnoredUntilItEnds()
        Dim target = MakeFile("new.txt", 20000, 97)
        FillFields(MakeFile("old.txt", 20000, 101), target)
        ' The click and the close are queued, so they run from a message loop during the encode
        ' click; the encode must still end with 0 and its library must stay loaded.
        form.BeginInvoke(
            Sub()
                Find(Of Button)("Button_Decode").PerformClick()
                form.Close()
            End Sub)
        Assert.Equal("Done!: SecureENCODE Action result: 0", ClickForMessage("Button_SecureENCODE"))
        Assert.Contains("SecureENCODE_SDK_DLL_x64.dll", File.ReadAllText("/proc/self/maps"))

        ' Once the action has ended, a second Close disposes the form.
        form.Close()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub Decode_WithDeltaOfAnotherSource_GivesGeneralError()
        Dim target = MakeFile("new.txt", 2000, 7)
        FillFields(MakeFile("old.txt", 2000, 5), target)
        Assert.Equal("Done!: SecureENCODE Action result: 0", ClickForMessage("Button_SecureENCODE"))

        ' With a different source, decoding reports -5 and must not create the target.
        Find(Of TextBox)("SourceFile_textBox").Text = MakeFile("other.txt", 2000, 3)
        File.Delete(target)
        Assert.Equal("Done!: SecureDECODE Action result: -5", ClickForMessage("Button_Decode"))
        Assert.False(File.Exists(target))
    End Sub

    <Fact>
    Public Sub EmptyField_ShowsErrorAndWritesNothing()
        Dim target = Path.Combine(folder, "new.txt")
        ' An empty source field stops both actions before anything is written, so the folder stays
        ' empty.
        FillFields("", target)
        Assert.Equal("Error: No input files were specified!", ClickForMessage("Button_SecureENCODE"))
        Assert.Equal("Error: No input files were specified!", ClickForMessage("Button_Decode"))
        Assert.Empty(Directory.GetFiles(folder))
    End Sub
End Class
