<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSizeColor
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
        Me.lsbCOLOR = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lstSIZE = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'lsbCOLOR
        '
        Me.lsbCOLOR.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lsbCOLOR.ForeColor = System.Drawing.Color.Black
        Me.lsbCOLOR.FormattingEnabled = True
        Me.lsbCOLOR.ItemHeight = 16
        Me.lsbCOLOR.Location = New System.Drawing.Point(176, 28)
        Me.lsbCOLOR.Name = "lsbCOLOR"
        Me.lsbCOLOR.Size = New System.Drawing.Size(152, 500)
        Me.lsbCOLOR.TabIndex = 69
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(176, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 20)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "カラー"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(8, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 20)
        Me.Label2.TabIndex = 72
        Me.Label2.Text = "サイズ"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstSIZE
        '
        Me.lstSIZE.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSIZE.ForeColor = System.Drawing.Color.Black
        Me.lstSIZE.FormattingEnabled = True
        Me.lstSIZE.ItemHeight = 16
        Me.lstSIZE.Location = New System.Drawing.Point(8, 29)
        Me.lstSIZE.Name = "lstSIZE"
        Me.lstSIZE.Size = New System.Drawing.Size(152, 500)
        Me.lstSIZE.TabIndex = 71
        '
        'frmSizeColor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(336, 537)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lstSIZE)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lsbCOLOR)
        Me.ForeColor = System.Drawing.Color.White
        Me.Location = New System.Drawing.Point(681, 85)
        Me.Name = "frmSizeColor"
        Me.Text = " この品番の発注済サイズ と カラー "
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lsbCOLOR As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstSIZE As System.Windows.Forms.ListBox
End Class
