<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.File = New System.Windows.Forms.Button()
        Me.Mclose = New System.Windows.Forms.Button()
        Me.txtCOMP = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPROG = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPROD = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTime = New System.Windows.Forms.TextBox()
        Me.txtXY = New System.Windows.Forms.TextBox()
        Me.txtCompress = New System.Windows.Forms.TextBox()
        Me.txtColor = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'File
        '
        Me.File.Location = New System.Drawing.Point(211, 74)
        Me.File.Name = "File"
        Me.File.Size = New System.Drawing.Size(75, 23)
        Me.File.TabIndex = 0
        Me.File.Text = "Open File"
        Me.File.UseVisualStyleBackColor = True
        '
        'Mclose
        '
        Me.Mclose.Location = New System.Drawing.Point(320, 74)
        Me.Mclose.Name = "Mclose"
        Me.Mclose.Size = New System.Drawing.Size(75, 23)
        Me.Mclose.TabIndex = 2
        Me.Mclose.Text = "Close"
        Me.Mclose.UseVisualStyleBackColor = True
        '
        'txtCOMP
        '
        Me.txtCOMP.Location = New System.Drawing.Point(80, 24)
        Me.txtCOMP.Name = "txtCOMP"
        Me.txtCOMP.ReadOnly = True
        Me.txtCOMP.Size = New System.Drawing.Size(123, 19)
        Me.txtCOMP.TabIndex = 3
        Me.txtCOMP.TabStop = False
        Me.txtCOMP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Computer"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Pgm by"
        '
        'txtPROG
        '
        Me.txtPROG.Location = New System.Drawing.Point(80, 74)
        Me.txtPROG.Name = "txtPROG"
        Me.txtPROG.ReadOnly = True
        Me.txtPROG.Size = New System.Drawing.Size(123, 19)
        Me.txtPROG.TabIndex = 6
        Me.txtPROG.TabStop = False
        Me.txtPROG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(209, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Picture by"
        '
        'txtPROD
        '
        Me.txtPROD.Location = New System.Drawing.Point(272, 24)
        Me.txtPROD.Name = "txtPROD"
        Me.txtPROD.ReadOnly = True
        Me.txtPROD.Size = New System.Drawing.Size(123, 19)
        Me.txtPROD.TabIndex = 8
        Me.txtPROD.TabStop = False
        Me.txtPROD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Date"
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(80, 49)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.Size = New System.Drawing.Size(123, 19)
        Me.txtDate.TabIndex = 10
        Me.txtDate.TabStop = False
        Me.txtDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(209, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 12)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Time"
        '
        'txtTime
        '
        Me.txtTime.Location = New System.Drawing.Point(272, 49)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.Size = New System.Drawing.Size(123, 19)
        Me.txtTime.TabIndex = 12
        Me.txtTime.TabStop = False
        Me.txtTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtXY
        '
        Me.txtXY.Location = New System.Drawing.Point(412, 74)
        Me.txtXY.Name = "txtXY"
        Me.txtXY.ReadOnly = True
        Me.txtXY.Size = New System.Drawing.Size(123, 19)
        Me.txtXY.TabIndex = 13
        Me.txtXY.TabStop = False
        Me.txtXY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCompress
        '
        Me.txtCompress.Location = New System.Drawing.Point(412, 24)
        Me.txtCompress.Name = "txtCompress"
        Me.txtCompress.ReadOnly = True
        Me.txtCompress.Size = New System.Drawing.Size(123, 19)
        Me.txtCompress.TabIndex = 14
        Me.txtCompress.TabStop = False
        Me.txtCompress.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtColor
        '
        Me.txtColor.Location = New System.Drawing.Point(412, 49)
        Me.txtColor.Name = "txtColor"
        Me.txtColor.ReadOnly = True
        Me.txtColor.Size = New System.Drawing.Size(123, 19)
        Me.txtColor.TabIndex = 15
        Me.txtColor.TabStop = False
        Me.txtColor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(362, 12)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "PRCGS Loader LookWin32 Ver1.0 By DRATALIA cyvelio April 29 2019"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Menu
        Me.PictureBox1.Location = New System.Drawing.Point(3, 103)
        Me.PictureBox1.MaximumSize = New System.Drawing.Size(640, 400)
        Me.PictureBox1.MinimumSize = New System.Drawing.Size(640, 400)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(640, 400)
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(554, 26)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(37, 16)
        Me.CheckBox1.TabIndex = 18
        Me.CheckBox1.Text = "X2"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(648, 504)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtColor)
        Me.Controls.Add(Me.txtCompress)
        Me.Controls.Add(Me.txtXY)
        Me.Controls.Add(Me.txtTime)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPROD)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPROG)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCOMP)
        Me.Controls.Add(Me.Mclose)
        Me.Controls.Add(Me.File)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "LOOKWIN32"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents File As System.Windows.Forms.Button
    Friend WithEvents Mclose As System.Windows.Forms.Button
    Friend WithEvents txtCOMP As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPROG As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPROD As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents txtXY As System.Windows.Forms.TextBox
    Friend WithEvents txtCompress As System.Windows.Forms.TextBox
    Friend WithEvents txtColor As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

End Class
