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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.bReadClients = New System.Windows.Forms.Button
        Me.ClientListBox = New System.Windows.Forms.ListBox
        Me.bListVersions = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PanelDetailsLabel = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.comboPanelType = New System.Windows.Forms.ComboBox
        Me.bChangePanelType = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.bWho = New System.Windows.Forms.Button
        Me.tProgramFilesFolder = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.bRefresh = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bReadClients
        '
        Me.bReadClients.Enabled = False
        Me.bReadClients.Location = New System.Drawing.Point(12, 52)
        Me.bReadClients.Name = "bReadClients"
        Me.bReadClients.Size = New System.Drawing.Size(179, 32)
        Me.bReadClients.TabIndex = 0
        Me.bReadClients.Text = "Show Clients"
        Me.bReadClients.UseVisualStyleBackColor = True
        '
        'ClientListBox
        '
        Me.ClientListBox.FormattingEnabled = True
        Me.ClientListBox.Location = New System.Drawing.Point(197, 14)
        Me.ClientListBox.Name = "ClientListBox"
        Me.ClientListBox.Size = New System.Drawing.Size(293, 186)
        Me.ClientListBox.TabIndex = 1
        '
        'bListVersions
        '
        Me.bListVersions.Location = New System.Drawing.Point(12, 14)
        Me.bListVersions.Name = "bListVersions"
        Me.bListVersions.Size = New System.Drawing.Size(179, 32)
        Me.bListVersions.TabIndex = 2
        Me.bListVersions.Text = "Search RISCO UDL versions"
        Me.bListVersions.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Location = New System.Drawing.Point(3, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Panel Type ="
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Red
        Me.Panel1.Controls.Add(Me.PanelDetailsLabel)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.comboPanelType)
        Me.Panel1.Controls.Add(Me.bChangePanelType)
        Me.Panel1.Location = New System.Drawing.Point(499, 14)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(260, 181)
        Me.Panel1.TabIndex = 6
        Me.Panel1.Visible = False
        '
        'PanelDetailsLabel
        '
        Me.PanelDetailsLabel.BackColor = System.Drawing.Color.Yellow
        Me.PanelDetailsLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelDetailsLabel.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelDetailsLabel.Location = New System.Drawing.Point(92, 26)
        Me.PanelDetailsLabel.Name = "PanelDetailsLabel"
        Me.PanelDetailsLabel.Size = New System.Drawing.Size(153, 32)
        Me.PanelDetailsLabel.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Yellow
        Me.Label2.Location = New System.Drawing.Point(9, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(244, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Change it to the Panel Type below:"
        '
        'comboPanelType
        '
        Me.comboPanelType.FormattingEnabled = True
        Me.comboPanelType.Items.AddRange(New Object() {"ProSYS128 UK V6", "ProSYS128 UK V8"})
        Me.comboPanelType.Location = New System.Drawing.Point(66, 108)
        Me.comboPanelType.Name = "comboPanelType"
        Me.comboPanelType.Size = New System.Drawing.Size(179, 21)
        Me.comboPanelType.TabIndex = 1
        '
        'bChangePanelType
        '
        Me.bChangePanelType.Location = New System.Drawing.Point(66, 135)
        Me.bChangePanelType.Name = "bChangePanelType"
        Me.bChangePanelType.Size = New System.Drawing.Size(179, 32)
        Me.bChangePanelType.TabIndex = 0
        Me.bChangePanelType.Text = "Change Client Panel Type"
        Me.bChangePanelType.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Khaki
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(12, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(179, 50)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "An easy way to change a ProSYS UK UDL Client from V6 to V8 (or vice-versa) for sp" & _
            "ecial UK use only"
        '
        'bWho
        '
        Me.bWho.Location = New System.Drawing.Point(12, 172)
        Me.bWho.Name = "bWho"
        Me.bWho.Size = New System.Drawing.Size(179, 23)
        Me.bWho.TabIndex = 8
        Me.bWho.Text = "Who?"
        Me.bWho.UseVisualStyleBackColor = True
        '
        'tProgramFilesFolder
        '
        Me.tProgramFilesFolder.Location = New System.Drawing.Point(197, 206)
        Me.tProgramFilesFolder.Name = "tProgramFilesFolder"
        Me.tProgramFilesFolder.Size = New System.Drawing.Size(293, 20)
        Me.tProgramFilesFolder.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(80, 209)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Program Files Folder ="
        '
        'bRefresh
        '
        Me.bRefresh.Location = New System.Drawing.Point(499, 206)
        Me.bRefresh.Name = "bRefresh"
        Me.bRefresh.Size = New System.Drawing.Size(90, 20)
        Me.bRefresh.TabIndex = 11
        Me.bRefresh.Text = "< Refresh"
        Me.bRefresh.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(771, 234)
        Me.Controls.Add(Me.bRefresh)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tProgramFilesFolder)
        Me.Controls.Add(Me.bWho)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.bListVersions)
        Me.Controls.Add(Me.ClientListBox)
        Me.Controls.Add(Me.bReadClients)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "NiftyPPP - ProSYS Panel Change - V1.1"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bReadClients As System.Windows.Forms.Button
    Friend WithEvents ClientListBox As System.Windows.Forms.ListBox
    Friend WithEvents bListVersions As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents bChangePanelType As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents comboPanelType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PanelDetailsLabel As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bWho As System.Windows.Forms.Button
    Friend WithEvents tProgramFilesFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents bRefresh As System.Windows.Forms.Button

End Class
