<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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
        Me.pbPub = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lllPub2 = New System.Windows.Forms.LinkLabel()
        Me.lllDev = New System.Windows.Forms.LinkLabel()
        Me.lllPub1 = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.pbPub, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbPub
        '
        Me.pbPub.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPub.Image = My.Resources.Resources.at
        Me.pbPub.Location = New System.Drawing.Point(12, 12)
        Me.pbPub.Name = "pbPub"
        Me.pbPub.Size = New System.Drawing.Size(464, 92)
        Me.pbPub.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbPub.TabIndex = 0
        Me.pbPub.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 110)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 15)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Copyright ©"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(223, 110)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 15)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Developed by"
        '
        'lllPub2
        '
        Me.lllPub2.AutoSize = True
        Me.lllPub2.BackColor = System.Drawing.Color.Transparent
        Me.lllPub2.Location = New System.Drawing.Point(397, 110)
        Me.lllPub2.Margin = New System.Windows.Forms.Padding(3)
        Me.lllPub2.Name = "lllPub2"
        Me.lllPub2.Size = New System.Drawing.Size(79, 15)
        Me.lllPub2.TabIndex = 14
        Me.lllPub2.TabStop = True
        Me.lllPub2.Text = "GalviTo"
        '
        'lllDev
        '
        Me.lllDev.AutoSize = True
        Me.lllDev.BackColor = System.Drawing.Color.Transparent
        Me.lllDev.Location = New System.Drawing.Point(299, 110)
        Me.lllDev.Margin = New System.Windows.Forms.Padding(3)
        Me.lllDev.Name = "lllDev"
        Me.lllDev.Size = New System.Drawing.Size(84, 15)
        Me.lllDev.TabIndex = 13
        Me.lllDev.TabStop = True
        Me.lllDev.Text = "Brinolia Bramevel"
        '
        'lllPub1
        '
        Me.lllPub1.AutoSize = True
        Me.lllPub1.BackColor = System.Drawing.Color.Transparent
        Me.lllPub1.Location = New System.Drawing.Point(81, 110)
        Me.lllPub1.Margin = New System.Windows.Forms.Padding(3)
        Me.lllPub1.Name = "lllPub1"
        Me.lllPub1.Size = New System.Drawing.Size(79, 15)
        Me.lllPub1.TabIndex = 11
        Me.lllPub1.TabStop = True
        Me.lllPub1.Text = "GalviTo"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(379, 110)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 15)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "for"
        '
        'About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(488, 137)
        Me.Controls.Add(Me.lllPub2)
        Me.Controls.Add(Me.lllDev)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lllPub1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbPub)
        Me.Controls.Add(Me.Label3)
        Me.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About"
        CType(Me.pbPub, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbPub As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lllPub2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lllDev As System.Windows.Forms.LinkLabel
    Friend WithEvents lllPub1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
