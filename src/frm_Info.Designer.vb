<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_Info
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.but_InfoOK = New System.Windows.Forms.Button()
        Me.tbx_Info = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'but_InfoOK
        '
        Me.but_InfoOK.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.but_InfoOK.FlatAppearance.BorderSize = 3
        Me.but_InfoOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_InfoOK.ForeColor = System.Drawing.Color.White
        Me.but_InfoOK.Location = New System.Drawing.Point(346, 532)
        Me.but_InfoOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.but_InfoOK.Name = "but_InfoOK"
        Me.but_InfoOK.Size = New System.Drawing.Size(133, 46)
        Me.but_InfoOK.TabIndex = 0
        Me.but_InfoOK.Text = "Info OK_"
        Me.but_InfoOK.UseVisualStyleBackColor = True
        '
        'tbx_Info
        '
        Me.tbx_Info.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.tbx_Info.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbx_Info.ForeColor = System.Drawing.Color.White
        Me.tbx_Info.Location = New System.Drawing.Point(9, 14)
        Me.tbx_Info.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tbx_Info.Multiline = True
        Me.tbx_Info.Name = "tbx_Info"
        Me.tbx_Info.Size = New System.Drawing.Size(477, 493)
        Me.tbx_Info.TabIndex = 1
        '
        'frm_Info
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(493, 594)
        Me.Controls.Add(Me.tbx_Info)
        Me.Controls.Add(Me.but_InfoOK)
        Me.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm_Info"
        Me.Text = "Info_"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents but_InfoOK As System.Windows.Forms.Button
    Friend WithEvents tbx_Info As System.Windows.Forms.TextBox
End Class
