Option Compare Text
Option Explicit On 

Imports System.IO

''' <summary>
''' Exchange works through fixed file names per bender number, built in MakeFiles.
''' </summary>
Public Class frmMain

#Region "MODULE LEVEL VARIABLES"

	Public FSW As New FileSystemWatcher

	Public intBendNo As Integer							'Set number of bender
	Public stExDirPath As String						'Path to exchange directory 
	Public stPartsPath As String						'Path to the Parts directory
	Public intTimeOut As Integer						'Variable to hold timeout value in seconds

	Public stRecallFileFromSV As String	        'Recall File I send to SV
	Public stRecallFileFromMe As String		   'Recall File SV Has Sent
	Public stSvFileFromSV As String		         'Part File SV Has Sent
	Public stSvFileToSV As String			         'Part File I send to SV
	Public stBendNo As String                    'Bender number to use as a two digit value in string form

   Public stFileFromSVPath As String            'Holds path to the file SV has sent (this will be moved to the parts directory)
	Public stPartName As String                  'Holds the Name of the part we have received
   Public stFileToSend As String						'File to send through exchange (will Include path)
   ''' <summary>
   ''' Kept at form level so Timer1_Tick can find the pending file after the click handler returns.
   ''' </summary>
   Public stRecallPath, stSendPath As String    'holds path so that it can be referenced by timer1 later

#End Region

	''' <summary>
	''' Loads settings, falls back to C:\ for missing directories, builds the file names, then
	''' starts watching for incoming files.
	''' </summary>
	Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

#Region "LOAD PREVIOUS SETTINGS"

      Try

         'Get Saved bender number, default is 1
         intBendNo = CInt(GetSetting(Me.Name, "Settings", "BenderNumber", "1"))

         'Get saved Time Out Value (sec), default is 25
         intTimeOut = CInt(GetSetting(Me.Name, "Settings", "TimeOutValue", "25"))

         'Display Bender Number
         lblBenderNumber.Text = intBendNo.ToString()

         'Get the Path to Exchange Directory
         stExDirPath = GetSetting(Me.Name, "Settings", "Exchange Directory", "I:\SVBENDERS")

         'Display the exchange directory
         lblExDirectoryPath.Text = stExDirPath

         'Get the Path to Parts Directory
         stPartsPath = GetSetting(Me.Name, "Settings", "Parts Directory", "C:\Program Files\CimCore\SV6\Parts")

         'Display the Parts Directory Path
         lblPartsDirectoryPath.Text = stPartsPath

      Catch ex As Exception
         MsgBox(ex.Message, MsgBoxStyle.Critical, "frmMain_Load")
      End Try

      'If referenced exchange directory is not a directory, Display warning & use c:\
      If Not Directory.Exists(stExDirPath) Then
         MsgBox("The Exchange Directory Cannot be Located" & vbCrLf & _
         "Ensure that it is Accesible and Ready", MsgBoxStyle.Critical, "frmMain_Load")
         ' The label still shows the saved path while the watcher uses C:\, and closing the form
         ' saves the label's path, so the stored setting is kept.
         stExDirPath = "C:\"
      End If

      'If referenced parts directory is not a directory, Display warning & use c:\
      If Not Directory.Exists(stPartsPath) Then
         MsgBox("The Parts Directory Cannot be Located" & vbCrLf & _
         "Ensure that it is Accesible and Ready", MsgBoxStyle.Critical, "frmMain_Load")
         stPartsPath = "C:\"
      End If

#End Region

      'Display Timeout Loaded Value
      lblTimeOutSeconds.Text = intTimeOut.ToString()

      lblPartWaitingName.Visible = False              'Initialize Part waiting Label as Invisible
      btnOpenFile.Visible = False                     'Initialize Open File Button as Invisible

      ' Must come before FSW1 is pointed at the exchange directory, because the Created handler
      ' compares against the names built here.
      Call MakeFiles(intBendNo)                       'Call The routine to assign the Filenames based on Bend No.

#Region "FSW1 uses the Exchange Directory, looking for Incoming S2B Files"

      With FSW1
         .Path = stExDirPath                         'Path to Exchange Directory       
         .Filter = ("*.S2B")                        'Filter so that it only looks for files with Extension .S2B  
         .EnableRaisingEvents = True                'Ready Notice for files with this extension 
      End With

