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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.pnlMain = New System.Windows.Forms.TableLayoutPanel()
        Me.txtSelStr = New System.Windows.Forms.TextBox()
        Me.lblInput = New System.Windows.Forms.Label()
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.lblOutput = New System.Windows.Forms.Label()
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.txtSelDec = New System.Windows.Forms.TextBox()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.pnlSearch = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmbSearchType = New System.Windows.Forms.ComboBox()
        Me.chkLength = New System.Windows.Forms.CheckBox()
        Me.txtSearchLen = New System.Windows.Forms.TextBox()
        Me.lblRR = New System.Windows.Forms.LinkLabel()
        Me.txtSelHex = New System.Windows.Forms.TextBox()
        Me.pnlMain.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.ColumnCount = 2
        Me.pnlMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 66.66666!))
        Me.pnlMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.pnlMain.Controls.Add(Me.txtSelStr, 0, 6)
        Me.pnlMain.Controls.Add(Me.lblInput, 0, 0)
        Me.pnlMain.Controls.Add(Me.txtInput, 0, 1)
        Me.pnlMain.Controls.Add(Me.lblOutput, 0, 2)
        Me.pnlMain.Controls.Add(Me.txtOutput, 0, 3)
        Me.pnlMain.Controls.Add(Me.txtSelDec, 0, 4)
        Me.pnlMain.Controls.Add(Me.lblSearch, 1, 2)
        Me.pnlMain.Controls.Add(Me.pnlSearch, 1, 3)
        Me.pnlMain.Controls.Add(Me.lblRR, 1, 6)
        Me.pnlMain.Controls.Add(Me.txtSelHex, 0, 5)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.RowCount = 7
        Me.pnlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.pnlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.pnlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.pnlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlMain.Size = New System.Drawing.Size(584, 462)
        Me.pnlMain.TabIndex = 0
        '
        'txtSelStr
        '
        Me.txtSelStr.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelStr.Font = New System.Drawing.Font("Lucida Console", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSelStr.Location = New System.Drawing.Point(3, 439)
        Me.txtSelStr.Name = "txtSelStr"
        Me.txtSelStr.ReadOnly = True
        Me.txtSelStr.Size = New System.Drawing.Size(383, 19)
        Me.txtSelStr.TabIndex = 8
        Me.txtSelStr.Text = "Str:"
        '
        'lblInput
        '
        Me.lblInput.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblInput.AutoSize = True
        Me.lblInput.Location = New System.Drawing.Point(3, 3)
        Me.lblInput.Name = "lblInput"
        Me.lblInput.Size = New System.Drawing.Size(258, 13)
        Me.lblInput.TabIndex = 0
        Me.lblInput.Text = "Input: (Accepts hex strings and standard packet logs)"
        '
        'txtInput
        '
        Me.pnlMain.SetColumnSpan(Me.txtInput, 2)
        Me.txtInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInput.Font = New System.Drawing.Font("Lucida Console", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInput.Location = New System.Drawing.Point(3, 23)
        Me.txtInput.Multiline = True
        Me.txtInput.Name = "txtInput"
        Me.txtInput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInput.Size = New System.Drawing.Size(578, 167)
        Me.txtInput.TabIndex = 1
        '
        'lblOutput
        '
        Me.lblOutput.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblOutput.AutoSize = True
        Me.lblOutput.Location = New System.Drawing.Point(3, 196)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.Size = New System.Drawing.Size(74, 13)
        Me.lblOutput.TabIndex = 2
        Me.lblOutput.Text = "Binary Output:"
        '
        'txtOutput
        '
        Me.txtOutput.BackColor = System.Drawing.SystemColors.Window
        Me.txtOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOutput.Font = New System.Drawing.Font("Lucida Console", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutput.HideSelection = False
        Me.txtOutput.Location = New System.Drawing.Point(3, 216)
        Me.txtOutput.Multiline = True
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.ReadOnly = True
        Me.txtOutput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOutput.Size = New System.Drawing.Size(383, 167)
        Me.txtOutput.TabIndex = 3
        '
        'txtSelDec
        '
        Me.txtSelDec.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelDec.Font = New System.Drawing.Font("Lucida Console", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSelDec.Location = New System.Drawing.Point(3, 389)
        Me.txtSelDec.Name = "txtSelDec"
        Me.txtSelDec.ReadOnly = True
        Me.txtSelDec.Size = New System.Drawing.Size(383, 19)
        Me.txtSelDec.TabIndex = 4
        Me.txtSelDec.Text = "Dec:"
        '
        'lblSearch
        '
        Me.lblSearch.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSearch.AutoSize = True
        Me.lblSearch.Location = New System.Drawing.Point(392, 196)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(44, 13)
        Me.lblSearch.TabIndex = 5
        Me.lblSearch.Text = "Search:"
        '
        'pnlSearch
        '
        Me.pnlSearch.ColumnCount = 2
        Me.pnlSearch.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlSearch.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.pnlSearch.Controls.Add(Me.cmdFind, 0, 4)
        Me.pnlSearch.Controls.Add(Me.txtSearch, 0, 0)
        Me.pnlSearch.Controls.Add(Me.cmbSearchType, 1, 0)
        Me.pnlSearch.Controls.Add(Me.chkLength, 0, 1)
        Me.pnlSearch.Controls.Add(Me.txtSearchLen, 0, 2)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearch.Location = New System.Drawing.Point(392, 216)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.RowCount = 5
        Me.pnlSearch.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 24.99813!))
        Me.pnlSearch.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.00062!))
        Me.pnlSearch.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.00063!))
        Me.pnlSearch.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.00062!))
        Me.pnlSearch.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.pnlSearch.Size = New System.Drawing.Size(189, 167)
        Me.pnlSearch.TabIndex = 6
        '
        'cmdFind
        '
        Me.cmdFind.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pnlSearch.SetColumnSpan(Me.cmdFind, 2)
        Me.cmdFind.Location = New System.Drawing.Point(108, 140)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(78, 23)
        Me.cmdFind.TabIndex = 0
        Me.cmdFind.Text = "Find"
        Me.cmdFind.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(3, 7)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(123, 20)
        Me.txtSearch.TabIndex = 1
        '
        'cmbSearchType
        '
        Me.cmbSearchType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSearchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchType.FormattingEnabled = True
        Me.cmbSearchType.Items.AddRange(New Object() {"Dec", "Hex", "Str", "Bin"})
        Me.cmbSearchType.Location = New System.Drawing.Point(132, 6)
        Me.cmbSearchType.Name = "cmbSearchType"
        Me.cmbSearchType.Size = New System.Drawing.Size(54, 21)
        Me.cmbSearchType.TabIndex = 2
        '
        'chkLength
        '
        Me.chkLength.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkLength.AutoSize = True
        Me.chkLength.Checked = True
        Me.chkLength.CheckState = System.Windows.Forms.CheckState.Checked
        Me.pnlSearch.SetColumnSpan(Me.chkLength, 2)
        Me.chkLength.Enabled = False
        Me.chkLength.Location = New System.Drawing.Point(3, 42)
        Me.chkLength.Name = "chkLength"
        Me.chkLength.Size = New System.Drawing.Size(153, 17)
        Me.chkLength.TabIndex = 3
        Me.chkLength.Text = "Specific Bit Length (Faster)"
        Me.chkLength.UseVisualStyleBackColor = True
        '
        'txtSearchLen
        '
        Me.txtSearchLen.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSearch.SetColumnSpan(Me.txtSearchLen, 2)
        Me.txtSearchLen.Location = New System.Drawing.Point(3, 75)
        Me.txtSearchLen.Name = "txtSearchLen"
        Me.txtSearchLen.Size = New System.Drawing.Size(183, 20)
        Me.txtSearchLen.TabIndex = 5
        '
        'lblRR
        '
        Me.lblRR.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRR.AutoSize = True
        Me.lblRR.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblRR.Location = New System.Drawing.Point(427, 442)
        Me.lblRR.Name = "lblRR"
        Me.lblRR.Size = New System.Drawing.Size(118, 13)
        Me.lblRR.TabIndex = 1
        Me.lblRR.TabStop = True
        Me.lblRR.Text = "http://www.developer.example/"
        '
        'txtSelHex
        '
        Me.txtSelHex.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelHex.Font = New System.Drawing.Font("Lucida Console", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSelHex.Location = New System.Drawing.Point(3, 414)
        Me.txtSelHex.Name = "txtSelHex"
        Me.txtSelHex.ReadOnly = True
        Me.txtSelHex.Size = New System.Drawing.Size(383, 19)
        Me.txtSelHex.TabIndex = 7
        Me.txtSelHex.Text = "Hex:"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 462)
        Me.Controls.Add(Me.pnlMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(600, 500)
        Me.Name = "frmMain"
        Me.Text = "BitSnoopy"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblInput As System.Windows.Forms.Label
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents txtSelDec As System.Windows.Forms.TextBox
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents lblRR As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlSearch As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents cmbSearchType As System.Windows.Forms.ComboBox
    Friend WithEvents chkLength As System.Windows.Forms.CheckBox
    Friend WithEvents txtSearchLen As System.Windows.Forms.TextBox
    Friend WithEvents txtSelStr As System.Windows.Forms.TextBox
    Friend WithEvents txtSelHex As System.Windows.Forms.TextBox

End Class
