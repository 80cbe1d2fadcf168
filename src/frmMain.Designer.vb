<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
   Inherits System.Windows.Forms.Form

   'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing Then
         If Not (components Is Nothing) Then
            components.Dispose()
         End If
      End If
      MyBase.Dispose(disposing)
   End Sub

   Friend WithEvents lblBenderNumber As System.Windows.Forms.Label
   Friend WithEvents Label1 As System.Windows.Forms.Label
   Friend WithEvents btnAddOneNumber As System.Windows.Forms.Button
   Friend WithEvents btnMinusOneNumber As System.Windows.Forms.Button
   Friend WithEvents Label2 As System.Windows.Forms.Label
   Friend WithEvents btnSetExchangeDirPath As System.Windows.Forms.Button
   Friend WithEvents Timer1 As System.Windows.Forms.Timer
   Friend WithEvents Label3 As System.Windows.Forms.Label
   Friend WithEvents btnAddOneSecond As System.Windows.Forms.Button
   Friend WithEvents btnMinusOneSecond As System.Windows.Forms.Button
   Friend WithEvents lblTimeOutSeconds As System.Windows.Forms.Label
   Friend WithEvents Label4 As System.Windows.Forms.Label
   Friend WithEvents btnSetPartsPath As System.Windows.Forms.Button
   Friend WithEvents lblPartsDirectoryPath As System.Windows.Forms.Label
   Friend WithEvents btnSend As System.Windows.Forms.Button
   Friend WithEvents btnExit As System.Windows.Forms.Button
   Friend WithEvents lblPartWaitingName As System.Windows.Forms.Label
   Friend WithEvents lblExDirectoryPath As System.Windows.Forms.Label
   Friend WithEvents FSW1 As System.IO.FileSystemWatcher
   Friend WithEvents FBD1 As System.Windows.Forms.FolderBrowserDialog
   Friend WithEvents btnOpenFile As System.Windows.Forms.Button
   Friend WithEvents OFD1 As System.Windows.Forms.OpenFileDialog
   Friend WithEvents btnRecall As System.Windows.Forms.Button
   Friend WithEvents FSW2 As System.IO.FileSystemWatcher

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container()
      Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
      Me.FSW1 = New System.IO.FileSystemWatcher()
      Me.FBD1 = New System.Windows.Forms.FolderBrowserDialog()
      Me.lblBenderNumber = New System.Windows.Forms.Label()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.btnAddOneNumber = New System.Windows.Forms.Button()
      Me.btnMinusOneNumber = New System.Windows.Forms.Button()
      Me.lblExDirectoryPath = New System.Windows.Forms.Label()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.btnSetExchangeDirPath = New System.Windows.Forms.Button()
      Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
      Me.Label3 = New System.Windows.Forms.Label()
      Me.btnAddOneSecond = New System.Windows.Forms.Button()
      Me.btnMinusOneSecond = New System.Windows.Forms.Button()
      Me.lblTimeOutSeconds = New System.Windows.Forms.Label()
      Me.Label4 = New System.Windows.Forms.Label()
      Me.btnSetPartsPath = New System.Windows.Forms.Button()
      Me.lblPartsDirectoryPath = New System.Windows.Forms.Label()
      Me.btnSend = New System.Windows.Forms.Button()
      Me.btnRecall = New System.Windows.Forms.Button()
      Me.btnExit = New System.Windows.Forms.Button()
      Me.lblPartWaitingName = New System.Windows.Forms.Label()
      Me.btnOpenFile = New System.Windows.Forms.Button()
      Me.OFD1 = New System.Windows.Forms.OpenFileDialog()
      Me.FSW2 = New System.IO.FileSystemWatcher()
      CType(Me.FSW1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.FSW2, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'FSW1
      '
      Me.FSW1.EnableRaisingEvents = True
      Me.FSW1.SynchronizingObject = Me
      '
      'lblBenderNumber
      '
      Me.lblBenderNumber.AutoSize = True
      Me.lblBenderNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblBenderNumber.Location = New System.Drawing.Point(398, 25)
      Me.lblBenderNumber.Name = "lblBenderNumber"
      Me.lblBenderNumber.Size = New System.Drawing.Size(27, 36)
      Me.lblBenderNumber.TabIndex = 0
      Me.lblBenderNumber.Text = "0"
      Me.lblBenderNumber.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label1.Location = New System.Drawing.Point(75, 25)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(314, 36)
      Me.Label1.TabIndex = 1
      Me.Label1.Text = "I am Bender Number: "
      Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'btnAddOneNumber
      '
      Me.btnAddOneNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.btnAddOneNumber.Location = New System.Drawing.Point(20, 16)
      Me.btnAddOneNumber.Name = "btnAddOneNumber"
      Me.btnAddOneNumber.Size = New System.Drawing.Size(48, 24)
      Me.btnAddOneNumber.TabIndex = 2
      Me.btnAddOneNumber.Text = "+"
      '
      'btnMinusOneNumber
      '
      Me.btnMinusOneNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.btnMinusOneNumber.Location = New System.Drawing.Point(20, 48)
      Me.btnMinusOneNumber.Name = "btnMinusOneNumber"
      Me.btnMinusOneNumber.Size = New System.Drawing.Size(48, 24)
      Me.btnMinusOneNumber.TabIndex = 3
      Me.btnMinusOneNumber.Text = "-"
      '
      'lblExDirectoryPath
      '
      Me.lblExDirectoryPath.AutoSize = True
      Me.lblExDirectoryPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblExDirectoryPath.Location = New System.Drawing.Point(128, 256)
      Me.lblExDirectoryPath.Name = "lblExDirectoryPath"
      Me.lblExDirectoryPath.Size = New System.Drawing.Size(267, 36)
      Me.lblExDirectoryPath.TabIndex = 5
      Me.lblExDirectoryPath.Text = "lblExDirectoryPath"
      Me.lblExDirectoryPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'Label2
      '
      Me.Label2.AutoSize = True
      Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label2.Location = New System.Drawing.Point(86, 206)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(372, 36)
      Me.Label2.TabIndex = 6
      Me.Label2.Text = "Exchange Directory Path -"
      Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'btnSetExchangeDirPath
      '
      Me.btnSetExchangeDirPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.btnSetExchangeDirPath.Location = New System.Drawing.Point(8, 204)
      Me.btnSetExchangeDirPath.Name = "btnSetExchangeDirPath"
      Me.btnSetExchangeDirPath.Size = New System.Drawing.Size(72, 40)
      Me.btnSetExchangeDirPath.TabIndex = 7
      Me.btnSetExchangeDirPath.Text = "..."
      Me.btnSetExchangeDirPath.TextAlign = System.Drawing.ContentAlignment.BottomCenter
      '
      'Timer1
      '
      '
      'Label3
      '
      Me.Label3.AutoSize = True
      Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label3.Location = New System.Drawing.Point(72, 327)
      Me.Label3.Name = "Label3"
      Me.Label3.Size = New System.Drawing.Size(430, 36)
      Me.Label3.TabIndex = 8
      Me.Label3.Text = "Set Time Out Value (Seconds)"
      Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'btnAddOneSecond
      '
      Me.btnAddOneSecond.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.btnAddOneSecond.Location = New System.Drawing.Point(20, 319)
      Me.btnAddOneSecond.Name = "btnAddOneSecond"
      Me.btnAddOneSecond.Size = New System.Drawing.Size(48, 24)
      Me.btnAddOneSecond.TabIndex = 9
      Me.btnAddOneSecond.Text = "+"
      '
      'btnMinusOneSecond
      '
      Me.btnMinusOneSecond.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.btnMinusOneSecond.Location = New System.Drawing.Point(20, 351)
      Me.btnMinusOneSecond.Name = "btnMinusOneSecond"
      Me.btnMinusOneSecond.Size = New System.Drawing.Size(48, 24)
      Me.btnMinusOneSecond.TabIndex = 10
      Me.btnMinusOneSecond.Text = "-"
      '
      'lblTimeOutSeconds
      '
      Me.lblTimeOutSeconds.AutoSize = True
      Me.lblTimeOutSeconds.Location = New System.Drawing.Point(520, 325)
      Me.lblTimeOutSeconds.Name = "lblTimeOutSeconds"
      Me.lblTimeOutSeconds.Size = New System.Drawing.Size(30, 40)
      Me.lblTimeOutSeconds.TabIndex = 11
      Me.lblTimeOutSeconds.Text = "0"
      '
      'Label4
      '
      Me.Label4.AutoSize = True
      Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label4.Location = New System.Drawing.Point(86, 98)
      Me.Label4.Name = "Label4"
      Me.Label4.Size = New System.Drawing.Size(265, 36)
      Me.Label4.TabIndex = 13
      Me.Label4.Text = " Parts Directory is:"
      Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'btnSetPartsPath
      '
      Me.btnSetPartsPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.btnSetPartsPath.Location = New System.Drawing.Point(8, 96)
      Me.btnSetPartsPath.Name = "btnSetPartsPath"
      Me.btnSetPartsPath.Size = New System.Drawing.Size(72, 40)
      Me.btnSetPartsPath.TabIndex = 14
      Me.btnSetPartsPath.Text = "..."
      Me.btnSetPartsPath.TextAlign = System.Drawing.ContentAlignment.BottomCenter
      '
      'lblPartsDirectoryPath
      '
      Me.lblPartsDirectoryPath.AutoSize = True
      Me.lblPartsDirectoryPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblPartsDirectoryPath.Location = New System.Drawing.Point(128, 144)
      Me.lblPartsDirectoryPath.Name = "lblPartsDirectoryPath"
      Me.lblPartsDirectoryPath.Size = New System.Drawing.Size(303, 36)
      Me.lblPartsDirectoryPath.TabIndex = 15
      Me.lblPartsDirectoryPath.Text = "lblPartsDirectoryPath"
      Me.lblPartsDirectoryPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'btnSend
      '
      Me.btnSend.Location = New System.Drawing.Point(24, 490)
      Me.btnSend.Name = "btnSend"
      Me.btnSend.Size = New System.Drawing.Size(184, 56)
      Me.btnSend.TabIndex = 16
      Me.btnSend.Text = "Send File"
      '
      'btnRecall
      '
      Me.btnRecall.Location = New System.Drawing.Point(264, 490)
      Me.btnRecall.Name = "btnRecall"
      Me.btnRecall.Size = New System.Drawing.Size(224, 56)
      Me.btnRecall.TabIndex = 17
      Me.btnRecall.Text = "Recall File"
      '
      'btnExit
      '
      Me.btnExit.Location = New System.Drawing.Point(560, 490)
      Me.btnExit.Name = "btnExit"
      Me.btnExit.Size = New System.Drawing.Size(232, 56)
      Me.btnExit.TabIndex = 18
      Me.btnExit.Text = "Exit"
      '
      'lblPartWaitingName
      '
      Me.lblPartWaitingName.AutoSize = True
      Me.lblPartWaitingName.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblPartWaitingName.Location = New System.Drawing.Point(135, 410)
      Me.lblPartWaitingName.Name = "lblPartWaitingName"
      Me.lblPartWaitingName.Size = New System.Drawing.Size(315, 40)
      Me.lblPartWaitingName.TabIndex = 12
      Me.lblPartWaitingName.Text = "lblPartWaitingName"
      '
      'btnOpenFile
      '
      Me.btnOpenFile.Location = New System.Drawing.Point(13, 410)
      Me.btnOpenFile.Name = "btnOpenFile"
      Me.btnOpenFile.Size = New System.Drawing.Size(115, 40)
      Me.btnOpenFile.TabIndex = 19
      Me.btnOpenFile.Text = "Open"
      '
      'FSW2
      '
      Me.FSW2.EnableRaisingEvents = True
      Me.FSW2.SynchronizingObject = Me
      '
      'frmMain
      '
      Me.AutoScaleBaseSize = New System.Drawing.Size(16, 37)
      Me.ClientSize = New System.Drawing.Size(816, 566)
      Me.Controls.Add(Me.btnOpenFile)
      Me.Controls.Add(Me.btnExit)
      Me.Controls.Add(Me.btnRecall)
      Me.Controls.Add(Me.btnSend)
      Me.Controls.Add(Me.lblPartsDirectoryPath)
      Me.Controls.Add(Me.Label4)
      Me.Controls.Add(Me.lblPartWaitingName)
      Me.Controls.Add(Me.lblTimeOutSeconds)
      Me.Controls.Add(Me.Label3)
      Me.Controls.Add(Me.Label2)
      Me.Controls.Add(Me.lblExDirectoryPath)
      Me.Controls.Add(Me.Label1)
      Me.Controls.Add(Me.lblBenderNumber)
      Me.Controls.Add(Me.btnSetPartsPath)
      Me.Controls.Add(Me.btnMinusOneSecond)
      Me.Controls.Add(Me.btnAddOneSecond)
      Me.Controls.Add(Me.btnSetExchangeDirPath)
      Me.Controls.Add(Me.btnMinusOneNumber)
      Me.Controls.Add(Me.btnAddOneNumber)
      Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.Name = "frmMain"
      Me.Text = "Network \ SV Virtual Bender"
      CType(Me.FSW1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.FSW2, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

   End Sub

End Class
