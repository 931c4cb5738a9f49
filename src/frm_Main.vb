' Lists the .exe files of a chosen folder in a grid, each with its associated icon, and shows the
' selected file's icon large so it can be copied to the clipboard or saved as PNG. A folder path
' reaches txt_FolderPath from the saved settings at load, from the folder dialog or from a
' drag-and-drop, and an existing directory there runs prc_Extract_Folder, which rebuilds the grid.
' Selecting a row re-extracts the icon from the box's path plus the row's file name. The shared
' IgnoreEvent flag silences TextChanged and SelectionChanged while the form itself writes the box
' or fills the grid.
Imports System.IO

Public Class frm_Main

    '=====================================================================================================
    ' フォームロード、終了
    '=====================================================================================================

    Public IgnoreEvent As Boolean

    Private Sub frm_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call cls_DGV.prc_Prepair_DGV()
        ' At first run there is no saved folder, so placeholder text is written with events
        ' silenced; in the Else branch the flag is False, so the saved folder fires TextChanged
        ' and loads if it still exists.
        If My.Settings.Open_Folder = "" Then
            IgnoreEvent = True
            txt_FolderPath.Text = " << フォルダーを選択してください"
            IgnoreEvent = False
        Else
            txt_FolderPath.Text = My.Settings.Open_Folder
        End If
        ' An X of zero is taken as no stored location, so a window saved exactly at X = 0 also
        ' opens at the default position.
        If My.Settings.Form_Location.X <> 0 Then
            Me.Location = My.Settings.Form_Location
        End If
        pct_Icon.BackgroundImage = Nothing
        pct_DD.Visible = False
        btn_Copy.Visible = False
        btn_Save.Visible = False
        Call prc_DispVersion()
    End Sub

    Private Sub prc_DispVersion()
        Dim ver As FileVersionInfo
        ver = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Dim myVer As String = ver.ProductVersion
        Me.Text = "Ash IconExtractor  (ver. " & myVer & ")" 'バージョン表示
    End Sub

    Private Sub frm_Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.Form_Location = Me.Location
        ' Stores whatever the box holds, which may be a message instead of a path; next load shows
        ' that text and TextChanged finds no such directory.
        My.Settings.Open_Folder = txt_FolderPath.Text
        My.Settings.Save()
    End Sub

    '=====================================================================================================
    ' コントロール
    '=====================================================================================================

    Private Sub btn_Folder_Click(sender As Object, e As EventArgs) Handles btn_Folder.Click
        Dim dlg As New System.Windows.Forms.FolderBrowserDialog
        With dlg
            If My.Settings.Open_Folder = "" Then
                .SelectedPath = "C:\"
            Else
                .SelectedPath = My.Settings.Open_Folder
            End If
            .Description = "Select Folder"
        End With
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_FolderPath.Text = dlg.SelectedPath
            My.Settings.Open_Folder = dlg.SelectedPath
            My.Settings.Save()
            Call prc_Extract_Folder()
        End If
    End Sub

    Private Sub txt_FolderPath_TextChanged(sender As Object, e As EventArgs) Handles txt_FolderPath.TextChanged
        If IgnoreEvent = True Then Exit Sub

        ' Only an existing directory loads; a typed partial path or a dropped file path leaves the
        ' grid as it is.
        If Directory.Exists(txt_FolderPath.Text) Then
            Call prc_Extract_Folder()
        End If
    End Sub

    Private Sub prc_Extract_Folder()
        IgnoreEvent = True
        cls_DGV.prc_Clear_DGV()
        Dim dirInfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(txt_FolderPath.Text)
        Try
            Dim rowIndex As Integer = 0
            ' Only files directly in the folder are read, and each .exe among them becomes one
            ' row; a missing or unreadable folder throws here and lands in the Catch.
            For Each fileinfo As System.IO.FileInfo In dirInfo.GetFiles
                ' Lowercasing first means "APP.EXE" matches as well as "app.exe".
                If fileinfo.Extension.ToLower <> ".exe" Then
                    Continue For
                End If
                Dim myIcon As System.Drawing.Icon
                Dim myImg As New System.Windows.Forms.ImageList 'データ管理用
                If myImg.Images.ContainsKey(fileinfo.Extension) = False Then
                    ' Column 0 holds a bitmap copy for the list; column 1 holds the bare file
                    ' name, which fnc_GetBmp and the save dialog read back later.
                    myIcon = System.Drawing.Icon.ExtractAssociatedIcon(fileinfo.FullName)
                    dgv_Icon.Rows.Add()
                    ' rowIndex counts only the rows added in this loop, so it equals the new row's
                    ' index only when the grid starts with no rows.
                    dgv_Icon.Item(0, rowIndex).Value = myIcon.ToBitmap
                    dgv_Icon.Item(1, rowIndex).Value = fileinfo.Name
                    rowIndex += 1
                End If
            Next

            ' An empty result replaces the path with a message while IgnoreEvent is still True, so
            ' this write does not re-enter extraction.
            If dgv_Icon.Rows.Count = 0 Then
                txt_FolderPath.Text = "　抽出できるアイコンが見つかりませんでした"
                btn_Copy.Visible = False
                btn_Save.Visible = False
                pct_Icon.BackgroundImage = Nothing
            End If
        Catch ex As Exception
            ' The rows already added go too: the message replaces the folder path that a click reads.
            cls_DGV.prc_Clear_DGV()
            txt_FolderPath.Text = "　抽出できるアイコンが見つかりませんでした"
            btn_Copy.Visible = False
            btn_Save.Visible = False
            pct_Icon.BackgroundImage = Nothing
        End Try
        ' The new list starts with no row selected and no large icon, so clicking its first row shows it.
        dgv_Icon.ClearSelection()
        pct_Icon.BackgroundImage = Nothing
        IgnoreEvent = False
    End Sub

    Private Sub dgv_Icon_SelectionChanged(sender As Object, e As EventArgs) Handles dgv_Icon.SelectionChanged
        If IgnoreEvent = True Then Exit Sub

        ' The icon is extracted again from disk instead of reusing the grid bitmap, so it depends
        ' on the box still holding the folder path.
        pct_Icon.BackgroundImage = fnc_GetBmp(dgv_Icon.CurrentCell.RowIndex)
        pct_Icon.Refresh()
    End Sub

    Private Function fnc_GetBmp(myRow As Integer) As Bitmap
        ' Joins box text and file name with a backslash: "C:\Tools" and "app.exe" give
        ' "C:\Tools\app.exe", while a root such as "C:\" gives "C:\\app.exe".
        Dim FilePath As String = txt_FolderPath.Text & "\" & dgv_Icon.Item(1, myRow).Value
        Dim myIcon As System.Drawing.Icon = System.Drawing.Icon.ExtractAssociatedIcon(FilePath)
        Dim myImage As Bitmap = myIcon.ToBitmap
        ' ToBitmap returns a separate bitmap, so the icon can be released while the returned image
        ' stays usable.
        myIcon.Dispose()
        Return myImage
    End Function

    Private Sub btn_Copy_Click(sender As Object, e As EventArgs) Handles btn_Copy.Click
        If pct_Icon.BackgroundImage Is Nothing Then Exit Sub

        Clipboard.SetImage(pct_Icon.BackgroundImage)
        MsgBox("クリップボードに画像をコピーしました")
    End Sub

    Private Sub btn_Save_Click(sender As Object, e As EventArgs) Handles btn_Save.Click
        If pct_Icon.BackgroundImage Is Nothing Then Exit Sub

        Dim filename As String
        Dim filePath As String
        Dim saveFolder As New System.Windows.Forms.FolderBrowserDialog
        With saveFolder
            .Description = "Folder to save"
            If My.Settings.Save_Folder = "" Then
                .SelectedPath = "C:\"
            Else
                .SelectedPath = My.Settings.Save_Folder
            End If

        End With
        ' The PNG is named after the selected row: "app.exe" becomes "app", saved as "app.png" in
        ' the chosen folder.
        filename = System.IO.Path.GetFileNameWithoutExtension(dgv_Icon.Item(1, dgv_Icon.CurrentCell.RowIndex).Value)
        If saveFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            filePath = System.IO.Path.Combine(saveFolder.SelectedPath, filename & ".png")
            pct_Icon.BackgroundImage.Save(filePath, System.Drawing.Imaging.ImageFormat.Png)
            ' The folder is remembered only after a successful save, so a cancelled dialog keeps
            ' the previous default.
            My.Settings.Save_Folder = saveFolder.SelectedPath
            My.Settings.Save()
            MsgBox(filename & ".png を保存しました")
        End If

    End Sub

    ''' <summary>
    ''' The one handler that ties Copy and Save visibility to whether a large icon is shown.
    ''' </summary>
    Private Sub pct_Icon_BackgroundImageChanged(sender As Object, e As EventArgs) Handles pct_Icon.BackgroundImageChanged
        If pct_Icon.BackgroundImage Is Nothing Then
            btn_Copy.Visible = False
            btn_Save.Visible = False
        Else
            btn_Copy.Visible = True
            btn_Save.Visible = True
        End If
    End Sub

    Private Sub btn_CoffeeWare_Click(sender As Object, e As EventArgs) Handles btn_CoffeeWare.Click
        frm_CoffeeWare.Show()
    End Sub

    Private Sub btn_Bravelor_Click(sender As Object, e As EventArgs) Handles btn_Bravelor.Click
        System.Diagnostics.Process.Start("http://sample-kobo.example")
    End Sub

    '=====================================================================================================
    ' ドラッグ＆ドロップ
    '=====================================================================================================

    Private Sub frm_Main_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter, txt_FolderPath.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then 'ファイルドロップの判定
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub frm_Main_DragOver(sender As Object, e As DragEventArgs) Handles Me.DragOver, txt_FolderPath.DragOver
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then 'ファイルドロップの判定
            e.Effect = DragDropEffects.Copy

            ' The drop marker follows the cursor in form coordinates; DragDrop and DragLeave hide
            ' it again.
            Dim pos As Point = Me.PointToClient(Cursor.Position)
            pct_DD.Location = pos
            pct_DD.Visible = True
        End If
    End Sub

    Private Sub frm_Main_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop, txt_FolderPath.DragDrop
        Dim fname As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
        ' Only the first dropped item is used; a folder loads through TextChanged, while a file
        ' path fails Directory.Exists and only replaces the box text.
        txt_FolderPath.Text = fname(0)
        pct_DD.Visible = False
    End Sub

    Private Sub frm_Main_DragLeave(sender As Object, e As EventArgs) Handles Me.DragLeave
        pct_DD.Visible = False
    End Sub

End Class
