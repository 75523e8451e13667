<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Padānvēṣi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Padānvēṣi))
        Me.txtKeyword = New System.Windows.Forms.TextBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.lblKeyword = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.flp = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label0 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkIncludeInflections = New System.Windows.Forms.CheckBox()
        Me.tim = New System.Windows.Forms.Timer(Me.components)
        Me.pd = New System.Windows.Forms.ProgressBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.lblOverallStatus = New System.Windows.Forms.Label()
        Me.TTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.flp.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtKeyword
        '
        Me.txtKeyword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKeyword.Location = New System.Drawing.Point(84, 43)
        Me.txtKeyword.Name = "txtKeyword"
        Me.txtKeyword.Size = New System.Drawing.Size(490, 26)
        Me.txtKeyword.TabIndex = 2
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(84, 98)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(157, 40)
        Me.cmdBrowse.TabIndex = 3
        Me.cmdBrowse.Text = "Browse Folder"
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'lblKeyword
        '
        Me.lblKeyword.AutoSize = True
        Me.lblKeyword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKeyword.Location = New System.Drawing.Point(8, 46)
        Me.lblKeyword.Name = "lblKeyword"
        Me.lblKeyword.Size = New System.Drawing.Size(73, 20)
        Me.lblKeyword.TabIndex = 4
        Me.lblKeyword.Text = "Key word"
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(251, 98)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(157, 40)
        Me.cmdSearch.TabIndex = 5
        Me.cmdSearch.Text = "Search"
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'flp
        '
        Me.flp.Controls.Add(Me.Label0)
        Me.flp.Controls.Add(Me.Label1)
        Me.flp.Controls.Add(Me.Label2)
        Me.flp.Controls.Add(Me.Label3)
        Me.flp.Controls.Add(Me.Label4)
        Me.flp.Controls.Add(Me.Label5)
        Me.flp.Controls.Add(Me.Label6)
        Me.flp.Controls.Add(Me.Label7)
        Me.flp.Controls.Add(Me.Label8)
        Me.flp.Controls.Add(Me.Label9)
        Me.flp.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.flp.Location = New System.Drawing.Point(0, 164)
        Me.flp.Name = "flp"
        Me.flp.Size = New System.Drawing.Size(584, 22)
        Me.flp.TabIndex = 6
        Me.flp.Visible = False
        '
        'Label0
        '
        Me.Label0.AutoSize = True
        Me.Label0.Location = New System.Drawing.Point(3, 0)
        Me.Label0.Name = "Label0"
        Me.Label0.Size = New System.Drawing.Size(19, 13)
        Me.Label0.TabIndex = 0
        Me.Label0.Text = "L0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(19, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "L1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(53, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "L2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(78, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "L3"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(103, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(19, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "L4"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(128, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(19, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "L5"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(153, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "L6"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(178, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(19, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "L7"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(203, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(19, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "L8"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(228, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(19, 13)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "L9"
        '
        'chkIncludeInflections
        '
        Me.chkIncludeInflections.AutoSize = True
        Me.chkIncludeInflections.Checked = True
        Me.chkIncludeInflections.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeInflections.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncludeInflections.Location = New System.Drawing.Point(84, 72)
        Me.chkIncludeInflections.Name = "chkIncludeInflections"
        Me.chkIncludeInflections.Size = New System.Drawing.Size(157, 24)
        Me.chkIncludeInflections.TabIndex = 89
        Me.chkIncludeInflections.Text = "Include Inflections"
        Me.chkIncludeInflections.UseVisualStyleBackColor = True
        '
        'pd
        '
        Me.pd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pd.Location = New System.Drawing.Point(0, 0)
        Me.pd.Name = "pd"
        Me.pd.Size = New System.Drawing.Size(584, 20)
        Me.pd.TabIndex = 91
        Me.pd.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pd)
        Me.Panel1.Controls.Add(Me.txtPath)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(584, 20)
        Me.Panel1.TabIndex = 92
        '
        'txtPath
        '
        Me.txtPath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPath.Location = New System.Drawing.Point(0, 0)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.ReadOnly = True
        Me.txtPath.Size = New System.Drawing.Size(584, 22)
        Me.txtPath.TabIndex = 94
        '
        'lblOverallStatus
        '
        Me.lblOverallStatus.AutoSize = True
        Me.lblOverallStatus.Location = New System.Drawing.Point(3, 143)
        Me.lblOverallStatus.Name = "lblOverallStatus"
        Me.lblOverallStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblOverallStatus.TabIndex = 93
        '
        'Padānvēṣi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ClientSize = New System.Drawing.Size(584, 186)
        Me.Controls.Add(Me.lblOverallStatus)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.chkIncludeInflections)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.lblKeyword)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.txtKeyword)
        Me.Controls.Add(Me.flp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(425, 225)
        Me.Name = "Padānvēṣi"
        Me.Text = "Padānvēṣi: Keyword Finder"
        Me.TTip.SetToolTip(Me, "Example Language Data Centre, Example Institute of Languages, Example City")
        Me.flp.ResumeLayout(False)
        Me.flp.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtKeyword As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents lblKeyword As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents flp As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkIncludeInflections As System.Windows.Forms.CheckBox
    Friend WithEvents Label0 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tim As System.Windows.Forms.Timer
    Friend WithEvents pd As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblOverallStatus As System.Windows.Forms.Label
    Friend WithEvents TTip As System.Windows.Forms.ToolTip
    Friend WithEvents txtPath As System.Windows.Forms.TextBox

End Class
