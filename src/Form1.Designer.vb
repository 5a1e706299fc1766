Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents txtCombined As System.Windows.Forms.TextBox
    Friend WithEvents lblPrintersUsed As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblListFile As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button
        Me.lbDrivers = New System.Windows.Forms.CheckedListBox
        Me.lbOutput = New System.Windows.Forms.ListBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.lblPrintersInstalled = New System.Windows.Forms.Label
        Me.lblListFile = New System.Windows.Forms.Label
        Me.lblPrintersUsed = New System.Windows.Forms.Label
        Me.txtCombined = New System.Windows.Forms.TextBox
        Me.txtLog = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(40, 512)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Generate List"
        '
        'lbDrivers
        '
        Me.lbDrivers.CheckOnClick = True
        Me.lbDrivers.Location = New System.Drawing.Point(8, 40)
        Me.lbDrivers.Name = "lbDrivers"
        Me.lbDrivers.Size = New System.Drawing.Size(464, 214)
        Me.lbDrivers.TabIndex = 1
        Me.lbDrivers.ThreeDCheckBoxes = True
        '
        'lbOutput
        '
        Me.lbOutput.Location = New System.Drawing.Point(440, 504)
        Me.lbOutput.MultiColumn = True
        Me.lbOutput.Name = "lbOutput"
        Me.lbOutput.Size = New System.Drawing.Size(32, 17)
        Me.lbOutput.TabIndex = 4
        Me.lbOutput.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(184, 512)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(112, 23)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "Generate List File"
        '
        'lblPrintersInstalled
        '
        Me.lblPrintersInstalled.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintersInstalled.Location = New System.Drawing.Point(8, 16)
        Me.lblPrintersInstalled.Name = "lblPrintersInstalled"
        Me.lblPrintersInstalled.Size = New System.Drawing.Size(240, 16)
        Me.lblPrintersInstalled.TabIndex = 7
        Me.lblPrintersInstalled.Text = "Drivers Installed:"
        '
        'lblListFile
        '
        Me.lblListFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListFile.Location = New System.Drawing.Point(8, 256)
        Me.lblListFile.Name = "lblListFile"
        Me.lblListFile.Size = New System.Drawing.Size(240, 16)
        Me.lblListFile.TabIndex = 8
        Me.lblListFile.Text = "List File Generation:"
        '
        'lblPrintersUsed
        '
        Me.lblPrintersUsed.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintersUsed.Location = New System.Drawing.Point(480, 16)
        Me.lblPrintersUsed.Name = "lblPrintersUsed"
        Me.lblPrintersUsed.Size = New System.Drawing.Size(184, 16)
        Me.lblPrintersUsed.TabIndex = 9
        Me.lblPrintersUsed.Text = "Printers That Use Driver:"
        '
        'txtCombined
        '
        Me.txtCombined.Location = New System.Drawing.Point(8, 280)
        Me.txtCombined.Multiline = True
        Me.txtCombined.Name = "txtCombined"
        Me.txtCombined.Size = New System.Drawing.Size(464, 208)
        Me.txtCombined.TabIndex = 10
        Me.txtCombined.Text = ""
        '
        'txtLog
        '
        Me.txtLog.Location = New System.Drawing.Point(480, 40)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.Size = New System.Drawing.Size(384, 448)
        Me.txtLog.TabIndex = 11
        Me.txtLog.Text = ""
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(920, 550)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtLog, Me.txtCombined, Me.lblPrintersUsed, Me.lblListFile, Me.lblPrintersInstalled, Me.Button3, Me.lbOutput, Me.lbDrivers, Me.Button1})
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lbDrivers As System.Windows.Forms.CheckedListBox
    Friend WithEvents lbOutput As System.Windows.Forms.ListBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents lblPrintersInstalled As System.Windows.Forms.Label

End Class