#End Region

   End Sub

	''' <summary>
	''' Handles both incoming messages. A recall request is answered by copying the named part out,
	''' and a part file is stored in the parts directory.
	''' </summary>
	Private Sub FSW1_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FSW1.Created

		'THIS EVENT WILL TRIGGER IF ANY RECALL FILES OR SV FILES ARE GENERATED IN THE EXCHANGE DIR.  THE CODE WILL
		'FIGURE OUT WHICH ONE IS PRESENT AND COMPLY WITH ITS CO-RESPONDING CODE

      Dim strFiles As String                                              'Holds Individual Filenames from Directory Listing
		Dim intCnt As Integer                                               'Counter variable
		Dim stIdentified As String                                          'Holds results of analysis (what filename)
		Dim intStartLine As Integer                                         'Starting location of Part name in SV file
		Dim intEndLine As Integer                                           'End location of Part Name in SV file
		Dim stFileContents As String                                        'Contents of SV File (temporary variable)
      Dim stRecallFileName As String                                      'Name of Recall File 

		'Start by reading all files in exchange directory and loooking for ones addressed to the appropriate
		'bender number. buffer a delay to ensure file is complete and available to read
      Dim DI1 As New DirectoryInfo(stExDirPath)                           'Set Directory pointer to exchange directory location
      Dim diArr1() As FileInfo = DI1.GetFiles                             'Get all files in the exchange directory into file array
		'look through each file in the exchange directory
		For intCnt = 0 To diArr1.Length - 1								            'Run through array of fiels with available files
			strFiles = diArr1(intCnt).Name							            'get Filename
			' Option Compare Text makes this search and the name comparisons below
			' case-insensitive. InStr returns a position, and any nonzero position counts as True.
			If InStr(strFiles, stBendNo) Then                                   'Determine ifBender number is in the filename
				If strFiles = stRecallFileFromMe Then							         'File is written by same machine but to this program
               DI1 = Nothing                                                'Release Directory information from memory
               stIdentified = "Recall"                                      'Label it as a recall from SV if it is sent by SV
					Exit For
            ElseIf strFiles = stSvFileFromSV Then                               'File has been sent by SV 
               DI1 = Nothing                                                'Release Directory information from memory
					stIdentified = "FileHere"                                    'Label it as having received a part from SV
               ' A part arriving ends the timeout that btnRecall_Click started.
               Timer1.Stop()                                                'Reset the timer and clear timeout events
               Exit For
            End If
			End If
		Next

		'Now file Real filename has been identified (referenced name of file), generate a command to run the
		'appropriate code response using the file that has been identified (use referenced name) 

		Select Case stIdentified
         ' When no file matched, stIdentified is Nothing and neither case runs.
         Case "Recall"                                                       'Sv has Recalled a part
				' FSW1's SynchronizingObject is the form, so this handler runs on the UI thread
				' and the 3000 ms wait freezes the window. The Created event fires when the file
				' appears, not when the writer finishes.
				Threading.Thread.Sleep(3000)												      'Ensure file has been fully written before attempting to read it	
            Dim stRecallFile As String                                       'File to read
            stRecallFile = stExDirPath + "\" + stRecallFileFromMe            'Inline the path, file, and extension to the file name
            If File.Exists(stRecallFile) Then                                'Check to make sure the file exists
               Dim SR1 As New StreamReader(stRecallFile)                     'Create a file reader to read the file
               ' The first line holds the part name without extension, and ".$$$" is added below.
               ' An empty file gives Nothing here, and the path built below then ends in "\.$$$".
               stRecallFileName = SR1.ReadLine()                             'Read first line of the file to get the name of part needed
               SR1.Close()                                                   'Close file before attempting to delete
               SR1 = Nothing                                                 'Release the file reader from memory
               diArr1 = Nothing                                              'Release the file array from memory
               Dim FI1 As New FileInfo(stRecallFile)                         'Get a reference to the file to be deleted
               FI1.Delete()                                                  'Delete the file
               FI1 = Nothing                                                 'Release file reference from memory
            Else                                                             'File did not exist (something went wrong)
               Exit Sub                                                      'Exit the subroutine
            End If
            'Parts path, backslash, file name of recalled part and the .$$$ extension
            Dim stFileToCopy As String = stPartsPath + "\" + stRecallFileName + ".$$$"
            'Exchange directory path, backslash and exchange file name
            Dim stNewPath As String = stExDirPath + "\" + stSvFileToSV
            ' The name comes from a file written by the other side, so IsInsideFolder keeps it
            ' from pointing outside the parts directory. When the part is missing, nothing is sent
            ' back and no message is shown.
            If IsInsideFolder(stPartsPath, stFileToCopy) AndAlso File.Exists(stFileToCopy) Then   'If the file exists in the parts directory
               Dim FI1 As New FileInfo(stFileToCopy)                         'Create a reference sourcefile for copy                                  
               ' Replaces an outgoing SVFILE .B2S file still in the exchange directory, for
               ' example from a send not yet collected.
               FI1.CopyTo(stNewPath, True) 												 'Copy file to exchange directory
               FI1 = Nothing                                                 'Release memory from reference variable
            End If
         Case "FileHere"                                                     'SV Sent a new file so file 'here' verified
				Threading.Thread.Sleep(3000)												      'Ensure file has been fully written before attempting to read it	

            'Create the file path using imbedded path and filename information
            stFileFromSVPath = stExDirPath + "\" + stSvFileFromSV            'Inline the path, file, and extension to the file name

