''' <summary>
''' The rules, branches and error paths the jobs rest on.
''' </summary>
Public Class RuleTests
   Inherits FormTest

   <Fact>
   Public Sub BenderNumber_NeverBelowZeroAndNamesHaveAtLeastTwoDigits()
      ' From 0 the minus button must stay at 0, and the name pads 0 to 00.
      StartForm(0)
      Click("btnMinusOneNumber")
      Assert.Equal("0", Label("lblBenderNumber"))
      Assert.Equal("RECALL00.S2B", frm.stRecallFileFromMe)
      ' Ten clicks from 0 reach 10, which already has two digits: SVFILE10.
      For intCnt As Integer = 1 To 10
         Click("btnAddOneNumber")
      Next
      Assert.Equal("SVFILE10.S2B", frm.stSvFileFromSV)
   End Sub

   <Fact>
   Public Sub TimeOut_NeverBelowOne()
      StartForm(intTimeOut:=1)
      ' At one second the minus button must not go lower.
      Click("btnMinusOneSecond")
      Assert.Equal("1", Label("lblTimeOutSeconds"))
   End Sub

   <Fact>
   Public Sub Start_WarnsOfMissingDirectoryAndFallsBackToDriveC()
      ' No parts directory is created, so Load warns, and TMR1 notes the warning during Show.
      StartForm(blnPartsDir:=False)
      Assert.StartsWith("The Parts Directory Cannot be Located", lstMessages.Single())
      ' The form works from C:\ while the label keeps showing the saved path.
      Assert.Equal("C:\", frm.stPartsPath)
      Assert.Equal(stPartsDir, Label("lblPartsDirectoryPath"))
   End Sub

   <Fact>
   Public Sub RecallFromSv_CopiesNothingOutsidePartsOrWhenMissing()
      StartForm()
      ' x.$$$ sits one level above the parts folder, so "..\x" names a real file outside it, while
      ' NOPART names no file at all.
      File.WriteAllText(Path.Combine(stRoot, "x.$$$"), "outside")            'A part beside the parts directory
      For Each stName As String In {"..\x", "NOPART"}
         File.WriteAllText(ExFile("RECALL01.S2B"), stName & vbCrLf)        'SV asks for a part
         ' The request is deleted in both cases, even though nothing is sent.
         Assert.True(WaitFor(Function() Not File.Exists(ExFile("RECALL01.S2B"))))
         Assert.False(File.Exists(ExFile("SVFILE01.B2S")))
      Next
   End Sub

   <Fact>
   Public Sub TimeOut_ClearsPendingRecallOrSendElseSaysNoFiles()
      ' A one-second time-out lets each case expire quickly.
      StartForm(intTimeOut:=1)
      Dim TMR As Timer = Part("Timer1")
      Dim stPart As String = Path.Combine(stPartsDir, "PART1.$$$")
      Click("btnRecall", stPart)                                            'SV takes the request and sends nothing
      ' Deleting the request acts as SV taking it; with neither file left when Timer1 expires, the
      ' form reports that no files were found.
      File.Delete(ExFile("RECALL01.B2S"))
      Assert.True(WaitFor(Function() lstMessages.Count = 1))
      Assert.Equal("Network/SV Virtual Bender timer expired - no files found", lstMessages(0))
      ' This time the request stays, so the time-out says SV never sent the file and removes the
      ' request.
      Click("btnRecall", stPart)                                            'SV does not answer
      Assert.True(WaitFor(Function() lstMessages.Count = 2))
      Assert.Equal("Network/SV Virtual Bender timed out waiting for SV to Send the File", lstMessages(1))
      Assert.False(File.Exists(ExFile("RECALL01.B2S")))
      ' An unclaimed part also times out, and the form removes its SVFILE01.B2S.
      Click("btnSend", stPart)                                              'SV does not take the part
      Assert.True(WaitFor(Function() lstMessages.Count = 3))
      Assert.Equal("Network/SV Virtual Bender timed out waiting for SV to Receive the File", lstMessages(2))
      Assert.False(File.Exists(ExFile("SVFILE01.B2S")))
      Assert.False(TMR.Enabled)
   End Sub
End Class
