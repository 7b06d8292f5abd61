<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.NewsTextBox = New System.Windows.Forms.TextBox()
        Me.PrevButton = New System.Windows.Forms.Button()
        Me.PageLabel = New System.Windows.Forms.Label()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.LoadButton = New System.Windows.Forms.Button()
        Me.OptionsButton = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.TitleLabel.Location = New System.Drawing.Point(12, 9)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(456, 20)
        Me.TitleLabel.TabIndex = 0
        '
        'DateLabel
        '
        Me.DateLabel.Location = New System.Drawing.Point(12, 32)
        Me.DateLabel.Name = "DateLabel"
        Me.DateLabel.Size = New System.Drawing.Size(200, 13)
        Me.DateLabel.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(12, 52)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(120, 120)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'NewsTextBox
        '
        Me.NewsTextBox.Location = New System.Drawing.Point(140, 52)
        Me.NewsTextBox.Multiline = True
        Me.NewsTextBox.Name = "NewsTextBox"
        Me.NewsTextBox.ReadOnly = True
        Me.NewsTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NewsTextBox.Size = New System.Drawing.Size(328, 260)
        Me.NewsTextBox.TabIndex = 3
        '
        'PrevButton
        '
        Me.PrevButton.Location = New System.Drawing.Point(12, 322)
        Me.PrevButton.Name = "PrevButton"
        Me.PrevButton.Size = New System.Drawing.Size(30, 23)
        Me.PrevButton.TabIndex = 4
        Me.PrevButton.Text = "<"
        '
        'PageLabel
        '
        Me.PageLabel.Location = New System.Drawing.Point(48, 327)
        Me.PageLabel.Name = "PageLabel"
        Me.PageLabel.Size = New System.Drawing.Size(96, 13)
        Me.PageLabel.TabIndex = 5
        Me.PageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(150, 322)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(30, 23)
        Me.NextButton.TabIndex = 6
        Me.NextButton.Text = ">"
        '
        'LoadButton
        '
        Me.LoadButton.Location = New System.Drawing.Point(300, 322)
        Me.LoadButton.Name = "LoadButton"
        Me.LoadButton.Size = New System.Drawing.Size(80, 23)
        Me.LoadButton.TabIndex = 7
        Me.LoadButton.Text = "Load news"
        '
        'OptionsButton
        '
        Me.OptionsButton.Location = New System.Drawing.Point(388, 322)
        Me.OptionsButton.Name = "OptionsButton"
        Me.OptionsButton.Size = New System.Drawing.Size(80, 23)
        Me.OptionsButton.TabIndex = 8
        Me.OptionsButton.Text = "Options"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 357)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.NewsTextBox)
        Me.Controls.Add(Me.PrevButton)
        Me.Controls.Add(Me.PageLabel)
        Me.Controls.Add(Me.NextButton)
        Me.Controls.Add(Me.LoadButton)
        Me.Controls.Add(Me.OptionsButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Daily"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents NewsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PrevButton As System.Windows.Forms.Button
    Friend WithEvents PageLabel As System.Windows.Forms.Label
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents LoadButton As System.Windows.Forms.Button
    Friend WithEvents OptionsButton As System.Windows.Forms.Button
End Class