#Region "POPULATE STRING BUILDER FROM FILE RECEIVED FROM SV (employ error traps)"

				Dim SR1 As New StreamReader(stFileFromSVPath)                    'Create a file reader to read the file
            stFileContents = SR1.ReadToEnd()                                 'Read the entire file to the string assigned
            SR1.Close()                                                      'Close the file handle so it can be relocated
            SR1 = Nothing                                                    'release filereader from memory


				' InStr is 1-based and returns 0 when "$Pnum" is missing, so the start becomes 6
				' and the test below skips extraction. The 6 skips the five tag characters plus
				' one separator. For "$Pnum PART1" at position 1 followed by CrLf, the start is 7,
				' the CrLf is found at 12, and Mid takes 12 - 7 = 5 characters, "PART1".
				stPartName = ""                                                  'No part name until the tag is found
				intStartLine = InStr(stFileContents, "$Pnum") + 6					   'Start of part number
				If intStartLine > 6 Then                                         'If there is a starting location for the part name, find end location
					' A CrLf is added to the text searched, so a name with no CrLf after it runs to
					' the end of the file.
					intEndLine = InStr(intStartLine, stFileContents & vbCrLf, vbCrLf)  'Use the string we just found to locate the end line of comment data
					stPartName = Mid(stFileContents, intStartLine, intEndLine - intStartLine)   'Extract the part name
				End If

#End Region

            'Display user alerts to allow them to open and view the part SV just sent to the CAD interface
				lblPartWaitingName.Visible = True                                'Credentials are made Visible and displayed on screen
				btnOpenFile.Visible = True  												   'Open File Button is Visible

            lblPartWaitingName.Text = ("Part " + stPartName) + " Has Arrived from TSM"      'Show that the part has arrived via the text

            Dim FI1 As New FileInfo(stFileFromSVPath)                        'Create a reference sourcefile for copy  
            ' This fixed copy is overwritten by every arrival and is the file btnOpenFile opens,
            ' so it always holds the latest part.
            FI1.CopyTo("C:\DeleteMe.txt", True)                              'Copy file so that it can be viewed in Notepad
            Dim stPartFilePath As String = stPartsPath + "\" + stPartName + ".$$$"
            If stPartName <> "" AndAlso IsInsideFolder(stPartsPath, stPartFilePath) Then   'A part without a name is not stored
               ' Replaces any existing part of the same name.
               FI1.CopyTo(stPartFilePath, True)                              'Copy file to parts directory for the CAD Converter to see
            End If
            ' Deleting the file from the exchange directory is what removes it from the other
            ' side's view once the part has been taken.
            FI1.Delete()                                                     'Remove the received file from the exchange directory
            FI1 = Nothing                                                    'Release memory from reference variable

		End Select

	End Sub

	''' <summary>
	''' True only when stCandidate resolves to a path under stBase. The comparison ignores case, as
	''' Windows paths do.
	''' </summary>
	Private Function IsInsideFolder(ByVal stBase As String, ByVal stCandidate As String) As Boolean
		' The trailing separator is stripped and then re-added, so a base of "C:\Parts" accepts
		' "C:\Parts\A.$$$" but not "C:\PartsOld\A.$$$". GetFullPath resolves ".." first, so a name
		' such as "..\x" is judged by where it really lands.
		Dim stFullBase As String = Path.GetFullPath(stBase).TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar
		Dim stFullCandidate As String = Path.GetFullPath(stCandidate)
		Return stFullCandidate.StartsWith(stFullBase, StringComparison.OrdinalIgnoreCase)
	End Function

	Private Sub btnOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click

		Process.Start("Notepad", "C:\DeleteMe.txt")										'Open the Notepad program with the part information file

		'Remove credentials display
		lblPartWaitingName.Visible = False
		btnOpenFile.Visible = False

	End Sub

	''' <summary>
	''' Copies a chosen part into the exchange directory as this bender's outgoing file. It then
	''' starts the timeout, which FSW2_Deleted stops when the other side removes the file.
	''' </summary>
	Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click

