' Loads a delimited text file into a grid and shows its header columns in a list view. In the list
' the user can add Parent, Child or numbered fields, reorder the items and tag columns with range
' roles. It then writes a copy of the file whose columns follow the list, with family links filled
' in. readfile fills the_array1 and chooses the delimiter, filllistview turns row 0 into one list
' item per column, and the button handlers edit those items. Each item holds a column name, a
' coordinate (a source column index, or P, C, F0, F1...) and a role in subitem 2. Button1_Click
' reads the list back through buildstring and getcompvalues, so a file must be loaded and all four
' range roles assigned before exporting.
Imports System.Text
Imports System.IO
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic

Public Class Form1
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Panel 0 carries the Ready, Processing and Complete text. The progress bar is advanced once
	''' for each data row Button1_Click writes.
	''' </summary>
	Public StatusBar As New ProgressStatus
	Public somefile As String
	Public file_name As String
	Public whole_file As String
	''' <summary>
	''' The file text split on carriage returns only, so every line after the first still begins
	''' with its line feed until readfile and getrows strip it.
	''' </summary>
	Public lines() As String
	Public R As Long
	Public C As Long
	''' <summary>
	''' Grid of cells indexed (row, column). Row 0 holds the header names and data rows start at 1.
	''' The column count is taken from the header line.
	''' </summary>
	Public the_array1(,) As String
	Public somearray(,) As String
	Private Const crlf As String = vbCrLf
	''' <summary>
	''' counter, counter1 and counter2 count the inserted P, C and F fields. The insert buttons
	''' treat them as limits, Button5_Click resets them on removal, and loading a file zeroes all
	''' three.
	''' </summary>
	Private counter As Int32
	Private counter1 As Int32
	Private counter2 As Int32
	''' <summary>
	''' True when the file's first character is a double quote. Button1_Click then writes
	''' quote-and-comma delimiters; when False it writes character 254 around values and character
	''' 20 between them.
	''' </summary>
	Private booldelim As Boolean
	''' <summary>
	''' Coordinate text, a source column index, of the item tagged ParentId in Button7_Click. The
	''' Parent export reads this column on each family's first row.
	''' </summary>
	Private nodefield As String
	''' <summary>
	''' Created by each Parent - Child export and switched off again once Button1_Click finishes.
	''' </summary>
	Public watchmerge As FileSystemWatcher

	''' <summary>
	''' This Crypto has a different signature from the parameterless Crypto sub below, so the
	''' argument-less call in Form1_Load resolves to the sub.
	''' </summary>
	Public Declare Ansi Function Crypto Lib "cryp2007.dll" (ByVal re As Short, ByVal rn As Short, ByVal da As Short, ByVal us As Short, ByVal ne As Short, ByVal sc As Short, ByVal cf As String, ByVal ci As String, ByVal df As Short) As Short
	Public Declare Ansi Function UsersUpdate Lib "cryp2007.dll" () As Short

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	''' <summary>
	''' Builds a three-panel bar: a status panel (index 0, the one Button1_Click writes to), a
	''' spring panel that takes the spare width, and a time panel.
	''' </summary>
	Private Sub InitializeStatusBar()
		Dim panel1 As New StatusBarPanel, panel2 As New StatusBarPanel
		Dim panel3 As New StatusBarPanel


		' Setup the Status Bar
		With panel1
			.Text = "Ready"
			.Width = 100
		End With
		With panel3
			' Stamped once with the time the form loaded; nothing in this form refreshes it.
			.Text = DateTime.Now.ToString()
			.Width = 150
		End With
		With panel2
			.AutoSize = StatusBarPanelAutoSize.Spring
		End With

		With StatusBar
			.Panels.Add(panel1)
			.Panels.Add(panel2)
			.Panels.Add(panel3)
			.ShowPanels = True

			' Setup Progress
			.setProgressBar = 1
			.progressBar.Minimum = 0
		End With

		' Add status bar to the form
		Controls.Add(StatusBar)
	End Sub

	''' <summary>
	''' Lets the user pick a file, parses it with readfile and rebuilds the list view from its
	''' header row.
	''' </summary>
	Private Sub btnchoose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchoose.Click

		Try

			'Configure dialog
			With OpenFileDialog1
				.Filter = "All files (*.*)|*.*|All files (*.*)|*.*"
				.FilterIndex = 1
				.Title = "Pick a file to open..."
				.CheckFileExists = True
				.CheckPathExists = True
				.ValidateNames = True
				.DereferenceLinks = True
				.InitialDirectory = "c:\"

				If .ShowDialog = Windows.Forms.DialogResult.OK Then
					' Clears progress left over from an earlier export before a new file is
					' loaded.
					StatusBar.progressBar.Value = 0
					If .FileName <> "" Then
						cbofile.Text = .FileName
						somefile = cbofile.Text
					End If
				Else
					Return
				End If
			End With

			' When readfile catches an error it shows the message and returns Nothing, so the
			' check below stops before the list view is touched.
			somearray = CType(readfile(somefile), String(,))

			If somearray Is Nothing Then
				Return
			End If
			' Rebuilding the list discards any inserted P, C or F items, so their limits start
			' over.
			counter = 0
			counter1 = 0
			counter2 = 0

			'Add data to listview
			filllistview(somearray)

		Catch exp As Exception

			MessageBox.Show(exp.Message)

		End Try

	End Sub
	''' <summary>
	''' Reads the whole file with the system default encoding and splits it into the_array1, one row
	''' per line and one column per delimited field. It returns the grid, which is also kept in the
	''' field for Button1_Click.
	''' </summary>
	Private Function readfile(ByVal file_name As String)

		Try
			Dim myStream As StreamReader
			Dim delim As String, line1, hh, c1 As String
			myStream = New StreamReader(file_name, System.Text.Encoding.Default)

			whole_file = myStream.ReadToEnd()

			myStream.Close()
			' Splitting on carriage return alone keeps CRLF files workable, because the line feed
			' that then leads each later line is removed cell by cell below.
			lines = whole_file.Split(vbCr)
			line1 = lines(0)
			hh = Microsoft.VisualBasic.Left(line1, 1)

			' The first character of the header decides the format. For a quote the delimiter is
			' quote-comma-quote; for character 254 it is 254, 20, 254. Splitting on the whole
			' sequence leaves the outer quote or 254 on the first and last cell of each row, which
			' the export strips later.
			If hh = Chr(34) Then
				delim = Chr(34) & "," & Chr(34)
				booldelim = True
			ElseIf hh = Chr(254) Then
				delim = Chr(254) & Chr(20) & Chr(254)
				booldelim = False
			End If

			Dim lastrow As Long
			' getrows returns one more than the number of trailing blank lines, so the subtraction
			' below yields the index of the last non-blank line.
			lastrow = getrows()
			Dim arrX() As String

			R = 0

			arrX = Split(lines(R), delim)
			' Example: the text "a" CR "b" CR LF splits into "a", "b" and LF. getrows returns 2,
			' so the upper bound is 3 - 2 = 1 and rows 0 and 1 are kept. The second dimension
			' comes from the header's field count.
			ReDim the_array1(lines.Length - lastrow, (arrX.Length - 1))
			For R = 0 To the_array1.GetUpperBound(0)

				arrX = Split(lines(R), delim)
				C = 0
				For C = 0 To arrX.GetUpperBound(0)

					c1 = arrX(C)
					' Removes any CR or LF still left in the cell, such as the line feed that
					' leads each line after the first.
					c1 = c1.Replace(Chr(13), "")
					c1 = c1.Replace(Chr(10), "")

					the_array1(R, C) = c1
				Next
			Next

			Return (the_array1)

		Catch exp As Exception

			MessageBox.Show(exp.Message)

		End Try

	End Function

	''' <summary>
	''' Shows only row 0 of the grid, one list item per column, so the list describes the columns
	''' and not the data.
	''' </summary>
	Private Sub filllistview(ByVal the_array1(,) As String)

		Dim t As Integer

		Dim a As String
		Dim maxtcell As Long
		Dim c As Integer

		maxtcell = UBound(the_array1, 2)

		Dim item As ListViewItem
		Dim ff As String = ""

		With ListView1

			.Items.Clear()
			.BeginUpdate()
			t = 0

			For c = 0 To maxtcell

				a = the_array1(t, c)

				' Removes the delimiter characters still attached to the first and last header
				' names.
				a = Replace(a, Chr(34), "")
				a = Replace(a, Chr(254), "")

				' The text is the column name, and both the image index and subitem 1 are the
				' column number. Subitem 2 is an empty role slot that Button7_Click fills.
				' Button1_Click later reads subitem 1 back as the source column.
				item = ListView1.Items.Add(a, c)
				item.SubItems.Add(c)
				item.SubItems.Add(ff)

			Next c
			.EndUpdate()

		End With

	End Sub
	''' <summary>
	''' Counts from the end of lines: it starts at 1 and adds 1 for each trailing line that is empty
	''' once CR and LF are removed. Example: for "a", "b", LF it returns 2. readfile subtracts this
	''' from lines.Length to get the last row index.
	''' </summary>
	Private Function getrows()

		Dim CR, CC As Long
		Dim a As String

		CR = 1
		CC = UBound(lines, 1)
		a = lines(CC)
		a = Replace(a, Chr(13), "")
		a = Replace(a, Chr(10), "")
		While a = ""
			CR = CR + 1
			CC = CC - 1
			a = lines(CC)
			a = Replace(a, Chr(13), "")
			a = Replace(a, Chr(10), "")
		End While

		Return (CR)

	End Function

	''' <summary>
	''' Inserts a single Parent field, coordinate P, before the focused item. Button5_Click resets
	''' counter when that item is removed.
	''' </summary>
	Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

		'Insert Parent Field to listview
		Dim item As ListViewItem
		Dim col As Integer
		If ListView1.SelectedIndices.Count > 0 Then
			If counter = 1 Then
				MessageBox.Show("Parent Field is already added!", "Validate", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Return
			End If
			'Set focus to the listview
			ListView1.Focus()

			'Get the selected item
			item = ListView1.FocusedItem
			col = item.Index

			' An empty answer, including Cancel, which returns an empty string, inserts nothing
			' and leaves counter unchanged.
			Dim sAns As String = InputBox("Enter the data to insert", "Insert", "")
			Dim xitem As ListViewItem
			xitem = New ListViewItem(sAns)
			xitem.SubItems.Add(New ListViewItem.ListViewSubItem(xitem, "P"))
			xitem.SubItems.Add(New ListViewItem.ListViewSubItem(xitem, ""))
			If sAns.Length > 0 Then
				If ListView1.Items.IndexOf(item) = -1 Then
					MsgBox("Please select an item first")
					Exit Sub
				End If

				'Place data in the spot
				With ListView1

					.BeginUpdate()
					' Inserting at the focused item's index puts the new field in front of that
					' item, which pushes it one row down.
					.Items.Insert(col, xitem)
					.EndUpdate()

				End With

				counter = counter + 1

			End If

			'Set focus to the listview
			ListView1.Focus()

		Else
			Beep()
			MessageBox.Show("Please select an item!", "Validate", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		End If
	End Sub
	''' <summary>
	''' Runs the licensing sequence at startup. A zero result from LicenseCheck or UsersCheck ends
	''' the process at once. When IsLicensed returns zero, the control file is reset and the Form2
	''' dialog is shown.
	''' </summary>
	Private Sub Crypto()
		' Crypto Settings
		Dim restartCode As Short
		Dim retVal As Short

		retVal = SetGlobals(19642, "LICENSE-KEY")
		retVal = SetTrialSettings(1000, 14, 1, 13910)
		retVal = SetModuleMask(9)

		If LicenseCheck(13910) = 0 Then
			End
		End If

		If IsLicensed(13910) = 0 Then
			restartCode = ResetControlFile()
			Form2.DefInstance.ShowDialog()
		End If

		If UsersCheck() = 0 Then
			End
		End If

		' The activation check is retried after each Form2 dialog, so the dialog can appear up to
		' four times. When the last check fails, the control file is reset and the process ends.
		If CheckActivationCode(13910) = 1 Then
			' OK
		Else
			Form2.DefInstance.ShowDialog()

			If CheckActivationCode(13910) = 1 Then
				' OK
			Else
				MsgBox("You entered a wrong password, two more tries left...", 16, "ERROR")
				Form2.DefInstance.ShowDialog()

				If CheckActivationCode(13910) = 1 Then
					' OK
				Else
					MsgBox("You entered a wrong password, one more try left...", 16, "ERROR")
					Form2.DefInstance.ShowDialog()

					If CheckActivationCode(13910) = 1 Then
						' OK
					Else
						restartCode = ResetControlFile()
						End
					End If
				End If
			End If
		End If
		Return
	End Sub

	''' <summary>
	''' Same flow as Button2_Click, but for the single Child field with coordinate C, limited by
	''' counter1.
	''' </summary>
	Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
		'Insert Child  Field to listview
		Dim item As ListViewItem
		Dim col As Integer
		If ListView1.SelectedIndices.Count > 0 Then
			If counter1 = 1 Then
				MessageBox.Show("Child Field is already added!", "Validate", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Return
			End If
			'Set focus to the listview
			ListView1.Focus()

			'Get the selected item
			item = ListView1.FocusedItem
			col = item.Index

			Dim sAns As String = InputBox("Enter the data to insert", "Insert", "")
			Dim yitem As ListViewItem
			yitem = New ListViewItem(sAns)
			yitem.SubItems.Add(New ListViewItem.ListViewSubItem(yitem, "C"))
			yitem.SubItems.Add(New ListViewItem.ListViewSubItem(yitem, ""))
			If sAns.Length > 0 Then
				If ListView1.Items.IndexOf(item) = -1 Then
					MsgBox("Please select an item first")
					Exit Sub
				End If

				'Place data in the spot
				With ListView1

					.BeginUpdate()
					.Items.Insert(col, yitem)
					.EndUpdate()

				End With

				counter1 = counter1 + 1

			End If

			'Set focus to the listview
			ListView1.Focus()

		Else
			Beep()
			MessageBox.Show("Please select an item!", "Validate", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		End If
	End Sub

	''' <summary>
	''' Inserts a numbered field whose coordinate is F plus the current counter2.
	''' </summary>
	Private Sub btninsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btninsert.Click

		'Insert Field  to listview
		Dim item As ListViewItem
		Dim col As Integer
		If ListView1.SelectedIndices.Count > 0 Then
			' In Parent mode only one F field, F0, is allowed. In other modes each insert takes
			' the next number: F0, F1, F2 and so on.
			If counter2 = 1 And RadioButton2.Checked = True Then
				MessageBox.Show("The Maximum number of Fields has been added!", "Validate", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Return
			End If
			'Set focus to the listview
			ListView1.Focus()

			'Get the selected item
			item = ListView1.FocusedItem
			col = item.Index

			Dim sAns As String = InputBox("Enter the data to insert", "Insert", "")
			Dim zitem As ListViewItem
			zitem = New ListViewItem(sAns)
			' The number is read before counter2 is incremented, so the first field is F0.
			zitem.SubItems.Add(New ListViewItem.ListViewSubItem(zitem, "F" & counter2))
			zitem.SubItems.Add(New ListViewItem.ListViewSubItem(zitem, ""))
			If sAns.Length > 0 Then
				If ListView1.Items.IndexOf(item) = -1 Then
					MsgBox("Please select an item first")
					Exit Sub
				End If

				'Place data in the spot
				With ListView1

					.BeginUpdate()
					.Items.Insert(col, zitem)
					.EndUpdate()

				End With

				counter2 = counter2 + 1
			End If

			'Set focus to the listview
			ListView1.Focus()

		Else
			Beep()
			MessageBox.Show("Please select an item!", "Validate", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		End If

	End Sub

	''' <summary>
	''' Removes selected inserted fields after a confirmation whose default button is No.
	''' </summary>
	Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
		'Remove field from listview
		Dim allmyselecteditems As ListViewItem
		Dim col As ListViewItem.ListViewSubItem
		Dim coord As String

		If ListView1.SelectedIndices.Count > 0 Then
			If MessageBox.Show("Remove the selected row(s) from the listbox?", "Remove", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
				For Each allmyselecteditems In ListView1.SelectedItems
					For Each col In allmyselecteditems.SubItems
						coord = allmyselecteditems.SubItems(1).Text

						' Only inserted fields are removable. Items whose coordinate is a source
						' column number match none of these branches, and F0 or F1 items are
						' removed only while Parent mode is checked. Each removal resets the
						' matching counter so that field can be inserted again.
						If coord = "P" Then

							counter = 0
							allmyselecteditems.Remove()
						Else

							If coord = "C" Then
								counter1 = 0
								allmyselecteditems.Remove()
							ElseIf coord = "F0" Or coord = "F1" Then
								If RadioButton2.Checked = True Then

									counter2 = 0
									allmyselecteditems.Remove()
								End If
							End If
						End If
					Next
				Next
			End If
		Else
			Beep()
		End If

	End Sub

	''' <summary>
	''' Parent - Child mode allows the P and C inserts and disables numbered fields; leaving that
	''' mode reverses this.
	''' </summary>
	Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged

		If RadioButton1.Checked = True Then
			Button2.Enabled = True
			Button6.Enabled = True
			btninsert.Enabled = False
		Else
			Button2.Enabled = False
			Button6.Enabled = False
			btninsert.Enabled = True
		End If

	End Sub

	Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged

	End Sub

	Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
	End Sub

	''' <summary>
	''' Writes the role chosen in ListBox1 into subitem 2 of the focused item and colours the item.
	''' An empty choice clears the role and restores black text. getcompvalues later finds columns
	''' by these role strings.
	''' </summary>
	Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

		Dim item As ListViewItem
		Dim row As Long
		'Set focus to the listview
		ListView1.Focus()

		'Get the selected items
		item = ListView1.FocusedItem
		If item Is Nothing Then
			Exit Sub
		End If
		row = item.Index
		With ListBox1
			If RadioButton1.Checked Then
				ListView1.BeginUpdate()
				Select Case .SelectedItem
					Case "Begin Bates"
						item.SubItems(2).Text = "Begin Bates"
						item.ForeColor = Color.SteelBlue
					Case "End Bates"
						item.SubItems(2).Text = "End Bates"
						item.ForeColor = Color.SteelBlue
					Case "Begin Attachment"
						item.SubItems(2).Text = "Begin Attachment"
						item.ForeColor = Color.SteelBlue
					Case "End Attachment"
						item.SubItems(2).Text = "End Attachment"
						item.ForeColor = Color.SteelBlue
					Case ""
						item.ForeColor = Color.Black
						item.SubItems(2).Text = ""
				End Select
				ListView1.EndUpdate()
			End If

			If RadioButton2.Checked Then
				ListView1.BeginUpdate()
				Select Case .SelectedItem
					Case "Begin Bates"
						item.SubItems(2).Text = "Begin Bates"
						item.ForeColor = Color.SteelBlue
					Case "End Bates"
						item.SubItems(2).Text = "End Bates"
						item.ForeColor = Color.SteelBlue
					Case "Begin Attachment"
						item.SubItems(2).Text = "Begin Attachment"
						item.ForeColor = Color.SteelBlue
					Case "End Attachment"
						item.SubItems(2).Text = "End Attachment"
						item.ForeColor = Color.SteelBlue
					Case ""
						item.ForeColor = Color.Black
						item.SubItems(2).Text = ""
					' ParentId writes no role. It stores the coordinate of each selected item in
					' nodefield, so the last selected item wins, and colours those items.
					Case "ParentId"
						Dim En As IEnumerator = ListView1.SelectedItems.GetEnumerator
						Dim item1 As ListViewItem
						Do While En.MoveNext
							item1 = CType(En.Current, ListViewItem)
							nodefield = item1.SubItems(1).Text
							item1.ForeColor = Color.SteelBlue
						Loop

				End Select
				ListView1.EndUpdate()
			End If
		End With
	End Sub

	Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub
	''' <summary>
	''' Scans the list for the four range roles and returns their coordinates, which are source
	''' column indexes, as one comma-joined string. If a role appears more than once, the last item
	''' in list order wins.
	''' </summary>
	Private Function getcompvalues()


		Dim hh As String
		Dim BeginBates, EndBates, BeginAttachment, EndAttachment As String
		Dim item As ListViewItem
		Dim col As ListViewItem.ListViewSubItem

		For Each item In ListView1.Items
			For Each col In item.SubItems
				hh = item.SubItems(2).Text
				If hh = "Begin Bates" Then
					BeginBates = item.SubItems(1).Text
				End If

				If hh = "End Bates" Then
					EndBates = item.SubItems(1).Text
				End If

				If hh = "Begin Attachment" Then
					BeginAttachment = item.SubItems(1).Text
				End If

				If hh = "End Attachment" Then
					EndAttachment = item.SubItems(1).Text
				End If
			Next col
		Next item
		' Example: Begin Bates on column 0, End Bates on 1, Begin Attachment on 3 and End
		' Attachment on 4 give "0,1,3,4". An unassigned role leaves an empty slot, such as
		' "0,1,,4", and Button1_Click rejects that.
		Return BeginBates & "," & EndBates & "," & BeginAttachment & "," & EndAttachment

	End Function
	Private Function getcompvalues1()


		Dim hh As String
		Dim BeginBates, EndBates As String
		Dim item As ListViewItem
		Dim col As ListViewItem.ListViewSubItem

		For Each item In ListView1.Items
			For Each col In item.SubItems
				hh = item.SubItems(2).Text
				If hh = "Begin Bates1" Then
					BeginBates = item.SubItems(1).Text
				End If

				If hh = "End Bates1" Then
					EndBates = item.SubItems(1).Text
				End If

			Next col
		Next item
		Return BeginBates & "," & EndBates

	End Function
	''' <summary>
	''' Returns one string per list item in display order. Button1_Click uses this array as the
	''' output column layout.
	''' </summary>
	Private Function buildstring()
		Dim maxtcell As Long

		Dim i As Long
		Dim field, coord, subpart As String, mystring() As String
		Dim item As ListViewItem
		maxtcell = ListView1.Items.Count - 1

		ReDim mystring(maxtcell)

		For Each item In ListView1.Items

			field = item.Text
			coord = item.SubItems(1).Text
			subpart = item.SubItems(2).Text
			Dim num(4) As String
			num(0) = field
			num(1) = "  "
			num(2) = subpart
			num(3) = "   "
			num(4) = coord
			' Two spaces follow the name and three follow the role, so Button1_Click can cut the
			' string apart. Example: "DocID", role "Begin Bates" and coordinate 0 give "DocID
			' Begin Bates   0".
			Dim strnum As String = String.Concat(num)
			mystring(i) = strnum
			i = i + 1
		Next item

		Return (mystring)

	End Function
	''' <summary>
	''' Exports the loaded grid with one output column per list item, in list order. The delimiters
	''' match the input style. Each data row is written according to where its Bates range sits
	''' within its attachment range.
	''' </summary>
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		Dim instfile As String = cbofile.Text
		Dim prefix As String
		Dim myend As String
		Dim substr, ms As String
		Dim mystream As StreamWriter
		Dim ll As String
		Dim ul As Long
		Dim temp As Integer
		Dim itemstr As String

		If RadioButton1.Checked = True Then
			prefix = "Parent - Child"
		ElseIf RadioButton2.Checked = True Then
			prefix = "Parent"
		Else
			prefix = "Attachment"
		End If

		' Example: "C:\data\load.dat" gives temp 8, instfile "load.dat" and ms "C:\data". Math.Max
		' keeps Left from getting a negative length when the path has no separator.
		temp = InStrRev(instfile, Path.DirectorySeparatorChar)

		instfile = Microsoft.VisualBasic.Right(instfile, Len(instfile) - temp)
		substr = cbofile.Text
		ms = Microsoft.VisualBasic.Left(substr, Math.Max(temp - 1, 0))

		Dim strbegattach, strbegbates, str21, strendbates, BeginRange, EndRange, BeginAttach, EndAttach, strendattach As String
		Dim strparent, parentnum As String
		Dim c, col1, col2, c1, x As Long, arrx1()

        Try
            ' The bar's maximum is the last row index, which equals the number of data rows, since
            ' row 0 is the header.
            ul = UBound(the_array1, 1) - 1
            StatusBar.progressBar.Maximum = UBound(the_array1, 1)
            StatusBar.progressBar.Minimum = 0
            If StatusBar.progressBar.Value >= ul Or StatusBar.progressBar.Value <> 0 Then
                StatusBar.progressBar.Value = 0
            End If
            StatusBar.Panels(0).Text = "Processing..."
            ' The name has no directory, so the file is created relative to the process's current
            ' directory. It is called prefix plus the input name, for example "Parent -
            ' Childload.dat", and an existing file is overwritten.
            mystream = New StreamWriter((prefix & instfile), False, System.Text.Encoding.Default)
            Dim b As String
            If RadioButton1.Checked = True Then

                arrx1 = buildstring()
                b = getcompvalues()
                ' With b = "0,1,3,4", the commas fall at 2, 4 and 6. That yields BeginRange "0",
                ' EndRange "1", BeginAttach "3" and EndAttach "4". Each value is later converted
                ' with CInt and used as a column index into the_array1.
                col1 = InStr(b, ",")
                col2 = InStr(col1 + 1, b, ",", CompareMethod.Text)
                c1 = InStr(col2 + 1, b, ",", CompareMethod.Text)
                BeginRange = Microsoft.VisualBasic.Left(b, col1 - 1)
                EndRange = Mid(b, col1 + 1, col2 - (col1 + 1))
                BeginAttach = Mid(b, col2 + 1, c1 - (col2 + 1))
                EndAttach = Microsoft.VisualBasic.Right(b, Len(b) - c1)

                If BeginRange = "" Then
                    MsgBox("Please identify all bates ranges.", , "Validation")
                    Exit Sub
                End If
                If EndRange = "" Then
                    MsgBox("Please identify all bates ranges.", , "Validation")
                    Exit Sub
                End If
                If BeginAttach = "" Then
                    MsgBox("Please identify all bates ranges.", , "Validation")
                    Exit Sub
                End If
                If EndAttach = "" Then
                    MsgBox("Please identify all bates ranges.", , "Validation")
                    Exit Sub
                End If
                Dim delim, startdelim As String
                If booldelim = True Then
                    startdelim = Chr(34)
                    delim = ","
                Else
                    startdelim = Chr(254)
                    delim = Chr(20)
                End If

                ' Watches the input file's directory for the length of the export. Created or
                ' changed entries are reported through OnCreate.
                watchmerge = New IO.FileSystemWatcher
                watchmerge.Path = ms
                watchmerge.NotifyFilter = IO.NotifyFilters.DirectoryName
                watchmerge.NotifyFilter = watchmerge.NotifyFilter Or IO.NotifyFilters.FileName
                watchmerge.NotifyFilter = watchmerge.NotifyFilter Or IO.NotifyFilters.Attributes
                AddHandler watchmerge.Changed, New FileSystemEventHandler _
                    (AddressOf OnCreate)
                AddHandler watchmerge.Created, New FileSystemEventHandler _
                    (AddressOf OnCreate)
                watchmerge.EnableRaisingEvents = True
                Dim hh1 As String
                For c = 0 To arrx1.GetUpperBound(0)
                    x = 0
                    itemstr = arrx1(c)
                    ' Cuts the column name from a buildstring entry. For "DocID  Begin Bates   0",
                    ' col1 is 6, so Left takes "DocID".
                    col1 = InStr(itemstr, "  ")
                    col2 = InStr(itemstr, "   ")

                    hh1 = Microsoft.VisualBasic.Left(itemstr, col1 - 1)
                    If c = arrx1.GetUpperBound(0) Then
                        str21 &= startdelim & hh1 & startdelim
                    Else
                        str21 &= startdelim & hh1 & startdelim & delim
                    End If
                Next
                ' Collapses adjacent pairs of start delimiters into one before the header line is
                ' written.
                str21 = Replace(str21, startdelim & startdelim, startdelim)
                mystream.WriteLine(str21, System.Text.Encoding.Default)
                str21 = ""

                ' Row 0 is the header, so data starts at 1. The four role cells are compared
                ' without their delimiter characters. The comparisons are string comparisons, so
                ' ranges order correctly only when their text sorts like their numbers, for
                ' example equal-length zero-padded values.
                For c = 1 To UBound(the_array1, 1)
                    strbegbates = Replace(the_array1(c, CInt(BeginRange)), startdelim, "")
                    strendbates = Replace(the_array1(c, CInt(EndRange)), startdelim, "")
                    strbegattach = Replace(the_array1(c, CInt(BeginAttach)), startdelim, "")
                    strendattach = Replace(the_array1(c, CInt(EndAttach)), startdelim, "")
                    ' A record that is its own family, or one with no attachment range, is written
                    ' with empty P and C columns. Every other column is copied from its source
                    ' column.
                    If (strbegbates = strbegattach And strendbates = strendattach) Or (strbegattach = "" And strendattach = "") Then
                        Dim strnewitem_p As String = ""
                        Dim strnewitem_c As String = ""
                        For x = 0 To arrx1.GetUpperBound(0)
                            itemstr = arrx1(x)
                            col1 = InStr(itemstr, "  ")
                            col2 = InStr(itemstr, "   ")

                            Dim field As String
                            ' Takes the text after the triple space. With an empty role, "DocID
                            ' 0" gives "  0", which is why the tests below use Trim and CInt
                            ' tolerates the spaces.
                            field = Microsoft.VisualBasic.Right(itemstr, Len(itemstr) - (col2 + 2))
                            Dim nn As String
                            If Trim(field) = "P" Then
                                nn = strnewitem_p
                            ElseIf Trim(field) = "C" Then
                                nn = strnewitem_c
                            Else
                                nn = the_array1(c, CInt(field))
                            End If

                            If x = arrx1.GetUpperBound(0) Then
                                nn = Replace(nn, startdelim, "")
                                str21 &= startdelim & nn & startdelim
                            Else
                                nn = Replace(nn, startdelim, "")
                                str21 &= startdelim & nn & startdelim & delim

                            End If

                        Next
                        mystream.WriteLine(str21, System.Text.Encoding.Default)
                        With StatusBar.progressBar

                            .Value += 1

                        End With

                        str21 = ""
                    ElseIf (strbegbates = strbegattach And strendbates < strendattach) Then
                        myend = Replace(the_array1(c, CInt(EndAttach)), startdelim, "")
                        ' Remembered as the parent value for the family's later rows in the child
                        ' branch below.
                        strparent = Replace(the_array1(c, CInt(BeginRange)), startdelim, "")

                        Dim nn As String = ""

                        Dim start, counter_tr As Integer
                        Dim strreplace As String
                        Dim ta As String = ""
                        Dim nn1 As String
                        Dim strnewitem_p As String = ""
                        Dim strnewitem_c As String = ""

                        counter_tr = 0
                        start = c
                        Do
                            counter_tr = counter_tr + 1
                            c = c + 1

                            strreplace = Replace(the_array1(c, CInt(BeginRange)), startdelim, "")

                            If counter_tr = 1 Then
                                nn &= strreplace
                            Else
                                nn &= ";" & strreplace
                            End If

                            ll = Replace(the_array1(c, CInt(EndRange)), startdelim, "")

                        Loop Until (ll = myend)
                        ' The scan moved c through the children; restoring it writes the parent
                        ' row from its own cells, and the outer loop then visits each child.
                        c = start

                        For x = 0 To arrx1.GetUpperBound(0)
                            itemstr = arrx1(x)
                            col1 = InStr(itemstr, "  ")
                            col2 = InStr(itemstr, "   ")

                            Dim field As String
                            field = Microsoft.VisualBasic.Right(itemstr, Len(itemstr) - (col2 + 2))

                            If Trim(field) = "P" Then
                                nn1 = strnewitem_p
                            ElseIf Trim(field) = "C" Then
                                ' The parent row's C column gets the semicolon list of its
                                ' children's Begin Bates values.
                                nn1 = nn
                            Else
                                nn1 = the_array1(c, CInt(field))
                            End If

                            If x = arrx1.GetUpperBound(0) Then
                                nn1 = Replace(nn1, startdelim, "")
                                str21 &= startdelim & nn1 & startdelim
                            Else
                                nn1 = Replace(nn1, startdelim, "")
                                str21 &= startdelim & nn1 & startdelim & delim
                            End If
                        Next
                        mystream.WriteLine(str21, System.Text.Encoding.Default)
                        With StatusBar.progressBar

                            .Value += 1

                        End With

                        str21 = ""


                    End If

                    ' A record inside a family, where its range starts after the attachment start
                    ' and ends within it. Its P column gets the Begin Bates value of the latest
                    ' parent row, for example 001 for rows 003-004 and 005-005.
                    If (strbegbates > strbegattach And strendbates <= strendattach) Then
                        Dim strnewitem_p As String = strparent
                        Dim strnewitem_c As String = ""

                        For x = 0 To arrx1.GetUpperBound(0)
                            itemstr = arrx1(x)
                            col1 = InStr(itemstr, "  ")
                            col2 = InStr(itemstr, "   ")

                            Dim field As String
                            field = Microsoft.VisualBasic.Right(itemstr, Len(itemstr) - (col2 + 2))
                            Dim nn As String
                            If Trim(field) = "P" Then
                                nn = strnewitem_p
                            ElseIf Trim(field) = "C" Then
                                nn = strnewitem_c
                            Else
                                nn = the_array1(c, CInt(field))

                            End If


                            If x = arrx1.GetUpperBound(0) Then
                                nn = Replace(nn, startdelim, "")
                                str21 &= startdelim & nn & startdelim
                            Else
                                nn = Replace(nn, startdelim, "")
                                str21 &= startdelim & nn & startdelim & delim
                            End If

                        Next
                        mystream.WriteLine(str21, System.Text.Encoding.Default)
                        With StatusBar.progressBar

                            .Value += 1

                        End With

                        str21 = ""
                    End If

                Next
            ElseIf RadioButton2.Checked = True Then

                arrx1 = buildstring()
                b = getcompvalues()
                col1 = InStr(b, ",")
                col2 = InStr(col1 + 1, b, ",", CompareMethod.Text)
                c1 = InStr(col2 + 1, b, ",", CompareMethod.Text)
                BeginRange = Microsoft.VisualBasic.Left(b, col1 - 1)
                EndRange = Mid(b, col1 + 1, col2 - (col1 + 1))
                BeginAttach = Mid(b, col2 + 1, c1 - (col2 + 1))
                EndAttach = Microsoft.VisualBasic.Right(b, Len(b) - c1)

                If BeginRange = "" Then
                    MsgBox("Please identify all bates ranges.", , "Validation")
                    Exit Sub
                End If
                If EndRange = "" Then
                    MsgBox("Please identify all bates ranges.", , "Validation")
                    Exit Sub
                End If
                If BeginAttach = "" Then
                    MsgBox("Please identify all bates ranges.", , "Validation")
                    Exit Sub
                End If
                If EndAttach = "" Then
                    MsgBox("Please identify all bates ranges.", , "Validation")
                    Exit Sub
                End If

                Dim delim, startdelim As String
                If booldelim = True Then
                    startdelim = Chr(34)
                    delim = ","
                Else
                    startdelim = Chr(254)
                    delim = Chr(20)
                End If

                If nodefield = "" Then
                    MsgBox("You must identify the Parentid field", , "Validate")
                    Exit Sub
                End If


                Dim hh1 As String
                For c = 0 To arrx1.GetUpperBound(0)
                    x = 0
                    itemstr = arrx1(c)
                    col1 = InStr(itemstr, "  ")
                    col2 = InStr(itemstr, "   ")

                    hh1 = Microsoft.VisualBasic.Left(itemstr, col1 - 1)
                    If c = arrx1.GetUpperBound(0) Then
                        str21 &= startdelim & hh1 & startdelim
                    Else
                        str21 &= startdelim & hh1 & startdelim & delim
                    End If
                Next
                str21 = Replace(str21, startdelim & startdelim, startdelim)
                mystream.WriteLine(str21, System.Text.Encoding.Default)
                str21 = ""

                For c = 1 To UBound(the_array1, 1)
                    strbegbates = Replace(the_array1(c, CInt(BeginRange)), startdelim, "")
                    strendbates = Replace(the_array1(c, CInt(EndRange)), startdelim, "")
                    strbegattach = Replace(the_array1(c, CInt(BeginAttach)), startdelim, "")
                    strendattach = Replace(the_array1(c, CInt(EndAttach)), startdelim, "")
                    ' A standalone record gets an empty F0 column.
                    If (strbegbates = strbegattach And strendbates = strendattach) Or (strbegattach = "" And strendattach = "") Then
                        Dim nn1 As String

                        For x = 0 To arrx1.GetUpperBound(0)
                            itemstr = arrx1(x)
                            col1 = InStr(itemstr, "  ")
                            col2 = InStr(itemstr, "   ")

                            Dim field As String
                            field = Microsoft.VisualBasic.Right(itemstr, Len(itemstr) - (col2 + 2))

                            If Trim(field) = "F0" Then

                                nn1 = ""
                            Else
                                nn1 = the_array1(c, CInt(field))
                            End If

                            If x = arrx1.GetUpperBound(0) Then
                                If InStr(nn1, startdelim) Then
                                    nn1 = Replace(nn1, startdelim, "")
                                End If
                                str21 &= startdelim & nn1 & startdelim
                            Else
                                If InStr(nn1, startdelim) Then
                                    nn1 = Replace(nn1, startdelim, "")
                                End If
                                str21 &= startdelim & nn1 & startdelim & delim

                            End If

                        Next
                        mystream.WriteLine(str21, System.Text.Encoding.Default)
                        With StatusBar.progressBar

                            .Value += 1

                        End With

                        str21 = ""
                    End If
                    'Inserts Parent field
                    If (strbegbates = strbegattach And strendbates < strendattach) Then
                        ' The family's first row supplies the ParentId value. That row and each
                        ' later row of the family carry it in F0, and it is kept until the next
                        ' parent row replaces it.
                        parentnum = the_array1(c, CInt(nodefield))


                        For x = 0 To arrx1.GetUpperBound(0)
                            itemstr = arrx1(x)
                            col1 = InStr(itemstr, "  ")
                            col2 = InStr(itemstr, "   ")

                            Dim field As String
                            field = Microsoft.VisualBasic.Right(itemstr, Len(itemstr) - (col2 + 2))

                            Dim nn As String
                            If Trim(field) = "F0" Then
                                nn = parentnum
                            Else
                                nn = the_array1(c, CInt(field))
                            End If


                            If x = arrx1.GetUpperBound(0) Then
                                If InStr(nn, startdelim) Then
                                    nn = Replace(nn, startdelim, "")
                                End If
                                str21 &= startdelim & nn & startdelim
                            Else
                                If InStr(nn, startdelim) Then
                                    nn = Replace(nn, startdelim, "")
                                End If
                                str21 &= startdelim & nn & startdelim & delim
                            End If

                        Next
                        mystream.WriteLine(str21, System.Text.Encoding.Default)
                        With StatusBar.progressBar

                            .Value += 1

                        End With

                        str21 = ""
                    End If


                    ' A record inside a family takes F0 from the most recent parent row's ParentId
                    ' value.
                    If (strbegbates > strbegattach And strendbates <= strendattach) Then
                        Dim nn As String = ""
                        Dim nn1 As String = ""

                        For x = 0 To arrx1.GetUpperBound(0)
                            itemstr = arrx1(x)
                            col1 = InStr(itemstr, "  ")
                            col2 = InStr(itemstr, "   ")

                            Dim field As String
                            field = Microsoft.VisualBasic.Right(itemstr, Len(itemstr) - (col2 + 2))

                            If Trim(field) = "F0" Then

                                nn1 = parentnum
                            Else
                                nn1 = the_array1(c, CInt(field))
                            End If


                            If x = arrx1.GetUpperBound(0) Then
                                If InStr(nn1, startdelim) Then
                                    nn1 = Replace(nn1, startdelim, "")
                                End If
                                str21 &= startdelim & nn1 & startdelim
                            Else
                                If InStr(nn1, startdelim) Then
                                    nn1 = Replace(nn1, startdelim, "")
                                End If
                                str21 &= startdelim & nn1 & startdelim & delim
                            End If

                        Next
                        mystream.WriteLine(str21, System.Text.Encoding.Default)
                        With StatusBar.progressBar

                            .Value += 1

                        End With

                        str21 = ""
                    End If
                Next
                StatusBar.Panels(0).Text = "Complete"
            End If

        Catch exp As ArgumentNullException

            MessageBox.Show("Invalid data entered!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch exp As Exception

            MessageBox.Show(exp.Message)

        Finally
            ' Closes the writer on every path, including the early Exit Sub validations, so the
            ' output file is not left open.
            If Not (mystream Is Nothing) Then
                mystream.Close()

            End If
        End Try
        ' Stops watcher notifications once the export is over.
        If Not (watchmerge Is Nothing) Then
            watchmerge.EnableRaisingEvents = False
        End If
    End Sub
    ''' <summary>
    ''' Shared handler for the export watcher. It reports the affected entry's name for both Created
    ''' and Changed events.
    ''' </summary>
    Private Shared Sub OnCreate(ByVal source As Object, ByVal e As  _
    FileSystemEventArgs)
        MessageBox.Show("The file '" + e.Name + "' has been created" + vbCr + vbLf)
    End Sub
	''' <summary>
	''' Moves an inserted field down one row and shows it in bold. Source column items are not
	''' moved.
	''' </summary>
	Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
		Dim at As Long
		Dim ic As Integer
		Dim temp As New Font("Microsoft Sans Serif", 9.0!, FontStyle.Bold)

		'Move field down 1 position
		'Set focus to the listview
		ListView1.Focus()

		'Get the selected items
		Dim item As ListViewItem
		item = ListView1.FocusedItem

		If item Is Nothing Then
			Exit Sub
		End If

		'Move the selected item down one row
		at = item.Index
		Dim coord As String
		coord = item.SubItems(1).Text

		' Only the coordinates P, C, F0 and F1 can be moved. The focused item must also be
		' selected.
		If coord = "P" Or coord = "C" Or coord = "F0" Or coord = "F1" Then
			If item.Selected Then

				If item.Index <> ListView1.Items.Count - 1 Then
					ic = at + 1

					' Swap items
					ListView1.BeginUpdate()
					' After Remove the later items shift up, so inserting at the old index plus
					' one places the item after its former neighbour. Because a clone is inserted,
					' the row is read back by index and not through item.
					item.Remove()
					ListView1.Items.Insert(ic, item.Clone)
					Dim ql As ListViewItem = ListView1.Items(ic)
					ql.Font = temp
					ListView1.Focus()
					ListView1.Items.Item(ic).Selected = True
					ListView1.Items.Item(ic).Focused = True
					ListView1.EndUpdate()
				Else
					Exit Sub
				End If
			End If
		End If

	End Sub

	''' <summary>
	''' Same flow as btnchoose_Click, started from the File menu.
	''' </summary>
	Private Sub mnuFileopen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileopen.Click
		Try

			'Configure dialog
			With OpenFileDialog1
				.Filter = "All files (*.*)|*.*|All files (*.*)|*.*"
				.FilterIndex = 1
				.Title = "Pick a file to open..."
				.CheckFileExists = True
				.CheckPathExists = True
				.ValidateNames = True
				.DereferenceLinks = True
				.InitialDirectory = "c:\"

				If .ShowDialog = Windows.Forms.DialogResult.OK Then
					StatusBar.progressBar.Value = 0
					If .FileName <> "" Then
						cbofile.Text = .FileName
						somefile = cbofile.Text
					End If
				Else
					Return
				End If
			End With

			somearray = CType(readfile(somefile), String(,))

			If somearray Is Nothing Then
				Return
			End If
			counter = 0
			counter1 = 0
			counter2 = 0

			'Add data to listview
			filllistview(somearray)

		Catch exp As Exception

			MessageBox.Show(exp.Message)

		End Try
	End Sub

	Private Sub mnuFileexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileexit.Click
		If MessageBox.Show("Are you sure you want to Exit?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
			Me.Close()
		Else
			Me.Focus()
		End If
	End Sub

	Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
		Dim dlg As New About
		dlg.ShowDialog()
	End Sub

	''' <summary>
	''' Any exception during the licensing sequence is shown and ends the process before the status
	''' bar is built.
	''' </summary>
	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			Crypto()
		Catch dmn As Exception
			MsgBox(dmn.ToString, 16, "ERROR")
			End
		End Try
		' The splash dialog is skipped only when GetRuns returns this exact value.
		If GetRuns() <> 13910 Then
			Splash.DefInstance.ShowDialog()
		End If
		' Set up Status/Progress Bar
		InitializeStatusBar()

	End Sub

	Private Sub mnuContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContents.Click
		' The help file is expected in the application's startup folder.
		HelpProvider1.HelpNamespace = Application.StartupPath & "\AutoFieldCreator.chm"
		Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
	End Sub

	''' <summary>
	''' Calls UsersUpdate on every close and ignores its result.
	''' </summary>
	Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Dim sd As Short = UsersUpdate()
	End Sub

	''' <summary>
	''' Ends the process when SetTransferCode returns 1; any other result returns to the form.
	''' </summary>
	Private Sub MenuItem3_Click(ByVal eventsender As System.Object, ByVal EventArgs As System.EventArgs) Handles MenuItem3.Click
		Dim sdf As Integer
		sdf = SetTransferCode(13910)
		If sdf = 1 Then
			End
		End If
		Return

	End Sub

	''' <summary>
	''' Opening the menu runs the click handler too, so the transfer call happens on popup as well
	''' as on click.
	''' </summary>
	Private Sub MenuItem3_Popup(ByVal eventsender As System.Object, ByVal EventArgs As System.EventArgs) Handles MenuItem3.Popup
		MenuItem3_Click(eventsender, EventArgs)
	End Sub

	''' <summary>
	''' Opens the HTML page from the startup folder through the shell, which uses whatever program
	''' is associated with it.
	''' </summary>
	Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
		Dim p As New Process
		Dim psi As New ProcessStartInfo

		'The startupdirectory
		With psi
			.FileName = System.IO.Path.Combine( _
			Application.StartupPath, "RelationshipBuilder Demo.htm")

			.UseShellExecute = True
		End With
		p.StartInfo = psi

		p.Start()
	End Sub

	''' <summary>
	''' Mirror of Button4_Click: it moves an inserted field up one row, and the top row stays where
	''' it is.
	''' </summary>
	Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
		Dim at As Long
		Dim ic As Integer
		Dim temp As New Font("Microsoft Sans Serif", 9.0!, FontStyle.Bold)

		'Move field back up 1 position
		'Set focus to the listview
		ListView1.Focus()

		'Get the selected items
		Dim item As ListViewItem
		item = ListView1.FocusedItem

		If item Is Nothing Then
			Exit Sub
		End If

		'Move the selected item up one row
		at = item.Index
		Dim coord As String
		coord = item.SubItems(1).Text

		If coord = "P" Or coord = "C" Or coord = "F0" Or coord = "F1" Then
			If item.Selected Then

				' Removing first and reinserting at the old index minus one places the item ahead
				' of its former upper neighbour.
				If item.Index <> 0 Then
					ic = at - 1

					' Swap items
					ListView1.BeginUpdate()
					item.Remove()
					ListView1.Items.Insert(ic, item.Clone)
					Dim ql As ListViewItem = ListView1.Items(ic)
					ql.Font = temp
					ListView1.Focus()
					ListView1.Items.Item(ic).Selected = True
					ListView1.Items.Item(ic).Focused = True
					ListView1.EndUpdate()
				Else
					Exit Sub
				End If
			End If
		End If
	End Sub
End Class
