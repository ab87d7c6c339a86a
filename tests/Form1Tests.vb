<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each job of Form1 through its own event handlers, as the form joins them. A timer on the
''' test's thread answers the message boxes and dialogs that a click opens.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new class instance for each test, so every test gets a fresh Form1 and its
    ''' own folder.
    ''' </summary>
    Private ReadOnly Form As New Form1()
    ''' <summary>
    ''' A random name under the temp path keeps each test's dump and output files apart, and Dispose
    ''' deletes the folder recursively.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(Folder)
        ' Showing the form creates its handles, so clicks and raised events reach its handlers as
        ' they would for a user.
        Form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub StartOpensForm1AsMainFormAndEndsWhenItCloses()
        Dim mainForm As Form = Nothing
        ' Run starts a message loop and blocks until the main form closes, so the answer captures
        ' the shown form and then closes it to let Run return.
        Answered(Sub() Call New Global.Dump2Text.My.MyApplication().Run({}),
                 Sub(shown)
                     mainForm = shown
                     shown.Close()
                 End Sub)
        Assert.IsType(Of Form1)(mainForm)
        Assert.Equal("Dump2Text", mainForm.Text)
    End Sub

    <Fact>
    Public Sub PickPutsTheChosenPathInTheBoxAndCancelKeepsIt()
        Dim dump As String = WriteDump(1024)
        ' The answer types the path and presses Open, so the returned titles hold only the
        ' dialog's caption.
        Dim titles As List(Of String) = Answered(AddressOf ClickFileBox, Sub(dialog) Choose(dialog, dump))
        Assert.Equal({"Open Dump File"}, titles)
        Assert.Equal(dump, Form.TextBoxFilePath.Text)

        ' With no answer, Answered closes the dialog, which acts as a cancel and must leave the
        ' earlier path untouched.
        Answered(AddressOf ClickFileBox)
        Assert.Equal(dump, Form.TextBoxFilePath.Text)
    End Sub

    <Fact>
    Public Sub ConvertWritesHexTextBesideA1024ByteDump()
        Dim dump As String = WriteDump(1024)
        ' A reader that lets others only read the dump, as a read-only file does: Start needs only reading.
        Using reader As New FileStream(dump, FileMode.Open, FileAccess.Read, FileShare.Read)
            Assert.Equal({"Congratulation!"}, ClickStart(dump))
        End Using
        Assert.Equal(HexText(File.ReadAllBytes(dump)), File.ReadAllText(dump & ".txt"))
    End Sub

    <Fact>
    Public Sub ConvertWritesOnlyTheFirstKilobyteOfA4096ByteDump()
        Dim dump As String = WriteDump(4096)
        Assert.Equal({"Congratulation!"}, ClickStart(dump))
        Assert.Equal(HexText(File.ReadAllBytes(dump).Take(1024).ToArray()), File.ReadAllText(dump & ".txt"))
    End Sub

    <Fact>
    Public Sub ConvertOfAnotherLengthWritesNothingAndSaysNothing()
        Dim dump As String = WriteDump(2048)
        ' A 2048-byte dump is neither 1024 nor 4096 bytes, so no form should open and no text file
        ' should appear.
        Assert.Empty(ClickStart(dump))
        Assert.False(File.Exists(dump & ".txt"))
    End Sub

    <Fact>
    Public Sub ConvertWithNoFileShowsTheErrorAndWritesNothing()
        ' With an empty path, the only opened form must be titled "Error", and the folder stays
        ' empty.
        Assert.Equal({"Error"}, ClickStart(""))
        Assert.Empty(Directory.GetFiles(Folder))
    End Sub

    <Fact>
    Public Sub HomePageLinkOpensTheBrowserAndTurnsVisited()
        ' Calling the protected OnLinkClicked with the first link raises LinkClicked as a real
        ' click would.
        Raise(Form.LinkLabel1, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Form.LinkLabel1.Links(0)))
        Assert.True(Form.LinkLabel1.LinkVisited)
    End Sub

    Private Function WriteDump(length As Integer) As String
        Dim bytes(length - 1) As Byte
        ' Seeding Random with the length makes the bytes the same on every run for a given size.
        Call New Random(length).NextBytes(bytes)
        Dim dump As String = Path.Combine(Folder, "card.dump")
        File.WriteAllBytes(dump, bytes)
        Return dump
    End Function

    ''' <summary>16 bytes a line as upper-case hex, CRLF, and a blank line after every fourth line.</summary>
    Private Shared Function HexText(bytes As Byte()) As String
        Dim text As New Text.StringBuilder()
        For line As Integer = 0 To bytes.Length \ 16 - 1
            text.Append(BitConverter.ToString(bytes, line * 16, 16).Replace("-", "")).Append(vbCrLf)
            If line Mod 4 = 3 Then text.Append(vbCrLf)
        Next
        Return text.ToString()
    End Function

    Private Function ClickStart(dump As String) As List(Of String)
        Form.TextBoxFilePath.Text = dump
        ' PerformClick runs the handler synchronously, and the timer answers the modal boxes it
        ' opens.
        Return Answered(AddressOf Form.Button1.PerformClick)
    End Function

    Private Sub ClickFileBox()
        Raise(Form.TextBoxFilePath, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Types the path into the open-file dialog's name box and confirms it with "Open".</summary>
    Private Shared Sub Choose(dialog As Form, dump As String)
        ' The first combo box in DropDown style is taken as the dialog's file-name box.
        Descendants(dialog).OfType(Of ComboBox)().First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = dump
        Descendants(dialog).OfType(Of Button)().First(Function(button) button.Text = "Open").PerformClick()
    End Sub

    ''' <summary>Runs click; answers each form it opens (closing it by default) and returns their titles.</summary>
    Private Function Answered(click As Action, Optional answer As Action(Of Form) = Nothing) As List(Of String)
        Dim titles As New List(Of String)
        ' A Windows Forms timer ticks on this thread, only while a message loop runs, such as a
        ' modal box's.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ' ToList takes a snapshot because closing a form changes OpenForms; the test's own
                ' form and hidden forms are skipped.
                For Each shown As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot Form AndAlso f.Visible).ToList()
                    titles.Add(shown.Text)
                    If answer Is Nothing Then shown.Close() Else answer(shown)
                Next
            End Sub
        timer.Start()
        Try
            click()
        Finally
            ' Disposing stops the timer, so forms opened by later steps are not answered.
            timer.Dispose()
        End Try
        Return titles
    End Function

    Private Shared Iterator Function Descendants(parent As Control) As IEnumerable(Of Control)
        ' Yields controls depth-first, each parent before its children.
        For Each child As Control In parent.Controls
            Yield child
            For Each grandchild As Control In Descendants(child)
                Yield grandchild
            Next
        Next
    End Function

    Private Shared Sub Raise(control As Control, handler As String, e As EventArgs)
        ' Only non-public instance methods are searched, so the name must match a protected
        ' On-method of the control's type.
        control.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(control, {e})
    End Sub
End Class
