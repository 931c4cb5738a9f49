Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports NUnit.Framework
Imports Ash_IconExtractor

' Drives the program's own window, the default instance My.Forms.frm_Main, under Xvfb.
Public Class MainFormTests

    ''' <summary>
    ''' Every test builds its folders under this temp root, and SetUp wipes and rebuilds it before
    ''' each test.
    ''' </summary>
    Private Shared ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "AshIconExtractorTests")
    Private Shared ReadOnly Tools As String = Path.Combine(Root, "tools")   ' tool.exe, Other.EXE, readme.txt
    Private Shared ReadOnly Others As String = Path.Combine(Root, "others") ' setup.exe
    Private Shared ReadOnly NoPrograms As String = Path.Combine(Root, "none") ' readme.txt
    ''' <summary>
    ''' Save_Folder points here in the save test, which expects tool.png to land in it.
    ''' </summary>
    Private Shared ReadOnly Output As String = Path.Combine(Root, "out")

    ''' <summary>
    ''' Tests write straight into the program's own default settings, so the form reads these values
    ''' when it loads.
    ''' </summary>
    Private Shared ReadOnly Settings As Ash_IconExtractor.My.MySettings = Ash_IconExtractor.My.MySettings.Default

    <SetUp>
    Public Sub SetUp()
        ' Deleting the whole tree first clears files that earlier tests removed or wrote, such as
        ' tool.png.
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
        For Each folder In {Tools, Others, NoPrograms, Output}
            Directory.CreateDirectory(folder)
        Next
        ' Under Mono every existing file gives the generic application icon, so empty files serve.
        For Each file In {Path.Combine(Tools, "tool.exe"), Path.Combine(Tools, "Other.EXE"), Path.Combine(Tools, "readme.txt"),
                          Path.Combine(Others, "setup.exe"), Path.Combine(NoPrograms, "readme.txt")}
            System.IO.File.WriteAllText(file, "")
        Next
        ' Blank values are saved, not only set, so a later Reload cannot bring back a folder or
        ' place from an earlier test.
        Settings.Open_Folder = ""
        Settings.Save_Folder = ""
        Settings.Form_Location = Point.Empty
        Settings.Save()
    End Sub

    <TearDown>
    Public Sub TearDown()
        ' The list is copied first because closing a form removes it from OpenForms while the loop
        ' runs.
        For Each form In Application.OpenForms.Cast(Of Form).ToList()
            form.Close()
        Next
    End Sub

    Private Function Start() As frm_Main
        ' The default instance stays the same object while it is open; after it is closed, the
        ' next access makes a fresh form, which the first test relies on when it starts twice.
        Dim form = Ash_IconExtractor.My.MyProject.Forms.frm_Main
        form.Show()
        ' DoEvents lets the form's load and show handlers run before any assertion reads it.
        Application.DoEvents()
        Return form
    End Function

    Private Function Listed(form As frm_Main) As String()
        ' Cells(1) holds the file name; sorting makes comparisons independent of file order, e.g.
        ' tool.exe and Other.EXE come back as Other.EXE, tool.exe.
        Return form.dgv_Icon.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).OrderBy(Function(n) n).ToArray()
    End Function

    ' Clicks the program's line with the mouse.
    Private Sub ClickProgram(form As frm_Main, name As String)
        ' First throws if no row shows that name.
        Dim row = form.dgv_Icon.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = name).Index
        ' The point 5 pixels inside the name cell's shown rectangle lands on that row, so the grid
        ' selects it as a real click would.
        Dim cell = form.dgv_Icon.GetCellDisplayRectangle(1, row, False)
        Dim click As New MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 5, 0)
        Raise(form.dgv_Icon, "MouseDown", click)
        Raise(form.dgv_Icon, "MouseUp", click)
    End Sub

    ' Runs the action and answers each modal dialog that it opens with its default button; returns
    ' what each one said. Work queued with BeginInvoke runs inside the dialog's own message loop.
    Private Function Answering(form As Form, action As Action) As List(Of String)
        Dim said As New List(Of String)
        Dim done As Boolean = False
        Dim answer As MethodInvoker =
            Sub()
                ' A BeginInvoke queued just before done was set can still run after the action
                ' returns; this check makes it do nothing.
                If done Then Exit Sub
                For Each dialog In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).ToList()
                    ' Dialogs that carry a private msgbox_text field report that text; any other
                    ' dialog reports its title.
                    Dim text = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    said.Add(If(text Is Nothing, dialog.Text, CStr(text.GetValue(dialog))))
                    If dialog.AcceptButton IsNot Nothing Then dialog.AcceptButton.PerformClick() Else dialog.Close()
                Next
            End Sub
        ' The action blocks inside ShowDialog on the UI thread, so this thread queues the answer
        ' every 300 ms through the form, and the dialog's message loop runs it.
        Dim answerer As New Thread(Sub()
                                       While Not done
                                           Thread.Sleep(300)
                                           If Not done Then form.BeginInvoke(answer)
                                       End While
                                   End Sub)
        answerer.Start()
        Try
            action()
        Finally
            ' Setting done and then joining stops the answerer before the result is returned, at
            ' most one 300 ms sleep later.
            done = True
            answerer.Join()
        End Try
        Return said
    End Function

    Private Sub Raise(target As Control, eventName As String, e As EventArgs)
        ' Calls the protected On<event> method, e.g. "DragDrop" becomes OnDragDrop, so the control
        ' raises the event to the program's handlers.
        GetType(Control).GetMethod("On" & eventName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    Private Function Dragging(path As String) As DragEventArgs
        ' One dropped path, no keys held, at 0,0, with Copy allowed.
        Return New DragEventArgs(New DataObject(DataFormats.FileDrop, {path}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
    End Function

    <Test>
    Public Sub Start_ShowsVersionAndPlaceholder_OrListsTheSavedFolderAtTheSavedPlace()
        Dim form = Start()
        Assert.That(form.Text, [Is].EqualTo("Ash IconExtractor  (ver. 1.0.0)"))
        Assert.That(form.txt_FolderPath.Text, [Is].EqualTo(" << フォルダーを選択してください"))
        Assert.That({form.btn_Copy.Visible, form.btn_Save.Visible, form.pct_DD.Visible}, Has.All.False)
        Assert.That(form.dgv_Icon.RowHeadersVisible, [Is].False)
        form.Close()

        ' The second start must read both the saved folder and the saved place.
        Settings.Open_Folder = Tools
        Settings.Form_Location = New Point(150, 120)
        form = Start()
        Assert.That(Listed(form), [Is].EqualTo({"Other.EXE", "tool.exe"}))
        Assert.That(form.Location, [Is].EqualTo(New Point(150, 120)))
    End Sub

    <Test>
    Public Sub Start_WithAMissingFolderOrPositionZero_ListsNothingAndKeepsTheDefaultPlace()
        Settings.Open_Folder = Path.Combine(Root, "gone")
        ' An X of 0 counts as no saved place, so the form keeps its default place although Y is
        ' 300.
        Settings.Form_Location = New Point(0, 300)
        Dim form = Start()
        Assert.That(form.txt_FolderPath.Text, [Is].EqualTo(Path.Combine(Root, "gone")))
        Assert.That(form.dgv_Icon.Rows.Count, [Is].EqualTo(0))
        Assert.That(form.Location.Y, [Is].Not.EqualTo(300))
    End Sub

    <Test>
    Public Sub Close_SavesPositionAndFolder()
        Settings.Open_Folder = Tools
        Dim form = Start()
        form.Location = New Point(200, 100)
        form.Close()
        ' Reload reads the stored values, proving the form saved them on close rather than only in
        ' memory.
        Settings.Reload()
        Assert.That(Settings.Form_Location, [Is].EqualTo(New Point(200, 100)))
        Assert.That(Settings.Open_Folder, [Is].EqualTo(Tools))
    End Sub

    <Test>
    Public Sub CoffeeWare_OpensItsWindow()
        Start().btn_CoffeeWare.PerformClick()
        Assert.That(Application.OpenForms.Cast(Of Form).Any(Function(f) TypeOf f Is frm_CoffeeWare AndAlso f.Visible))
    End Sub

    <Test>
    Public Sub FolderButton_StartsAtTheSavedFolder_ListsItsProgramsAndSavesIt()
        Dim form = Start()
        ' Set after Start, so the folder dialog takes its start folder from settings at click
        ' time, and the default button accepts it.
        Settings.Open_Folder = Tools
        Answering(form, AddressOf form.btn_Folder.PerformClick)
        Assert.That(form.txt_FolderPath.Text, [Is].EqualTo(Tools))
        Assert.That(Listed(form), [Is].EqualTo({"Other.EXE", "tool.exe"}))
        ' Cells(0) must hold each program's icon image.
        Assert.That(form.dgv_Icon.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value), Has.All.InstanceOf(Of Image))

        Settings.Open_Folder = Others
        Answering(form, AddressOf form.btn_Folder.PerformClick)
        Assert.That(Listed(form), [Is].EqualTo({"setup.exe"}))
        Settings.Reload()
        Assert.That(Settings.Open_Folder, [Is].EqualTo(Others))
    End Sub

    <Test>
    Public Sub Drop_ShowsTheMarker_AndLoadsAFolderButNotAFile()
        Dim form = Start()
        ' DragOver on the form shows the drop marker and DragLeave hides it again.
        Raise(form, "DragOver", Dragging(Tools))
        Assert.That(form.pct_DD.Visible, [Is].True)
        Raise(form, "DragLeave", EventArgs.Empty)
        Assert.That(form.pct_DD.Visible, [Is].False)

        ' A dropped file path is ignored; only a folder fills the list.
        Raise(form.txt_FolderPath, "DragDrop", Dragging(Path.Combine(Tools, "tool.exe")))
        Assert.That(form.dgv_Icon.Rows.Count, [Is].EqualTo(0))
        ' The marker shown by DragOver here must be hidden again once the drop completes.
        Raise(form.txt_FolderPath, "DragOver", Dragging(Tools))
        Raise(form.txt_FolderPath, "DragDrop", Dragging(Tools))
        Assert.That(Listed(form), [Is].EqualTo({"Other.EXE", "tool.exe"}))
        Assert.That(form.pct_DD.Visible, [Is].False)
    End Sub

    <Test>
    Public Sub FolderWithoutPrograms_SaysSoAndClearsTheLargeIcon()
        Settings.Open_Folder = Tools
        Dim form = Start()
        ClickProgram(form, "tool.exe")
        ' Dropping on the form itself also loads the folder, even with a row already selected.
        Raise(form, "DragDrop", Dragging(NoPrograms))
        Assert.That(form.txt_FolderPath.Text, [Is].EqualTo("　抽出できるアイコンが見つかりませんでした"))
        Assert.That(form.pct_Icon.BackgroundImage, [Is].Null)
        Assert.That({form.btn_Copy.Visible, form.btn_Save.Visible}, Has.All.False)

        ' The folder empties once the first line is in, so reading the second program's icon fails.
        Dim vanish As DataGridViewRowsAddedEventHandler = Sub() Directory.GetFiles(Tools).ToList().ForEach(AddressOf System.IO.File.Delete)
        ' Each row added runs the handler, so after the first row every file in Tools is gone.
        AddHandler form.dgv_Icon.RowsAdded, vanish
        Raise(form, "DragDrop", Dragging(Tools))
        RemoveHandler form.dgv_Icon.RowsAdded, vanish
        ' The failed read ends with the same message and leaves no partly filled list.
        Assert.That(form.txt_FolderPath.Text, [Is].EqualTo("　抽出できるアイコンが見つかりませんでした"))
        Assert.That(form.dgv_Icon.Rows.Count, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub ClickProgram_ShowsItsIconLarge_AndANewFolderClearsIt()
        Settings.Open_Folder = Tools
        Dim form = Start()
        ' Uses whatever name sits in the grid's first row.
        ClickProgram(form, form.dgv_Icon(1, 0).Value)
        Assert.That(form.pct_Icon.BackgroundImage, [Is].InstanceOf(Of Bitmap))
        Assert.That({form.btn_Copy.Visible, form.btn_Save.Visible}, Has.All.True)

        ' Loading a new folder drops the large icon until another program is clicked.
        Raise(form, "DragDrop", Dragging(Others))
        Assert.That(form.pct_Icon.BackgroundImage, [Is].Null)
        ClickProgram(form, "setup.exe")
        Assert.That(form.pct_Icon.BackgroundImage, [Is].InstanceOf(Of Bitmap))
    End Sub

    <Test>
    Public Sub Copy_PutsTheLargeIconOnTheClipboard()
        Settings.Open_Folder = Tools
        Dim form = Start()
        ClickProgram(form, "tool.exe")
        Dim said = Answering(form, AddressOf form.btn_Copy.PerformClick)
        Assert.That(Clipboard.ContainsImage(), [Is].True)
        ' The copy reports exactly one message dialog.
        Assert.That(said, [Is].EqualTo({"クリップボードに画像をコピーしました"}))
    End Sub

    <Test>
    Public Sub Save_WritesTheProgramsPngIntoTheSavedFolder()
        Settings.Open_Folder = Tools
        Settings.Save_Folder = Output
        Dim form = Start()
        ClickProgram(form, "tool.exe")
        Dim said = Answering(form, AddressOf form.btn_Save.PerformClick)
        ' Using releases the file so the next SetUp can delete the folder; tool.exe is saved as
        ' tool.png.
        Using png = Image.FromFile(Path.Combine(Output, "tool.png"))
            Assert.That(png.RawFormat, [Is].EqualTo(Imaging.ImageFormat.Png))
        End Using
        ' Other dialogs can come first, so only the last message is checked as the save
        ' confirmation.
        Assert.That(said.Last(), [Is].EqualTo("tool.png を保存しました"))
        Settings.Reload()
        Assert.That(Settings.Save_Folder, [Is].EqualTo(Output))
    End Sub

End Class
