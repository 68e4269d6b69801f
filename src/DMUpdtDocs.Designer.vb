<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DMUpdtDocs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DMUpdtDocs))
        Me.lblLine = New System.Windows.Forms.Label()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdSwBranch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdNew = New System.Windows.Forms.ToolStripButton()
        Me.cmdEdt = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdSav = New System.Windows.Forms.ToolStripButton()
        Me.cmdRev = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdDel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdPrev = New System.Windows.Forms.ToolStripButton()
        Me.cmdNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdExt = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.txtMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.brancode = New System.Windows.Forms.TextBox()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdView = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.docname = New System.Windows.Forms.TextBox()
        Me.PickFile = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.remarks = New System.Windows.Forms.TextBox()
        Me.linkvochno = New System.Windows.Forms.TextBox()
        Me.isCancel = New System.Windows.Forms.Label()
        Me.vochdate = New System.Windows.Forms.DateTimePicker()
        Me.vochtype = New System.Windows.Forms.TextBox()
        Me.vochno = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.AutoRefresh = New System.Windows.Forms.CheckBox()
        Me.findpassname = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.findvoch = New System.Windows.Forms.TextBox()
        Me.FindNow = New System.Windows.Forms.Button()
        Me.FindGrid = New System.Windows.Forms.DataGridView()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.FindGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLine
        '
        Me.lblLine.BackColor = System.Drawing.Color.Navy
        Me.lblLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLine.Location = New System.Drawing.Point(0, 38)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(804, 3)
        Me.lblLine.TabIndex = 1
        Me.lblLine.Text = "Label1"
        '
        'ToolStrip
        '
        Me.ToolStrip.BackColor = System.Drawing.Color.Lavender
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdSwBranch, Me.ToolStripSeparator5, Me.cmdNew, Me.cmdEdt, Me.ToolStripSeparator1, Me.cmdSav, Me.cmdRev, Me.ToolStripSeparator2, Me.cmdDel, Me.ToolStripSeparator3, Me.cmdPrev, Me.cmdNext, Me.ToolStripSeparator4, Me.cmdExt})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(804, 38)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.TabStop = True
        Me.ToolStrip.Text = "ToolStrip"
        '
        'cmdSwBranch
        '
        Me.cmdSwBranch.Image = CType(resources.GetObject("cmdSwBranch.Image"), System.Drawing.Image)
        Me.cmdSwBranch.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdSwBranch.Name = "cmdSwBranch"
        Me.cmdSwBranch.Size = New System.Drawing.Size(86, 35)
        Me.cmdSwBranch.Tag = "F01-03"
        Me.cmdSwBranch.Text = "S&witch Branch"
        Me.cmdSwBranch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 38)
        '
        'cmdNew
        '
        Me.cmdNew.AutoSize = False
        Me.cmdNew.Image = CType(resources.GetObject("cmdNew.Image"), System.Drawing.Image)
        Me.cmdNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(40, 33)
        Me.cmdNew.Tag = "F01-08"
        Me.cmdNew.Text = "&New"
        Me.cmdNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdEdt
        '
        Me.cmdEdt.AutoSize = False
        Me.cmdEdt.Image = CType(resources.GetObject("cmdEdt.Image"), System.Drawing.Image)
        Me.cmdEdt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdEdt.Name = "cmdEdt"
        Me.cmdEdt.Size = New System.Drawing.Size(40, 33)
        Me.cmdEdt.Text = "&Edit"
        Me.cmdEdt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
        '
        'cmdSav
        '
        Me.cmdSav.AutoSize = False
        Me.cmdSav.Image = CType(resources.GetObject("cmdSav.Image"), System.Drawing.Image)
        Me.cmdSav.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdSav.Name = "cmdSav"
        Me.cmdSav.Size = New System.Drawing.Size(40, 33)
        Me.cmdSav.Tag = "F01-04"
        Me.cmdSav.Text = "&Save"
        Me.cmdSav.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdRev
        '
        Me.cmdRev.AutoSize = False
        Me.cmdRev.Image = CType(resources.GetObject("cmdRev.Image"), System.Drawing.Image)
        Me.cmdRev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdRev.Name = "cmdRev"
        Me.cmdRev.Size = New System.Drawing.Size(40, 33)
        Me.cmdRev.Tag = "F01-06"
        Me.cmdRev.Text = "&Undo"
        Me.cmdRev.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 38)
        '
        'cmdDel
        '
        Me.cmdDel.AutoSize = False
        Me.cmdDel.Image = CType(resources.GetObject("cmdDel.Image"), System.Drawing.Image)
        Me.cmdDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(40, 33)
        Me.cmdDel.Tag = "E01-02"
        Me.cmdDel.Text = "&Delete"
        Me.cmdDel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 38)
        '
        'cmdPrev
        '
        Me.cmdPrev.Image = CType(resources.GetObject("cmdPrev.Image"), System.Drawing.Image)
        Me.cmdPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(56, 35)
        Me.cmdPrev.Text = "P&revious"
        Me.cmdPrev.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdNext
        '
        Me.cmdNext.Image = CType(resources.GetObject("cmdNext.Image"), System.Drawing.Image)
        Me.cmdNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(36, 35)
        Me.cmdNext.Text = "Nex&t"
        Me.cmdNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 38)
        '
        'cmdExt
        '
        Me.cmdExt.AutoSize = False
        Me.cmdExt.Image = CType(resources.GetObject("cmdExt.Image"), System.Drawing.Image)
        Me.cmdExt.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdExt.Name = "cmdExt"
        Me.cmdExt.Size = New System.Drawing.Size(40, 33)
        Me.cmdExt.Tag = "F01-03"
        Me.cmdExt.Text = "&Close"
        Me.cmdExt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtMessage})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 420)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(804, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'txtMessage
        '
        Me.txtMessage.ForeColor = System.Drawing.Color.Red
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(53, 17)
        Me.txtMessage.Text = "Message"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(4, 42)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(788, 380)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(780, 354)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Transaction"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.brancode)
        Me.Panel1.Controls.Add(Me.cmdClear)
        Me.Panel1.Controls.Add(Me.cmdView)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.docname)
        Me.Panel1.Controls.Add(Me.PickFile)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.remarks)
        Me.Panel1.Controls.Add(Me.linkvochno)
        Me.Panel1.Controls.Add(Me.isCancel)
        Me.Panel1.Controls.Add(Me.vochdate)
        Me.Panel1.Controls.Add(Me.vochtype)
        Me.Panel1.Controls.Add(Me.vochno)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(769, 348)
        Me.Panel1.TabIndex = 1
        '
        'brancode
        '
        Me.brancode.BackColor = System.Drawing.Color.Khaki
        Me.brancode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.brancode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.brancode.Location = New System.Drawing.Point(548, 11)
        Me.brancode.MaxLength = 0
        Me.brancode.Name = "brancode"
        Me.brancode.ReadOnly = True
        Me.brancode.Size = New System.Drawing.Size(41, 20)
        Me.brancode.TabIndex = 394
        Me.brancode.TabStop = False
        '
        'cmdClear
        '
        Me.cmdClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.Location = New System.Drawing.Point(426, 267)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(159, 24)
        Me.cmdClear.TabIndex = 393
        Me.cmdClear.Text = "Clear Attachment"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'cmdView
        '
        Me.cmdView.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdView.Location = New System.Drawing.Point(259, 267)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(161, 24)
        Me.cmdView.TabIndex = 392
        Me.cmdView.Text = "&View Document"
        Me.cmdView.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(58, 244)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 13)
        Me.Label3.TabIndex = 391
        Me.Label3.Text = "Document Name :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'docname
        '
        Me.docname.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.docname.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.docname.BackColor = System.Drawing.Color.Khaki
        Me.docname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.docname.Location = New System.Drawing.Point(159, 238)
        Me.docname.MaxLength = 200
        Me.docname.Multiline = True
        Me.docname.Name = "docname"
        Me.docname.ReadOnly = True
        Me.docname.Size = New System.Drawing.Size(426, 27)
        Me.docname.TabIndex = 390
        '
        'PickFile
        '
        Me.PickFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PickFile.Image = CType(resources.GetObject("PickFile.Image"), System.Drawing.Image)
        Me.PickFile.Location = New System.Drawing.Point(591, 234)
        Me.PickFile.Name = "PickFile"
        Me.PickFile.Size = New System.Drawing.Size(41, 35)
        Me.PickFile.TabIndex = 389
        Me.PickFile.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(54, 102)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(97, 13)
        Me.Label14.TabIndex = 320
        Me.Label14.Text = "Reason / Remarks"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'remarks
        '
        Me.remarks.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.remarks.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.remarks.BackColor = System.Drawing.Color.White
        Me.remarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.remarks.Location = New System.Drawing.Point(159, 84)
        Me.remarks.MaxLength = 500
        Me.remarks.Multiline = True
        Me.remarks.Name = "remarks"
        Me.remarks.Size = New System.Drawing.Size(470, 108)
        Me.remarks.TabIndex = 18
        '
        'linkvochno
        '
        Me.linkvochno.BackColor = System.Drawing.Color.Khaki
        Me.linkvochno.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.linkvochno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkvochno.Location = New System.Drawing.Point(646, 37)
        Me.linkvochno.MaxLength = 0
        Me.linkvochno.Name = "linkvochno"
        Me.linkvochno.ReadOnly = True
        Me.linkvochno.Size = New System.Drawing.Size(106, 20)
        Me.linkvochno.TabIndex = 265
        Me.linkvochno.TabStop = False
        Me.linkvochno.Visible = False
        '
        'isCancel
        '
        Me.isCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.isCancel.AutoSize = True
        Me.isCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.isCancel.ForeColor = System.Drawing.Color.Red
        Me.isCancel.Location = New System.Drawing.Point(333, 54)
        Me.isCancel.Name = "isCancel"
        Me.isCancel.Size = New System.Drawing.Size(115, 13)
        Me.isCancel.TabIndex = 234
        Me.isCancel.Text = "<< CANCELLED >>"
        Me.isCancel.Visible = False
        '
        'vochdate
        '
        Me.vochdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vochdate.CustomFormat = "dd/MMM/yyyy"
        Me.vochdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.vochdate.Location = New System.Drawing.Point(159, 11)
        Me.vochdate.Name = "vochdate"
        Me.vochdate.Size = New System.Drawing.Size(113, 20)
        Me.vochdate.TabIndex = 0
        '
        'vochtype
        '
        Me.vochtype.BackColor = System.Drawing.Color.Khaki
        Me.vochtype.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.vochtype.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vochtype.Location = New System.Drawing.Point(595, 11)
        Me.vochtype.MaxLength = 0
        Me.vochtype.Name = "vochtype"
        Me.vochtype.ReadOnly = True
        Me.vochtype.Size = New System.Drawing.Size(46, 20)
        Me.vochtype.TabIndex = 1
        Me.vochtype.TabStop = False
        '
        'vochno
        '
        Me.vochno.BackColor = System.Drawing.Color.Khaki
        Me.vochno.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.vochno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vochno.Location = New System.Drawing.Point(646, 11)
        Me.vochno.MaxLength = 0
        Me.vochno.Name = "vochno"
        Me.vochno.ReadOnly = True
        Me.vochno.Size = New System.Drawing.Size(106, 20)
        Me.vochno.TabIndex = 2
        Me.vochno.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(464, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Reference #"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(117, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Date"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.AutoRefresh)
        Me.TabPage2.Controls.Add(Me.findpassname)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.findvoch)
        Me.TabPage2.Controls.Add(Me.FindNow)
        Me.TabPage2.Controls.Add(Me.FindGrid)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(780, 354)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "List-View"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'AutoRefresh
        '
        Me.AutoRefresh.AutoSize = True
        Me.AutoRefresh.Location = New System.Drawing.Point(683, 6)
        Me.AutoRefresh.Name = "AutoRefresh"
        Me.AutoRefresh.Size = New System.Drawing.Size(85, 17)
        Me.AutoRefresh.TabIndex = 66
        Me.AutoRefresh.Text = "Auto Search"
        Me.AutoRefresh.UseVisualStyleBackColor = True
        '
        'findpassname
        '
        Me.findpassname.BackColor = System.Drawing.Color.LightYellow
        Me.findpassname.ForeColor = System.Drawing.Color.DarkGreen
        Me.findpassname.Location = New System.Drawing.Point(254, 26)
        Me.findpassname.MaxLength = 0
        Me.findpassname.Name = "findpassname"
        Me.findpassname.Size = New System.Drawing.Size(390, 20)
        Me.findpassname.TabIndex = 62
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(251, 10)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 13)
        Me.Label19.TabIndex = 61
        Me.Label19.Text = "Remarks"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(68, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 13)
        Me.Label15.TabIndex = 57
        Me.Label15.Text = "Document #"
        '
        'findvoch
        '
        Me.findvoch.BackColor = System.Drawing.Color.LightYellow
        Me.findvoch.ForeColor = System.Drawing.Color.DarkGreen
        Me.findvoch.Location = New System.Drawing.Point(56, 26)
        Me.findvoch.MaxLength = 0
        Me.findvoch.Name = "findvoch"
        Me.findvoch.Size = New System.Drawing.Size(117, 20)
        Me.findvoch.TabIndex = 56
        '
        'FindNow
        '
        Me.FindNow.Location = New System.Drawing.Point(683, 25)
        Me.FindNow.Name = "FindNow"
        Me.FindNow.Size = New System.Drawing.Size(66, 25)
        Me.FindNow.TabIndex = 54
        Me.FindNow.Text = "Find &Now"
        Me.FindNow.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.FindNow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.FindNow.UseVisualStyleBackColor = True
        '
        'FindGrid
        '
        Me.FindGrid.AllowUserToAddRows = False
        Me.FindGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FindGrid.Location = New System.Drawing.Point(5, 50)
        Me.FindGrid.Name = "FindGrid"
        Me.FindGrid.Size = New System.Drawing.Size(768, 299)
        Me.FindGrid.TabIndex = 2
        '
        'DMUpdtDocs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(804, 442)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.lblLine)
        Me.Controls.Add(Me.ToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "DMUpdtDocs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.FindGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdRev As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdExt As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents txtMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdEdt As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents isCancel As System.Windows.Forms.Label
    Friend WithEvents vochdate As System.Windows.Forms.DateTimePicker
    Friend WithEvents vochtype As System.Windows.Forms.TextBox
    Friend WithEvents vochno As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cmdPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FindGrid As System.Windows.Forms.DataGridView
    Friend WithEvents FindNow As System.Windows.Forms.Button
    Friend WithEvents linkvochno As System.Windows.Forms.TextBox
    Friend WithEvents findvoch As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents remarks As System.Windows.Forms.TextBox
    Friend WithEvents AutoRefresh As System.Windows.Forms.CheckBox
    Friend WithEvents findpassname As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdView As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents docname As System.Windows.Forms.TextBox
    Friend WithEvents PickFile As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents brancode As System.Windows.Forms.TextBox
    Friend WithEvents cmdSwBranch As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator

End Class
