''' <summary>
''' Base of the tests: starts frmMain as the program does, in its own temporary folders, and answers
''' the dialogs its handlers open, as a user would.
''' </summary>
Public MustInherit Class FormTest
   Implements IDisposable

#Region "MODULE LEVEL VARIABLES"

   Protected frm As frmMain                          'The form under test
   Protected stRoot As String                        'This test's working folder, holding exchange, parts and C:
   Protected stExDir As String                       'Exchange directory
   Protected stPartsDir As String                    'Parts directory
   Protected stAnswer As String                      'File or folder chosen in the next dialog
   Protected lstMessages As New List(Of String)      'Texts of the message boxes shown so far
   Private WithEvents TMR1 As Timer                  'Answers dialogs from inside their modal loop

#End Region

   Public Sub New()
      stRoot = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())  'New working folder
      stExDir = Path.Combine(stRoot, "exchange")
      stPartsDir = Path.Combine(stRoot, "parts")
      Directory.CreateDirectory(Path.Combine(stRoot, "C:"))                  'Stand-in for drive C:
      Environment.CurrentDirectory = stRoot                                  'C:\DeleteMe.txt lands in stRoot/C:
   End Sub

   ''' <summary>
   ''' Saves the settings, then creates and shows frmMain as the program does.
   ''' </summary>
   Protected Sub StartForm(Optional ByVal intBendNo As Integer = 1, Optional ByVal intTimeOut As Integer = 25, Optional ByVal blnPartsDir As Boolean = True)
      Directory.CreateDirectory(stExDir)                                     'Exchange directory
      If blnPartsDir Then
         Directory.CreateDirectory(stPartsDir)                               'Parts directory
         File.WriteAllText(Path.Combine(stPartsDir, "PART1.$$$"), "part one")  'A part to send
      End If
      SaveSetting("frmMain", "Settings", "BenderNumber", CStr(intBendNo))
      SaveSetting("frmMain", "Settings", "TimeOutValue", CStr(intTimeOut))
      SaveSetting("frmMain", "Settings", "Exchange Directory", stExDir)
      SaveSetting("frmMain", "Settings", "Parts Directory", stPartsDir)
      TMR1 = New Timer() With {.Interval = 100}                              'Answer dialogs, the load warnings too
      TMR1.Start()
      frm = New frmMain()
      frm.Show()                                                             'Load runs here
      Application.DoEvents()
   End Sub

   ''' <summary>
   ''' Clicks a button of the form by name, as a user does.
   ''' </summary>
   Protected Sub Click(ByVal stButton As String, Optional ByVal stChosen As String = Nothing)
      stAnswer = stChosen                                                    'What the dialog is answered with
      CType(frm.Controls(stButton), Button).PerformClick()
   End Sub

   ''' <summary>
   ''' Lets the form handle its events until blnDone holds, 15 s at most.
   ''' </summary>
   Protected Function WaitFor(ByVal blnDone As Func(Of Boolean), Optional ByVal intSeconds As Integer = 15) As Boolean
      Dim dtEnd As Date = Now.AddSeconds(intSeconds)                         'Give up then
      Do Until blnDone() OrElse Now > dtEnd
         Application.DoEvents()                                              'Watcher events, timer ticks
         Threading.Thread.Sleep(20)
      Loop
      Return blnDone()
   End Function

   ''' <summary>
   ''' A component of the form that is not a control: Timer1, FSW1, FSW2.
   ''' </summary>
   Protected Function Part(ByVal stName As String) As Object
      Return GetType(frmMain).GetProperty(stName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
   End Function

   Protected Function Label(ByVal stName As String) As String
      Return frm.Controls(stName).Text
   End Function

   Protected Function ExFile(ByVal stName As String) As String
      Return Path.Combine(stExDir, stName)
   End Function

   ''' <summary>
   ''' Answers whatever dialog is open: a message box is noted and closed, a file dialog gets
   ''' stAnswer as its file name, a folder browser gets stAnswer as its folder; with no stAnswer
   ''' either is cancelled.
   ''' </summary>
   Private Sub TMR1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TMR1.Tick
      For Each F As Form In Application.OpenForms
         If TypeOf F Is frmMain OrElse Not F.Visible Then Continue For       'No dialog, or one already answered
         Select Case F.Text
            Case "Open"                                                      'OpenFileDialog
               For Each C As Control In F.Controls
                  If C.GetType() Is GetType(ComboBox) AndAlso CType(C, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then C.Text = stAnswer
               Next
               Press(F, If(stAnswer Is Nothing, "Cancel", "Open"))          'No answer: the user cancels
            Case "Browse For Folder"                                         'FolderBrowserDialog
               If stAnswer IsNot Nothing Then CType(Part("FBD1"), FolderBrowserDialog).SelectedPath = stAnswer
               Press(F, If(stAnswer Is Nothing, "Cancel", "OK"))
            Case Else                                                        'MessageBox
               lstMessages.Add(CStr(F.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(F)))
               F.Close()
         End Select
         Exit For
      Next
   End Sub

   Private Sub Press(ByVal F As Form, ByVal stText As String)
      For Each C As Control In F.Controls
         If C.Text = stText AndAlso TypeOf C Is Button Then CType(C, Button).PerformClick()
      Next
   End Sub

   Public Sub Dispose() Implements IDisposable.Dispose
      If TMR1 IsNot Nothing Then TMR1.Dispose()
      If frm IsNot Nothing Then frm.Dispose()                                'Dispose, not Close: Closing ends the process
      Application.DoEvents()                                                 'Takes the window off the screen
   End Sub

End Class
