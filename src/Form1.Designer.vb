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
        Me.lblMTCURL = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblMTCagentaddress = New System.Windows.Forms.Label
        Me.lblMTCagentport = New System.Windows.Forms.Label
        Me.nudMTCagentport = New System.Windows.Forms.NumericUpDown
        Me.lblMTCitem01 = New System.Windows.Forms.Label
        Me.lblMTCitemValue01 = New System.Windows.Forms.Label
        Me.btnStart = New System.Windows.Forms.Button
        Me.btnStop = New System.Windows.Forms.Button
        Me.lblMTCitemValue02 = New System.Windows.Forms.Label
        Me.lblMTCitem02 = New System.Windows.Forms.Label
        Me.lblMTCitemValue03 = New System.Windows.Forms.Label
        Me.lblMTCitem03 = New System.Windows.Forms.Label
        Me.lblMTCitemValue04 = New System.Windows.Forms.Label
        Me.lblMTCitem04 = New System.Windows.Forms.Label
        Me.lblRefreshInterval = New System.Windows.Forms.Label
        Me.lblMTCitemValue05 = New System.Windows.Forms.Label
        Me.lblMTCitem05 = New System.Windows.Forms.Label
        Me.lblMTCitemValue06 = New System.Windows.Forms.Label
        Me.lblMTCitemValue07 = New System.Windows.Forms.Label
        Me.lblMTCitemValue08 = New System.Windows.Forms.Label
        Me.lblMTCitemValue09 = New System.Windows.Forms.Label
        Me.lblMTCitemValue10 = New System.Windows.Forms.Label
        Me.lblMTCitem06 = New System.Windows.Forms.Label
        Me.lblMTCitem07 = New System.Windows.Forms.Label
        Me.lblMTCitem08 = New System.Windows.Forms.Label
        Me.lblMTCitem09 = New System.Windows.Forms.Label
        Me.lblMTCitem10 = New System.Windows.Forms.Label
        Me.rtbInfo = New System.Windows.Forms.RichTextBox
        Me.txtMTCURL = New System.Windows.Forms.TextBox
        Me.lblMTCdevicename = New System.Windows.Forms.Label
        Me.rtbErrors = New System.Windows.Forms.RichTextBox
        Me.nudRefreshInterval = New System.Windows.Forms.NumericUpDown
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.txtMTCdevicename = New System.Windows.Forms.TextBox
        Me.btnInfo = New System.Windows.Forms.Button
        Me.txtMTCagentaddress = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.nudMTCagentport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRefreshInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMTCURL
        '
        Me.lblMTCURL.AutoSize = True
        Me.lblMTCURL.Location = New System.Drawing.Point(10, 106)
        Me.lblMTCURL.Name = "lblMTCURL"
        Me.lblMTCURL.Size = New System.Drawing.Size(86, 13)
        Me.lblMTCURL.TabIndex = 0
        Me.lblMTCURL.Text = "MTC Agent URL"
        Me.ToolTip1.SetToolTip(Me.lblMTCURL, "Click for browser.")
        '
        'lblMTCagentaddress
        '
        Me.lblMTCagentaddress.AutoSize = True
        Me.lblMTCagentaddress.Location = New System.Drawing.Point(12, 32)
        Me.lblMTCagentaddress.Name = "lblMTCagentaddress"
        Me.lblMTCagentaddress.Size = New System.Drawing.Size(101, 13)
        Me.lblMTCagentaddress.TabIndex = 3
        Me.lblMTCagentaddress.Text = "MTC Agent address"
        Me.ToolTip1.SetToolTip(Me.lblMTCagentaddress, "ex   http://127.0.0.1")
        '
        'lblMTCagentport
        '
        Me.lblMTCagentport.AutoSize = True
        Me.lblMTCagentport.Location = New System.Drawing.Point(12, 55)
        Me.lblMTCagentport.Name = "lblMTCagentport"
        Me.lblMTCagentport.Size = New System.Drawing.Size(82, 13)
        Me.lblMTCagentport.TabIndex = 4
        Me.lblMTCagentport.Text = "MTC Agent port"
        Me.ToolTip1.SetToolTip(Me.lblMTCagentport, "ex.  5000")
        '
        'nudMTCagentport
        '
        Me.nudMTCagentport.Location = New System.Drawing.Point(120, 55)
        Me.nudMTCagentport.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudMTCagentport.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMTCagentport.Name = "nudMTCagentport"
        Me.nudMTCagentport.Size = New System.Drawing.Size(62, 20)
        Me.nudMTCagentport.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.nudMTCagentport, "Agent TCP/IP port")
        Me.nudMTCagentport.Value = New Decimal(New Integer() {5000, 0, 0, 0})
        '
        'lblMTCitem01
        '
        Me.lblMTCitem01.AutoSize = True
        Me.lblMTCitem01.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitem01.Location = New System.Drawing.Point(13, 157)
        Me.lblMTCitem01.Name = "lblMTCitem01"
        Me.lblMTCitem01.Size = New System.Drawing.Size(103, 16)
        Me.lblMTCitem01.TabIndex = 7
        Me.lblMTCitem01.Text = "lblMTCitem01"
        Me.ToolTip1.SetToolTip(Me.lblMTCitem01, "MTC Data Item   TYPE.subTYPE")
        '
        'lblMTCitemValue01
        '
        Me.lblMTCitemValue01.AutoSize = True
        Me.lblMTCitemValue01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMTCitemValue01.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitemValue01.Location = New System.Drawing.Point(200, 157)
        Me.lblMTCitemValue01.Name = "lblMTCitemValue01"
        Me.lblMTCitemValue01.Size = New System.Drawing.Size(113, 18)
        Me.lblMTCitemValue01.TabIndex = 8
        Me.lblMTCitemValue01.Text = "~~~~~~~~~~~~~"
        Me.ToolTip1.SetToolTip(Me.lblMTCitemValue01, "MTC Data Item   value.")
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(5, 128)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(75, 23)
        Me.btnStart.TabIndex = 9
        Me.btnStart.Text = "Start"
        Me.ToolTip1.SetToolTip(Me.btnStart, "Start collecting MTC data.")
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(86, 128)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(75, 23)
        Me.btnStop.TabIndex = 10
        Me.btnStop.Text = "Stop"
        Me.ToolTip1.SetToolTip(Me.btnStop, "Stop collecting MTC data.")
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'lblMTCitemValue02
        '
        Me.lblMTCitemValue02.AutoSize = True
        Me.lblMTCitemValue02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMTCitemValue02.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitemValue02.Location = New System.Drawing.Point(200, 187)
        Me.lblMTCitemValue02.Name = "lblMTCitemValue02"
        Me.lblMTCitemValue02.Size = New System.Drawing.Size(113, 18)
        Me.lblMTCitemValue02.TabIndex = 13
        Me.lblMTCitemValue02.Text = "~~~~~~~~~~~~~"
        Me.ToolTip1.SetToolTip(Me.lblMTCitemValue02, "MTC Data Item   value.")
        '
        'lblMTCitem02
        '
        Me.lblMTCitem02.AutoSize = True
        Me.lblMTCitem02.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitem02.Location = New System.Drawing.Point(13, 187)
        Me.lblMTCitem02.Name = "lblMTCitem02"
        Me.lblMTCitem02.Size = New System.Drawing.Size(103, 16)
        Me.lblMTCitem02.TabIndex = 12
        Me.lblMTCitem02.Text = "lblMTCitem02"
        Me.ToolTip1.SetToolTip(Me.lblMTCitem02, "MTC Data Item   TYPE.subTYPE")
        '
        'lblMTCitemValue03
        '
        Me.lblMTCitemValue03.AutoSize = True
        Me.lblMTCitemValue03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMTCitemValue03.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitemValue03.Location = New System.Drawing.Point(200, 215)
        Me.lblMTCitemValue03.Name = "lblMTCitemValue03"
        Me.lblMTCitemValue03.Size = New System.Drawing.Size(113, 18)
        Me.lblMTCitemValue03.TabIndex = 15
        Me.lblMTCitemValue03.Text = "~~~~~~~~~~~~~"
        Me.ToolTip1.SetToolTip(Me.lblMTCitemValue03, "MTC Data Item   value.")
        '
        'lblMTCitem03
        '
        Me.lblMTCitem03.AutoSize = True
        Me.lblMTCitem03.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitem03.Location = New System.Drawing.Point(13, 215)
        Me.lblMTCitem03.Name = "lblMTCitem03"
        Me.lblMTCitem03.Size = New System.Drawing.Size(103, 16)
        Me.lblMTCitem03.TabIndex = 14
        Me.lblMTCitem03.Text = "lblMTCitem03"
        Me.ToolTip1.SetToolTip(Me.lblMTCitem03, "MTC Data Item   TYPE.subTYPE")
        '
        'lblMTCitemValue04
        '
        Me.lblMTCitemValue04.AutoSize = True
        Me.lblMTCitemValue04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMTCitemValue04.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitemValue04.Location = New System.Drawing.Point(200, 242)
        Me.lblMTCitemValue04.Name = "lblMTCitemValue04"
        Me.lblMTCitemValue04.Size = New System.Drawing.Size(113, 18)
        Me.lblMTCitemValue04.TabIndex = 17
        Me.lblMTCitemValue04.Text = "~~~~~~~~~~~~~"
        Me.ToolTip1.SetToolTip(Me.lblMTCitemValue04, "MTC Data Item   value.")
        '
        'lblMTCitem04
        '
        Me.lblMTCitem04.AutoSize = True
        Me.lblMTCitem04.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitem04.Location = New System.Drawing.Point(13, 242)
        Me.lblMTCitem04.Name = "lblMTCitem04"
        Me.lblMTCitem04.Size = New System.Drawing.Size(103, 16)
        Me.lblMTCitem04.TabIndex = 16
        Me.lblMTCitem04.Text = "lblMTCitem04"
        Me.ToolTip1.SetToolTip(Me.lblMTCitem04, "MTC Data Item   TYPE.subTYPE")
        '
        'lblRefreshInterval
        '
        Me.lblRefreshInterval.AutoSize = True
        Me.lblRefreshInterval.Location = New System.Drawing.Point(204, 57)
        Me.lblRefreshInterval.Name = "lblRefreshInterval"
        Me.lblRefreshInterval.Size = New System.Drawing.Size(113, 13)
        Me.lblRefreshInterval.TabIndex = 18
        Me.lblRefreshInterval.Text = "Refresh interval (sec). "
        Me.ToolTip1.SetToolTip(Me.lblRefreshInterval, " Range 1 - 60 (sec)")
        '
        'lblMTCitemValue05
        '
        Me.lblMTCitemValue05.AutoSize = True
        Me.lblMTCitemValue05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMTCitemValue05.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitemValue05.Location = New System.Drawing.Point(199, 268)
        Me.lblMTCitemValue05.Name = "lblMTCitemValue05"
        Me.lblMTCitemValue05.Size = New System.Drawing.Size(113, 18)
        Me.lblMTCitemValue05.TabIndex = 21
        Me.lblMTCitemValue05.Text = "~~~~~~~~~~~~~"
        Me.ToolTip1.SetToolTip(Me.lblMTCitemValue05, "MTC Data Item   value.")
        '
        'lblMTCitem05
        '
        Me.lblMTCitem05.AutoSize = True
        Me.lblMTCitem05.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitem05.Location = New System.Drawing.Point(12, 268)
        Me.lblMTCitem05.Name = "lblMTCitem05"
        Me.lblMTCitem05.Size = New System.Drawing.Size(103, 16)
        Me.lblMTCitem05.TabIndex = 20
        Me.lblMTCitem05.Text = "lblMTCitem05"
        Me.ToolTip1.SetToolTip(Me.lblMTCitem05, "MTC Data Item   TYPE.subTYPE")
        '
        'lblMTCitemValue06
        '
        Me.lblMTCitemValue06.AutoSize = True
        Me.lblMTCitemValue06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMTCitemValue06.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitemValue06.Location = New System.Drawing.Point(199, 295)
        Me.lblMTCitemValue06.Name = "lblMTCitemValue06"
        Me.lblMTCitemValue06.Size = New System.Drawing.Size(113, 18)
        Me.lblMTCitemValue06.TabIndex = 22
        Me.lblMTCitemValue06.Text = "~~~~~~~~~~~~~"
        Me.ToolTip1.SetToolTip(Me.lblMTCitemValue06, "MTC Data Item   value.")
        '
        'lblMTCitemValue07
        '
        Me.lblMTCitemValue07.AutoSize = True
        Me.lblMTCitemValue07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMTCitemValue07.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitemValue07.Location = New System.Drawing.Point(201, 323)
        Me.lblMTCitemValue07.Name = "lblMTCitemValue07"
        Me.lblMTCitemValue07.Size = New System.Drawing.Size(113, 18)
        Me.lblMTCitemValue07.TabIndex = 23
        Me.lblMTCitemValue07.Text = "~~~~~~~~~~~~~"
        Me.ToolTip1.SetToolTip(Me.lblMTCitemValue07, "MTC Data Item   value.")
        '
        'lblMTCitemValue08
        '
        Me.lblMTCitemValue08.AutoSize = True
        Me.lblMTCitemValue08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMTCitemValue08.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitemValue08.Location = New System.Drawing.Point(201, 353)
        Me.lblMTCitemValue08.Name = "lblMTCitemValue08"
        Me.lblMTCitemValue08.Size = New System.Drawing.Size(113, 18)
        Me.lblMTCitemValue08.TabIndex = 24
        Me.lblMTCitemValue08.Text = "~~~~~~~~~~~~~"
        Me.ToolTip1.SetToolTip(Me.lblMTCitemValue08, "MTC Data Item   value.")
        '
        'lblMTCitemValue09
        '
        Me.lblMTCitemValue09.AutoSize = True
        Me.lblMTCitemValue09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMTCitemValue09.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitemValue09.Location = New System.Drawing.Point(200, 380)
        Me.lblMTCitemValue09.Name = "lblMTCitemValue09"
        Me.lblMTCitemValue09.Size = New System.Drawing.Size(113, 18)
        Me.lblMTCitemValue09.TabIndex = 25
        Me.lblMTCitemValue09.Text = "~~~~~~~~~~~~~"
        Me.ToolTip1.SetToolTip(Me.lblMTCitemValue09, "MTC Data Item   value.")
        '
        'lblMTCitemValue10
        '
        Me.lblMTCitemValue10.AutoSize = True
        Me.lblMTCitemValue10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMTCitemValue10.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitemValue10.Location = New System.Drawing.Point(201, 407)
        Me.lblMTCitemValue10.Name = "lblMTCitemValue10"
        Me.lblMTCitemValue10.Size = New System.Drawing.Size(113, 18)
        Me.lblMTCitemValue10.TabIndex = 26
        Me.lblMTCitemValue10.Text = "~~~~~~~~~~~~~"
        Me.ToolTip1.SetToolTip(Me.lblMTCitemValue10, "MTC Data Item   value.")
        '
        'lblMTCitem06
        '
        Me.lblMTCitem06.AutoSize = True
        Me.lblMTCitem06.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitem06.Location = New System.Drawing.Point(13, 295)
        Me.lblMTCitem06.Name = "lblMTCitem06"
        Me.lblMTCitem06.Size = New System.Drawing.Size(103, 16)
        Me.lblMTCitem06.TabIndex = 27
        Me.lblMTCitem06.Text = "lblMTCitem06"
        Me.ToolTip1.SetToolTip(Me.lblMTCitem06, "MTC Data Item   TYPE.subTYPE")
        '
        'lblMTCitem07
        '
        Me.lblMTCitem07.AutoSize = True
        Me.lblMTCitem07.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitem07.Location = New System.Drawing.Point(13, 323)
        Me.lblMTCitem07.Name = "lblMTCitem07"
        Me.lblMTCitem07.Size = New System.Drawing.Size(103, 16)
        Me.lblMTCitem07.TabIndex = 28
        Me.lblMTCitem07.Text = "lblMTCitem07"
        Me.ToolTip1.SetToolTip(Me.lblMTCitem07, "MTC Data Item   TYPE.subTYPE")
        '
        'lblMTCitem08
        '
        Me.lblMTCitem08.AutoSize = True
        Me.lblMTCitem08.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitem08.Location = New System.Drawing.Point(13, 354)
        Me.lblMTCitem08.Name = "lblMTCitem08"
        Me.lblMTCitem08.Size = New System.Drawing.Size(103, 16)
        Me.lblMTCitem08.TabIndex = 29
        Me.lblMTCitem08.Text = "lblMTCitem08"
        Me.ToolTip1.SetToolTip(Me.lblMTCitem08, "MTC Data Item   TYPE.subTYPE")
        '
        'lblMTCitem09
        '
        Me.lblMTCitem09.AutoSize = True
        Me.lblMTCitem09.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitem09.Location = New System.Drawing.Point(13, 380)
        Me.lblMTCitem09.Name = "lblMTCitem09"
        Me.lblMTCitem09.Size = New System.Drawing.Size(103, 16)
        Me.lblMTCitem09.TabIndex = 30
        Me.lblMTCitem09.Text = "lblMTCitem09"
        Me.ToolTip1.SetToolTip(Me.lblMTCitem09, "MTC Data Item   TYPE.subTYPE")
        '
        'lblMTCitem10
        '
        Me.lblMTCitem10.AutoSize = True
        Me.lblMTCitem10.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTCitem10.Location = New System.Drawing.Point(13, 409)
        Me.lblMTCitem10.Name = "lblMTCitem10"
        Me.lblMTCitem10.Size = New System.Drawing.Size(103, 16)
        Me.lblMTCitem10.TabIndex = 31
        Me.lblMTCitem10.Text = "lblMTCitem10"
        Me.ToolTip1.SetToolTip(Me.lblMTCitem10, "MTC Data Item   TYPE.subTYPE")
        '
        'rtbInfo
        '
        Me.rtbInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbInfo.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbInfo.Location = New System.Drawing.Point(384, 14)
        Me.rtbInfo.Name = "rtbInfo"
        Me.rtbInfo.Size = New System.Drawing.Size(404, 250)
        Me.rtbInfo.TabIndex = 2
        Me.rtbInfo.Text = ""
        Me.ToolTip1.SetToolTip(Me.rtbInfo, "Info     {Double-click to clear}")
        '
        'txtMTCURL
        '
        Me.txtMTCURL.Location = New System.Drawing.Point(102, 103)
        Me.txtMTCURL.Name = "txtMTCURL"
        Me.txtMTCURL.Size = New System.Drawing.Size(276, 20)
        Me.txtMTCURL.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtMTCURL, "ex   http://127.0.0.1:5000/current")
        '
        'lblMTCdevicename
        '
        Me.lblMTCdevicename.AutoSize = True
        Me.lblMTCdevicename.Location = New System.Drawing.Point(10, 78)
        Me.lblMTCdevicename.Name = "lblMTCdevicename"
        Me.lblMTCdevicename.Size = New System.Drawing.Size(98, 13)
        Me.lblMTCdevicename.TabIndex = 33
        Me.lblMTCdevicename.Text = "MTC Device Name"
        Me.ToolTip1.SetToolTip(Me.lblMTCdevicename, "Refer to MTC Agent device's name atttribute.  Although, this field can be left bl" & _
                "ank.")
        '
        'rtbErrors
        '
        Me.rtbErrors.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbErrors.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbErrors.Location = New System.Drawing.Point(384, 271)
        Me.rtbErrors.Name = "rtbErrors"
        Me.rtbErrors.Size = New System.Drawing.Size(404, 167)
        Me.rtbErrors.TabIndex = 35
        Me.rtbErrors.Text = ""
        Me.ToolTip1.SetToolTip(Me.rtbErrors, "Errors. And other events.")
        '
        'nudRefreshInterval
        '
        Me.nudRefreshInterval.Location = New System.Drawing.Point(318, 55)
        Me.nudRefreshInterval.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudRefreshInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRefreshInterval.Name = "nudRefreshInterval"
        Me.nudRefreshInterval.Size = New System.Drawing.Size(60, 20)
        Me.nudRefreshInterval.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.nudRefreshInterval, "(seconds)")
        Me.nudRefreshInterval.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(168, 127)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(152, 23)
        Me.ProgressBar1.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.ProgressBar1, "Progress moves as Agent queries continue/repeat.")
        '
        'txtMTCdevicename
        '
        Me.txtMTCdevicename.Location = New System.Drawing.Point(120, 78)
        Me.txtMTCdevicename.Name = "txtMTCdevicename"
        Me.txtMTCdevicename.Size = New System.Drawing.Size(200, 20)
        Me.txtMTCdevicename.TabIndex = 34
        Me.txtMTCdevicename.Text = "ACME"
        Me.ToolTip1.SetToolTip(Me.txtMTCdevicename, "Refer to MTC Agent device's name atttribute.")
        '
        'btnInfo
        '
        Me.btnInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInfo.Location = New System.Drawing.Point(356, 24)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Size = New System.Drawing.Size(22, 25)
        Me.btnInfo.TabIndex = 36
        Me.btnInfo.Text = "i"
        Me.ToolTip1.SetToolTip(Me.btnInfo, "Application Information")
        Me.btnInfo.UseVisualStyleBackColor = True
        '
        'txtMTCagentaddress
        '
        Me.txtMTCagentaddress.Location = New System.Drawing.Point(120, 29)
        Me.txtMTCagentaddress.Name = "txtMTCagentaddress"
        Me.txtMTCagentaddress.Size = New System.Drawing.Size(200, 20)
        Me.txtMTCagentaddress.TabIndex = 6
        Me.txtMTCagentaddress.Text = "http://127.0.0.1"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(800, 24)
        Me.MenuStrip1.TabIndex = 32
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(93, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.btnInfo)
        Me.Controls.Add(Me.rtbErrors)
        Me.Controls.Add(Me.txtMTCdevicename)
        Me.Controls.Add(Me.lblMTCdevicename)
        Me.Controls.Add(Me.lblMTCitem10)
        Me.Controls.Add(Me.lblMTCitem09)
        Me.Controls.Add(Me.lblMTCitem08)
        Me.Controls.Add(Me.lblMTCitem07)
        Me.Controls.Add(Me.lblMTCitem06)
        Me.Controls.Add(Me.lblMTCitemValue10)
        Me.Controls.Add(Me.lblMTCitemValue09)
        Me.Controls.Add(Me.lblMTCitemValue08)
        Me.Controls.Add(Me.lblMTCitemValue07)
        Me.Controls.Add(Me.lblMTCitemValue06)
        Me.Controls.Add(Me.lblMTCitemValue05)
        Me.Controls.Add(Me.lblMTCitem05)
        Me.Controls.Add(Me.nudRefreshInterval)
        Me.Controls.Add(Me.lblRefreshInterval)
        Me.Controls.Add(Me.lblMTCitemValue04)
        Me.Controls.Add(Me.lblMTCitem04)
        Me.Controls.Add(Me.lblMTCitemValue03)
        Me.Controls.Add(Me.lblMTCitem03)
        Me.Controls.Add(Me.lblMTCitemValue02)
        Me.Controls.Add(Me.lblMTCitem02)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.lblMTCitemValue01)
        Me.Controls.Add(Me.lblMTCitem01)
        Me.Controls.Add(Me.txtMTCagentaddress)
        Me.Controls.Add(Me.nudMTCagentport)
        Me.Controls.Add(Me.lblMTCagentport)
        Me.Controls.Add(Me.lblMTCagentaddress)
        Me.Controls.Add(Me.rtbInfo)
        Me.Controls.Add(Me.txtMTCURL)
        Me.Controls.Add(Me.lblMTCURL)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(500, 450)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.nudMTCagentport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRefreshInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMTCURL As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtMTCURL As System.Windows.Forms.TextBox
    Friend WithEvents rtbInfo As System.Windows.Forms.RichTextBox
    Friend WithEvents lblMTCagentaddress As System.Windows.Forms.Label
    Friend WithEvents lblMTCagentport As System.Windows.Forms.Label
    Friend WithEvents nudMTCagentport As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtMTCagentaddress As System.Windows.Forms.TextBox
    Friend WithEvents lblMTCitem01 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitemValue01 As System.Windows.Forms.Label
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblMTCitemValue02 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitem02 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitemValue03 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitem03 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitemValue04 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitem04 As System.Windows.Forms.Label
    Friend WithEvents lblRefreshInterval As System.Windows.Forms.Label
    Friend WithEvents nudRefreshInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMTCitemValue05 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitem05 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitemValue06 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitemValue07 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitemValue08 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitemValue09 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitemValue10 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitem06 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitem07 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitem08 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitem09 As System.Windows.Forms.Label
    Friend WithEvents lblMTCitem10 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblMTCdevicename As System.Windows.Forms.Label
    Friend WithEvents txtMTCdevicename As System.Windows.Forms.TextBox
    Friend WithEvents rtbErrors As System.Windows.Forms.RichTextBox
    Friend WithEvents btnInfo As System.Windows.Forms.Button

End Class
