<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimeSyncDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TimeSyncDialog))
        Me.CboSel1 = New System.Windows.Forms.ComboBox()
        Me.BtnEsc1 = New System.Windows.Forms.Button()
        Me.BtnEnt1 = New System.Windows.Forms.Button()
        Me.PicImg1 = New System.Windows.Forms.PictureBox()
        Me.LblBtm1 = New System.Windows.Forms.Label()
        Me.LblSvr1 = New System.Windows.Forms.Label()
        CType(Me.PicImg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CboSel1
        '
        Me.CboSel1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSel1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CboSel1.FormattingEnabled = True
        Me.CboSel1.Items.AddRange(New Object() {"「Windows」の時刻サーバを使用する", "日本標準時の時刻サーバを使用する"})
        Me.CboSel1.Location = New System.Drawing.Point(96, 80)
        Me.CboSel1.Name = "CboSel1"
        Me.CboSel1.Size = New System.Drawing.Size(256, 23)
        Me.CboSel1.TabIndex = 0
        '
        'BtnEsc1
        '
        Me.BtnEsc1.Image = CType(resources.GetObject("BtnEsc1.Image"), System.Drawing.Image)
        Me.BtnEsc1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnEsc1.Location = New System.Drawing.Point(120, 16)
        Me.BtnEsc1.Name = "BtnEsc1"
        Me.BtnEsc1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnEsc1.Size = New System.Drawing.Size(96, 40)
        Me.BtnEsc1.TabIndex = 102
        Me.BtnEsc1.Text = "取消"
        Me.BtnEsc1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnEsc1.UseVisualStyleBackColor = True
        '
        'BtnEnt1
        '
        Me.BtnEnt1.Image = CType(resources.GetObject("BtnEnt1.Image"), System.Drawing.Image)
        Me.BtnEnt1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnEnt1.Location = New System.Drawing.Point(16, 16)
        Me.BtnEnt1.Name = "BtnEnt1"
        Me.BtnEnt1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnEnt1.Size = New System.Drawing.Size(96, 40)
        Me.BtnEnt1.TabIndex = 101
        Me.BtnEnt1.Text = "決定"
        Me.BtnEnt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnEnt1.UseVisualStyleBackColor = True
        '
        'PicImg1
        '
        Me.PicImg1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicImg1.Image = CType(resources.GetObject("PicImg1.Image"), System.Drawing.Image)
        Me.PicImg1.Location = New System.Drawing.Point(328, 8)
        Me.PicImg1.Name = "PicImg1"
        Me.PicImg1.Size = New System.Drawing.Size(36, 36)
        Me.PicImg1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicImg1.TabIndex = 103
        Me.PicImg1.TabStop = False
        '
        'LblBtm1
        '
        Me.LblBtm1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblBtm1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblBtm1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblBtm1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblBtm1.ForeColor = System.Drawing.Color.Cornsilk
        Me.LblBtm1.Location = New System.Drawing.Point(0, 130)
        Me.LblBtm1.Name = "LblBtm1"
        Me.LblBtm1.Size = New System.Drawing.Size(370, 29)
        Me.LblBtm1.TabIndex = 104
        Me.LblBtm1.Text = "時刻サーバを選択し、［決定］をクリックしてください。"
        Me.LblBtm1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblSvr1
        '
        Me.LblSvr1.AutoSize = True
        Me.LblSvr1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblSvr1.Location = New System.Drawing.Point(16, 84)
        Me.LblSvr1.Name = "LblSvr1"
        Me.LblSvr1.Size = New System.Drawing.Size(73, 13)
        Me.LblSvr1.TabIndex = 105
        Me.LblSvr1.Text = "時刻サーバ："
        '
        'TimeSyncDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Khaki
        Me.ClientSize = New System.Drawing.Size(370, 159)
        Me.Controls.Add(Me.LblSvr1)
        Me.Controls.Add(Me.LblBtm1)
        Me.Controls.Add(Me.PicImg1)
        Me.Controls.Add(Me.BtnEsc1)
        Me.Controls.Add(Me.BtnEnt1)
        Me.Controls.Add(Me.CboSel1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TimeSyncDialog"
        Me.ShowInTaskbar = False
        CType(Me.PicImg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CboSel1 As System.Windows.Forms.ComboBox
    Friend WithEvents BtnEsc1 As System.Windows.Forms.Button
    Friend WithEvents BtnEnt1 As System.Windows.Forms.Button
    Friend WithEvents PicImg1 As System.Windows.Forms.PictureBox
    Friend WithEvents LblBtm1 As System.Windows.Forms.Label
    Friend WithEvents LblSvr1 As System.Windows.Forms.Label
End Class
