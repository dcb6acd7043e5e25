<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtColumn1 = New System.Windows.Forms.TextBox()
        Me.txtColumn2 = New System.Windows.Forms.TextBox()
        Me.txtNewGroupName = New System.Windows.Forms.TextBox()
        Me.cmdAddToGroups = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbGroups = New System.Windows.Forms.ComboBox()
        Me.cmdAddToLsv = New System.Windows.Forms.Button()
        Me.lsv = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chkCenterColumnHeaderText = New System.Windows.Forms.CheckBox()
        Me.cmdLoad = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtColumn1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtColumn2, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 223)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(350, 30)
        Me.TableLayoutPanel1.TabIndex = 21
        '
        'txtColumn1
        '
        Me.txtColumn1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtColumn1.Location = New System.Drawing.Point(5, 5)
        Me.txtColumn1.Name = "txtColumn1"
        Me.txtColumn1.Size = New System.Drawing.Size(167, 20)
        Me.txtColumn1.TabIndex = 5
        '
        'txtColumn2
        '
        Me.txtColumn2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtColumn2.Location = New System.Drawing.Point(178, 5)
        Me.txtColumn2.Name = "txtColumn2"
        Me.txtColumn2.Size = New System.Drawing.Size(167, 20)
        Me.txtColumn2.TabIndex = 6
        '
        'txtNewGroupName
        '
        Me.txtNewGroupName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewGroupName.Location = New System.Drawing.Point(12, 9)
        Me.txtNewGroupName.Name = "txtNewGroupName"
        Me.txtNewGroupName.Size = New System.Drawing.Size(258, 20)
        Me.txtNewGroupName.TabIndex = 20
        '
        'cmdAddToGroups
        '
        Me.cmdAddToGroups.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddToGroups.Location = New System.Drawing.Point(276, 7)
        Me.cmdAddToGroups.Name = "cmdAddToGroups"
        Me.cmdAddToGroups.Size = New System.Drawing.Size(76, 23)
        Me.cmdAddToGroups.TabIndex = 19
        Me.cmdAddToGroups.Text = "Add group"
        Me.cmdAddToGroups.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 261)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "At group:"
        '
        'cmbGroups
        '
        Me.cmbGroups.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGroups.FormattingEnabled = True
        Me.cmbGroups.Items.AddRange(New Object() {"-None-"})
        Me.cmbGroups.Location = New System.Drawing.Point(69, 257)
        Me.cmbGroups.Name = "cmbGroups"
        Me.cmbGroups.Size = New System.Drawing.Size(177, 21)
        Me.cmbGroups.TabIndex = 17
        '
        'cmdAddToLsv
        '
        Me.cmdAddToLsv.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddToLsv.Location = New System.Drawing.Point(252, 255)
        Me.cmdAddToLsv.Name = "cmdAddToLsv"
        Me.cmdAddToLsv.Size = New System.Drawing.Size(100, 23)
        Me.cmdAddToLsv.TabIndex = 16
        Me.cmdAddToLsv.Text = "Add to ListView"
        Me.cmdAddToLsv.UseVisualStyleBackColor = True
        '
        'lsv
        '
        Me.lsv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lsv.FullRowSelect = True
        Me.lsv.GridLines = True
        Me.lsv.Location = New System.Drawing.Point(12, 36)
        Me.lsv.Name = "lsv"
        Me.lsv.Size = New System.Drawing.Size(340, 181)
        Me.lsv.TabIndex = 12
        Me.lsv.UseCompatibleStateImageBehavior = False
        Me.lsv.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Column 1"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Column 2"
        Me.ColumnHeader2.Width = 232
        '
        'chkCenterColumnHeaderText
        '
        Me.chkCenterColumnHeaderText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCenterColumnHeaderText.AutoSize = True
        Me.chkCenterColumnHeaderText.Location = New System.Drawing.Point(197, 288)
        Me.chkCenterColumnHeaderText.Name = "chkCenterColumnHeaderText"
        Me.chkCenterColumnHeaderText.Size = New System.Drawing.Size(155, 17)
        Me.chkCenterColumnHeaderText.TabIndex = 15
        Me.chkCenterColumnHeaderText.Text = "Center ColumnHeader texts"
        Me.chkCenterColumnHeaderText.UseVisualStyleBackColor = True
        '
        'cmdLoad
        '
        Me.cmdLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLoad.Location = New System.Drawing.Point(113, 284)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Size = New System.Drawing.Size(75, 23)
        Me.cmdLoad.TabIndex = 14
        Me.cmdLoad.Text = "Load..."
        Me.cmdLoad.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Location = New System.Drawing.Point(12, 284)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "Save..."
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 315)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.txtNewGroupName)
        Me.Controls.Add(Me.cmdAddToGroups)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbGroups)
        Me.Controls.Add(Me.cmdAddToLsv)
        Me.Controls.Add(Me.lsv)
        Me.Controls.Add(Me.chkCenterColumnHeaderText)
        Me.Controls.Add(Me.cmdLoad)
        Me.Controls.Add(Me.cmdSave)
        Me.Name = "frmMain"
        Me.Text = "Form1"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtColumn1 As System.Windows.Forms.TextBox
    Friend WithEvents txtColumn2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNewGroupName As System.Windows.Forms.TextBox
    Friend WithEvents cmdAddToGroups As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbGroups As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAddToLsv As System.Windows.Forms.Button
    Friend WithEvents lsv As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkCenterColumnHeaderText As System.Windows.Forms.CheckBox
    Friend WithEvents cmdLoad As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button

End Class
