<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm分配店舗
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm分配店舗))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn実行 = New System.Windows.Forms.Button
        Me.lblSelect = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.lbl01 = New System.Windows.Forms.Label
        Me.mrsTenpo = New GrapeCity.Win.ElTabelle.MultiRowSheet
        Me.lblKOSU = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblSIZE = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblCOLOR = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblTkosu = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lbl残数 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        CType(Me.mrsTenpo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.LightPink
        Me.btnCancel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Red
        Me.btnCancel.Location = New System.Drawing.Point(120, 552)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.TabStop = False
        Me.btnCancel.Tag = "1"
        Me.btnCancel.Text = "中　止"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(120, 536)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 16)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "F3"
        '
        'btn実行
        '
        Me.btn実行.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn実行.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn実行.ForeColor = System.Drawing.Color.DarkGreen
        Me.btn実行.Location = New System.Drawing.Point(264, 552)
        Me.btn実行.Name = "btn実行"
        Me.btn実行.Size = New System.Drawing.Size(80, 30)
        Me.btn実行.TabIndex = 1
        Me.btn実行.TabStop = False
        Me.btn実行.Tag = "1"
        Me.btn実行.Text = "設定"
        Me.btn実行.UseVisualStyleBackColor = False
        '
        'lblSelect
        '
        Me.lblSelect.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lblSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSelect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSelect.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSelect.Location = New System.Drawing.Point(264, 536)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(78, 16)
        Me.lblSelect.TabIndex = 16
        Me.lblSelect.Text = "F12"
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.LightCoral
        Me.btnExit.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.Black
        Me.btnExit.Location = New System.Drawing.Point(8, 552)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(80, 30)
        Me.btnExit.TabIndex = 3
        Me.btnExit.TabStop = False
        Me.btnExit.Tag = "1"
        Me.btnExit.Text = "戻る"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'lbl01
        '
        Me.lbl01.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lbl01.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbl01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl01.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl01.Location = New System.Drawing.Point(8, 536)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(78, 16)
        Me.lbl01.TabIndex = 14
        Me.lbl01.Text = "F1"
        '
        'mrsTenpo
        '
        Me.mrsTenpo.Data = CType(resources.GetObject("mrsTenpo.Data"), GrapeCity.Win.ElTabelle.TemplateData)
        Me.mrsTenpo.Location = New System.Drawing.Point(4, 52)
        Me.mrsTenpo.MaxMRows = 0
        Me.mrsTenpo.Name = "mrsTenpo"
        Me.mrsTenpo.RowFooters.MaxMFooters = 0
        Me.mrsTenpo.RowHeaders.MaxMHeaders = 0
        Me.mrsTenpo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.mrsTenpo.Size = New System.Drawing.Size(344, 416)
        Me.mrsTenpo.TabIndex = 0
        Me.mrsTenpo.Text = "分配店舗"
        '
        'lblKOSU
        '
        Me.lblKOSU.BackColor = System.Drawing.Color.White
        Me.lblKOSU.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKOSU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKOSU.Location = New System.Drawing.Point(87, 472)
        Me.lblKOSU.Name = "lblKOSU"
        Me.lblKOSU.Size = New System.Drawing.Size(56, 23)
        Me.lblKOSU.TabIndex = 63
        Me.lblKOSU.Text = "1234"
        Me.lblKOSU.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(16, 471)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 25)
        Me.Label4.TabIndex = 62
        Me.Label4.Text = "発注数量"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSIZE
        '
        Me.lblSIZE.BackColor = System.Drawing.Color.White
        Me.lblSIZE.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSIZE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSIZE.Location = New System.Drawing.Point(4, 20)
        Me.lblSIZE.Name = "lblSIZE"
        Me.lblSIZE.Size = New System.Drawing.Size(163, 24)
        Me.lblSIZE.TabIndex = 65
        Me.lblSIZE.Text = "1234"
        Me.lblSIZE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(3, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(165, 41)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "サイズ"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCOLOR
        '
        Me.lblCOLOR.BackColor = System.Drawing.Color.White
        Me.lblCOLOR.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCOLOR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCOLOR.Location = New System.Drawing.Point(180, 20)
        Me.lblCOLOR.Name = "lblCOLOR"
        Me.lblCOLOR.Size = New System.Drawing.Size(163, 24)
        Me.lblCOLOR.TabIndex = 67
        Me.lblCOLOR.Text = "1234"
        Me.lblCOLOR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(179, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(165, 41)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "カラー"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTkosu
        '
        Me.lblTkosu.BackColor = System.Drawing.Color.White
        Me.lblTkosu.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTkosu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTkosu.Location = New System.Drawing.Point(272, 472)
        Me.lblTkosu.Name = "lblTkosu"
        Me.lblTkosu.Size = New System.Drawing.Size(56, 23)
        Me.lblTkosu.TabIndex = 69
        Me.lblTkosu.Text = "1234"
        Me.lblTkosu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(201, 471)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 25)
        Me.Label6.TabIndex = 68
        Me.Label6.Text = "合計数量"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl残数
        '
        Me.lbl残数.BackColor = System.Drawing.Color.White
        Me.lbl残数.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl残数.ForeColor = System.Drawing.Color.Blue
        Me.lbl残数.Location = New System.Drawing.Point(272, 496)
        Me.lbl残数.Name = "lbl残数"
        Me.lbl残数.Size = New System.Drawing.Size(56, 23)
        Me.lbl残数.TabIndex = 71
        Me.lbl残数.Text = "1234"
        Me.lbl残数.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(201, 495)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 25)
        Me.Label7.TabIndex = 70
        Me.Label7.Text = " 残 数量"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frm分配店舗
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(353, 586)
        Me.Controls.Add(Me.lbl残数)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblTkosu)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblCOLOR)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblSIZE)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblKOSU)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.mrsTenpo)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn実行)
        Me.Controls.Add(Me.lblSelect)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lbl01)
        Me.Location = New System.Drawing.Point(665, 36)
        Me.Name = "frm分配店舗"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "分配店舗"
        CType(Me.mrsTenpo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn実行 As System.Windows.Forms.Button
    Friend WithEvents lblSelect As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents mrsTenpo As GrapeCity.Win.ElTabelle.MultiRowSheet
    Friend WithEvents lblKOSU As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblSIZE As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblCOLOR As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblTkosu As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbl残数 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
