''' <summary>
''' One test for each job of the program, run through frmMain as a user runs it.
''' </summary>
Public Class JobTests
   Inherits FormTest

   <Fact>
   Public Sub Start_ShowsSavedSettingsAndWatchesExchange()
      ' StartForm saves bender 7 and time-out 12 before the form is created, so the labels can
      ' show these values only if Load reads the saved settings back.
      StartForm(7, 12)
      Assert.Equal("7", Label("lblBenderNumber"))
      Assert.Equal("12", Label("lblTimeOutSeconds"))
      Assert.Equal(stExDir, Label("lblExDirectoryPath"))
      Assert.Equal(stPartsDir, Label("lblPartsDirectoryPath"))
      ' Part returns Object through reflection, because the watcher is a component and not a
      ' control, so this assignment relies on an implicit conversion.
      Dim FSW1 As FileSystemWatcher = Part("FSW1")
      Assert.Equal(stExDir, FSW1.Path)
      Assert.Equal("*.S2B", FSW1.Filter)
      Assert.True(FSW1.EnableRaisingEvents)
      ' TMR1 notes each message box it closes, so an empty list means Load showed no warning.
      Assert.Empty(lstMessages)
   End Sub

   <Fact>
   Public Sub BenderNumber_PlusAndMinusChangeNumberAndFileNames()
      StartForm(1)
      ' One click from bender 1 gives 2, and every file name pads it to two digits, so 2 becomes
      ' 02.
      Click("btnAddOneNumber")
      Assert.Equal("2", Label("lblBenderNumber"))
      ' The four names pair RECALL and SVFILE with the B2S and S2B extensions, and the assertion
      ' fixes which field holds which.
      Assert.Equal({"RECALL02.B2S", "RECALL02.S2B", "SVFILE02.S2B", "SVFILE02.B2S"}, {frm.stRecallFileFromSV, frm.stRecallFileFromMe, frm.stSvFileFromSV, frm.stSvFileToSV})
      Click("btnMinusOneNumber")
      Assert.Equal("1", Label("lblBenderNumber"))
      Assert.Equal("SVFILE01.B2S", frm.stSvFileToSV)
   End Sub

   <Fact>
   Public Sub TimeOut_PlusAndMinusChangeSeconds()
      StartForm(intTimeOut:=25)
      ' Each click moves the time-out by one second: 25 + 1 = 26, then 26 - 2 = 24.
      Click("btnAddOneSecond")
      Assert.Equal("26", Label("lblTimeOutSeconds"))
      Click("btnMinusOneSecond")
      Click("btnMinusOneSecond")
      Assert.Equal("24", Label("lblTimeOutSeconds"))
   End Sub

   <Fact>
   Public Sub PartsDirectory_ChosenInFolderBrowser()
      StartForm()
      Dim stNew As String = Directory.CreateDirectory(Path.Combine(stRoot, "newparts")).FullName
      ' Click puts stNew in stAnswer, so TMR1 types it into the folder browser that the handler
      ' opens and presses OK from inside its modal loop.
      Click("btnSetPartsPath", stNew)
      Assert.Equal(stNew, frm.stPartsPath)
      Assert.Equal(stNew, Label("lblPartsDirectoryPath"))
      ' With no answer TMR1 presses Cancel, and the path chosen before must stay.
      Click("btnSetPartsPath")                                               'Cancelled
      Assert.Equal(stNew, frm.stPartsPath)
   End Sub

   <Fact>
   Public Sub ExchangeDirectory_ChosenInFolderBrowserMovesBothWatchers()
      StartForm()
      Dim stNew As String = Directory.CreateDirectory(Path.Combine(stRoot, "newexchange")).FullName
      Click("btnSetExchangeDirPath", stNew)
      Assert.Equal(stNew, frm.stExDirPath)
      Assert.Equal(stNew, Label("lblExDirectoryPath"))
      Assert.Equal(stNew, CType(Part("FSW1"), FileSystemWatcher).Path)
      Assert.Equal(stNew, CType(Part("FSW2"), FileSystemWatcher).Path)
      ' Choosing a parts folder leaves stPartsDir in the shared dialog, so the cancelled browse
      ' that follows must not take the dialog's last path as the exchange directory.
      Click("btnSetPartsPath", stPartsDir)                                   'The same dialog chooses another folder
      Click("btnSetExchangeDirPath")                                         'Cancelled
      Assert.Equal(stNew, frm.stExDirPath)
      Assert.Equal(stNew, CType(Part("FSW1"), FileSystemWatcher).Path)
   End Sub

   <Fact>
   Public Sub Send_CopiesPartAndTimeOutStopsWhenSvTakesIt()
      StartForm()
      ' SVFILE02.B2S belongs to bender 2, so it must not count as this bender's part waiting for
      ' SV.
      File.WriteAllText(ExFile("SVFILE02.B2S"), "other")                    'Another bender's part
      Click("btnSend", Path.Combine(stPartsDir, "PART1.$$$"))
      ' A second send while SVFILE01.B2S is still there must leave the same content behind.
      Click("btnSend", Path.Combine(stPartsDir, "PART1.$$$"))               'Again, before SV took it
      Assert.Equal("part one", File.ReadAllText(ExFile("SVFILE01.B2S")))
      Dim TMR As Timer = Part("Timer1")
      Assert.True(TMR.Enabled)
      ' 25000 is the 25-second time-out in milliseconds: 25 × 1000.
      Assert.Equal(25000, TMR.Interval)
      File.Delete(ExFile("SVFILE02.B2S"))                                    'SV takes the other part
      ' Removing only the other bender's file must leave Timer1 running, so the two-second wait is
      ' expected to fail.
      Assert.False(WaitFor(Function() Not TMR.Enabled, 2))
      File.Delete(ExFile("SVFILE01.B2S"))                                    'SV takes the file
      ' Once SVFILE01.B2S is gone, Timer1 must stop within WaitFor's 15 seconds.
      Assert.True(WaitFor(Function() Not TMR.Enabled))
      ' With no answer the file dialog is cancelled, so nothing is copied and the timer stays off.
      Click("btnSend")                                                       'Cancelled
      Assert.False(File.Exists(ExFile("SVFILE01.B2S")))
      Assert.False(TMR.Enabled)
      ' No time-out message may have appeared while the timer ran.
      Assert.Empty(lstMessages)
   End Sub

   <Fact>
   Public Sub Recall_WritesRequestNamingPart()
      StartForm()
      Click("btnRecall", Path.Combine(stPartsDir, "PART1.$$$"))
      ' The request holds a single line: the chosen file's name without its folder or .$$$
      ' extension, here PART1.
      Assert.Equal("PART1", File.ReadAllLines(ExFile("RECALL01.B2S")).Single())
      ' Timer1 now waits for SV to answer the request.
      Assert.True(CType(Part("Timer1"), Timer).Enabled)
   End Sub

   <Fact>
   Public Sub RecallFromSv_SendsNamedPart()
      StartForm()
      ' The older SVFILE01.B2S has other content, so the recall must overwrite it.
      File.WriteAllText(ExFile("SVFILE01.B2S"), "sent earlier")             'Not collected yet
      File.WriteAllText(ExFile("RECALL01.S2B"), "PART1" & vbCrLf)           'SV asks for PART1
      ' Only the watcher can answer the request, and it runs while WaitFor pumps events; the text
      ' turns to "part one" once PART1.$$$ is copied.
      Assert.True(WaitFor(Function() File.ReadAllText(ExFile("SVFILE01.B2S")) = "part one"))
      ' The form deletes the request after handling it.
      Assert.False(File.Exists(ExFile("RECALL01.S2B")))
   End Sub

   <Fact>
   Public Sub Receive_StoresPartShowsItAndStopsRecallTimeOut()
      StartForm()
      ' The recall comes first so that Timer1 runs and its stop on arrival can be checked.
      Click("btnRecall", Path.Combine(stPartsDir, "PART1.$$$"))
      ' The part's name is the text after "$Pnum " up to the line break, here TUBE7.
      Dim stSent As String = "header" & vbCrLf & "$Pnum TUBE7" & vbCrLf & "data" & vbCrLf
      File.WriteAllText(ExFile("SVFILE01.S2B"), stSent)                     'SV sends TUBE7
      ' The incoming file disappearing is the sign that the form handled it.
      Assert.True(WaitFor(Function() Not File.Exists(ExFile("SVFILE01.S2B"))))
      Assert.Equal("Part TUBE7 Has Arrived from TSM", Label("lblPartWaitingName"))
      Assert.True(frm.Controls("lblPartWaitingName").Visible)
      Assert.True(frm.Controls("btnOpenFile").Visible)
      Assert.Equal(stSent, File.ReadAllText(Path.Combine(stPartsDir, "TUBE7.$$$")))
      ' The copy meant for C:\DeleteMe.txt is found under stRoot because the current directory is
      ' stRoot.
      Assert.Equal(stSent, File.ReadAllText(Path.Combine(stRoot, "C:", "DeleteMe.txt")))
      Assert.False(CType(Part("Timer1"), Timer).Enabled)
      ' This file has no $Pnum line, so it gives no part name.
      File.WriteAllText(ExFile("SVFILE01.S2B"), "no tag" & vbCrLf)          'A part with no name
      Assert.True(WaitFor(Function() Not File.Exists(ExFile("SVFILE01.S2B"))))
      Assert.DoesNotContain("TUBE7", Label("lblPartWaitingName"))
      Assert.Equal(stSent, File.ReadAllText(Path.Combine(stPartsDir, "TUBE7.$$$")))
      ' The nameless part adds no file and leaves TUBE7 untouched.
      Assert.Equal(2, Directory.GetFiles(stPartsDir).Length)                 'PART1 and TUBE7 only
      ' A name at the very end of the file, with no line break after it, must still be read: BAR9.
      File.WriteAllText(ExFile("SVFILE01.S2B"), "$Pnum BAR9")               'No line break after the name
      Assert.True(WaitFor(Function() File.Exists(Path.Combine(stPartsDir, "BAR9.$$$"))))
   End Sub

   <Fact>
   Public Sub Open_StartsNotepadOnReceivedFileAndHidesNotice()
      Dim stBin As String = Directory.CreateDirectory(Path.Combine(stRoot, "bin")).FullName
      ' The script is named Notepad and is put first on PATH; it writes its first argument to
      ' notepad.txt, which shows which file the form opened.
      File.WriteAllText(Path.Combine(stBin, "Notepad"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & stRoot & "/notepad.txt""" & vbLf)
      Process.Start("chmod", "+x """ & Path.Combine(stBin, "Notepad") & """").WaitForExit()
      Environment.SetEnvironmentVariable("PATH", stBin & ":" & Environment.GetEnvironmentVariable("PATH"))
      StartForm()
      frm.Controls("btnOpenFile").Visible = True                             'As after a part arrived
      Click("btnOpenFile")
      Assert.True(WaitFor(Function() File.Exists(Path.Combine(stRoot, "notepad.txt"))))
      ' The form passes the path without a backslash after the colon.
      Assert.Equal("C:DeleteMe.txt", File.ReadAllText(Path.Combine(stRoot, "notepad.txt")).Trim())
      Assert.False(frm.Controls("lblPartWaitingName").Visible)
      Assert.False(frm.Controls("btnOpenFile").Visible)
   End Sub

   <Fact>
   Public Sub Exit_SavesSettingsAndEnds()
      ' Four levels above the test binaries is the folder holding start.sh.
      Dim stTop As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../.."))
      Dim stWork As String = Path.Combine(stRoot, "work")
      ' start.sh is given stWork, and the settings checked below show that the program used
      ' stWork/exchange and stWork/parts.
      Dim PSI As New ProcessStartInfo("sh", """" & stTop & "/start.sh"" """ & stWork & """") With {.UseShellExecute = False}
      PSI.EnvironmentVariables("HOME") = stRoot                              'A settings store of its own
      Dim PR1 As Process = Process.Start(PSI)
      'Bender number +, time-out -, then Exit, clicked with the mouse where the window lays them out
      Dim stClicks As String = "w=$(xdotool search --sync --onlyvisible --name 'SV Virtual Bender' | head -1); " & _
         "sleep 2; eval $(xdotool getwindowgeometry --shell $w); for p in {0}; do set -- $p; xdotool mousemove --window $w $((WIDTH*$1/816)) $((HEIGHT*$2/566)) click 1; sleep 0.5; done"
      ' Each pair is a point on an 816 by 566 layout, scaled to the window's real size from
      ' getwindowgeometry; timeout stops the script after 30 seconds.
      Process.Start("timeout", "30 sh -c """ & String.Format(stClicks, "'44 28' '44 363' '676 518'") & """").WaitForExit()
      ' The process must end by itself once Exit is clicked.
      Assert.True(PR1.WaitForExit(15000))
      Dim stValues As String = Path.Combine(stRoot, ".mono/registry/CurrentUser/software/vb and vba program settings/frmmain/settings/values.xml")
      Dim XD As XDocument = XDocument.Load(stValues)
      Dim dicSaved = XD.Root.Elements("value").ToDictionary(Function(X) X.Attribute("name").Value, Function(X) X.Value)
      ' 1 + 1 = 2 and 25 - 1 = 24 show that both clicks were saved.
      Assert.Equal("2", dicSaved("BenderNumber"))
      Assert.Equal("24", dicSaved("TimeOutValue"))
      Assert.Equal(Path.Combine(stWork, "exchange"), dicSaved("Exchange Directory"))
      Assert.Equal(Path.Combine(stWork, "parts"), dicSaved("Parts Directory"))
      'The parts directory cannot be located at the next start: OK on the warning, then Exit
      XD.Root.Elements("value").Single(Function(X) X.Attribute("name").Value = "Parts Directory").Value = Path.Combine(stWork, "gone")
      XD.Save(stValues)
      PR1 = Process.Start(PSI)
      ' The OK button of the warning is clicked first, then only the Exit point.
      Process.Start("timeout", "30 sh -c ""b=$(xdotool search --sync --onlyvisible --name '^OK$' | head -1); sleep 1; xdotool mousemove --window $b 5 5 click 1; " & String.Format(stClicks, "'676 518'") & """").WaitForExit()
      Assert.True(PR1.WaitForExit(15000))
      ' Exit must keep the saved parts path, even though the form could not locate that directory.
      Assert.Equal(Path.Combine(stWork, "gone"), XDocument.Load(stValues).Root.Elements("value").Single(Function(X) X.Attribute("name").Value = "Parts Directory").Value)
   End Sub
End Class