#Region "OpenDialog Box to Pick the Part for sending via Network"

		'Open Browse  Window  and Pick The File from the Parts Folder. If the Part exists, Put it into the exchange
		'Folder for SV Use otherwise alert User That the Part is not there (even through OFD1 Filter)

      OFD1.InitialDirectory = stPartsPath                                   'Initial directory to browse from
      OFD1.Filter = "Supravision Files (*.$$$)|*.$$$"                       'File filter while browsing for file
      With (OFD1)																					      'Assign browse settings to control properties
         If .ShowDialog = Windows.Forms.DialogResult.OK Then					   	            'Open Browse Window To Choose File To Send.  If User does not hit Cancel, proceed
            stFileToSend = OFD1.FileName                                    'Remember the chosen file path
         Else
            Exit Sub
         End If
      End With

#End Region

#Region "Make sure that the chosen file is a file before putting in exchange folder"
		' Cancel leaves above, so nothing is sent and the timeout does not start.
		If File.Exists(stFileToSend) Then                                     	'if the picked file does exist then . . .
         stSendPath = stExDirPath + "\" + stSvFileToSV                         '.$$$ file exists.  Create File Path To Hold info IN
         Dim FI1 As New FileInfo(stFileToSend)                                	'Create a reference sourcefile for copy
         ' Replaces the file from an earlier send that is still waiting.
         FI1.CopyTo(stSendPath, True)                                                'Copy this to b2s file with path set above in stPath
         FI1 = Nothing                                                         'Release the node from memory
		End If
#End Region

#Region "FSW2 Monitors B2S Files Being Deleted So SV Has Received The .B2S File"

		'This watcher will monitor that exchange directory, waiting for the SV file to be deleted after TSM CAD Converter
		'has received it. After SV deletes the file after receing it from TSM, it doesnt know if the file was received and
		'processed internal. Setting this watcher is the way that TSM will let itself know that it received the file sent
		'from the SV machine Virtual Bender Operator

      With (FSW2)                                                   	         'Properties of File system watcher Object
         .Path = stExDirPath 												   	      'file path for watcher
         .Filter = ("*.B2S")                                       	         'Filter So That it only looks for Send Files 
         .EnableRaisingEvents = True                                           'Turn Watcher on 
      End With

      With Timer1                                                             'set options on Timer to handle timeout tasks
         ' Interval is in milliseconds, so 25 seconds gives 25000. Interval must be at least 1,
         ' which the one-second floor on intTimeOut keeps.
         .Interval = intTimeOut * 1000                                        'Set Timeout Value - convert seconds to millisec
         .Start()                                                             'Start Timeout countdown
      End With

#End Region

	End Sub

	Private Sub FSW2_Deleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FSW2.Deleted

      ' FSW2 watches every .B2S file, so only this bender's sent part being taken stops the timer.
      If e.Name = stSvFileToSV Then Timer1.Stop()                                                            'Stop the timer associated with the timeout event                                            
		'Verify that the SV Actually received the file and sent that file that the TSM sent, there is no problem

	End Sub

	''' <summary>
	''' Writes a recall request naming the chosen part and starts the timeout. The reply arrives
	''' through FSW1_Created.
	''' </summary>
	Private Sub btnRecall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecall.Click

      Dim SW1 As StreamWriter												      	'for use in writing recall file
      Dim stFileNameOnly As String                                          'Holds the file name
		

      'Set the initial browse directory to the parts path
      OFD1.InitialDirectory = stPartsPath

      'Set the filter
      OFD1.Filter = "Supravision Files (*.$$$)|*.$$$"

		'Open Browse  Window  and Pick The File from the Parts Folder. If the Part exists, Put it into the exchange
		'Folder for SV Use otherwise alert User That the Part is not there (even through OFD1 Filter)

      'Pop a window so that the user can select the file they need to recall to this machine
		With (OFD1)															      	'Parts file path to Look For Part 
         If .ShowDialog = Windows.Forms.DialogResult.OK Then	      	            'Open Browse Window To Choose File To Send.  If User does not hit Cancel, proceed
            stFileToSend = OFD1.FileName                                    'Remember the chosen file path
         Else
            Exit Sub
         End If
      End With
         
		'Part is Picked, Get Just Name Of File from path by Getting just the file name and deleting the .$$$ extension
      stFileNameOnly = Path.GetFileName(stFileToSend)							   '<--File Name Without the Path
      ' Drops the last four characters, the ".$$$" the dialog filter requires: "PART1.$$$" gives
      ' "PART1".
      stFileNameOnly = stFileNameOnly.Substring(0, (Len(stFileNameOnly) - 4))	'<--Remove .$$$ extension

