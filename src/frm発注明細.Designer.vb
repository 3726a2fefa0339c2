<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm発注明細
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm発注明細))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btn実行 = New System.Windows.Forms.Button
        Me.lblSelect = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblCancel = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.lbl01 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDummy = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lbl品番 = New System.Windows.Forms.Label
        Me.lbl品番名称 = New System.Windows.Forms.Label
        Me.lblItem = New System.Windows.Forms.Label
        Me.lblKOSU = New System.Windows.Forms.Label
        Me.mrsSubMEISAI = New GrapeCity.Win.ElTabelle.MultiRowSheet
        Me.lbl発注残数 = New System.Windows.Forms.Label
        Me.lblMessage = New System.Windows.Forms.Label
        Me.btn店舗変更 = New System.Windows.Forms.Button
        Me.lblF10 = New System.Windows.Forms.Label
        CType(Me.mrsSubMEISAI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(332, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 41)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "アイテム"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(4, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 41)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "品番コード"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(160, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(164, 41)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "品番名称"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btn実行
        '
        Me.btn実行.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn実行.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn実行.ForeColor = System.Drawing.Color.DarkGreen
        Me.btn実行.Location = New System.Drawing.Point(588, 588)
        Me.btn実行.Name = "btn実行"
        Me.btn実行.Size = New System.Drawing.Size(80, 30)
        Me.btn実行.TabIndex = 44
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
        Me.lblSelect.Location = New System.Drawing.Point(588, 572)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(78, 16)
        Me.lblSelect.TabIndex = 45
        Me.lblSelect.Text = "F12"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.LightPink
        Me.btnCancel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Red
        Me.btnCancel.Location = New System.Drawing.Point(172, 588)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 42
        Me.btnCancel.TabStop = False
        Me.btnCancel.Tag = "1"
        Me.btnCancel.Text = "中止"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lblCancel
        '
        Me.lblCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lblCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCancel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCancel.Location = New System.Drawing.Point(172, 572)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(78, 16)
        Me.lblCancel.TabIndex = 43
        Me.lblCancel.Text = "F3"
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.LightCoral
        Me.btnExit.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.Black
        Me.btnExit.Location = New System.Drawing.Point(4, 588)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(80, 30)
        Me.btnExit.TabIndex = 46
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
        Me.lbl01.Location = New System.Drawing.Point(4, 572)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(78, 16)
        Me.lbl01.TabIndex = 47
        Me.lbl01.Text = "F1"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(499, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 41)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "発注合計"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(587, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 41)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "発注残数"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtDummy
        '
        Me.txtDummy.Location = New System.Drawing.Point(220, 420)
        Me.txtDummy.Name = "txtDummy"
        Me.txtDummy.Size = New System.Drawing.Size(32, 19)
        Me.txtDummy.TabIndex = 54
        Me.txtDummy.TabStop = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Orange
        Me.Label6.Location = New System.Drawing.Point(4, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(668, 34)
        Me.Label6.TabIndex = 55
        Me.Label6.Text = "発 注 明 細  設 定"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl品番
        '
        Me.lbl品番.BackColor = System.Drawing.Color.White
        Me.lbl品番.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl品番.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl品番.Location = New System.Drawing.Point(5, 56)
        Me.lbl品番.Name = "lbl品番"
        Me.lbl品番.Size = New System.Drawing.Size(150, 24)
        Me.lbl品番.TabIndex = 56
        Me.lbl品番.Text = "品番コード"
        Me.lbl品番.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl品番名称
        '
        Me.lbl品番名称.BackColor = System.Drawing.Color.White
        Me.lbl品番名称.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl品番名称.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl品番名称.Location = New System.Drawing.Point(161, 56)
        Me.lbl品番名称.Name = "lbl品番名称"
        Me.lbl品番名称.Size = New System.Drawing.Size(162, 24)
        Me.lbl品番名称.TabIndex = 57
        Me.lbl品番名称.Text = "品番コード"
        Me.lbl品番名称.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.Color.White
        Me.lblItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblItem.Location = New System.Drawing.Point(333, 56)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(150, 24)
        Me.lblItem.TabIndex = 58
        Me.lblItem.Text = "品番コード"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKOSU
        '
        Me.lblKOSU.BackColor = System.Drawing.Color.White
        Me.lblKOSU.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKOSU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKOSU.Location = New System.Drawing.Point(500, 56)
        Me.lblKOSU.Name = "lblKOSU"
        Me.lblKOSU.Size = New System.Drawing.Size(83, 24)
        Me.lblKOSU.TabIndex = 59
        Me.lblKOSU.Text = "1234"
        Me.lblKOSU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mrsSubMEISAI
        '
        Me.mrsSubMEISAI.Data = CType(resources.GetObject("mrsSubMEISAI.Data"), GrapeCity.Win.ElTabelle.TemplateData)
        Me.mrsSubMEISAI.Location = New System.Drawing.Point(4, 92)
        Me.mrsSubMEISAI.MaxMRows = 0
        Me.mrsSubMEISAI.Name = "mrsSubMEISAI"
        Me.mrsSubMEISAI.RowFooters.MaxMFooters = 0
        Me.mrsSubMEISAI.RowHeaders.MaxMHeaders = 0
        Me.mrsSubMEISAI.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.mrsSubMEISAI.Size = New System.Drawing.Size(668, 440)
        Me.mrsSubMEISAI.TabIndex = 60
        Me.mrsSubMEISAI.Text = "MultiRowSheet1"
        '
        'lbl発注残数
        '
        Me.lbl発注残数.BackColor = System.Drawing.Color.White
        Me.lbl発注残数.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl発注残数.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl発注残数.Location = New System.Drawing.Point(588, 56)
        Me.lbl発注残数.Name = "lbl発注残数"
        Me.lbl発注残数.Size = New System.Drawing.Size(83, 24)
        Me.lbl発注残数.TabIndex = 61
        Me.lbl発注残数.Text = "123"
        Me.lbl発注残数.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.SystemColors.Control
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMessage.Location = New System.Drawing.Point(12, 540)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(656, 24)
        Me.lblMessage.TabIndex = 75
        Me.lblMessage.Text = "操作ガイド"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn店舗変更
        '
        Me.btn店舗変更.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn店舗変更.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn店舗変更.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn店舗変更.Location = New System.Drawing.Point(396, 588)
        Me.btn店舗変更.Name = "btn店舗変更"
        Me.btn店舗変更.Size = New System.Drawing.Size(120, 30)
        Me.btn店舗変更.TabIndex = 76
        Me.btn店舗変更.TabStop = False
        Me.btn店舗変更.Tag = "1"
        Me.btn店舗変更.Text = "品番 店舗変更"
        Me.btn店舗変更.UseVisualStyleBackColor = False
        '
        'lblF10
        '
        Me.lblF10.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.lblF10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblF10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblF10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblF10.Location = New System.Drawing.Point(400, 572)
        Me.lblF10.Name = "lblF10"
        Me.lblF10.Size = New System.Drawing.Size(78, 16)
        Me.lblF10.TabIndex = 77
        Me.lblF10.Text = "F10"
        '
        'frm発注明細
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(676, 622)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn店舗変更)
        Me.Controls.Add(Me.lblF10)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.lbl発注残数)
        Me.Controls.Add(Me.mrsSubMEISAI)
        Me.Controls.Add(Me.lblKOSU)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.lbl品番名称)
        Me.Controls.Add(Me.lbl品番)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtDummy)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lbl01)
        Me.Controls.Add(Me.btn実行)
        Me.Controls.Add(Me.lblSelect)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Name = "frm発注明細"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "発注明細"
        CType(Me.mrsSubMEISAI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btn実行 As System.Windows.Forms.Button
    Friend WithEvents lblSelect As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDummy As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbl品番 As System.Windows.Forms.Label
    Friend WithEvents lbl品番名称 As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents lblKOSU As System.Windows.Forms.Label
    Friend WithEvents mrsSubMEISAI As GrapeCity.Win.ElTabelle.MultiRowSheet
    Friend WithEvents lbl発注残数 As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btn店舗変更 As System.Windows.Forms.Button
    Friend WithEvents lblF10 As System.Windows.Forms.Label
End Class
