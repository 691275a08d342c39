<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class preload
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.Panel1 = New System.Windows.Forms.Panel
    Me.preload_yes = New System.Windows.Forms.Button
    Me.preload_no = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'Panel1
    '
    Me.Panel1.Location = New System.Drawing.Point(12, 12)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(230, 216)
    Me.Panel1.TabIndex = 2
    '
    'preload_yes
    '
    Me.preload_yes.Location = New System.Drawing.Point(136, 234)
    Me.preload_yes.Name = "preload_yes"
    Me.preload_yes.Size = New System.Drawing.Size(50, 23)
    Me.preload_yes.TabIndex = 5
    Me.preload_yes.Text = "OK"
    Me.preload_yes.UseVisualStyleBackColor = True
    '
    'preload_no
    '
    Me.preload_no.Location = New System.Drawing.Point(192, 234)
    Me.preload_no.Name = "preload_no"
    Me.preload_no.Size = New System.Drawing.Size(50, 23)
    Me.preload_no.TabIndex = 6
    Me.preload_no.Text = "Cancel"
    Me.preload_no.UseVisualStyleBackColor = True
    '
    'preload
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(254, 265)
    Me.Controls.Add(Me.preload_no)
    Me.Controls.Add(Me.preload_yes)
    Me.Controls.Add(Me.Panel1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "preload"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Select language for XProtect Go"
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents preload_yes As System.Windows.Forms.Button
  Friend WithEvents preload_no As System.Windows.Forms.Button
End Class