#Region "Write out the file to send via the exchange"

      ' Create or open a file for writing. 
      stRecallPath = stExDirPath + "\" + stRecallFileFromSV
      ' This StreamWriter overwrites an existing recall file rather than appending, so only the
      ' newest request is pending.
      SW1 = New StreamWriter(stRecallPath)
      SW1.WriteLine(stFileNameOnly)
      SW1.Close()                                                            'Close the file so it is accessible from other machines
      SW1 = Nothing                                                          'Release the memory from the writing object

#End Region

		'Setting Timeout Watcher to Verify SV Actually Received This File and Sent a file back (there was no problem)
      With Timer1                                                            'set options on Timer to handle timeout tasks
         .Interval = intTimeOut * 1000                                       'Set Timeout Value - convert seconds to millisec
         .Start()                                                            'Start Timeout countdown
      End With

	End Sub

	''' <summary>
	''' Runs once per interval until stopped. Every branch stops it, so each send or recall reports
	''' at most one timeout. The recall file is checked first, so with both pending only the recall
	''' is cleared. stRecallPath and stSendPath are Nothing until first used, and File.Exists
	''' returns False for them.
	''' </summary>
	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

		'PROGRAM WILL GET HERE AND TIME OUT WHEN TOO MUCH TIME HAS PASSED BEFORE SV HAS 
		' -- accessed a file deposited onsite (as a result of Recall); or
		' -- a deposited file has been deleted (as result of send file)

		If File.Exists(stRecallPath) Then                                     'If Recall File Exists (The recall is still pending after timeout. Clear Thie error
			Timer1.Stop()                                                      'Stop the timer
			MsgBox("Network/SV Virtual Bender timed out waiting for SV to Send the File", MsgBoxStyle.Critical, "Timer1_Tick")
         Dim FI1 As New FileInfo(stRecallPath)                               'create a reference for the recall file
         FI1.Delete()                                                        'Delete the recall file by  getting file info from reference with Delete Method
         FI1 = Nothing                                                       'Release the memory of the variable recall file path
      ElseIf File.Exists(stSendPath) Then                                   'if file can't be deleted by receiving SV, there was an error
         Timer1.Stop()                                                       'Stop the timer
         MsgBox("Network/SV Virtual Bender timed out waiting for SV to Receive the File", MsgBoxStyle.Critical, "Timer1_Tick")
         Dim FI1 As New FileInfo(stSendPath)                                 'create a reference for the file to be deleted
         FI1.Delete()                                                        'Delete the file by  getting file info from reference with Delete Method
         FI1 = Nothing                                                       'Release the memory of the variable file path
      Else                                                                  'Who knows what happened to make timer expire!?
         MsgBox("Network/SV Virtual Bender timer expired - no files found", MsgBoxStyle.Critical, "Timer1_Tick")
         Timer1.Stop()
		End If

	End Sub

	Private Sub btnAddOneNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddOneNumber.Click

		intBendNo += 1																'Add one to bend no
		lblBenderNumber.Text = intBendNo.ToString()														'Display
		Call MakeFiles(intBendNo)													'Re-Establish filter settings

	End Sub

	Private Sub btnMinusOneNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinusOneNumber.Click

		' intBendNo never goes below zero here.
		If intBendNo <> 0 Then 														'Zero is no-no number in network
			intBendNo -= 1															'Subtract one from bend no
			lblBenderNumber.Text = intBendNo.ToString()													'Display
			Call MakeFiles(intBendNo)												'Re-Establish filter settings
		End If

	End Sub

	Private Sub btnAddOneSecond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddOneSecond.Click

      intTimeOut += 1											                	   'Add one to Timeout Value seconds
      lblTimeOutSeconds.Text = intTimeOut.ToString()						'Display

	End Sub

	Private Sub btnMinusOneSecond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinusOneSecond.Click

      ' Keeps intTimeOut at one or more so Timer1.Interval never becomes zero.
      If intTimeOut > 1 Then                                         	   '1 sec is shortest time set. Dont want to go down any further.
         intTimeOut -= 1                                                 'Subtract one from timeout.
         lblTimeOutSeconds.Text = intTimeOut.ToString()                    'Display New Value
		End If

	End Sub

	''' <summary>
	''' Rebuilds the four exchange file names for the given bender number. Outgoing names end in
	''' .B2S and incoming ones in .S2B.
	''' </summary>
	Private Sub MakeFiles(ByVal BendNo As Integer)

		'WRITE FILE NAMES FOR SENDING AND RECALLING FILES BASED ON CURRENT BEND NUMBER (Users Set Bend number)

		'first, create a two (min) digit number string to name the files

      If BendNo <= 9 Then
         ' Pads to at least two digits: 5 gives "05", 12 stays "12", 123 stays "123".
         stBendNo = "0" & BendNo                                            'Add the zero to the bend number as a string
      Else
         stBendNo = CStr(BendNo)                                            'Already two digits or more
      End If

      ' FSW1 filters on *.S2B and FSW2 on *.B2S, so these suffixes must stay in step with those
      ' filters.
      stRecallFileFromSV = ("RECALL" + stBendNo + ".B2S")                   'File sent to SV
      stRecallFileFromMe = ("RECALL" + stBendNo + ".S2B")                   'File expected from SV
      stSvFileFromSV = ("SVFILE" + stBendNo + ".S2B")                       'File Expected from SV
      stSvFileToSV = ("SVFILE" + stBendNo + ".B2S")                         'File sent to SV

	End Sub

   Private Sub btnSetPartsPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetPartsPath.Click

      'Use the folder browser to chose the parts directory
      FBD1.SelectedPath = "C:\Program Files\CIMCORE\SV6\parts\"            'Initial Path to Start With
      If FBD1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub  'Show the dialog, leave if user hits Cancel

      'Set the path to the selected path
      If FBD1.SelectedPath <> "" Then                                      'If a folder is chosen
         stPartsPath = FBD1.SelectedPath                                   'Set parts directory path module level variable
         lblPartsDirectoryPath.Text = stPartsPath                          'Display the new path

      End If

   End Sub

   Private Sub btnSetExchangeDirPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetExchangeDirPath.Click

      'Use the folder browser to chose the exchange directory
      FBD1.RootFolder = Environment.SpecialFolder.MyComputer               'Limit the directory tree to this machine only
      If FBD1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub  'Show the dialog, leave if user hits Cancel

      'Set the path to the selected path
      If FBD1.SelectedPath <> "" Then                                      'If a folder is chosen
         stExDirPath = FBD1.SelectedPath                                   'Set exchange directory path module level variable
         lblExDirectoryPath.Text = stExDirPath                             'Display the new path

         ' FSW2 only starts raising events after the first send enables it.
         FSW1.Path = stExDirPath                                           'Change the path for the file watchers
         FSW2.Path = stExDirPath
      End If

   End Sub

   Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

      'Exit button execute application end in form_closing event
      Me.Close()

   End Sub

   ''' <summary>
   ''' SaveSetting writes to the registry under Me.Name, and these keys must match the ones read in
   ''' frmMain_Load. End then stops the process at once.
   ''' </summary>
   Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

      'save operational data
      SaveSetting(Me.Name, "Settings", "BenderNumber", intBendNo.ToString)
      SaveSetting(Me.Name, "Settings", "Exchange Directory", lblExDirectoryPath.Text)   'The label keeps the path set, not the C:\ fallback
      SaveSetting(Me.Name, "Settings", "Parts Directory", lblPartsDirectoryPath.Text)
      SaveSetting(Me.Name, "Settings", "TimeOutValue", CStr(intTimeOut))

      'Release file watchers from memory
      Me.FSW1 = Nothing
      Me.FSW2 = Nothing

      'Release all other memory
      Me.FBD1 = Nothing
      Me.Timer1 = Nothing

      'Release everything normal with form closing methods
      End

   End Sub

End Class
