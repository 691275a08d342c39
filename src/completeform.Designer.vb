<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class completeform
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lbl_completeText = New System.Windows.Forms.Label()
        Me.btn_run = New System.Windows.Forms.Button()
        Me.btn_close = New System.Windows.Forms.Button()
        Me.btn_openfolder = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbl_completeText
        '
        Me.lbl_completeText.Location = New System.Drawing.Point(12, 9)
        Me.lbl_completeText.Name = "lbl_completeText"
        Me.lbl_completeText.Size = New System.Drawing.Size(290, 100)
        Me.lbl_completeText.TabIndex = 0
        Me.lbl_completeText.Text = "Label1"
        '
        'btn_run
        '
        Me.btn_run.Location = New System.Drawing.Point(42, 117)
        Me.btn_run.Name = "btn_run"
        Me.btn_run.Size = New System.Drawing.Size(80, 23)
        Me.btn_run.TabIndex = 1
        Me.btn_run.Text = "Button1"
        Me.btn_run.UseVisualStyleBackColor = True
        '
        'btn_close
        '
        Me.btn_close.Location = New System.Drawing.Point(214, 117)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Size = New System.Drawing.Size(80, 23)
        Me.btn_close.TabIndex = 2
        Me.btn_close.Text = "Button2"
        Me.btn_close.UseVisualStyleBackColor = True
        '
        'btn_openfolder
        '
        Me.btn_openfolder.Location = New System.Drawing.Point(128, 117)
        Me.btn_openfolder.Name = "btn_openfolder"
        Me.btn_openfolder.Size = New System.Drawing.Size(80, 23)
        Me.btn_openfolder.TabIndex = 3
        Me.btn_openfolder.Text = "Button3"
        Me.btn_openfolder.UseVisualStyleBackColor = True
        '
        'completeform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(306, 152)
        Me.Controls.Add(Me.btn_openfolder)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.btn_run)
        Me.Controls.Add(Me.lbl_completeText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "completeform"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Caption"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lbl_completeText As System.Windows.Forms.Label
    Friend WithEvents btn_run As System.Windows.Forms.Button
    Friend WithEvents btn_close As System.Windows.Forms.Button
    Friend WithEvents btn_openfolder As System.Windows.Forms.Button
End Class
