<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.lblprogress = New System.Windows.Forms.Label
        Me.lbltime = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btn_cancel = New System.Windows.Forms.PictureBox
        Me.btn_download = New System.Windows.Forms.PictureBox
        Me.picture_bottom = New System.Windows.Forms.PictureBox
        Me.picture_center = New System.Windows.Forms.PictureBox
        Me.picture_top = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.btn_cancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_download, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picture_bottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picture_center, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picture_top, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(12, 429)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(326, 23)
        Me.ProgressBar.TabIndex = 11
        '
        'lblprogress
        '
        Me.lblprogress.AutoSize = True
        Me.lblprogress.BackColor = System.Drawing.Color.White
        Me.lblprogress.Location = New System.Drawing.Point(9, 455)
        Me.lblprogress.Name = "lblprogress"
        Me.lblprogress.Size = New System.Drawing.Size(57, 13)
        Me.lblprogress.TabIndex = 12
        Me.lblprogress.Text = "lblprogress"
        '
        'lbltime
        '
        Me.lbltime.AutoSize = True
        Me.lbltime.BackColor = System.Drawing.Color.White
        Me.lbltime.Location = New System.Drawing.Point(209, 455)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(36, 13)
        Me.lbltime.TabIndex = 13
        Me.lbltime.Text = "lbltime"
        '
        'btn_cancel
        '
        Me.btn_cancel.BackColor = System.Drawing.Color.White
        Me.btn_cancel.Image = My.Resources.Preloaderbutton_QUIT_normalstate_X
        Me.btn_cancel.Location = New System.Drawing.Point(576, 429)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(41, 39)
        Me.btn_cancel.TabIndex = 15
        Me.btn_cancel.TabStop = False
        '
        'btn_download
        '
        Me.btn_download.BackColor = System.Drawing.Color.White
        Me.btn_download.Location = New System.Drawing.Point(416, 429)
        Me.btn_download.Name = "btn_download"
        Me.btn_download.Size = New System.Drawing.Size(135, 43)
        Me.btn_download.TabIndex = 14
        Me.btn_download.TabStop = False
        '
        'picture_bottom
        '
        Me.picture_bottom.Location = New System.Drawing.Point(0, 407)
        Me.picture_bottom.Name = "picture_bottom"
        Me.picture_bottom.Size = New System.Drawing.Size(640, 75)
        Me.picture_bottom.TabIndex = 3
        Me.picture_bottom.TabStop = False
        '
        'picture_center
        '
        Me.picture_center.Location = New System.Drawing.Point(0, 75)
        Me.picture_center.Name = "picture_center"
        Me.picture_center.Size = New System.Drawing.Size(640, 332)
        Me.picture_center.TabIndex = 2
        Me.picture_center.TabStop = False
        '
        'picture_top
        '
        Me.picture_top.Location = New System.Drawing.Point(0, 0)
        Me.picture_top.Name = "picture_top"
        Me.picture_top.Size = New System.Drawing.Size(640, 75)
        Me.picture_top.TabIndex = 1
        Me.picture_top.TabStop = False
        '
        'Timer2
        '
        Me.Timer2.Interval = 300
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_download)
        Me.Controls.Add(Me.lbltime)
        Me.Controls.Add(Me.lblprogress)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.picture_bottom)
        Me.Controls.Add(Me.picture_center)
        Me.Controls.Add(Me.picture_top)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NorreNor"
        CType(Me.btn_cancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_download, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picture_bottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picture_center, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picture_top, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picture_top As System.Windows.Forms.PictureBox
    Friend WithEvents picture_center As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblprogress As System.Windows.Forms.Label
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents btn_download As System.Windows.Forms.PictureBox
    Friend WithEvents btn_cancel As System.Windows.Forms.PictureBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents picture_bottom As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer2 As System.Windows.Forms.Timer

End Class
