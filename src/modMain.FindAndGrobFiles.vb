' Provides text search in the variable editor tabs and reading, writing and previewing of GROB
' graphics variables. Search_Current_Var runs one find step in the selected tab's RichTextBox. It
' keeps a per-tab resume position in vareditorinfo and shares state with the find dialog through
' the gFind globals, which find resets before showing that dialog. SaveGrob asks for a name and
' calls Save_GrobData, which writes the GetGrobStr text and a ".pxc" colour file, then updates the
' project lists. OpenGrob validates a file with CheckIfGrob and hands it to Read_GrobData;
' Display_Grob_Var renders egrob_cells into a tab's picture box, optionally at double size.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Partial Module modMain
	
	Public Const SHAREDWARE_VERSION_NOTICE_TIME As Integer = 20

	'Find variables

	Public Function Search_Current_Var(ByVal searchtext As String) As Boolean
		' Returns True when a match was selected or the search wrapped to the other end of the
		' text, so the caller can keep calling. Returns False when the whole text has been covered
		' or nothing is open; gFindEnd is then True in the covered case.
		Dim success As Boolean
		Dim stopindx, startindx As Integer
		Dim tabindx As Integer
		Dim rtb As RichTextBox
		Dim findindx As Integer

		tabindx = hp4xdev2frm.tabVarEditor.SelectedIndex

		success = False
		gFindEnd = False
		If tabindx <> -1 Then
			rtb = hp4xdev2frm.tabVarEditor.TabPages(tabindx).Controls(0)
			If rtb.Text.Length > 0 Then
				' A new search starts at the caret; later calls resume from the stored searchIndx.
				If gFindNew Then
					vareditorinfo(tabindx).searchIndx = rtb.SelectionStart
				End If
				' Reverse searches the range 0..searchIndx to get the last match before the
				' position; forward searches from searchIndx to the end (-1).
				If (gFindOptions And RichTextBoxFinds.Reverse) Then
					startindx = 0
					stopindx = vareditorinfo(tabindx).searchIndx
				Else
					startindx = vareditorinfo(tabindx).searchIndx
					stopindx = -1
				End If
				findindx = rtb.Find(searchtext, startindx, stopindx, gFindOptions)
				If findindx <> -1 Then
					' Mono's Find does not select the match as Windows does, so it is selected here.
					rtb.Select(findindx, searchtext.Length)
					If gFindNew Then
						gFindFirstIndx = findindx
						gFindNew = False
					ElseIf gFindFirstIndx = findindx Then
						If gFindScope = 1 Then
							MsgBox("Find reached the starting point of the search of variable!", MsgBoxStyle.Exclamation, "Find")
						End If
						gFindEnd = True
						Search_Current_Var = False
						gFindNew = True
						rtb.SelectionStart = gFindFirstIndx
						rtb.SelectionLength = 0
						Exit Function
					End If
					' Forward moves past the match so it is not found again. For "ab ab" with
					' "ab", the calls find 0 (searchIndx 2), then 3 (searchIndx 5), then fail and
					' wrap to 0, then find 0 again and end.
					If (gFindOptions And RichTextBoxFinds.Reverse) Then
						vareditorinfo(tabindx).searchIndx = findindx
					Else
						vareditorinfo(tabindx).searchIndx = findindx + searchtext.Length
					End If
				Else
					' No match: if the search already spanned the whole text (reverse from the
					' end, forward from 0), the search ends. Otherwise it wraps to the opposite
					' end and returns True so a retry covers the rest.
					If (gFindOptions And RichTextBoxFinds.Reverse) Then
						If vareditorinfo(tabindx).searchIndx >= rtb.Text.Length Then
							If gFindScope = 1 Then
								MsgBox("Find reached the starting point of the search of variable!", MsgBoxStyle.Exclamation, "Find")
							End If
							gFindEnd = True
						Else
							vareditorinfo(tabindx).searchIndx = rtb.Text.Length
							rtb.SelectionStart = rtb.Text.Length
							rtb.SelectionLength = 0
							success = True
						End If
					Else
						If vareditorinfo(tabindx).searchIndx = 0 Then
							If gFindScope = 1 Then
								MsgBox("Find reached the starting point of the search of variable!", MsgBoxStyle.Exclamation, "Find")
							End If
							gFindEnd = True
						Else
							vareditorinfo(tabindx).searchIndx = 0
							rtb.SelectionStart = 0
							rtb.SelectionLength = 0
							success = True
						End If
					End If
				End If

			End If

		End If

		Search_Current_Var = success
	End Function

  Public Sub find()
    Dim tabpageindx As Integer

    ' GROB tabs are not searched; the scope defaults to the current variable when neither option
    ' is chosen, and the find state is reset before the modal dialog opens.
    tabpageindx = hp4xdev2frm.tabVarEditor.SelectedIndex
    If tabpageindx <> -1 Then
      If vareditorinfo(tabpageindx).isGrob Then
        Exit Sub
      End If


      If hp4xdev2Findfrm.radioButtonCurrentVar.Checked = False And _
      hp4xdev2Findfrm.radioButtonOpenedVars.Checked = False Then
        hp4xdev2Findfrm.radioButtonCurrentVar.Checked = True
        gFindScope = 1
      End If

      gFindNew = True
      gFindSi = -1

      hp4xdev2Findfrm.ShowDialog()

    End If

  End Sub

  Public Function CheckIfGrob(ByVal FileName As Object) As Boolean
		Dim LineVar As String
		Dim tempty As String
		Dim teststr As String
		' The file's lines are joined without separators. A GROB is recognised by "GROB" at
		' position 1, or at position 20 after a "%%HP: T(" header (Mid is 1-based). If reading
		' fails, tempty stays empty, so the result is False.
		CheckIfGrob = False
		Try
			' File number 1 is used by every routine here, so none of them may run while another
			' holds it open.
			FileOpen(1, FileName, OpenMode.Input)

			While Not EOF(1)
				LineVar = LineInput(1)
				tempty = tempty & LineVar
			End While
		Catch
			MsgBox("Error opening HP4X variable!", MsgBoxStyle.Exclamation, "Open Variable")
		Finally
			FileClose(1)
		End Try

		teststr = Mid(tempty, 1, 8)
		If teststr = "%%HP: T(" Then
			teststr = Mid(tempty, 20, 4)
			If teststr = "GROB" Then
				CheckIfGrob = True
			End If
		Else
			teststr = Mid(tempty, 1, 4)
			If teststr = "GROB" Then
				CheckIfGrob = True
			End If
		End If

	End Function

	Public Sub SaveGrob()
		On Error Resume Next
		Dim success As Boolean
		Dim changedpickborder As Boolean
		Dim FileName As String
		Dim PathFolderGrob As String
		Dim PathNameGrob As String
		Dim searchname As String
		Dim index As Integer
		Dim answer As Object
		Dim endindex As Integer
		Dim start As Integer

		' pickx0 = 0 means no region is picked; the full grid is used temporarily and pickx0 is
		' set back to 0 at the end.
		success = False
		changedpickborder = False

		'''''''''''''''
		'Check if a region is selected
		If pickx0 = 0 Then
			answer = MessageBox.Show("No region selected!" & Chr(13) & Chr(10) & "Save as 131X64 GROB?", "Save HP4X GROB", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
			If answer = MsgBoxResult.No Then
				Exit Sub
			End If
			pickx0 = 1
			picky0 = 1
			pickx1 = GRID_X_CELL
			picky1 = GRID_Y_CELL
			changedpickborder = True
		End If

		'''''''''''''''''''
		'Set up default name
		PathNameGrob = "grobdesign" & Mid(Str(grob_design_file_num), 2, Len(Str(grob_design_file_num)))


		'''''''''''''''
		'Retrieve filename
		hp4xdev2frm.SaveFileDialogHP4XVar.FileName = PathNameGrob
		hp4xdev2frm.SaveFileDialogHP4XVar.Filter = "HP4X Variables (*)|*"
		hp4xdev2frm.SaveFileDialogHP4XVar.Title = "Save HP4X GROB Variable"

		If hp4xdev2frm.SaveFileDialogHP4XVar.ShowDialog() = DialogResult.OK And hp4xdev2frm.SaveFileDialogHP4XVar.FileName.Length > 0 Then
			FileName = hp4xdev2frm.SaveFileDialogHP4XVar.FileName
			'''''''''''''''''''
			'Save the HP4X Var
			Save_GrobData(FileName)

			' LastIndexOfAny is 0-based; +1 moves past the separator and +1 more converts to Mid's
			' 1-based start. For "C:\a\g1", the separator is at 4, start is 6, and the name is
			' "g1".
			start = FileName.LastIndexOfAny("\/".ToCharArray()) + 2
			If Mid(FileName, start, Len(FileName) - start + 1) = PathNameGrob Then
				' Keeping the default name advances the counter, so the next default differs.
				grob_design_file_num = grob_design_file_num + 1
				projectUpdated = True
				SaveProjectDisplayStatus()
			End If


			'''''''''''''''''''''''''''''''''''
			'Check if name is same as an existing var
			If num_var_grob <> 0 Then
				' Paths are compared case-insensitively with "/" turned into "\", first against
				' the project's GROB list and then against the support list; a match only
				' refreshes the edit date and the views.
				For index = 1 To num_var_grob
					searchname = UCase(FileName).Replace("/", "\")
					If searchname = UCase(var_path_grob(index) & "\" & var_name_grob(index)).Replace("/", "\") Then
						projectUpdated = True
						var_edited_date_grob(index) = Date.Now
						SaveProjectDisplayStatus()
						SetUpProjectViewNodes()
						success = True
						Exit For
					End If
				Next
			End If

			'''''''''''''''''''''''''''''''''
			'Check if name is same as exist var in support files
			If Not success Then
				If num_var_grob_ref <> 0 Then
					For index = 1 To num_var_grob_ref
						searchname = UCase(FileName).Replace("/", "\")
						If searchname = UCase(var_path_grob_support(index) & "\" & var_name_grob_support(index)).Replace("/", "\") Then
							projectUpdated = True
							var_edited_date_grob_support(index) = Date.Now
							SaveProjectDisplayStatus()
							SetUpProjectViewNodes()
							success = True
							Exit For
						End If
					Next
				End If
			End If

			'''''''''''''''''
			'Update the project
			If Not success Then
				answer = projectName
				If answer = "" Then answer = "New"
				answer = MessageBox.Show("Add file to project '" + answer & "'? ", "Save HP4X GROB", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
				If answer = MsgBoxResult.Yes Then
					' With the same arithmetic, the folder is the first endindex-2 characters:
					' "C:\a" for "C:\a\g1".
					endindex = FileName.LastIndexOfAny("\/".ToCharArray()) + 2
					PathNameGrob = Mid(FileName, endindex, Len(FileName) - endindex + 1)
					PathFolderGrob = Mid(FileName, 1, endindex - 2)
					Add_Var(PathFolderGrob, PathNameGrob)
				End If
			End If

		End If

		If changedpickborder Then pickx0 = 0

	End Sub

	Public Sub Save_GrobData(ByVal FileName)
		Dim tempty As String
		Dim cty, ctx As Integer

		'''''''''''''''
		'Write out the grob data
		Try
			' The GROB file holds the hp_header0 text followed by the string from GetGrobStr.
			FileOpen(1, FileName, OpenMode.Output)

			tempty = GetGrobStr()

			Print(1, hp_header0)
			Print(1, tempty)
		Catch
			MsgBox("Error saving HP4X variable!", MsgBoxStyle.Exclamation, "Save GROB Variable")
		Finally
			FileClose(1)
		End Try

		'''''''''''''''
		'Write out the color data
		Try
			' Colours for the picked region go to a sibling ".pxc" file as A, R, G, B values per
			' cell, x in the outer loop. Display_Grob_Var reads it back as a full 131 by 64 grid
			' in the same order.
			FileOpen(1, FileName & ".pxc", OpenMode.Output)
			For ctx = pickx0 To pickx1
				For cty = picky0 To picky1
					Write(1, grob_colors(ctx, cty).A) : Write(1, grob_colors(ctx, cty).R) : Write(1, grob_colors(ctx, cty).G) : Write(1, grob_colors(ctx, cty).B)
				Next
			Next
		Catch
			MsgBox("Error saving GROB color information!", MsgBoxStyle.Exclamation, "Save GROB Variable")
		Finally
			FileClose(1)
		End Try

	End Sub

	Public Function GetGrobStr() As String
		Dim char_grouping As String
		Dim ctx, cpix, pixval, jx, jy As Integer
		Dim idx1, idx2, pixtemp, ky As Integer
		Dim temps1 As String

		' The text is "GROB w h " followed by hex digits, row by row. Each row takes ceil(w/8)
		' bytes, written as two digits per byte.
		jx = pickx1 - pickx0 + 1
		jy = picky1 - picky0 + 1
		char_grouping = "GROB " & CStr(jx) & " " & CStr(jy) & " "

		'''''''''''''
		'Set up blank image
		idx1 = jx \ 8
		' For w = 10: 10\8 = 1 with 2 pixels left over, so 2 bytes and idx2 = 4 digits cover 16
		' pixels.
		If (jx - idx1 * 8) > 0 Then idx1 += 1

		idx2 = 2 * idx1

		For ctx = picky0 To picky1
			cpix = pickx0
			' idx1 is reused here as the digit counter, after the byte count went into idx2.
			For idx1 = 1 To idx2
				pixtemp = 0
				' Four pixels make one digit, with the leftmost pixel as weight 1. For on, off,
				' on, on: 1+4+8 = 13, written as "D". Pixels past pickx1 pad the row with zeros.
				For ky = 0 To 3
					If cpix > pickx1 Then
						pixval = 0
					Else : pixval = grob_cells(cpix, ctx)
					End If

					cpix += 1
					If pixval <> 0 Then
						pixtemp = pixtemp + 2 ^ ky
					End If
				Next
				If pixtemp < 10 Then
					temps1 = CStr(pixtemp)
				Else
					Select Case pixtemp
						Case 10
							temps1 = "A"
						Case 11
							temps1 = "B"
						Case 12
							temps1 = "C"
						Case 13
							temps1 = "D"
						Case 14
							temps1 = "E"
						Case Else
							temps1 = "F"
					End Select
				End If
				char_grouping = char_grouping & temps1
			Next idx1
		Next ctx
		GetGrobStr = char_grouping
	End Function

	Public Sub OpenGrob()
		On Error Resume Next
		Dim grobFile As String
		Dim answer As DialogResult

		'''''''''''''''''
		'Ask user if it ok to load into empty space
		hp4xdev2frm.OpenFileDialogHP4XVar.FileName = ""
		hp4xdev2frm.OpenFileDialogHP4XVar.Filter = "HP4X Variables (*)|*"
		hp4xdev2frm.OpenFileDialogHP4XVar.Title = "Open HP4X GROB Variable"
		hp4xdev2frm.OpenFileDialogHP4XVar.ShowDialog()
		If hp4xdev2frm.OpenFileDialogHP4XVar.FileName <> "" Then
			grobFile = hp4xdev2frm.OpenFileDialogHP4XVar.FileName

			If Not CheckIfGrob(grobFile) Then
				MsgBox("Invalid GROB file", MsgBoxStyle.Exclamation, "Open GROB")
				Exit Sub
			End If

			' -1 is the Boolean True value, meaning the GROB space has unsaved edits.
			If grob_dirty = -1 Then
				answer = MessageBox.Show("GROB Space has been edited." & Chr(13) & Chr(10) & "OK to load GROB file?", "Load GROB", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
				If answer = DialogResult.No Then
					Exit Sub
				End If
			End If

			' mpx = 0 means no load point was picked; the user may accept loading at (0,0).
			If mpx = 0 Then
				If MsgBox("Will load at (0,0)", MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, "No load point selected!") = MsgBoxResult.Cancel Then
					Exit Sub
				End If
			End If


			Read_GrobData(grobFile, False)

			grob_dirty = False
		End If

	End Sub
  ''' <summary>
  ''' ci and ci+1 are the indexes of the picture box and its label on the selected tab. vFlag True
  ''' clears egrob_cells, reloads the file through Read_GrobData, and draws each cell as a 2x2
  ''' block. Otherwise the current cells are drawn 1:1, and cflag asks for colours from the ".pxc"
  ''' file.
  ''' </summary>
  Public Sub Display_Grob_Var(ByVal FileName, ByVal vFlag, ByVal ci, ByVal cflag)

    Dim grobImage As Bitmap
    Dim pb1 As PictureBox
    Dim l1 As Label

    If vFlag = True Then
      grobImage = New Bitmap(262, 128)
    Else
      grobImage = New Bitmap(131, 64)
    End If

    Dim ctx, cty As Integer
    Dim index As Integer
    Dim grob_color_A As Byte
    Dim grob_color_R As Byte
    Dim grob_color_G As Byte
    Dim grob_color_B As Byte

    index = hp4xdev2frm.tabVarEditor.SelectedIndex
    If index = -1 Then
      Exit Sub
    End If

    pb1 = hp4xdev2frm.tabVarEditor.TabPages(index).Controls(ci)
    l1 = hp4xdev2frm.tabVarEditor.TabPages(index).Controls(ci + 1)

    If vFlag = True Then
      For cty = 1 To 64
        For ctx = 1 To 131
          egrob_cells(ctx, cty) = 0
        Next
      Next
      Read_GrobData(FileName, True)
    End If

    If vFlag = False And cflag = True Then
      Try
        ' If the colour file cannot be read, cflag turns False and set cells fall back to black.
        FileOpen(1, FileName & ".pxc", OpenMode.Input)
        Dim grob_color As Color
        For ctx = 1 To 131
          For cty = 1 To 64
            Input(1, grob_color_A) : Input(1, grob_color_R) : Input(1, grob_color_G) : Input(1, grob_color_B)
            grob_color = Color.FromArgb(grob_color_A, grob_color_R, grob_color_G, grob_color_B)
            egrob_colors(ctx, cty) = grob_color
          Next
        Next
      Catch
        cflag = False
      Finally
        FileClose(1)
      End Try
    End If

    ' Cells are 1-based and pixels 0-based. At double size, cell (3,2) covers pixels x 4..5 and y
    ' 2..3.
    For cty = 1 To 64
      For ctx = 1 To 131
        If egrob_cells(ctx, cty) Then
          If vFlag = False Then
            If cflag = True Then
              grobImage.SetPixel(ctx - 1, cty - 1, egrob_colors(ctx, cty))
            Else
              grobImage.SetPixel(ctx - 1, cty - 1, Color.Black)
            End If
          Else
            grobImage.SetPixel((ctx - 1) * 2, (cty - 1) * 2, Color.Black)
            grobImage.SetPixel((ctx - 1) * 2 + 1, (cty - 1) * 2, Color.Black)
            grobImage.SetPixel((ctx - 1) * 2, (cty - 1) * 2 + 1, Color.Black)
            grobImage.SetPixel((ctx - 1) * 2 + 1, (cty - 1) * 2 + 1, Color.Black)
          End If
        Else
          If vFlag = False Then
            grobImage.SetPixel(ctx - 1, cty - 1, Color.White)
          Else
            grobImage.SetPixel((ctx - 1) * 2, (cty - 1) * 2, Color.White)
            grobImage.SetPixel((ctx - 1) * 2 + 1, (cty - 1) * 2, Color.White)
            grobImage.SetPixel((ctx - 1) * 2, (cty - 1) * 2 + 1, Color.White)
            grobImage.SetPixel((ctx - 1) * 2 + 1, (cty - 1) * 2 + 1, Color.White)
          End If
        End If
      Next
    Next

    pb1.Image = grobImage
    l1.Text = Str(egrobwid) & " x" & Str(egrobhgt) & " GROB"

  End Sub


	''' <summary>
	''' Lines are joined without separators and passed on with eflag and the file name. After a read
	''' error the message is shown, and the string still passes on even if it is empty.
	''' </summary>
	Public Sub Read_GrobData(ByVal FileName, ByVal eflag)
		Dim fline_variable As String
		Dim temp_line As String

		Try
			FileOpen(1, FileName, OpenMode.Input)

			While Not EOF(1)
				temp_line = LineInput(1)
				fline_variable = fline_variable & temp_line
			End While
		Catch
			MsgBox("Error opening HP4X variable!", MsgBoxStyle.Exclamation, "Open GROB Variable")
		Finally
			FileClose(1)
		End Try

		Display_Grob_From_Str(fline_variable, eflag, FileName)

	End Sub

End Module
