<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CounterForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CounterForm))
        Me.PicImg1 = New System.Windows.Forms.PictureBox()
        Me.LblBtm1 = New System.Windows.Forms.Label()
        Me.XtaCnt1 = New GrapeCity.Win.ElTabelleSheet.Sheet()
        Me.BtnUpp1 = New System.Windows.Forms.Button()
        Me.BtnDwn1 = New System.Windows.Forms.Button()
        Me.BtnRst1 = New System.Windows.Forms.Button()
        Me.BtnClo1 = New System.Windows.Forms.Button()
        CType(Me.PicImg1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtaCnt1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicImg1
        '
        Me.PicImg1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicImg1.Image = CType(resources.GetObject("PicImg1.Image"), System.Drawing.Image)
        Me.PicImg1.Location = New System.Drawing.Point(344, 152)
        Me.PicImg1.Name = "PicImg1"
        Me.PicImg1.Size = New System.Drawing.Size(36, 36)
        Me.PicImg1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicImg1.TabIndex = 104
        Me.PicImg1.TabStop = False
        '
        'LblBtm1
        '
        Me.LblBtm1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblBtm1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblBtm1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblBtm1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblBtm1.ForeColor = System.Drawing.Color.Cornsilk
        Me.LblBtm1.Location = New System.Drawing.Point(0, 198)
        Me.LblBtm1.Name = "LblBtm1"
        Me.LblBtm1.Size = New System.Drawing.Size(390, 29)
        Me.LblBtm1.TabIndex = 105
        Me.LblBtm1.Text = "カウンタ範囲： [＋] 999,999まで  [－] -999,999まで"
        Me.LblBtm1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XtaCnt1
        '
        Me.XtaCnt1.Data = CType(resources.GetObject("XtaCnt1.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.XtaCnt1.Location = New System.Drawing.Point(16, 16)
        Me.XtaCnt1.Name = "XtaCnt1"
        Me.XtaCnt1.Size = New System.Drawing.Size(216, 48)
        Me.XtaCnt1.TabIndex = 106
        Me.XtaCnt1.TabStop = False
        '
        'BtnUpp1
        '
        Me.BtnUpp1.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnUpp1.ForeColor = System.Drawing.Color.Blue
        Me.BtnUpp1.Location = New System.Drawing.Point(72, 72)
        Me.BtnUpp1.Name = "BtnUpp1"
        Me.BtnUpp1.Size = New System.Drawing.Size(64, 56)
        Me.BtnUpp1.TabIndex = 107
        Me.BtnUpp1.Text = "＋"
        Me.BtnUpp1.UseVisualStyleBackColor = True
        '
        'BtnDwn1
        '
        Me.BtnDwn1.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnDwn1.ForeColor = System.Drawing.Color.Red
        Me.BtnDwn1.Location = New System.Drawing.Point(160, 72)
        Me.BtnDwn1.Name = "BtnDwn1"
        Me.BtnDwn1.Size = New System.Drawing.Size(64, 56)
        Me.BtnDwn1.TabIndex = 108
        Me.BtnDwn1.Text = "－"
        Me.BtnDwn1.UseVisualStyleBackColor = True
        '
        'BtnRst1
        '
        Me.BtnRst1.Image = CType(resources.GetObject("BtnRst1.Image"), System.Drawing.Image)
        Me.BtnRst1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnRst1.Location = New System.Drawing.Point(88, 144)
        Me.BtnRst1.Name = "BtnRst1"
        Me.BtnRst1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnRst1.Size = New System.Drawing.Size(120, 40)
        Me.BtnRst1.TabIndex = 110
        Me.BtnRst1.Text = "リセット(&R)"
        Me.BtnRst1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnRst1.UseVisualStyleBackColor = True
        '
        'BtnClo1
        '
        Me.BtnClo1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnClo1.ForeColor = System.Drawing.Color.Black
        Me.BtnClo1.Image = CType(resources.GetObject("BtnClo1.Image"), System.Drawing.Image)
        Me.BtnClo1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnClo1.Location = New System.Drawing.Point(264, 16)
        Me.BtnClo1.Name = "BtnClo1"
        Me.BtnClo1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnClo1.Size = New System.Drawing.Size(112, 40)
        Me.BtnClo1.TabIndex = 111
        Me.BtnClo1.Text = "閉じる(&X)"
        Me.BtnClo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnClo1.UseVisualStyleBackColor = True
        '
        'CounterForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Khaki
        Me.ClientSize = New System.Drawing.Size(390, 227)
        Me.Controls.Add(Me.BtnClo1)
        Me.Controls.Add(Me.BtnRst1)
        Me.Controls.Add(Me.BtnDwn1)
        Me.Controls.Add(Me.BtnUpp1)
        Me.Controls.Add(Me.XtaCnt1)
        Me.Controls.Add(Me.LblBtm1)
        Me.Controls.Add(Me.PicImg1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CounterForm"
        CType(Me.PicImg1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtaCnt1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PicImg1 As System.Windows.Forms.PictureBox
    Friend WithEvents LblBtm1 As System.Windows.Forms.Label
    Friend WithEvents XtaCnt1 As GrapeCity.Win.ElTabelleSheet.Sheet
    Friend WithEvents BtnUpp1 As System.Windows.Forms.Button
    Friend WithEvents BtnDwn1 As System.Windows.Forms.Button
    Friend WithEvents BtnRst1 As System.Windows.Forms.Button
    Friend WithEvents BtnClo1 As System.Windows.Forms.Button

End Class
