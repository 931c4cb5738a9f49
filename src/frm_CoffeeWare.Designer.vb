<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_CoffeeWare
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
        Me.lbl_CoffeeWare = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbl_CoffeeWare
        '
        Me.lbl_CoffeeWare.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_CoffeeWare.Name = "lbl_CoffeeWare"
        Me.lbl_CoffeeWare.TabIndex = 0
        Me.lbl_CoffeeWare.Text = "Ash IconExtractor は CoffeeWare です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "気に入っていただけたら、作者にコーヒーを一杯ごちそうしてください。"
        Me.lbl_CoffeeWare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_CoffeeWare
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(520, 120)
        Me.Controls.Add(Me.lbl_CoffeeWare)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_CoffeeWare"
        Me.Text = "CoffeeWare ご案内"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lbl_CoffeeWare As Label
End Class
