Imports FamilyTreeTools

<CollectionDefinition("App", DisableParallelization:=True)>
Public Class AppCollection
End Class

''' <summary>
''' The main form as My.Application makes it, and answers for the dialogs that a job opens.
''' </summary>
Public Module AppHost
    Private _main As FamilyTree
    ''' <summary>What the main window showed, and whether the settings file stood, right after the start.</summary>
    Public StartTab As String
    Public StartSettingsWritten As Boolean

    Public ReadOnly Property Main As FamilyTree
        Get
            If _main Is Nothing OrElse _main.IsDisposed Then
                Directory.SetCurrentDirectory(Application.StartupPath)
                If _main Is Nothing Then
                    ' My.Application's Run sets this (its UseCompatibleTextRendering is False) before the first window.
                    Application.SetCompatibleTextRenderingDefault(False)
                    File.Delete("FamilyTreeSetting.xml")
                    File.Delete("Language")
                End If
                _main = If(_main Is Nothing, FamilyTreeTools.My.MyProject.Forms.FamilyTree, NewWindow())
                _main.Show()
                Application.DoEvents()
                StartTab = _main.tabMain.TabPages(0).Text
                StartSettingsWritten = File.Exists("FamilyTreeSetting.xml")
            End If
            Return _main
        End Get
    End Property

    ''' <summary>
    ''' A FamilyTree window of its own. Mono's engine-less WebBrowser now and then throws inside Navigate while a
    ''' later window is made (the designer sets webPR.Url); the window is then made again.
    ''' </summary>
    Public Function NewWindow() As FamilyTree
        For attempt = 1 To 3
            Try
                Return New FamilyTree
            Catch ex As NullReferenceException When attempt < 3
                GC.Collect()
                GC.WaitForPendingFinalizers()
                Application.DoEvents()
            End Try
        Next
        Return Nothing
    End Function

    ''' <summary>A new empty tree, with no question about the old one.</summary>
    Public Function NewTree() As FamilyTree
        Dim f = Main
        Answer(Sub() f.mnuNewFamilyTree.PerformClick(), AnyNumber, Press("No"))
        Return f
    End Function

    ''' <summary>
    ''' Runs action; each dialog it opens gets the next answer. An unexpected dialog is cancelled and
    ''' fails the test, and so does an answer left unused.
    ''' </summary>
    Public Sub Answer(action As Action, ParamArray answers() As Action(Of Form))
        Dim repeat = answers.Length = 2 AndAlso answers(0) Is AnyNumber
        Dim queue As New Queue(Of Action(Of Form))(answers.Skip(If(repeat, 1, 0)))
        Dim seen As New List(Of Form)
        Dim unexpected As String = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each fm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If fm.Modal AndAlso fm.Visible AndAlso Not seen.Contains(fm) Then
                                       seen.Add(fm)
                                       If repeat OrElse queue.Count > 0 Then
                                           Dim answerOne = If(repeat, queue.Peek(), queue.Dequeue())
                                           fm.BeginInvoke(Sub()
                                                              Try
                                                                  answerOne(fm)
                                                              Catch ex As Exception
                                                                  unexpected = If(unexpected, "") & "[" & fm.Text & ": " & ex.Message & "]"
                                                                  fm.DialogResult = DialogResult.Cancel
                                                              End Try
                                                          End Sub)
                                       Else
                                           unexpected = If(unexpected, "") & "[" & fm.Text & ": " & TextOf(fm) & "]"
                                           fm.DialogResult = DialogResult.Cancel
                                       End If
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
            Application.DoEvents()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        Assert.True(unexpected Is Nothing, "unexpected dialog " & unexpected)
        Assert.True(repeat OrElse queue.Count = 0, queue.Count & " dialog(s) never opened")
    End Sub

    ''' <summary>Put first, before one answer: that answer for any number of dialogs, none included.</summary>
    Public ReadOnly AnyNumber As Action(Of Form) = Sub(fm)
                                                   End Sub

    Private Function TextOf(c As Control) As String
        Dim s = ""
        '(Mono's message box keeps its text in a field, not in a control)
        For Each fi In c.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String) AndAlso c.GetType().Name = "MessageBoxForm")
            s &= CStr(fi.GetValue(c)) & " "
        Next
        For Each ch As Control In c.Controls
            s &= ch.Text & " " & TextOf(ch)
        Next
        Return s
    End Function

    Public Function FindAll(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(ch) {ch}.Concat(FindAll(ch)))
    End Function

    ''' <summary>Presses the button with this text (Mono's message boxes and file dialogs).</summary>
    Public Function Press(text As String) As Action(Of Form)
        Return Sub(fm) FindAll(fm).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Function

    ''' <summary>Types a path into a file dialog and accepts it (Save or Open).</summary>
    Public Function FileName(path As String) As Action(Of Form)
        Return Sub(fm)
                   Dim boxes = FindAll(fm).OfType(Of ComboBox).Where(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() Is GetType(ComboBox)).ToList()
                   boxes(boxes.Count - 1).Text = path
                   FindAll(fm).OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
               End Sub
    End Function

    ''' <summary>Checks the dialog's text, then presses the button.</summary>
    Public Function Expect(part As String, button As String) As Action(Of Form)
        Return Sub(fm)
                   Assert.Contains(part, fm.Text & " " & TextOf(fm))
                   Press(button)(fm)
               End Sub
    End Function

    ''' <summary>Calls a private member of the form, for reading state that has no control.</summary>
    Public Function Field(Of T)(o As Object, name As String) As T
        Return CType(o.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(o), T)
    End Function

    ''' <summary>A fresh empty folder for a test's files.</summary>
    Public Function TempDir() As String
        Dim d = Path.Combine(Path.GetTempPath(), "ftt-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function
    ''' <summary>Writes a red picture (its folder made when missing) and returns its path.</summary>
    Public Function RedPicture(file As String) As String
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Using b As New Bitmap(10, 10)
            Graphics.FromImage(b).Clear(Color.Red)
            b.Save(file)
        End Using
        Return file
    End Function
    ''' <summary>
    ''' Points the browser stand-in (stubs/path/xdg-open) at a fresh log; the returned function waits
    ''' for the given number of opened addresses and returns them.
    ''' </summary>
    Public Function Browser() As Func(Of Integer, String())
        Dim log = Path.Combine(TempDir(), "browser.log")
        Environment.SetEnvironmentVariable("BROWSER_STANDIN_LOG", log)
        Return Function(count)
                   Dim until = Now.AddSeconds(20)
                   Do Until (File.Exists(log) AndAlso File.ReadAllLines(log).Length >= count) OrElse Now > until
                       Application.DoEvents()
                       Threading.Thread.Sleep(100)
                   Loop
                   Return If(File.Exists(log), File.ReadAllLines(log), New String() {})
               End Function
    End Function
End Module
