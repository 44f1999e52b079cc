<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStart
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStart))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnInfo = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnFirmware = New System.Windows.Forms.ToolStripButton()
        Me.btnErrorList = New System.Windows.Forms.ToolStripButton()
        Me.btnManual = New System.Windows.Forms.ToolStripButton()
        Me.btnLog = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnEnde = New System.Windows.Forms.ToolStripButton()
        Me.Comm1 = New System.IO.Ports.SerialPort(Me.components)
        Me.tabTerminal = New System.Windows.Forms.TabPage()
        Me.optDarstellungA = New System.Windows.Forms.RadioButton()
        Me.optDarstellungN = New System.Windows.Forms.RadioButton()
        Me.cmdDiagnose = New System.Windows.Forms.Button()
        Me.cmdTextClear = New System.Windows.Forms.Button()
        Me.txtLCD = New System.Windows.Forms.ListBox()
        Me.tabParam = New System.Windows.Forms.TabPage()
        Me.pnlFirmware = New System.Windows.Forms.Panel()
        Me.lblTypzahl = New System.Windows.Forms.Label()
        Me.lblFirmNach = New System.Windows.Forms.Label()
        Me.lblFirmVor = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblCheck = New System.Windows.Forms.Label()
        Me.lblFirm = New System.Windows.Forms.Label()
        Me.lblSoft = New System.Windows.Forms.Label()
        Me.lblTyp = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblDateiname = New System.Windows.Forms.Label()
        Me.btnParamdateiSpeichern = New System.Windows.Forms.Button()
        Me.btnParamdateiLesen = New System.Windows.Forms.Button()
        Me.btnParamWrite = New System.Windows.Forms.Button()
        Me.btnParamRead = New System.Windows.Forms.Button()
        Me.btnProg = New System.Windows.Forms.Button()
        Me.dgvParameter = New System.Windows.Forms.DataGridView()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bytes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ofdParamFile = New System.Windows.Forms.OpenFileDialog()
        Me.sfdParamFile = New System.Windows.Forms.SaveFileDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.timRec = New System.Windows.Forms.Timer(Me.components)
        Me.timZeit = New System.Windows.Forms.Timer(Me.components)
        Me.sbrStatus = New System.Windows.Forms.StatusStrip()
        Me.sbrCom = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbrMeldung = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbrTime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbrDauer = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtSerial = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picOpen = New System.Windows.Forms.PictureBox()
        Me.btnNewPort = New System.Windows.Forms.Button()
        Me.btnComClose = New System.Windows.Forms.Button()
        Me.btnComOpen = New System.Windows.Forms.Button()
        Me.Label1_Stop = New System.Windows.Forms.Label()
        Me.Label1_Parity = New System.Windows.Forms.Label()
        Me.cboStopBits = New System.Windows.Forms.ComboBox()
        Me.cboParity = New System.Windows.Forms.ComboBox()
        Me.cboHandshake = New System.Windows.Forms.ComboBox()
        Me.cboDataBits = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblDefault = New System.Windows.Forms.Label()
        Me.cboBaudRate = New System.Windows.Forms.ComboBox()
        Me.Label_Baud = New System.Windows.Forms.Label()
        Me.cboComPort = New System.Windows.Forms.ComboBox()
        Me.Label_port = New System.Windows.Forms.Label()
        Me.ImageList16 = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolStrip1.SuspendLayout()
        Me.tabTerminal.SuspendLayout()
        Me.tabParam.SuspendLayout()
        Me.pnlFirmware.SuspendLayout()
        CType(Me.dgvParameter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.sbrStatus.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.picOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnInfo, Me.btnPrint, Me.btnFirmware, Me.btnErrorList, Me.btnManual, Me.btnLog, Me.ToolStripSeparator1, Me.btnEnde})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(796, 71)
        Me.ToolStrip1.TabIndex = 15
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnInfo
        '
        Me.btnInfo.AutoSize = False
        Me.btnInfo.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInfo.Image = CType(resources.GetObject("btnInfo.Image"), System.Drawing.Image)
        Me.btnInfo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Size = New System.Drawing.Size(100, 60)
        Me.btnInfo.Text = "&Info"
        Me.btnInfo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnInfo.ToolTipText = "Info about software"
        '
        'btnPrint
        '
        Me.btnPrint.AutoSize = False
        Me.btnPrint.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(100, 60)
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.ToolTipText = "Print parameter file"
        '
        'btnFirmware
        '
        Me.btnFirmware.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.btnFirmware.Image = CType(resources.GetObject("btnFirmware.Image"), System.Drawing.Image)
        Me.btnFirmware.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFirmware.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFirmware.Name = "btnFirmware"
        Me.btnFirmware.Size = New System.Drawing.Size(99, 68)
        Me.btnFirmware.Text = "&Firmware"
        Me.btnFirmware.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFirmware.ToolTipText = "Shows firmware data"
        '
        'btnErrorList
        '
        Me.btnErrorList.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.btnErrorList.Image = CType(resources.GetObject("btnErrorList.Image"), System.Drawing.Image)
        Me.btnErrorList.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnErrorList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnErrorList.Name = "btnErrorList"
        Me.btnErrorList.Size = New System.Drawing.Size(107, 68)
        Me.btnErrorList.Text = "&Error List  "
        Me.btnErrorList.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnErrorList.ToolTipText = "Shows error list"
        '
        'btnManual
        '
        Me.btnManual.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.btnManual.Image = CType(resources.GetObject("btnManual.Image"), System.Drawing.Image)
        Me.btnManual.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnManual.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnManual.Name = "btnManual"
        Me.btnManual.Size = New System.Drawing.Size(118, 68)
        Me.btnManual.Text = "&Manual"
        Me.btnManual.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnLog
        '
        Me.btnLog.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.btnLog.Image = CType(resources.GetObject("btnLog.Image"), System.Drawing.Image)
        Me.btnLog.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(83, 68)
        Me.btnLog.Text = "&Log"
        Me.btnLog.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.AutoSize = False
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(20, 60)
        '
        'btnEnde
        '
        Me.btnEnde.AutoSize = False
        Me.btnEnde.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnde.Image = CType(resources.GetObject("btnEnde.Image"), System.Drawing.Image)
        Me.btnEnde.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnEnde.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEnde.Name = "btnEnde"
        Me.btnEnde.Size = New System.Drawing.Size(100, 60)
        Me.btnEnde.Text = "&Quit"
        Me.btnEnde.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEnde.ToolTipText = "Quit"
        '
        'Comm1
        '
        Me.Comm1.BaudRate = 19200
        Me.Comm1.DtrEnable = True
        Me.Comm1.Parity = System.IO.Ports.Parity.Even
        Me.Comm1.ReadBufferSize = 2048
        Me.Comm1.ReadTimeout = 2000
        Me.Comm1.RtsEnable = True
        Me.Comm1.WriteBufferSize = 1024
        Me.Comm1.WriteTimeout = 2000
        '
        'tabTerminal
        '
        Me.tabTerminal.BackColor = System.Drawing.SystemColors.Control
        Me.tabTerminal.Controls.Add(Me.optDarstellungA)
        Me.tabTerminal.Controls.Add(Me.optDarstellungN)
        Me.tabTerminal.Controls.Add(Me.cmdDiagnose)
        Me.tabTerminal.Controls.Add(Me.cmdTextClear)
        Me.tabTerminal.Controls.Add(Me.txtLCD)
        Me.tabTerminal.ImageIndex = 11
        Me.tabTerminal.Location = New System.Drawing.Point(4, 52)
        Me.tabTerminal.Name = "tabTerminal"
        Me.tabTerminal.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTerminal.Size = New System.Drawing.Size(777, 436)
        Me.tabTerminal.TabIndex = 1
        Me.tabTerminal.Text = "Terminal   "
        '
        'optDarstellungA
        '
        Me.optDarstellungA.AutoSize = True
        Me.optDarstellungA.Location = New System.Drawing.Point(533, 24)
        Me.optDarstellungA.Name = "optDarstellungA"
        Me.optDarstellungA.Size = New System.Drawing.Size(116, 21)
        Me.optDarstellungA.TabIndex = 23
        Me.optDarstellungA.Text = "ASCII Notation"
        Me.optDarstellungA.UseVisualStyleBackColor = True
        '
        'optDarstellungN
        '
        Me.optDarstellungN.AutoSize = True
        Me.optDarstellungN.Checked = True
        Me.optDarstellungN.Location = New System.Drawing.Point(533, 7)
        Me.optDarstellungN.Name = "optDarstellungN"
        Me.optDarstellungN.Size = New System.Drawing.Size(141, 21)
        Me.optDarstellungN.TabIndex = 22
        Me.optDarstellungN.TabStop = True
        Me.optDarstellungN.Text = "Standard Notation"
        Me.optDarstellungN.UseVisualStyleBackColor = True
        '
        'cmdDiagnose
        '
        Me.cmdDiagnose.BackColor = System.Drawing.Color.White
        Me.cmdDiagnose.Image = CType(resources.GetObject("cmdDiagnose.Image"), System.Drawing.Image)
        Me.cmdDiagnose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDiagnose.Location = New System.Drawing.Point(152, 6)
        Me.cmdDiagnose.Name = "cmdDiagnose"
        Me.cmdDiagnose.Size = New System.Drawing.Size(140, 45)
        Me.cmdDiagnose.TabIndex = 21
        Me.cmdDiagnose.Text = "Monitor Start"
        Me.cmdDiagnose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDiagnose.UseVisualStyleBackColor = False
        '
        'cmdTextClear
        '
        Me.cmdTextClear.BackColor = System.Drawing.Color.White
        Me.cmdTextClear.Image = CType(resources.GetObject("cmdTextClear.Image"), System.Drawing.Image)
        Me.cmdTextClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTextClear.Location = New System.Drawing.Point(6, 6)
        Me.cmdTextClear.Name = "cmdTextClear"
        Me.cmdTextClear.Size = New System.Drawing.Size(138, 45)
        Me.cmdTextClear.TabIndex = 20
        Me.cmdTextClear.Text = "Clear Text "
        Me.cmdTextClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTextClear.UseVisualStyleBackColor = False
        '
        'txtLCD
        '
        Me.txtLCD.BackColor = System.Drawing.Color.Azure
        Me.txtLCD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLCD.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLCD.FormattingEnabled = True
        Me.txtLCD.ItemHeight = 16
        Me.txtLCD.Items.AddRange(New Object() {"Zeile 1  0         0         0         0         0         0         0         0", "", "", "", "", "", "", "", "", "Zeile 10", "", "", "", "", "", "", "", "", "", "Zeile20", "", "", "", "", "Zeile25"})
        Me.txtLCD.Location = New System.Drawing.Point(3, 57)
        Me.txtLCD.MinimumSize = New System.Drawing.Size(3, 0)
        Me.txtLCD.Name = "txtLCD"
        Me.txtLCD.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.txtLCD.Size = New System.Drawing.Size(714, 400)
        Me.txtLCD.TabIndex = 19
        '
        'tabParam
        '
        Me.tabParam.BackColor = System.Drawing.SystemColors.Control
        Me.tabParam.Controls.Add(Me.pnlFirmware)
        Me.tabParam.Controls.Add(Me.lblDateiname)
        Me.tabParam.Controls.Add(Me.btnParamdateiSpeichern)
        Me.tabParam.Controls.Add(Me.btnParamdateiLesen)
        Me.tabParam.Controls.Add(Me.btnParamWrite)
        Me.tabParam.Controls.Add(Me.btnParamRead)
        Me.tabParam.Controls.Add(Me.btnProg)
        Me.tabParam.Controls.Add(Me.dgvParameter)
        Me.tabParam.ImageIndex = 5
        Me.tabParam.Location = New System.Drawing.Point(4, 52)
        Me.tabParam.Name = "tabParam"
        Me.tabParam.Padding = New System.Windows.Forms.Padding(3)
        Me.tabParam.Size = New System.Drawing.Size(777, 436)
        Me.tabParam.TabIndex = 0
        Me.tabParam.Text = "Parameter   "
        '
        'pnlFirmware
        '
        Me.pnlFirmware.AutoScrollMargin = New System.Drawing.Size(2, 2)
        Me.pnlFirmware.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFirmware.Controls.Add(Me.lblTypzahl)
        Me.pnlFirmware.Controls.Add(Me.lblFirmNach)
        Me.pnlFirmware.Controls.Add(Me.lblFirmVor)
        Me.pnlFirmware.Controls.Add(Me.btnOK)
        Me.pnlFirmware.Controls.Add(Me.lblCheck)
        Me.pnlFirmware.Controls.Add(Me.lblFirm)
        Me.pnlFirmware.Controls.Add(Me.lblSoft)
        Me.pnlFirmware.Controls.Add(Me.lblTyp)
        Me.pnlFirmware.Controls.Add(Me.Label4)
        Me.pnlFirmware.Controls.Add(Me.Label3)
        Me.pnlFirmware.Controls.Add(Me.Label2)
        Me.pnlFirmware.Controls.Add(Me.Label5)
        Me.pnlFirmware.Location = New System.Drawing.Point(465, 104)
        Me.pnlFirmware.Name = "pnlFirmware"
        Me.pnlFirmware.Size = New System.Drawing.Size(355, 247)
        Me.pnlFirmware.TabIndex = 20
        '
        'lblTypzahl
        '
        Me.lblTypzahl.AutoSize = True
        Me.lblTypzahl.Location = New System.Drawing.Point(320, 30)
        Me.lblTypzahl.Name = "lblTypzahl"
        Me.lblTypzahl.Size = New System.Drawing.Size(16, 17)
        Me.lblTypzahl.TabIndex = 23
        Me.lblTypzahl.Text = "0"
        Me.lblTypzahl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblTypzahl.Visible = False
        '
        'lblFirmNach
        '
        Me.lblFirmNach.AutoSize = True
        Me.lblFirmNach.Location = New System.Drawing.Point(335, 97)
        Me.lblFirmNach.Name = "lblFirmNach"
        Me.lblFirmNach.Size = New System.Drawing.Size(16, 17)
        Me.lblFirmNach.TabIndex = 22
        Me.lblFirmNach.Text = "0"
        Me.lblFirmNach.Visible = False
        '
        'lblFirmVor
        '
        Me.lblFirmVor.AutoSize = True
        Me.lblFirmVor.Location = New System.Drawing.Point(335, 71)
        Me.lblFirmVor.Name = "lblFirmVor"
        Me.lblFirmVor.Size = New System.Drawing.Size(16, 17)
        Me.lblFirmVor.TabIndex = 21
        Me.lblFirmVor.Text = "0"
        Me.lblFirmVor.Visible = False
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(143, 174)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(170, 43)
        Me.btnOK.TabIndex = 20
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblCheck
        '
        Me.lblCheck.BackColor = System.Drawing.Color.White
        Me.lblCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheck.ForeColor = System.Drawing.Color.Navy
        Me.lblCheck.Location = New System.Drawing.Point(141, 120)
        Me.lblCheck.Name = "lblCheck"
        Me.lblCheck.Size = New System.Drawing.Size(173, 20)
        Me.lblCheck.TabIndex = 19
        '
        'lblFirm
        '
        Me.lblFirm.BackColor = System.Drawing.Color.White
        Me.lblFirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirm.ForeColor = System.Drawing.Color.Navy
        Me.lblFirm.Location = New System.Drawing.Point(141, 90)
        Me.lblFirm.Name = "lblFirm"
        Me.lblFirm.Size = New System.Drawing.Size(173, 20)
        Me.lblFirm.TabIndex = 18
        '
        'lblSoft
        '
        Me.lblSoft.BackColor = System.Drawing.Color.White
        Me.lblSoft.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoft.ForeColor = System.Drawing.Color.Navy
        Me.lblSoft.Location = New System.Drawing.Point(141, 60)
        Me.lblSoft.Name = "lblSoft"
        Me.lblSoft.Size = New System.Drawing.Size(173, 20)
        Me.lblSoft.TabIndex = 17
        '
        'lblTyp
        '
        Me.lblTyp.BackColor = System.Drawing.Color.White
        Me.lblTyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTyp.ForeColor = System.Drawing.Color.Navy
        Me.lblTyp.Location = New System.Drawing.Point(141, 30)
        Me.lblTyp.Name = "lblTyp"
        Me.lblTyp.Size = New System.Drawing.Size(173, 20)
        Me.lblTyp.TabIndex = 16
        Me.lblTyp.Text = "Cynonor - Standard"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(36, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 20)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Checksum:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(24, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 20)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Firmware V.:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(14, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 20)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Parameter V.:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(81, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 20)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Type:"
        '
        'lblDateiname
        '
        Me.lblDateiname.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateiname.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDateiname.Location = New System.Drawing.Point(175, 6)
        Me.lblDateiname.Name = "lblDateiname"
        Me.lblDateiname.Size = New System.Drawing.Size(594, 16)
        Me.lblDateiname.TabIndex = 34
        Me.lblDateiname.Text = "New.ini"
        Me.lblDateiname.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnParamdateiSpeichern
        '
        Me.btnParamdateiSpeichern.BackColor = System.Drawing.Color.White
        Me.btnParamdateiSpeichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnParamdateiSpeichern.Image = CType(resources.GetObject("btnParamdateiSpeichern.Image"), System.Drawing.Image)
        Me.btnParamdateiSpeichern.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnParamdateiSpeichern.Location = New System.Drawing.Point(1, 341)
        Me.btnParamdateiSpeichern.Name = "btnParamdateiSpeichern"
        Me.btnParamdateiSpeichern.Size = New System.Drawing.Size(166, 78)
        Me.btnParamdateiSpeichern.TabIndex = 33
        Me.btnParamdateiSpeichern.TabStop = False
        Me.btnParamdateiSpeichern.Text = "&Save Params to PC"
        Me.btnParamdateiSpeichern.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnParamdateiSpeichern.UseVisualStyleBackColor = False
        '
        'btnParamdateiLesen
        '
        Me.btnParamdateiLesen.BackColor = System.Drawing.Color.White
        Me.btnParamdateiLesen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnParamdateiLesen.Image = CType(resources.GetObject("btnParamdateiLesen.Image"), System.Drawing.Image)
        Me.btnParamdateiLesen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnParamdateiLesen.Location = New System.Drawing.Point(1, 262)
        Me.btnParamdateiLesen.Name = "btnParamdateiLesen"
        Me.btnParamdateiLesen.Size = New System.Drawing.Size(166, 78)
        Me.btnParamdateiLesen.TabIndex = 32
        Me.btnParamdateiLesen.TabStop = False
        Me.btnParamdateiLesen.Text = "&Load Params from PC"
        Me.btnParamdateiLesen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnParamdateiLesen.UseVisualStyleBackColor = False
        '
        'btnParamWrite
        '
        Me.btnParamWrite.BackColor = System.Drawing.Color.White
        Me.btnParamWrite.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnParamWrite.Image = CType(resources.GetObject("btnParamWrite.Image"), System.Drawing.Image)
        Me.btnParamWrite.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnParamWrite.Location = New System.Drawing.Point(1, 104)
        Me.btnParamWrite.Name = "btnParamWrite"
        Me.btnParamWrite.Size = New System.Drawing.Size(166, 78)
        Me.btnParamWrite.TabIndex = 31
        Me.btnParamWrite.TabStop = False
        Me.btnParamWrite.Text = "&Write Uro-Paras"
        Me.btnParamWrite.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnParamWrite.UseVisualStyleBackColor = False
        '
        'btnParamRead
        '
        Me.btnParamRead.BackColor = System.Drawing.Color.White
        Me.btnParamRead.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnParamRead.Image = CType(resources.GetObject("btnParamRead.Image"), System.Drawing.Image)
        Me.btnParamRead.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnParamRead.Location = New System.Drawing.Point(1, 25)
        Me.btnParamRead.Name = "btnParamRead"
        Me.btnParamRead.Size = New System.Drawing.Size(166, 78)
        Me.btnParamRead.TabIndex = 30
        Me.btnParamRead.TabStop = False
        Me.btnParamRead.Text = "&Read URO Params"
        Me.btnParamRead.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnParamRead.UseVisualStyleBackColor = False
        '
        'btnProg
        '
        Me.btnProg.BackColor = System.Drawing.Color.White
        Me.btnProg.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProg.Image = CType(resources.GetObject("btnProg.Image"), System.Drawing.Image)
        Me.btnProg.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnProg.Location = New System.Drawing.Point(1, 183)
        Me.btnProg.Name = "btnProg"
        Me.btnProg.Size = New System.Drawing.Size(166, 78)
        Me.btnProg.TabIndex = 29
        Me.btnProg.TabStop = False
        Me.btnProg.Text = "PROG EEPROM"
        Me.btnProg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnProg.UseVisualStyleBackColor = False
        '
        'dgvParameter
        '
        Me.dgvParameter.AllowUserToAddRows = False
        Me.dgvParameter.AllowUserToDeleteRows = False
        Me.dgvParameter.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllHeaders
        Me.dgvParameter.BackgroundColor = System.Drawing.Color.White
        Me.dgvParameter.ColumnHeadersHeight = 22
        Me.dgvParameter.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.Value, Me.Bytes})
        Me.dgvParameter.Location = New System.Drawing.Point(168, 25)
        Me.dgvParameter.Name = "dgvParameter"
        Me.dgvParameter.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dgvParameter.Size = New System.Drawing.Size(591, 394)
        Me.dgvParameter.TabIndex = 19
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.HotTrack
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column3.HeaderText = "Name"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 170
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Navy
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn5.HeaderText = "Min"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Width = 41
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn6.HeaderText = "Max"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 90
        '
        'Value
        '
        Me.Value.HeaderText = "Value"
        Me.Value.Name = "Value"
        '
        'Bytes
        '
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Bytes.DefaultCellStyle = DataGridViewCellStyle3
        Me.Bytes.HeaderText = "Bytes"
        Me.Bytes.Name = "Bytes"
        Me.Bytes.ReadOnly = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabParam)
        Me.TabControl1.Controls.Add(Me.tabTerminal)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.ItemSize = New System.Drawing.Size(113, 48)
        Me.TabControl1.Location = New System.Drawing.Point(1, 74)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(785, 492)
        Me.TabControl1.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "LedGrn.gif")
        Me.ImageList1.Images.SetKeyName(1, "LedRot.gif")
        Me.ImageList1.Images.SetKeyName(2, "Aus48.ico")
        Me.ImageList1.Images.SetKeyName(3, "Back48.ico")
        Me.ImageList1.Images.SetKeyName(4, "Clear48.ico")
        Me.ImageList1.Images.SetKeyName(5, "Default48.ico")
        Me.ImageList1.Images.SetKeyName(6, "Download48.ico")
        Me.ImageList1.Images.SetKeyName(7, "LogOff.ico")
        Me.ImageList1.Images.SetKeyName(8, "ModCabel.ico")
        Me.ImageList1.Images.SetKeyName(9, "Stop48.ico")
        Me.ImageList1.Images.SetKeyName(10, "Default_Document.ico")
        Me.ImageList1.Images.SetKeyName(11, "Computer.ico")
        Me.ImageList1.Images.SetKeyName(12, "LCMillelinks.ico")
        Me.ImageList1.Images.SetKeyName(13, "uroview.gif")
        Me.ImageList1.Images.SetKeyName(14, "Back48.ico")
        '
        'Timer1
        '
        '
        'ofdParamFile
        '
        Me.ofdParamFile.FileName = "*.*"
        Me.ofdParamFile.Filter = "Param-Datei|*.par|Alle Dateien|*.*"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintDocument1
        '
        '
        'timRec
        '
        '
        'sbrStatus
        '
        Me.sbrStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbrCom, Me.sbrMeldung, Me.sbrTime, Me.sbrDauer})
        Me.sbrStatus.Location = New System.Drawing.Point(0, 566)
        Me.sbrStatus.Name = "sbrStatus"
        Me.sbrStatus.Size = New System.Drawing.Size(796, 24)
        Me.sbrStatus.TabIndex = 16
        Me.sbrStatus.Text = "Status"
        '
        'sbrCom
        '
        Me.sbrCom.AutoSize = False
        Me.sbrCom.Image = CType(resources.GetObject("sbrCom.Image"), System.Drawing.Image)
        Me.sbrCom.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.sbrCom.Name = "sbrCom"
        Me.sbrCom.Size = New System.Drawing.Size(276, 19)
        Me.sbrCom.Text = "Angeschlossene Schnittstelle"
        '
        'sbrMeldung
        '
        Me.sbrMeldung.AutoSize = False
        Me.sbrMeldung.BackColor = System.Drawing.SystemColors.Control
        Me.sbrMeldung.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbrMeldung.Name = "sbrMeldung"
        Me.sbrMeldung.Size = New System.Drawing.Size(360, 19)
        Me.sbrMeldung.Text = "Meldung"
        '
        'sbrTime
        '
        Me.sbrTime.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.sbrTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.sbrTime.Name = "sbrTime"
        Me.sbrTime.Size = New System.Drawing.Size(29, 19)
        Me.sbrTime.Text = "Time"
        Me.sbrTime.ToolTipText = "Current Time"
        '
        'sbrDauer
        '
        Me.sbrDauer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.sbrDauer.Name = "sbrDauer"
        Me.sbrDauer.Size = New System.Drawing.Size(30, 19)
        Me.sbrDauer.Text = "Date"
        Me.sbrDauer.ToolTipText = "Current Date"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.txtSerial)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.picOpen)
        Me.Panel2.Controls.Add(Me.btnNewPort)
        Me.Panel2.Controls.Add(Me.btnComClose)
        Me.Panel2.Controls.Add(Me.btnComOpen)
        Me.Panel2.Controls.Add(Me.Label1_Stop)
        Me.Panel2.Controls.Add(Me.Label1_Parity)
        Me.Panel2.Controls.Add(Me.cboStopBits)
        Me.Panel2.Controls.Add(Me.cboParity)
        Me.Panel2.Controls.Add(Me.cboHandshake)
        Me.Panel2.Controls.Add(Me.cboDataBits)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.lblDefault)
        Me.Panel2.Controls.Add(Me.cboBaudRate)
        Me.Panel2.Controls.Add(Me.Label_Baud)
        Me.Panel2.Controls.Add(Me.cboComPort)
        Me.Panel2.Controls.Add(Me.Label_port)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 502)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(796, 64)
        Me.Panel2.TabIndex = 17
        '
        'txtSerial
        '
        Me.txtSerial.Location = New System.Drawing.Point(615, 6)
        Me.txtSerial.Multiline = True
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.Size = New System.Drawing.Size(166, 55)
        Me.txtSerial.TabIndex = 79
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label1.Location = New System.Drawing.Point(20, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 78
        Me.Label1.Text = "Default setting: "
        '
        'picOpen
        '
        Me.picOpen.BackColor = System.Drawing.SystemColors.Control
        Me.picOpen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picOpen.InitialImage = CType(resources.GetObject("picOpen.InitialImage"), System.Drawing.Image)
        Me.picOpen.Location = New System.Drawing.Point(578, 6)
        Me.picOpen.Name = "picOpen"
        Me.picOpen.Size = New System.Drawing.Size(17, 17)
        Me.picOpen.TabIndex = 77
        Me.picOpen.TabStop = False
        '
        'btnNewPort
        '
        Me.btnNewPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewPort.Location = New System.Drawing.Point(417, 6)
        Me.btnNewPort.Name = "btnNewPort"
        Me.btnNewPort.Size = New System.Drawing.Size(53, 38)
        Me.btnNewPort.TabIndex = 74
        Me.btnNewPort.TabStop = False
        Me.btnNewPort.Text = "New Port"
        Me.btnNewPort.UseVisualStyleBackColor = True
        '
        'btnComClose
        '
        Me.btnComClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComClose.Location = New System.Drawing.Point(523, 6)
        Me.btnComClose.Name = "btnComClose"
        Me.btnComClose.Size = New System.Drawing.Size(53, 38)
        Me.btnComClose.TabIndex = 76
        Me.btnComClose.TabStop = False
        Me.btnComClose.Text = "Close Port"
        Me.btnComClose.UseVisualStyleBackColor = True
        '
        'btnComOpen
        '
        Me.btnComOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComOpen.Location = New System.Drawing.Point(470, 6)
        Me.btnComOpen.Name = "btnComOpen"
        Me.btnComOpen.Size = New System.Drawing.Size(53, 38)
        Me.btnComOpen.TabIndex = 75
        Me.btnComOpen.TabStop = False
        Me.btnComOpen.Text = "Open Port"
        Me.btnComOpen.UseVisualStyleBackColor = True
        '
        'Label1_Stop
        '
        Me.Label1_Stop.AutoSize = True
        Me.Label1_Stop.Location = New System.Drawing.Point(276, 5)
        Me.Label1_Stop.Name = "Label1_Stop"
        Me.Label1_Stop.Size = New System.Drawing.Size(49, 13)
        Me.Label1_Stop.TabIndex = 73
        Me.Label1_Stop.Text = "Stop-Bits"
        '
        'Label1_Parity
        '
        Me.Label1_Parity.AutoSize = True
        Me.Label1_Parity.Location = New System.Drawing.Point(215, 5)
        Me.Label1_Parity.Name = "Label1_Parity"
        Me.Label1_Parity.Size = New System.Drawing.Size(33, 13)
        Me.Label1_Parity.TabIndex = 72
        Me.Label1_Parity.Text = "Parity"
        '
        'cboStopBits
        '
        Me.cboStopBits.FormattingEnabled = True
        Me.cboStopBits.Items.AddRange(New Object() {"None", "1", "2"})
        Me.cboStopBits.Location = New System.Drawing.Point(276, 20)
        Me.cboStopBits.Name = "cboStopBits"
        Me.cboStopBits.Size = New System.Drawing.Size(44, 21)
        Me.cboStopBits.TabIndex = 5
        Me.cboStopBits.TabStop = False
        '
        'cboParity
        '
        Me.cboParity.FormattingEnabled = True
        Me.cboParity.Items.AddRange(New Object() {"None", "Even", "Odd", "Mark", "Space"})
        Me.cboParity.Location = New System.Drawing.Point(204, 20)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(64, 21)
        Me.cboParity.TabIndex = 4
        Me.cboParity.TabStop = False
        '
        'cboHandshake
        '
        Me.cboHandshake.BackColor = System.Drawing.Color.White
        Me.cboHandshake.FormattingEnabled = True
        Me.cboHandshake.Items.AddRange(New Object() {"None", "XOn/XOff", "RequToSend", "RTS+XOnOff"})
        Me.cboHandshake.Location = New System.Drawing.Point(322, 20)
        Me.cboHandshake.Name = "cboHandshake"
        Me.cboHandshake.Size = New System.Drawing.Size(91, 21)
        Me.cboHandshake.TabIndex = 6
        Me.cboHandshake.TabStop = False
        '
        'cboDataBits
        '
        Me.cboDataBits.FormattingEnabled = True
        Me.cboDataBits.Items.AddRange(New Object() {"7", "8", "9"})
        Me.cboDataBits.Location = New System.Drawing.Point(157, 21)
        Me.cboDataBits.Name = "cboDataBits"
        Me.cboDataBits.Size = New System.Drawing.Size(44, 21)
        Me.cboDataBits.TabIndex = 3
        Me.cboDataBits.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(331, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(62, 13)
        Me.Label10.TabIndex = 55
        Me.Label10.Text = "Handshake"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(163, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(30, 13)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "Data"
        '
        'lblDefault
        '
        Me.lblDefault.AutoSize = True
        Me.lblDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefault.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblDefault.Location = New System.Drawing.Point(107, 45)
        Me.lblDefault.Name = "lblDefault"
        Me.lblDefault.Size = New System.Drawing.Size(112, 13)
        Me.lblDefault.TabIndex = 51
        Me.lblDefault.Text = "19200, N, 8, 1, NONE"
        '
        'cboBaudRate
        '
        Me.cboBaudRate.FormattingEnabled = True
        Me.cboBaudRate.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        Me.cboBaudRate.Location = New System.Drawing.Point(83, 21)
        Me.cboBaudRate.Name = "cboBaudRate"
        Me.cboBaudRate.Size = New System.Drawing.Size(66, 21)
        Me.cboBaudRate.TabIndex = 2
        Me.cboBaudRate.TabStop = False
        '
        'Label_Baud
        '
        Me.Label_Baud.AutoSize = True
        Me.Label_Baud.Location = New System.Drawing.Point(90, 5)
        Me.Label_Baud.Name = "Label_Baud"
        Me.Label_Baud.Size = New System.Drawing.Size(32, 13)
        Me.Label_Baud.TabIndex = 17
        Me.Label_Baud.Text = "Baud"
        '
        'cboComPort
        '
        Me.cboComPort.FormattingEnabled = True
        Me.cboComPort.Items.AddRange(New Object() {"COM1", "COM2", "COM3", "COM4"})
        Me.cboComPort.Location = New System.Drawing.Point(10, 21)
        Me.cboComPort.Name = "cboComPort"
        Me.cboComPort.Size = New System.Drawing.Size(65, 21)
        Me.cboComPort.TabIndex = 1
        Me.cboComPort.TabStop = False
        '
        'Label_port
        '
        Me.Label_port.AutoSize = True
        Me.Label_port.Location = New System.Drawing.Point(20, 5)
        Me.Label_port.Name = "Label_port"
        Me.Label_port.Size = New System.Drawing.Size(32, 13)
        Me.Label_port.TabIndex = 15
        Me.Label_port.Text = "Port :"
        '
        'ImageList16
        '
        Me.ImageList16.ImageStream = CType(resources.GetObject("ImageList16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList16.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList16.Images.SetKeyName(0, "LedGrn.gif")
        Me.ImageList16.Images.SetKeyName(1, "LedRot.gif")
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "L:\Entwickl.ung\Net\ServTool\08\SERVTOOL-HELP\ServTool05.HTML"
        '
        'frmStart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(796, 590)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.sbrStatus)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.KeyPreview = True
        Me.Name = "frmStart"
        Me.Text = "UROMAT 3000 Service Tool"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.tabTerminal.ResumeLayout(False)
        Me.tabTerminal.PerformLayout()
        Me.tabParam.ResumeLayout(False)
        Me.pnlFirmware.ResumeLayout(False)
        Me.pnlFirmware.PerformLayout()
        CType(Me.dgvParameter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.sbrStatus.ResumeLayout(False)
        Me.sbrStatus.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.picOpen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnInfo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEnde As System.Windows.Forms.ToolStripButton
    Friend WithEvents Comm1 As System.IO.Ports.SerialPort
    Friend WithEvents tabTerminal As System.Windows.Forms.TabPage
    Friend WithEvents tabParam As System.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ofdParamFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfdParamFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents dgvParameter As System.Windows.Forms.DataGridView
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Value As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Bytes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents optDarstellungA As System.Windows.Forms.RadioButton
    Friend WithEvents optDarstellungN As System.Windows.Forms.RadioButton
    Friend WithEvents cmdDiagnose As System.Windows.Forms.Button
    Friend WithEvents cmdTextClear As System.Windows.Forms.Button
    Friend WithEvents txtLCD As System.Windows.Forms.ListBox
    Friend WithEvents btnParamdateiSpeichern As System.Windows.Forms.Button
    Friend WithEvents btnParamdateiLesen As System.Windows.Forms.Button
    Friend WithEvents btnParamWrite As System.Windows.Forms.Button
    Friend WithEvents btnParamRead As System.Windows.Forms.Button
    Friend WithEvents btnProg As System.Windows.Forms.Button
    Friend WithEvents timRec As System.Windows.Forms.Timer
    Friend WithEvents timZeit As System.Windows.Forms.Timer
    Friend WithEvents sbrStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents sbrCom As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbrMeldung As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbrTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbrDauer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picOpen As System.Windows.Forms.PictureBox
    Friend WithEvents btnNewPort As System.Windows.Forms.Button
    Friend WithEvents btnComClose As System.Windows.Forms.Button
    Friend WithEvents btnComOpen As System.Windows.Forms.Button
    Friend WithEvents Label1_Stop As System.Windows.Forms.Label
    Friend WithEvents Label1_Parity As System.Windows.Forms.Label
    Friend WithEvents cboStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents cboHandshake As System.Windows.Forms.ComboBox
    Friend WithEvents cboDataBits As System.Windows.Forms.ComboBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblDefault As System.Windows.Forms.Label
    Friend WithEvents cboBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Baud As System.Windows.Forms.Label
    Friend WithEvents cboComPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label_port As System.Windows.Forms.Label
    Friend WithEvents lblDateiname As System.Windows.Forms.Label
    Friend WithEvents pnlFirmware As System.Windows.Forms.Panel
    Public WithEvents lblTypzahl As System.Windows.Forms.Label
    Friend WithEvents lblFirmNach As System.Windows.Forms.Label
    Friend WithEvents lblFirmVor As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblCheck As System.Windows.Forms.Label
    Friend WithEvents lblFirm As System.Windows.Forms.Label
    Friend WithEvents lblSoft As System.Windows.Forms.Label
    Friend WithEvents lblTyp As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ImageList16 As System.Windows.Forms.ImageList
    Friend WithEvents btnFirmware As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnErrorList As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnManual As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtSerial As System.Windows.Forms.TextBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents btnLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

End Class
