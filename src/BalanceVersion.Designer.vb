<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BalanceVersion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BalanceVersion))
        Me.Mongon = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.FormClose = New System.Windows.Forms.Button
        Me.UpdateDate = New System.Windows.Forms.Label
        Me.VersionNo = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Mongon
        '
        Me.Mongon.AutoSize = True
        Me.Mongon.Location = New System.Drawing.Point(14, 76)
        Me.Mongon.Name = "Mongon"
        Me.Mongon.Size = New System.Drawing.Size(113, 12)
        Me.Mongon.TabIndex = 1
        Me.Mongon.Text = "実行ファイル作成日時:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(10, 73)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(252, 44)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Copyright(c) dorririx 2010 All Rights Reserved."
        '
        'FormClose
        '
        Me.FormClose.Location = New System.Drawing.Point(104, 131)
        Me.FormClose.Name = "FormClose"
        Me.FormClose.Size = New System.Drawing.Size(59, 23)
        Me.FormClose.TabIndex = 1
        Me.FormClose.Text = "閉じる"
        Me.FormClose.UseVisualStyleBackColor = True
        '
        'UpdateDate
        '
        Me.UpdateDate.AutoSize = True
        Me.UpdateDate.Location = New System.Drawing.Point(125, 76)
        Me.UpdateDate.Name = "UpdateDate"
        Me.UpdateDate.Size = New System.Drawing.Size(133, 12)
        Me.UpdateDate.TabIndex = 4
        Me.UpdateDate.Text = "200x年xx月xx日 xx:xx:xx"
        '
        'VersionNo
        '
        Me.VersionNo.AutoSize = True
        Me.VersionNo.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.VersionNo.Location = New System.Drawing.Point(172, 44)
        Me.VersionNo.Name = "VersionNo"
        Me.VersionNo.Size = New System.Drawing.Size(72, 16)
        Me.VersionNo.TabIndex = 5
        Me.VersionNo.Text = "Ver 1.10"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Image = Global.BalanceTable.My.Resources.Resources.tama2
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(10, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "      収支管理ソフトウェア"
        '
        'BalanceVersion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(272, 161)
        Me.Controls.Add(Me.VersionNo)
        Me.Controls.Add(Me.UpdateDate)
        Me.Controls.Add(Me.FormClose)
        Me.Controls.Add(Me.Mongon)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BalanceVersion"
        Me.Text = "BalanceVersion"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Mongon As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents FormClose As System.Windows.Forms.Button
    Friend WithEvents UpdateDate As System.Windows.Forms.Label
    Friend WithEvents VersionNo As System.Windows.Forms.Label
End Class
