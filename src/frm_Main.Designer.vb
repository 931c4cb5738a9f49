<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Main
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main))
        Me.txt_FolderPath = New System.Windows.Forms.TextBox()
        Me.dgv_Icon = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_CoffeeWare = New System.Windows.Forms.Button()
        Me.btn_Bravelor = New System.Windows.Forms.Button()
        Me.btn_Save = New System.Windows.Forms.Button()
        Me.btn_Copy = New System.Windows.Forms.Button()
        Me.btn_Folder = New System.Windows.Forms.Button()
        Me.pct_DD = New System.Windows.Forms.PictureBox()
        Me.pct_Icon = New System.Windows.Forms.PictureBox()
        CType(Me.dgv_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_DD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txt_FolderPath
        '
        Me.txt_FolderPath.AllowDrop = True
        Me.txt_FolderPath.Location = New System.Drawing.Point(56, 18)
        Me.txt_FolderPath.Name = "txt_FolderPath"
        Me.txt_FolderPath.ReadOnly = True
        Me.txt_FolderPath.Size = New System.Drawing.Size(430, 27)
        Me.txt_FolderPath.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txt_FolderPath, "ドラッグ＆ドロップもできます")
        '
        'dgv_Icon
        '
        Me.dgv_Icon.AllowUserToAddRows = False
        Me.dgv_Icon.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_Icon.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        Me.dgv_Icon.Location = New System.Drawing.Point(111, 60)
        Me.dgv_Icon.MultiSelect = False
        Me.dgv_Icon.Name = "dgv_Icon"
        Me.dgv_Icon.ReadOnly = True
        Me.dgv_Icon.RowHeadersWidth = 51
        Me.dgv_Icon.RowTemplate.Height = 24
        Me.dgv_Icon.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgv_Icon.Size = New System.Drawing.Size(462, 366)
        Me.dgv_Icon.TabIndex = 5
        '
        'Column1
        '
        Me.Column1.HeaderText = "icon"
        Me.Column1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column1.MinimumWidth = 6
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 42
        '
        'Column2
        '
        Me.Column2.HeaderText = "file　（クリックして画像を選択）"
        Me.Column2.MinimumWidth = 6
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 400
        '
        'btn_CoffeeWare
        '
        Me.btn_CoffeeWare.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_CoffeeWare.BackgroundImage = CType(resources.GetObject("btn_CoffeeWare.BackgroundImage"), System.Drawing.Image)
        Me.btn_CoffeeWare.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_CoffeeWare.FlatAppearance.BorderSize = 0
        Me.btn_CoffeeWare.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_CoffeeWare.Location = New System.Drawing.Point(497, 15)
        Me.btn_CoffeeWare.Name = "btn_CoffeeWare"
        Me.btn_CoffeeWare.Size = New System.Drawing.Size(32, 32)
        Me.btn_CoffeeWare.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.btn_CoffeeWare, "CoffeeWare ご案内")
        Me.btn_CoffeeWare.UseVisualStyleBackColor = False
        '
        'btn_Bravelor
        '
        Me.btn_Bravelor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_Bravelor.BackgroundImage = CType(resources.GetObject("btn_Bravelor.BackgroundImage"), System.Drawing.Image)
        Me.btn_Bravelor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_Bravelor.FlatAppearance.BorderSize = 0
        Me.btn_Bravelor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Bravelor.Location = New System.Drawing.Point(541, 15)
        Me.btn_Bravelor.Name = "btn_Bravelor"
        Me.btn_Bravelor.Size = New System.Drawing.Size(32, 32)
        Me.btn_Bravelor.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.btn_Bravelor, "サンプル工房 ホームページ")
        Me.btn_Bravelor.UseVisualStyleBackColor = False
        '
        'btn_Save
        '
        Me.btn_Save.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_Save.BackgroundImage = CType(resources.GetObject("btn_Save.BackgroundImage"), System.Drawing.Image)
        Me.btn_Save.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_Save.FlatAppearance.BorderSize = 0
        Me.btn_Save.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Save.Location = New System.Drawing.Point(67, 175)
        Me.btn_Save.Name = "btn_Save"
        Me.btn_Save.Size = New System.Drawing.Size(28, 28)
        Me.btn_Save.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btn_Save, "画像を保存します")
        Me.btn_Save.UseVisualStyleBackColor = False
        '
        'btn_Copy
        '
        Me.btn_Copy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_Copy.BackgroundImage = CType(resources.GetObject("btn_Copy.BackgroundImage"), System.Drawing.Image)
        Me.btn_Copy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_Copy.FlatAppearance.BorderSize = 0
        Me.btn_Copy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Copy.Location = New System.Drawing.Point(17, 175)
        Me.btn_Copy.Name = "btn_Copy"
        Me.btn_Copy.Size = New System.Drawing.Size(28, 28)
        Me.btn_Copy.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btn_Copy, "アイコン画像をクリップボードにコピーします")
        Me.btn_Copy.UseVisualStyleBackColor = False
        '
        'btn_Folder
        '
        Me.btn_Folder.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_Folder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn_Folder.FlatAppearance.BorderSize = 0
        Me.btn_Folder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Folder.Image = CType(resources.GetObject("btn_Folder.Image"), System.Drawing.Image)
        Me.btn_Folder.Location = New System.Drawing.Point(10, 11)
        Me.btn_Folder.Name = "btn_Folder"
        Me.btn_Folder.Size = New System.Drawing.Size(40, 40)
        Me.btn_Folder.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btn_Folder, "フォルダーを選択します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ドラッグ＆ドロップもできます")
        Me.btn_Folder.UseVisualStyleBackColor = False
        '
        'pct_DD
        '
        Me.pct_DD.BackgroundImage = CType(resources.GetObject("pct_DD.BackgroundImage"), System.Drawing.Image)
        Me.pct_DD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pct_DD.Location = New System.Drawing.Point(73, 394)
        Me.pct_DD.Name = "pct_DD"
        Me.pct_DD.Size = New System.Drawing.Size(32, 32)
        Me.pct_DD.TabIndex = 7
        Me.pct_DD.TabStop = False
        '
        'pct_Icon
        '
        Me.pct_Icon.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pct_Icon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pct_Icon.Location = New System.Drawing.Point(17, 83)
        Me.pct_Icon.Name = "pct_Icon"
        Me.pct_Icon.Size = New System.Drawing.Size(80, 80)
        Me.pct_Icon.TabIndex = 5
        Me.pct_Icon.TabStop = False
        '
        'frm_Main
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(582, 438)
        Me.Controls.Add(Me.btn_CoffeeWare)
        Me.Controls.Add(Me.btn_Bravelor)
        Me.Controls.Add(Me.pct_DD)
        Me.Controls.Add(Me.btn_Save)
        Me.Controls.Add(Me.pct_Icon)
        Me.Controls.Add(Me.btn_Copy)
        Me.Controls.Add(Me.dgv_Icon)
        Me.Controls.Add(Me.txt_FolderPath)
        Me.Controls.Add(Me.btn_Folder)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "frm_Main"
        Me.Text = " Ash IconExtractor"
        CType(Me.dgv_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_DD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btn_Folder As Button
    Friend WithEvents txt_FolderPath As TextBox
    Friend WithEvents dgv_Icon As DataGridView
    Friend WithEvents btn_Copy As Button
    Friend WithEvents pct_Icon As PictureBox
    Friend WithEvents btn_Save As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents pct_DD As PictureBox
    Friend WithEvents btn_Bravelor As Button
    Friend WithEvents btn_CoffeeWare As Button
    Friend WithEvents Column1 As DataGridViewImageColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
End Class
