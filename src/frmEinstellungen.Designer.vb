<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEinstellungen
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
        Me.chkAPPNachUebertragungBeenden = New System.Windows.Forms.CheckBox()
        Me.but_OK = New System.Windows.Forms.Button()
        Me.but_Cancel = New System.Windows.Forms.Button()
        Me.chkZuletztGeladeneTabelleBeimStartLaden = New System.Windows.Forms.CheckBox()
        Me.butVerzeichniss = New System.Windows.Forms.Button()
        Me.lblVerzeichniss = New System.Windows.Forms.Label()
        Me.chkImmerImVordergrund = New System.Windows.Forms.CheckBox()
        Me.chkBestehendeToleranzenBeibechalten = New System.Windows.Forms.CheckBox()
        Me.txtVerzeichniss = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'chkAPPNachUebertragungBeenden
        '
        Me.chkAPPNachUebertragungBeenden.AutoSize = True
        Me.chkAPPNachUebertragungBeenden.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkAPPNachUebertragungBeenden.ForeColor = System.Drawing.Color.White
        Me.chkAPPNachUebertragungBeenden.Location = New System.Drawing.Point(26, 42)
        Me.chkAPPNachUebertragungBeenden.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkAPPNachUebertragungBeenden.Name = "chkAPPNachUebertragungBeenden"
        Me.chkAPPNachUebertragungBeenden.Size = New System.Drawing.Size(194, 22)
        Me.chkAPPNachUebertragungBeenden.TabIndex = 0
        Me.chkAPPNachUebertragungBeenden.Text = "Beenden nach Übertragung_"
        Me.chkAPPNachUebertragungBeenden.UseVisualStyleBackColor = True
        '
        'but_OK
        '
        Me.but_OK.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.but_OK.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.but_OK.FlatAppearance.BorderSize = 3
        Me.but_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_OK.ForeColor = System.Drawing.Color.White
        Me.but_OK.Location = New System.Drawing.Point(535, 224)
        Me.but_OK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.but_OK.Name = "but_OK"
        Me.but_OK.Size = New System.Drawing.Size(132, 44)
        Me.but_OK.TabIndex = 1
        Me.but_OK.Text = "OK_"
        Me.but_OK.UseVisualStyleBackColor = False
        '
        'but_Cancel
        '
        Me.but_Cancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.but_Cancel.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.but_Cancel.FlatAppearance.BorderSize = 3
        Me.but_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_Cancel.ForeColor = System.Drawing.Color.White
        Me.but_Cancel.Location = New System.Drawing.Point(397, 224)
        Me.but_Cancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.but_Cancel.Name = "but_Cancel"
        Me.but_Cancel.Size = New System.Drawing.Size(132, 44)
        Me.but_Cancel.TabIndex = 2
        Me.but_Cancel.Text = "Cancel_"
        Me.but_Cancel.UseVisualStyleBackColor = False
        '
        'chkZuletztGeladeneTabelleBeimStartLaden
        '
        Me.chkZuletztGeladeneTabelleBeimStartLaden.AutoSize = True
        Me.chkZuletztGeladeneTabelleBeimStartLaden.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkZuletztGeladeneTabelleBeimStartLaden.ForeColor = System.Drawing.Color.White
        Me.chkZuletztGeladeneTabelleBeimStartLaden.Location = New System.Drawing.Point(26, 73)
        Me.chkZuletztGeladeneTabelleBeimStartLaden.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkZuletztGeladeneTabelleBeimStartLaden.Name = "chkZuletztGeladeneTabelleBeimStartLaden"
        Me.chkZuletztGeladeneTabelleBeimStartLaden.Size = New System.Drawing.Size(209, 22)
        Me.chkZuletztGeladeneTabelleBeimStartLaden.TabIndex = 3
        Me.chkZuletztGeladeneTabelleBeimStartLaden.Text = "Zuletzt geladene Tabelle laden_"
        Me.chkZuletztGeladeneTabelleBeimStartLaden.UseVisualStyleBackColor = True
        '
        'butVerzeichniss
        '
        Me.butVerzeichniss.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.butVerzeichniss.FlatAppearance.BorderSize = 2
        Me.butVerzeichniss.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butVerzeichniss.ForeColor = System.Drawing.Color.White
        Me.butVerzeichniss.Location = New System.Drawing.Point(626, 157)
        Me.butVerzeichniss.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.butVerzeichniss.Name = "butVerzeichniss"
        Me.butVerzeichniss.Size = New System.Drawing.Size(40, 40)
        Me.butVerzeichniss.TabIndex = 5
        Me.butVerzeichniss.Text = "..."
        Me.butVerzeichniss.UseVisualStyleBackColor = True
        '
        'lblVerzeichniss
        '
        Me.lblVerzeichniss.Font = New System.Drawing.Font("Open Sans", 9.75!)
        Me.lblVerzeichniss.ForeColor = System.Drawing.Color.White
        Me.lblVerzeichniss.Location = New System.Drawing.Point(23, 169)
        Me.lblVerzeichniss.Name = "lblVerzeichniss"
        Me.lblVerzeichniss.Size = New System.Drawing.Size(135, 27)
        Me.lblVerzeichniss.TabIndex = 7
        Me.lblVerzeichniss.Text = "Verzeichniss_"
        '
        'chkImmerImVordergrund
        '
        Me.chkImmerImVordergrund.AutoSize = True
        Me.chkImmerImVordergrund.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkImmerImVordergrund.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkImmerImVordergrund.ForeColor = System.Drawing.Color.White
        Me.chkImmerImVordergrund.Location = New System.Drawing.Point(26, 105)
        Me.chkImmerImVordergrund.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkImmerImVordergrund.Name = "chkImmerImVordergrund"
        Me.chkImmerImVordergrund.Size = New System.Drawing.Size(146, 19)
        Me.chkImmerImVordergrund.TabIndex = 8
        Me.chkImmerImVordergrund.Text = "Immer im Vordergrund_"
        Me.chkImmerImVordergrund.UseVisualStyleBackColor = True
        '
        'chkBestehendeToleranzenBeibechalten
        '
        Me.chkBestehendeToleranzenBeibechalten.AutoSize = True
        Me.chkBestehendeToleranzenBeibechalten.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkBestehendeToleranzenBeibechalten.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBestehendeToleranzenBeibechalten.ForeColor = System.Drawing.Color.White
        Me.chkBestehendeToleranzenBeibechalten.Location = New System.Drawing.Point(26, 140)
        Me.chkBestehendeToleranzenBeibechalten.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkBestehendeToleranzenBeibechalten.Name = "chkBestehendeToleranzenBeibechalten"
        Me.chkBestehendeToleranzenBeibechalten.Size = New System.Drawing.Size(213, 19)
        Me.chkBestehendeToleranzenBeibechalten.TabIndex = 9
        Me.chkBestehendeToleranzenBeibechalten.Text = "BestehendeToleranzenBeibechalten_"
        Me.chkBestehendeToleranzenBeibechalten.UseVisualStyleBackColor = True
        '
        'txtVerzeichniss
        '
        Me.txtVerzeichniss.AutoEllipsis = True
        Me.txtVerzeichniss.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.txtVerzeichniss.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtVerzeichniss.ForeColor = System.Drawing.Color.White
        Me.txtVerzeichniss.Location = New System.Drawing.Point(164, 169)
        Me.txtVerzeichniss.Name = "txtVerzeichniss"
        Me.txtVerzeichniss.Size = New System.Drawing.Size(456, 18)
        Me.txtVerzeichniss.TabIndex = 10
        '
        'frmEinstellungen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(681, 285)
        Me.Controls.Add(Me.txtVerzeichniss)
        Me.Controls.Add(Me.chkBestehendeToleranzenBeibechalten)
        Me.Controls.Add(Me.chkImmerImVordergrund)
        Me.Controls.Add(Me.lblVerzeichniss)
        Me.Controls.Add(Me.butVerzeichniss)
        Me.Controls.Add(Me.chkZuletztGeladeneTabelleBeimStartLaden)
        Me.Controls.Add(Me.but_Cancel)
        Me.Controls.Add(Me.but_OK)
        Me.Controls.Add(Me.chkAPPNachUebertragungBeenden)
        Me.Font = New System.Drawing.Font("Open Sans", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmEinstellungen"
        Me.Text = "frmEinstellungen_"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkAPPNachUebertragungBeenden As CheckBox
    Friend WithEvents but_OK As Button
    Friend WithEvents but_Cancel As Button
    Friend WithEvents chkZuletztGeladeneTabelleBeimStartLaden As CheckBox
    Friend WithEvents butVerzeichniss As Button
    Friend WithEvents lblVerzeichniss As Label
    Friend WithEvents chkImmerImVordergrund As CheckBox
    Friend WithEvents chkBestehendeToleranzenBeibechalten As CheckBox
    Friend WithEvents txtVerzeichniss As Label
End Class
