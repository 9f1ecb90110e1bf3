<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of the tests that drive the program's forms. Each test starts with no tables, no layers
''' and no markers folder, and the forms it opened are disposed after it.
''' </summary>
Public MustInherit Class UiTest
    Implements IDisposable

    Protected Shared ReadOnly RepoRoot As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..")) & IO.Path.DirectorySeparatorChar
    Protected Shared ReadOnly MarkersFolder As String = RepoRoot & "Markers"
    Protected ReadOnly WorkFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "GEMapsInfo.Tests." & Guid.NewGuid().ToString("N"))

    Protected Sub New()
        ImportedFilesDatabase.Tables.Clear()
        KMLsFoldersList.Clear()
        markersfolderpath = ""
        IO.Directory.CreateDirectory(WorkFolder)
    End Sub

    ''' <summary>The main form, made and shown as My.Application makes it.</summary>
    Protected Function StartMainForm() As mainform
        Dim main As mainform = Global.GEMapsInfo.My.MyProject.Forms.mainform
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    Protected Function WriteCsv(ByVal fileName As String, ParamArray lines() As String) As String
        Dim path As String = IO.Path.Combine(WorkFolder, fileName)
        IO.File.WriteAllLines(path, lines)
        Return path
    End Function

    ''' <summary>File > Import ... with the file picked in the open dialog; the steps answer what follows.</summary>
    Protected Function Import(ByVal main As mainform, ByVal csvPath As String, ParamArray steps() As DialogStep) As DialogScript
        Dim script As New DialogScript({DialogStep.PickFile(csvPath)}.Concat(steps).ToArray())
        main.ImportToolStripMenuItem.PerformClick()
        script.AssertDone()
        Return script
    End Function

    ''' <summary>Lets the message loop run for a while, as an idle user would.</summary>
    Protected Shared Sub Pump(ByVal milliseconds As Integer)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(milliseconds)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Protected Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Single(Function(f) Not f.IsDisposed)
    End Function

    ''' <summary>Raises Click on a control that has no PerformClick, as a mouse click does.</summary>
    Protected Shared Sub ClickOn(ByVal target As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {EventArgs.Empty})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each openForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not openForm.IsDisposed Then openForm.Dispose()
        Next
        ' Forms shown with ShowDialog are only hidden when closed: their default instances go too.
        Dim defaultForms As Object = Global.GEMapsInfo.My.MyProject.Forms
        For Each formProperty As Reflection.PropertyInfo In defaultForms.GetType().GetProperties().Where(Function(p) GetType(Form).IsAssignableFrom(p.PropertyType))
            formProperty.SetValue(defaultForms, Nothing)
        Next
        Application.DoEvents()
        IO.Directory.Delete(WorkFolder, True)
    End Sub
End Class

''' <summary>One modal window a test expects: which window it is, and what to do in it.</summary>
Public Class DialogStep
    Public ReadOnly Matches As Func(Of Form, Boolean)
    Public ReadOnly Act As Action(Of Form)

    Public Sub New(ByVal matches As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        Me.Matches = matches
        Me.Act = act
    End Sub

    ''' <summary>Presses the button with this text (OK, Yes, No, Open, Save ...).</summary>
    Public Shared Function Press(ByVal buttonText As String) As DialogStep
        Return New DialogStep(Function(f) FindButton(f, buttonText) IsNot Nothing, Sub(f) FindButton(f, buttonText).PerformClick())
    End Function

    ''' <summary>Types a path into an open or save dialog's file name box and confirms it.</summary>
    Public Shared Function PickFile(ByVal path As String) As DialogStep
        Return New DialogStep(Function(f) FileNameBox(f) IsNot Nothing,
                              Sub(f)
                                  FileNameBox(f).Text = path
                                  Call If(FindButton(f, "Open"), FindButton(f, "Save")).PerformClick()
                              End Sub)
    End Function

    ''' <summary>Acts on one of the program's own modal forms.</summary>
    Public Shared Function OnForm(Of T As Form)(ByVal act As Action(Of T)) As DialogStep
        Return New DialogStep(Function(f) TypeOf f Is T, Sub(f) act(DirectCast(f, T)))
    End Function

    ''' <summary>Picks this colour in the colour dialog and confirms it.</summary>
    Public Shared Function PickColor(ByVal picked As Color) As DialogStep
        Return New DialogStep(Function(f) TypeOf Owner(f) Is ColorDialog,
                              Sub(f)
                                  Dim panel As Reflection.FieldInfo = GetType(ColorDialog).GetField("selectedColorPanel", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                  DirectCast(panel.GetValue(Owner(f)), Panel).BackColor = picked
                                  FindButton(f, "OK").PerformClick()
                              End Sub)
    End Function

    ''' <summary>The common dialog that one of Mono's dialog windows belongs to.</summary>
    Private Shared Function Owner(ByVal f As Form) As Object
        Dim field As Reflection.FieldInfo = f.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(field Is Nothing, Nothing, field.GetValue(f))
    End Function

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Private Shared Function FindButton(ByVal f As Form, ByVal text As String) As Button
        Return AllControls(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text = text AndAlso b.Enabled)
    End Function

    Private Shared Function FileNameBox(ByVal f As Form) As ComboBox
        Dim hasFileNameLabel As Boolean = AllControls(f).OfType(Of Label)().Any(Function(l) l.Text = "File name:")
        Return If(hasFileNameLabel, AllControls(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown), Nothing)
    End Function
End Class

''' <summary>
''' Answers, in order, the modal windows that the code under test opens, from a timer that their
''' own message loops run. Message boxes' texts are kept in Messages.
''' </summary>
Public Class DialogScript
    Private ReadOnly Pending As New Queue(Of DialogStep)
    Private ReadOnly Deadline As DateTime = DateTime.Now.AddSeconds(20)
    Private WithEvents Ticker As New Timer With {.Interval = 50}
    Public ReadOnly Messages As New List(Of String)

    Public Sub New(ParamArray steps() As DialogStep)
        For Each s As DialogStep In steps
            Pending.Enqueue(s)
        Next
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
        If top Is Nothing Then
            If Pending.Count = 0 Then Ticker.Stop()
            Return
        End If
        If Pending.Count > 0 AndAlso Pending.Peek().Matches(top) Then
            Dim current As DialogStep = Pending.Dequeue()
            Dim text As Reflection.FieldInfo = top.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If text IsNot Nothing Then Messages.Add(CStr(text.GetValue(top)))
            top.BeginInvoke(Sub() current.Act(top))
        ElseIf DateTime.Now > Deadline Then
            ' A window that no step expects: closed, so that the test fails instead of hanging.
            top.Close()
        End If
    End Sub

    Public Sub AssertDone()
        Ticker.Stop()
        Assert.True(Pending.Count = 0, Pending.Count & " expected window(s) did not appear.")
    End Sub
End Class
