<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form1 as the program joins it, behind the licence check: the form is created but not
''' shown, InitializeStatusBar runs as Form1_Load runs it, and each click raises the handler the
''' user's click raises. The dialogs a handler opens are answered from a timer, in order.
''' </summary>
Public Class Form1Tests
	Implements IDisposable

	''' <summary>
	''' xUnit builds a new instance of the class for each test, so every test gets its own unshown
	''' Form1, disposed again in Dispose.
	''' </summary>
	Private ReadOnly frm As New Form1
	' Fixed folders: the file dialog starts in the folder it was last left in.
	Private Shared ReadOnly testDir As String = Path.Combine(Path.GetTempPath(), "ParentChild.Tests")
	Private Shared ReadOnly dataDir As String = Path.Combine(testDir, "data")
	''' <summary>
	''' Becomes the current directory, so the files the form creates land here and the relative
	''' names given to File.ReadAllLines find them.
	''' </summary>
	Private Shared ReadOnly outDir As String = Path.Combine(testDir, "out")
	''' <summary>
	''' Captured before the constructor changes the process-wide current directory, and restored in
	''' Dispose.
	''' </summary>
	Private ReadOnly startDir As String = Environment.CurrentDirectory
	''' <summary>
	''' Filled by Click and consumed front to back by dialogTimer_Tick, one entry per dialog that
	''' opens.
	''' </summary>
	Private ReadOnly answers As New Queue(Of String)
	' The text of each dialog seen: a message box's message, else the dialog's title.
	Private ReadOnly seen As New List(Of String)
	''' <summary>
	''' Started and stopped around each raised click, so it ticks only while a handler may hold a
	''' dialog open; each tick answers at most one dialog.
	''' </summary>
	Private WithEvents dialogTimer As New Timer With {.Interval = 100}

	''' <summary>
	''' Five fields, so list indexes 0 to 4 address them before any insert; PrepareRanges tags 0 to
	''' 3 as the ranges.
	''' </summary>
	Private Shared ReadOnly Header() As String = {"BegDoc", "EndDoc", "BegAttach", "EndAttach", "DocId"}
	' A parent with two attachments, a standalone record, and a record with no attachment range.
	Private Shared ReadOnly Records()() As String = { _
		New String() {"ABC001", "ABC002", "ABC001", "ABC005", "D1"}, _
		New String() {"ABC003", "ABC004", "ABC001", "ABC005", "D2"}, _
		New String() {"ABC005", "ABC005", "ABC001", "ABC005", "D3"}, _
		New String() {"ABC006", "ABC006", "ABC006", "ABC006", "D4"}, _
		New String() {"ABC007", "ABC008", "", "", "D5"}}

	Public Sub New()
		' Deleting the whole tree first leaves no load or output file from an earlier test.
		If Directory.Exists(testDir) Then Directory.Delete(testDir, True)
		Directory.CreateDirectory(dataDir)
		Directory.CreateDirectory(outDir)
		Environment.CurrentDirectory = outDir
		GetType(Form1).GetMethod("InitializeStatusBar", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
		' The list keeps a selection once its window exists, as it does on screen.
		Dim listWindow As IntPtr = List.Handle
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Environment.CurrentDirectory = startDir
		dialogTimer.Dispose()
		frm.Dispose()
	End Sub

	<Fact>
	Public Sub Start_EndsAtTheRefusedLicenceCheck()
		' Runs the built program under mono directly, without the shell, and allows it sixty
		' seconds to exit with code 0.
		Dim p As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ParentChild.exe") & """") With {.UseShellExecute = False})
		Assert.True(p.WaitForExit(60000))
		Assert.Equal(0, p.ExitCode)
	End Sub

	<Fact>
	Public Sub Choose_ListsTheHeaderFields()
		' The answer puts the load file's path into the dialog's focused control and presses Open.
		Click("btnchoose", WriteLoadFile(True) & "|Open")
		Assert.Equal(Header, Fields())
		Assert.Equal("4", List.Items(4).SubItems(1).Text)
	End Sub

	<Fact>
	Public Sub FileOpen_ListsConcordanceFieldsAndResetsTheInserts()
		Click("btnchoose", WriteLoadFile(True) & "|Open")
		Insert("Button2", 4, "Parent")
		Click("mnuFileopen", WriteLoadFile(False) & "|Open")
		Assert.Equal(Header, Fields())
		' This second Parent insert raises no message only because the reopen dropped the first
		' one, so seen stays empty.
		Insert("Button2", 4, "Parent")
		Assert.Empty(seen)
		Assert.Equal("P", List.Items(4).SubItems(1).Text)
	End Sub

	<Fact>
	Public Sub Open_ShowsTheErrorAndKeepsTheList_WhenARecordHasMoreFieldsThanTheHeader()
		Click("btnchoose", WriteLoadFile(True) & "|Open")
		Dim bad As String = Path.Combine(dataDir, "bad.dat")
		' A two-field header followed by a three-field record; the extra OK answers the single
		' error message.
		File.WriteAllText(bad, """A"",""B""" & vbCrLf & """1"",""2"",""3""" & vbCrLf)
		Click("btnchoose", bad & "|Open", "OK")
		Assert.Equal(1, seen.Count)
		Assert.Equal(Header, Fields())
	End Sub

	<Fact>
	Public Sub Mode_EnablesTheInsertButtonsOfThatMode()
		Control("RadioButton2").Checked = True
		Assert.False(Control("Button2").Enabled)
		Assert.False(Control("Button6").Enabled)
		Assert.True(Control("btninsert").Enabled)
		Control("RadioButton1").Checked = True
		Assert.True(Control("Button2").Enabled)
		Assert.True(Control("Button6").Enabled)
		Assert.False(Control("btninsert").Enabled)
	End Sub

	<Fact>
	Public Sub Match_TagsTheFieldAndTheEmptyEntryClearsIt()
		Click("btnchoose", WriteLoadFile(True) & "|Open")
		Tag(2, "Begin Attachment")
		Assert.Equal("Begin Attachment", List.Items(2).SubItems(2).Text)
		Assert.Equal(Color.SteelBlue, List.Items(2).ForeColor)
		Tag(2, "")
		Assert.Equal("", List.Items(2).SubItems(2).Text)
		Assert.Equal(Color.Black, List.Items(2).ForeColor)
	End Sub

	<Fact>
	Public Sub InsertParentAndChild_InsertAboveTheSelectedField()
		Click("btnchoose", WriteLoadFile(True) & "|Open")
		Insert("Button2", 4, "Parent")
		' Both inserts select index 4: Child goes above Parent, pushing it to 5.
		Insert("Button6", 4, "Child")
		Assert.Equal({"BegDoc", "EndDoc", "BegAttach", "EndAttach", "Child", "Parent", "DocId"}, Fields())
		Assert.Equal("C", List.Items(4).SubItems(1).Text)
		Assert.Equal("P", List.Items(5).SubItems(1).Text)
	End Sub

	<Fact>
	Public Sub Insert_RefusesASecondFieldNoSelectionAndAnEmptyName()
		Click("btnchoose", WriteLoadFile(True) & "|Open")
		' Nothing is selected yet, so the button shows a message instead of a name prompt.
		Click("Button2", "OK")
		' An empty name answered with OK adds nothing and raises no message.
		Insert("Button2", 0, "")
		Insert("Button6", 0, "Child")
		' The only answer, OK, is for the refusal message, so no name prompt opens for a second
		' Child.
		Insert("Button6", 0, "Child2", "OK")
		Assert.Equal({"Please select an item!", "Child Field is already added!"}, seen)
		Assert.Equal(6, List.Items.Count)
	End Sub

	<Fact>
	Public Sub InsertField_InsertsOneParentIdField()
		Click("btnchoose", WriteLoadFile(True) & "|Open")
		Control("RadioButton2").Checked = True
		Insert("btninsert", 1, "FamilyId")
		' The refusal comes before any name prompt, so only OK is queued.
		Insert("btninsert", 1, "Other", "OK")
		Assert.Equal({"The Maximum number of Fields has been added!"}, seen)
		Assert.Equal("F0", List.Items(1).SubItems(1).Text)
		Assert.Equal(6, List.Items.Count)
	End Sub

	<Fact>
	Public Sub Remove_TakesAGeneratedFieldAndKeepsOriginalOnes()
		Click("btnchoose", WriteLoadFile(True) & "|Open")
		Insert("Button2", 1, "Parent")
		Selected(1)
		Click("Button5", "Yes")
		Selected(0)
		Click("Button5", "Yes")
		Assert.Equal(Header, Fields())
	End Sub

	<Fact>
	Public Sub Arrows_MoveAGeneratedFieldOnePlace()
		Click("btnchoose", WriteLoadFile(True) & "|Open")
		Insert("Button2", 2, "Parent")
		Selected(2)
		' Button3 moves the selection up one place and Button4 down one; two downs take Parent
		' from 1 to 3.
		Click("Button3")
		Assert.Equal("Parent", List.Items(1).Text)
		Click("Button4")
		Click("Button4")
		Assert.Equal("Parent", List.Items(3).Text)
		Selected(0)
		Click("Button4")
		Assert.Equal("BegDoc", List.Items(0).Text)
	End Sub

	<Theory>
	<InlineData(True)>
	<InlineData(False)>
	Public Sub CreateFile_FillsParentAndChild(ByVal comma As Boolean)
		' Runs for both formats; the output file is named from the load file's name behind a
		' prefix.
		Dim name As String = PrepareRanges(comma)
		Insert("Button2", 4, "Parent")
		Insert("Button6", 5, "Child")
		' Worked case: D1, D2 and D3 begin inside the attachment range ABC001-ABC005, and D1's
		' begin equals that range's start, so D1 gets Child ABC003;ABC005 and the others Parent
		' ABC001; D4's range holds only itself and D5 has none, so both stay empty.
		Click("Button1")
		Assert.Equal(New String() { _
			Line(comma, "BegDoc", "EndDoc", "BegAttach", "EndAttach", "Parent", "Child", "DocId"), _
			Line(comma, "ABC001", "ABC002", "ABC001", "ABC005", "", "ABC003;ABC005", "D1"), _
			Line(comma, "ABC003", "ABC004", "ABC001", "ABC005", "ABC001", "", "D2"), _
			Line(comma, "ABC005", "ABC005", "ABC001", "ABC005", "ABC001", "", "D3"), _
			Line(comma, "ABC006", "ABC006", "ABC006", "ABC006", "", "", "D4"), _
			Line(comma, "ABC007", "ABC008", "", "", "", "", "D5")}, File.ReadAllLines("Parent - Child" & name))
		Dim status As ProgressStatus = frm.StatusBar
		' Five data records after the header give a maximum of 5, and the bar ends full.
		Assert.Equal(5, status.progressBar.Maximum)
		Assert.Equal(5, status.progressBar.Value)
	End Sub

	<Theory>
	<InlineData(True)>
	<InlineData(False)>
	Public Sub CreateFile_FillsTheParentIdOfEachFamily(ByVal comma As Boolean)
		Dim name As String = PrepareRanges(comma)
		Control("RadioButton2").Checked = True
		' Tagging DocId as ParentId makes it the value written into FamilyId for each member of a
		' family.
		Tag(4, "ParentId")
		Insert("btninsert", 4, "FamilyId")
		Click("Button1")
		' Each of the three ABC001-ABC005 documents gets D1, the DocId of the record that begins
		' the range; D4 and D5 get nothing.
		Assert.Equal(New String() { _
			Line(comma, "BegDoc", "EndDoc", "BegAttach", "EndAttach", "FamilyId", "DocId"), _
			Line(comma, "ABC001", "ABC002", "ABC001", "ABC005", "D1", "D1"), _
			Line(comma, "ABC003", "ABC004", "ABC001", "ABC005", "D1", "D2"), _
			Line(comma, "ABC005", "ABC005", "ABC001", "ABC005", "D1", "D3"), _
			Line(comma, "ABC006", "ABC006", "ABC006", "ABC006", "", "D4"), _
			Line(comma, "ABC007", "ABC008", "", "", "", "D5")}, File.ReadAllLines("Parent" & name))
		Assert.Equal("Complete", frm.StatusBar.Panels(0).Text)
	End Sub

	<Fact>
	Public Sub CreateFile_AsksForTheFileTheUntaggedRangeAndTheParentIdField()
		' The three refusals come in order: no file loaded, only one range tagged, then ParentId
		' mode without a ParentId tag.
		Click("Button1", "OK")
		Click("btnchoose", WriteLoadFile(True) & "|Open")
		Tag(0, "Begin Bates")
		Click("Button1", "OK")
		PrepareRanges(True)
		Control("RadioButton2").Checked = True
		Click("Button1", "OK")
		Assert.Equal({"Invalid data entered!", "Please identify all bates ranges.", "You must identify the Parentid field"}, seen)
	End Sub

	<Fact>
	Public Sub CreateFile_ReadsRangesInTheFirstAndLastColumns()
		Dim name As String = Path.Combine(dataDir, "moved.dat")
		' Reorders each row to BegAttach, EndAttach, DocId, BegDoc, EndDoc so the Bates range sits
		' in the last two columns and the attachment range in the first two.
		File.WriteAllText(name, String.Join(vbCrLf, From r In {Header}.Concat(Records) Select Line(True, r(2), r(3), r(4), r(0), r(1))) & vbCrLf)
		Click("btnchoose", name & "|Open")
		Tag(3, "Begin Bates")
		Tag(4, "End Bates")
		Tag(0, "Begin Attachment")
		Tag(1, "End Attachment")
		' After the reorder index 2 is DocId, so Parent lands at 2 and Child at 3 ahead of it.
		Insert("Button2", 2, "Parent")
		Insert("Button6", 3, "Child")
		Click("Button1")
		Assert.Equal(New String() { _
			Line(True, "BegAttach", "EndAttach", "Parent", "Child", "DocId", "BegDoc", "EndDoc"), _
			Line(True, "ABC001", "ABC005", "", "ABC003;ABC005", "D1", "ABC001", "ABC002"), _
			Line(True, "ABC001", "ABC005", "ABC001", "", "D2", "ABC003", "ABC004"), _
			Line(True, "ABC001", "ABC005", "ABC001", "", "D3", "ABC005", "ABC005"), _
			Line(True, "ABC006", "ABC006", "", "", "D4", "ABC006", "ABC006"), _
			Line(True, "", "", "", "", "D5", "ABC007", "ABC008")}, File.ReadAllLines("Parent - Childmoved.dat"))
	End Sub

	<Fact>
	Public Sub Exit_ClosesTheWindowAfterYes()
		Click("mnuFileexit", "No")
		Assert.False(frm.IsDisposed)
		' A window that was never shown closes without the Closing event: raise it as closing does.
		GetType(Form).GetMethod("OnClosing", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {New System.ComponentModel.CancelEventArgs})
		Click("mnuFileexit", "Yes")
		Assert.True(frm.IsDisposed)
	End Sub

	<Fact>
	Public Sub Documentation_ShowsTheHelpFileFromTheProgramFolder()
		Dim viewer As String = Path.Combine(dataDir, "viewer")
		' The script writes the arguments it is started with into viewer.out, so the test can read
		' which file the form asked to show.
		File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$@"" > """ & viewer & ".out""" & vbLf)
		Process.Start("chmod", "+x " & viewer).WaitForExit()
		Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
		Click("mnuContents")
		Dim shown As String = ""
		' The viewer runs as its own process, so its output is polled up to 50 times at 100 ms,
		' about five seconds; Trim drops echo's newline.
		For i As Integer = 1 To 50
			If File.Exists(viewer & ".out") Then shown = File.ReadAllText(viewer & ".out").Trim()
			If shown <> "" Then Exit For
			Threading.Thread.Sleep(100)
		Next
		' The test host is the program here: the build puts the help file beside ParentChild.exe.
		Assert.Equal(Path.Combine(Application.StartupPath, "AutoFieldCreator.chm"), shown)
		Assert.True(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AutoFieldCreator.chm")))
	End Sub

	<Fact>
	Public Sub About_OpensTheDialogAndOKClosesIt()
		' About has no msgbox_text field, so the tick records its title instead.
		Click("mnuAbout", "OK")
		Assert.Equal({"About Parent-Child"}, seen)
	End Sub

	<Fact>
	Public Sub Transfer_IsRefusedAndTheWindowStays()
		' No answer is queued, so any dialog this opens would be answered Cancel.
		Click("MenuItem3")
		Assert.False(frm.IsDisposed)
	End Sub

	' Loads the file, tags the four range fields and returns the file's name.
	Private Function PrepareRanges(ByVal comma As Boolean) As String
		Dim loadFile As String = WriteLoadFile(comma)
		Click("btnchoose", loadFile & "|Open")
		Tag(0, "Begin Bates")
		Tag(1, "End Bates")
		Tag(2, "Begin Attachment")
		Tag(3, "End Attachment")
		' Only the bare name is returned because the output file is named from it in the current
		' directory.
		Return Path.GetFileName(loadFile)
	End Function

	Private Function WriteLoadFile(ByVal comma As Boolean) As String
		Dim name As String = Path.Combine(dataDir, If(comma, "comma.dat", "concordance.dat"))
		Dim text As String = Line(comma, Header) & vbCrLf
		For Each record As String() In Records
			text &= Line(comma, record) & vbCrLf
		Next
		File.WriteAllText(name, text)
		Return name
	End Function

	Private Shared Function Line(ByVal comma As Boolean, ByVal ParamArray cells() As String) As String
		If comma Then
			' Comma form quotes every cell: cells A and B give "A","B", and an empty cell gives a
			' pair of quotes.
			Return Chr(34) & String.Join(Chr(34) & "," & Chr(34), cells) & Chr(34)
		End If
		' Otherwise Chr(254) wraps each cell and Chr(20) separates them, the layout the tests call
		' concordance.
		Return Chr(254) & String.Join(Chr(254) & Chr(20) & Chr(254), cells) & Chr(254)
	End Function

	Private Sub Tag(ByVal index As Integer, ByVal entry As String)
		Selected(index)
		CType(Control("ListBox1"), ListBox).SelectedItem = entry
		' ListBox1 holds the tag entries; Button7 applies the chosen one to the selected field.
		Click("Button7")
	End Sub

	Private Sub Insert(ByVal button As String, ByVal index As Integer, ByVal fieldName As String, ByVal ParamArray more() As String)
		Selected(index)
		' Extra answers replace the name answer, for a button that shows a message instead of the
		' name prompt.
		If more.Length > 0 Then
			Click(button, more)
		Else
			Click(button, fieldName & "|OK")
		End If
	End Sub

	Private Sub Selected(ByVal index As Integer)
		List.Items(index).Selected = True
		List.Items(index).Focused = True
	End Sub

	Private Function List() As ListView
		Return Control("ListView1")
	End Function

	Private Function Fields() As String()
		Return (From item As ListViewItem In List.Items Select item.Text).ToArray()
	End Function

	Private Function Control(ByVal name As String) As Object
		Return GetType(Form1).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
	End Function

	' Raises the click of the named button or menu item. Each answer is "button" or "text|button"
	' for the next dialog that opens.
	Private Sub Click(ByVal name As String, ByVal ParamArray answer() As String)
		For Each a As String In answer
			answers.Enqueue(a)
		Next
		' The handler runs synchronously, so the timer has to tick inside the modal loop of any
		' dialog it opens.
		dialogTimer.Start()
		Dim target As Object = Control(name)
		If TypeOf target Is MenuItem Then
			CType(target, MenuItem).PerformClick()
		Else
			' Controls that are not menu items get their Click raised through the protected
			' OnClick, reached by reflection.
			GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {EventArgs.Empty})
		End If
		dialogTimer.Stop()
		' An answer left over means an expected dialog never opened.
		Assert.Empty(answers)
	End Sub

	Private Sub dialogTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles dialogTimer.Tick
		' The last visible form is the dialog on top.
		Dim dialog As Form = Nothing
		For Each open As Form In Application.OpenForms
			If open IsNot frm And open.Visible Then dialog = open
		Next
		If dialog Is Nothing Then Return
		' A form with a private msgbox_text field is taken as a message box and its message
		' recorded.
		Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
		If message IsNot Nothing Then
			seen.Add(message.GetValue(dialog))
		ElseIf TypeOf dialog Is About Then
			seen.Add(dialog.Text)
		End If
		' With nothing queued the dialog gets Cancel; "x.dat|Open" splits into the text x.dat and
		' the button Open.
		Dim answer() As String = If(answers.Count > 0, answers.Dequeue(), "Cancel").Split("|"c)
		If answer.Length > 1 Then dialog.ActiveControl.Text = answer(0)
		For Each button As Control In dialog.Controls
			' Mnemonic ampersands are stripped, so a button showing &Open matches Open.
			If TypeOf button Is Button And button.Text.Replace("&", "") = answer(answer.Length - 1) Then
				' Clicked from the dialog's own loop, so that a dialog it opens is answered too.
				dialog.BeginInvoke(New MethodInvoker(AddressOf CType(button, Button).PerformClick))
				Return
			End If
		Next
		' No button matches the answer, so the dialog is closed outright.
		dialog.Close()
	End Sub

End Class
