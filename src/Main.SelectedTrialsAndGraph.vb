Option Strict On
Option Explicit On
Option Infer Off

Imports System.IO
Imports System.Math
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums
Imports Microsoft.Win32
Imports TelteRex.RalsatoFileIO
Imports TelteRex.LogHandler
Imports TelteRex.UnitConversion
Imports TelteRex.Configuration
Imports TelteRex.ModuleMessaging
Imports TelteRex.PrintingModule
Imports TelteRex.SysConfigModule

Partial Public Class Main
	Inherits System.Windows.Forms.Form

#Region "Member Attributes"
	' Class Member Attributes
#End Region

#Region "Controls and Form Items"
#End Region

#Region "Methods"
	Friend Sub AddSelectedToGraph(seltrialarray() As Integer)

		Try

			' An empty array, or SelectNoTrials in the first element, means nothing was chosen.
			If seltrialarray.Length = 0 Then
				Exit Sub
			ElseIf seltrialarray(0) = SelectNoTrials Then
				Exit Sub
			End If

			If Trials.AnyTrialsSelected = False Then
				MessageBox.Show("No Trials are Selected")
				Exit Sub
			End If

			Trials.AddSelectedToGraph(seltrialarray)

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Sub 'AddSelectedToGraph()

	Friend Sub PlotSelected()

		Try

			Trials.PlotSelected()

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Sub 'PlotSelected()

	Friend Sub DeleteSelectedFromMemory(seltrialarray() As Integer, Optional deleteAll As Boolean = False)

		Try

			Dim ctr As Integer
			Dim idx As Integer
			Dim curritem As Integer
			Dim removeditems As Integer
			Dim newlength As Integer

			'Remove Selected Items from the Trial Array
			If deleteAll = True Then
				' A single unused slot means memory is already empty, so the menus and modules are
				' not updated either.
				If TrialData.Length = 1 And TrialData(0).inUse = False Then
					Exit Sub
				Else
					ReDim TrialData(0)
					TrialData(0) = New TrialDatum(Me)
				End If

			Else

				'Return if no trials passed in
				If seltrialarray.Length = 0 Then
					Exit Sub
				ElseIf seltrialarray(0) = SelectNoTrials Then
					Exit Sub
				End If

				'Return if no selected Trials found
				If Trials.AnyTrialsSelected = False Then
					MessageBox.Show("No Trials are Selected.", "Delete Trial")
					Exit Sub
				End If

				'Determine if any unsaved trials.. if there are, prompt user
				removeditems = 0
				For ctr = 0 To seltrialarray.Length - 1
					'if this trial is not saved... check if we should ask for delete.
					If IsThisTrialSaved(seltrialarray(ctr)) = False Then
						'if trial not saved, prompt user
						If MessageBox.Show("Trial " & (seltrialarray(ctr) + 1).ToString & _
						   " """ & TrialData(seltrialarray(ctr)).fileName & """ is not saved. Continue?", _
						   "Delete Selected Trials", MessageBoxButtons.OKCancel, _
						   MessageBoxIcon.Warning) = DialogResult.Cancel Then
							Exit Sub
						End If
					End If
				Next ctr

				'Remove selected trials from the Trial Data array so we can update the menus
				For ctr = seltrialarray.Length - 1 To 0 Step -1
					If seltrialarray(ctr) = TrialData.Length - 1 Then
						'delete last trial in list
						TrialData(TrialData.Length - 1) = New TrialDatum(Me)
						removeditems += 1
					Else
						'delete by moving members down
						For idx = seltrialarray(ctr) To TrialData.Length - 2
							' Shifting leaves a duplicate reference in the last slot; the ReDim
							' Preserve below trims one slot per removed item, so in the example
							' above the array becomes A C E.
							TrialData(idx) = TrialData(idx + 1)
						Next idx
						removeditems += 1
					End If
				Next ctr

				'Resize the array
				newlength = TrialData.Length - removeditems
				' TrialData is never left empty: when every trial is removed, one blank TrialDatum
				' stays as the placeholder that the other methods test with inUse.
				If newlength < 1 Then
					ReDim Preserve TrialData(0)
					TrialData(0) = New TrialDatum(Me)
				Else
					ReDim Preserve TrialData(newlength - 1)
				End If

			End If

			'Update Menus

			'Remove Selected Trials from the Menu 
			If deleteAll = True Then
				TrialsSelectComboBox.Items.Clear()
				EditGraphComboBox.Items.Clear()
				EditTableComboBox.Items.Clear()
			Else
				' Combo box items are removed in reverse for the same reason as the array, because
				' RemoveAt shifts later items down; the three boxes must stay index-aligned with
				' TrialData.
				TrialSelectComboBoxRemoteSelect = True
				For curritem = seltrialarray.Length - 1 To 0 Step -1
					TrialsSelectComboBox.Items.RemoveAt(seltrialarray(curritem))
					EditGraphComboBox.Items.RemoveAt(seltrialarray(curritem))
					EditTableComboBox.Items.RemoveAt(seltrialarray(curritem))
				Next curritem
				TrialSelectComboBoxRemoteSelect = False
			End If

			' calc combobox Width
			AdjustComboBoxesSize()

			'Update Modules
			Trials.DeleteSelectedFromMemory(seltrialarray, deleteAll)
			Stats.UpdateStats()
			Graph.ReBuildGraph()
			If ActiveTrialValid() = True Then
				PopulateStatusStrip(TrialData(activeTrialIndex))
			Else
				PopulateStatusStrip(Nothing)
			End If

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Sub 'DeleteSelectedFromMemory()

	Friend Sub DeleteSelectedFromDisk(seltrialarray() As Integer)

		Try

			If seltrialarray.Length = 0 Then
				Exit Sub
			ElseIf seltrialarray(0) = SelectNoTrials Then
				Exit Sub
			End If

			'Return if no selected Trials found
			If Trials.AnyTrialsSelected = False Then
				MessageBox.Show("No Trials are Selected")
				Exit Sub
			End If

			' confirm delete with user
			Dim ctr As Integer
			Dim deleteref As Integer
			Dim trackfile As String
			Dim radfile As String
			Dim rdafile As String
			Dim num_deleted As Integer
			num_deleted = seltrialarray.Length
			' A single selection names the file in the prompt; more than one shows only the count.
			If num_deleted < 2 Then
				'Confirm delete with user
				If MessageBox.Show("Permanently delete " + TrialData(seltrialarray(0)).fileName + " from disk?", _
										  "Delete Trial", MessageBoxButtons.OKCancel, _
										  MessageBoxIcon.Question) = DialogResult.Cancel Then
					Exit Sub
				End If
			Else
				'Confirm delete multiple with user
				If MessageBox.Show("Permanently delete these " + num_deleted.ToString + " trials from disk?", _
								   "Delete Trials", MessageBoxButtons.OKCancel, _
								   MessageBoxIcon.Question) = DialogResult.Cancel Then
					Exit Sub
				End If
			End If

			' delete from disk
			' build file names and delete rad and rda files
			For ctr = 0 To seltrialarray.Length - 1
				deleteref = seltrialarray(ctr)
				trackfile = TrialData(deleteref).fullFileName
				' The .rad file is the track file's directory and base name with a .rad extension.
				' The .rda file is the same path with an .rda extension. Only these two files are
				' deleted here.
				radfile = Path.GetDirectoryName(trackfile)
				rdafile = Path.GetFileNameWithoutExtension(trackfile)
				' name of rad and rda files are the same as trk file except for extension
				'   additionally, the rda file is stored in the radfile directory
				radfile = Path.Combine(radfile, rdafile + ".rad")  ' append the file name.ext to the directory name
				If My.Computer.FileSystem.FileExists(radfile) Then
					My.Computer.FileSystem.DeleteFile(radfile, FileIO.UIOption.OnlyErrorDialogs, _
													  FileIO.RecycleOption.DeletePermanently, _
													  FileIO.UICancelOption.DoNothing)
				Else
					' A missing file is logged at low priority and the loop continues with the
					' remaining files and trials.
					log.LogEvent("Error in DeleteSelectedFromDisk - File " + radfile + " not found. Trial " + _
					   ctr.ToString + ".", ErrPriorityLevel.LowLevelErrorMessage) ' not halting error
				End If
				rdafile = Path.ChangeExtension(radfile, "rda")
				If My.Computer.FileSystem.FileExists(rdafile) Then
					My.Computer.FileSystem.DeleteFile(rdafile, FileIO.UIOption.OnlyErrorDialogs, _
													  FileIO.RecycleOption.DeletePermanently, _
													  FileIO.UICancelOption.DoNothing)
				Else
					log.LogEvent("Error in DeleteSelectedFromDisk - File " + rdafile + " not found. Trial " + _
					   ctr.ToString + ".", ErrPriorityLevel.LowLevelErrorMessage) ' not halting error
				End If
			Next ctr

			'Delete them from memory and update modules
			DeleteSelectedFromMemory(seltrialarray, False)

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Sub 'DeleteSelectedFromDisk()

	Friend Sub MarkTrialChanged(trialindex As Integer, value As Boolean)

		Try

			' mark trial as changed
			TrialData(trialindex).dataChanged = value

			' Update Trials
			Trials.MarkTrialChanged(trialindex, value)

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Sub 'MarkTrialChanged

	Friend Sub ResizeRawTrialData(length As Integer, Optional trialindex As Integer = 9999)
		'since Raw Data is a fixed value, need to pass in value
		Try

			Dim trial As New Integer
			Dim absNewLength As Integer

			' 9999 is the default value meaning "use activeTrialIndex".
			If trialindex = 9999 Then
				trial = activeTrialIndex
			Else
				trial = trialindex
			End If

			'New Length is the # of data points in the array. also is UBound of the array since from 0
			' so convert this to Upper Bound by subtracting 1
			If length > 0 Then

				' Example: a length of 250 gives an upper bound of 249. A length of 0 or less
				' still leaves one element.
				absNewLength = length - 1
				'length - 1 because UBound won't be in arraylegth - 1
			Else
				absNewLength = 0
			End If

			'Resize Raw Data Array(s)
			ReDim Preserve TrialData(trial).rawSampleNum(absNewLength)
			ReDim Preserve TrialData(trial).rawData(absNewLength)
			ReDim Preserve TrialData(trial).rawTimeLine(absNewLength)

		Catch ex As Exception

			log.LogException(ex)

		End Try
	End Sub 'ResizeRawTrialData()

	Friend Sub ResizeProcTrialData(length As Integer, Optional trialindex As Integer = 9999)
		Try

			' overload allows specifying or not the trial data object to resize
			Dim trial As Integer
			Dim absNewLength As Integer

			If trialindex = 9999 Then
				trial = activeTrialIndex
			Else
				trial = trialindex
			End If

			'New Length is the number of data points in the array. also is UBound of the array since from 0
			' so convert this to Upper Bound by subtracting 1
			If length > 0 Then
				absNewLength = length - 1
				'length - 1 because UBound won't be in array length - 1
			Else
				absNewLength = 0
			End If

			'set datum's procLength property
			TrialData(trial).procLength = length

			'Resize Processed Data Array(s)
			ReDim Preserve TrialData(trial).sampleNum(absNewLength)
			ReDim Preserve TrialData(trial).procTimeLine(absNewLength)
			ReDim Preserve TrialData(trial).trimData(absNewLength)
			ReDim Preserve TrialData(trial).inclPoint(absNewLength)
			ReDim Preserve TrialData(trial).procData(absNewLength)
			ReDim Preserve TrialData(trial).procAccel(absNewLength)
			ReDim Preserve TrialData(trial).procDist(absNewLength)

		Catch ex As Exception

			log.LogException(ex)

		End Try
	End Sub 'ResizeProcTrialData()

	Friend Sub ResizeProcTrialData(length As Integer, ByRef trial As TrialDatum)

		Try

			Dim absNewLength As Integer

			'New Length is the # of data points in the array. also is UBound of the array since from 0
			' so convert this to Upper Bound by subtracting 1
			If length > 0 Then
				absNewLength = length - 1
				'length - 1 because UBound won't be in arraylegth - 1
			Else
				absNewLength = 0
			End If

			'set datum's procLength property
			trial.procLength = absNewLength + 1

			'Resize Processed Data Array(s)
			ReDim Preserve trial.sampleNum(absNewLength)
			ReDim Preserve trial.procTimeLine(absNewLength)
			ReDim Preserve trial.trimData(absNewLength)
			ReDim Preserve trial.inclPoint(absNewLength)
			ReDim Preserve trial.procData(absNewLength)
			ReDim Preserve trial.procAccel(absNewLength)
			ReDim Preserve trial.procDist(absNewLength)

		Catch ex As Exception

			log.LogException(ex)

		End Try
	End Sub 'ResizeProcTrialData()

	Friend Function GetNextTrialData() As Integer ' resizes the TrialData array for another trial

		Dim newindex As Integer = 0

		Try

			'This function Resizes the Trial Data() array so that new 
			' values can be written to the last element of the array

			If TrialData(TrialData.Length - 1).inUse Then
				'resize the array increasing the size by 1. Save existing data
				ReDim Preserve TrialData(TrialData.Length)
				TrialData(TrialData.Length - 1) = New TrialDatum(Me)
			End If

			newindex = TrialData.Length - 1

		Catch ex As Exception

			log.LogException(ex)

		End Try

		' If an exception occurs, 0 is returned.
		Return newindex
	End Function 'GetNextTrialData() 

	Friend Sub DeleteLastTrialData() ' subtracts one from the TrialData array

		Try

			Dim LastTrial As Integer

			'Remove the last index added to the array. 
			LastTrial = UBound(TrialData)
			'does this trial need change
			If LastTrial = 0 Then
				TrialData(0) = New TrialDatum(Me)
			Else
				ReDim Preserve TrialData(LastTrial - 1)

			End If

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Sub 'DeleteLastTrialData()

	Friend Function ProcessCommentFirstLine(comment As String) As String

		Dim firstline As String = ""

		Try

			Dim morestr As String = statusStripCommentMoreStr
			Dim basestr As String = statusStripCommentBaseStr
			Dim emptystr As String = statusStripCommentEmptyStr

			' A Nothing comment returns an empty string, and so does an exception.
			If comment IsNot Nothing Then

				' if comment is disp. then first line
				'First get the width of the trial name status bar
				Dim gcon As Graphics = Me.CreateGraphics
				Dim mystrwidth As Single = gcon.MeasureString(morestr + basestr, _
													TrialNameStatusLabel.Font).Width
				' This gives an average character width from the placeholder strings, and 55
				' pixels of the label are reserved. Example: 80 px over 16 characters is 5 px
				' each, so a 455 px label allows (455 - 55) / 5 = 80 characters.
				Dim stlen As Single = mystrwidth / (basestr.Length + morestr.Length)
				Dim maxstrlen As Integer = CInt((TrialNameStatusLabel.Width - 55) / stlen)
				Dim oneLineStr() As String
				gcon.Dispose()

				' When the label is narrower than the placeholder text, the placeholder is
				' returned instead of any comment text.
				If maxstrlen <= (morestr.Length + basestr.Length) Then
					'space is too small just show ... with name
					firstline = basestr + morestr
					Return firstline
				End If

				' check if entire comment will fit on one line
				oneLineStr = comment.Split(ControlChars.Cr)
				oneLineStr(0) = oneLineStr(0).TrimEnd(" "c)
				If oneLineStr.Length = 1 AndAlso maxstrlen >= oneLineStr(0).Length Then
					'space is big enough and there's only 1 line of comments to show it in.. so show it all
					firstline = oneLineStr(0)
					Return firstline
				ElseIf maxstrlen >= (oneLineStr(0).Length + morestr.Length) Then
					' if entire first line will fit with more.. add more
					firstline = oneLineStr(0) + morestr
					Return firstline
				End If

				Dim onelineminuschar As Integer
				'ok.. show as many characters as we can fit on one line..
				' figure out how many char we can't show in bar
				'          then subtract off the extra
				'          then add the more
				onelineminuschar = Len(oneLineStr(0)) + morestr.Length - maxstrlen
				firstline = oneLineStr(0).Substring(0, oneLineStr(0).Length - onelineminuschar)
				firstline = firstline + morestr

			End If

		Catch ex As Exception

			log.LogException(ex)

		End Try

		Return firstline
	End Function 'ProcessCommentFirstLine()

	Friend Function GetNumTrialsToShow() As Integer

		Dim numshow As Integer

		Try

			numshow = Trials.GetNumTrialsToShow()

		Catch ex As Exception

			log.LogException(ex)

		End Try

		Return numshow
	End Function 'GetNumTrialsToShow()

	Friend Function AdjustComboBoxesSize() As Single

		'  This subroutine calculates how wide the combo boxes should be based on the width of the
		'     longest file name

		Dim strwidth As New Single
		Dim strlength As New Integer
		Dim strHeight As New Single
		Dim ctr As New Integer
		Dim maxwidth As New Single
		Dim maxfilename As String

		' 100 is the width used when no name could be measured. The function also returns the
		' width it applies.
		AdjustComboBoxesSize = 100.0F

		Try

			'First Measure the length of our larges trial file name.
			'Need to find the largest string so we can set the width of the combobox
			maxwidth = 0.0F  'set starting value for the max width
			Dim gcon As Graphics = Me.CreateGraphics
			Dim textSize As SizeF
			Dim textFont As Font

			textFont = TrialsSelectComboBox.Font
			strHeight = gcon.MeasureString("Measure This", textFont).Height
			For ctr = 0 To TrialData.Length - 1

				maxfilename = TrialData(ctr).fileName
				strlength = maxfilename.Length
				textSize = gcon.MeasureString(maxfilename, textFont)
				strwidth = textSize.Width
				If strwidth > maxwidth Then
					maxwidth = strwidth
				End If

			Next ctr

			If maxwidth <> 0.0F Then
				' only adjust the size if we measured something
				AdjustComboBoxesSize = maxwidth + 35.0F  ' the extra is to show the scroll bar
			End If

			TrialsSelectComboBox.Width = CInt(AdjustComboBoxesSize)
			TrialsSelectComboBox.DropDownWidth = CInt(AdjustComboBoxesSize)
			EditGraphComboBox.Width = CInt(AdjustComboBoxesSize)
			EditGraphComboBox.DropDownWidth = CInt(AdjustComboBoxesSize)
			EditTableComboBox.Width = CInt(AdjustComboBoxesSize)
			EditTableComboBox.DropDownWidth = CInt(AdjustComboBoxesSize)

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Function 'AdjustComboBoxesSize()

	Friend Function IsThisTrialSelected(trialindex As Integer) As Boolean

		' trialindex is relative to the items in the listview        

		Try

			IsThisTrialSelected = Trials.IsThisTrialSelected(trialindex)

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Function  'IsThisTrialSelected()

	Friend Function IsThisTrialSaved(trialindex As Integer) As Boolean

		' trialindex is relative to the items in the listview        

		Try

			IsThisTrialSaved = Trials.IsThisTrialSaved(trialindex)

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Function  'IsThisTrialSaved()

	Friend Function GetShowThisTrial(trialindex As Integer) As Boolean

		' trialindex is relative to the items in the listview        

		Try

			GetShowThisTrial = Trials.GetShowThisTrial(trialindex)

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Function  'GetShowThisTrial()

	Friend Function ActiveTrialValid() As Boolean

		Dim cb() As Char
		Dim activefound As Boolean = False
		Dim lastactiveindex As Integer = -1

		Try

			Dim ctr As Integer

			' make sure trialdata member has an active trial and that data is present
			If TrialData.Length = 1 AndAlso (TrialData(0).inUse = False Or activeTrialIndex <> 0) Then
				Return False ' no active trial
			ElseIf activeTrialIndex < 0 Or activeTrialIndex > TrialData.Length - 1 Then
				Return False ' no active trial
			Else ' now make sure only one item is active in the trials grid
				' This scan assumes the grid has one row per TrialData entry in the same order,
				' with "*" in the first cell marking the active trial.
				For ctr = 0 To TrialData.Length - 1
					cb = CType(Trials.DataGridView.Rows(ctr).Cells(0).Value, Char())
					If CStr(cb(0)) = "*" Then
						If activefound = False Then
							activefound = True
							lastactiveindex = ctr
						Else
							log.LogEvent("Multiple Active Trials found in ActiveTrialValid. Trials " + lastactiveindex.ToString + _
									" and " + ctr.ToString + ".", ErrPriorityLevel.MediumLevelErrorMessage)
							' The first marked row wins. Later marks are logged and cleared so
							' that only one row stays active.
							cb(0) = Nothing
							Trials.DataGridView.Rows(ctr).Cells(0).Value = cb
						End If
					End If
				Next ctr
				If activefound = True Then
					If activeTrialIndex <> lastactiveindex Then
						log.LogEvent("Activetrialindex mismatch in ActiveTrialValid. Trials " + lastactiveindex.ToString + _
						" and " + activeTrialIndex.ToString + ".", ErrPriorityLevel.MediumLevelErrorMessage)
						' The grid marker is taken as authoritative and overrides
						' activeTrialIndex.
						activeTrialIndex = lastactiveindex
					End If
				Else
					' With no marked row, activeTrialIndex is reset to -1.
					activeTrialIndex = -1
				End If
				Return True
			End If

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Function 'ActiveTrialValid()

	Private Sub UpdateTrialName(trialindex As Integer, newname As String)

		Try
			' now update trial array

			Dim shortFileName As String

			TrialData(trialindex).fullFileName = newname
			'extract name without ext
			shortFileName = System.IO.Path.GetFileNameWithoutExtension(newname)
			' update datum
			TrialData(trialindex).fileName = shortFileName
			' The status strip is refreshed first, then each module picks up the new name by
			' index.
			If ActiveTrialValid() = True Then
				PopulateStatusStrip(TrialData(activeTrialIndex))
			Else
				PopulateStatusStrip(Nothing)
			End If

			Trials.UpdateTrialName(trialindex)

			Stats.UpdateTrialName(trialindex)

			Graph.UpdateTrialName(trialindex)

			UpdateComboboxesTrialName(trialindex)

			' calc combobox Width
			AdjustComboBoxesSize()

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Sub

	Friend Sub ChangeGraphType(typeindex As Integer)

		Try

			SpeedTimeMenuItem.Checked = False
			SpeedDistanceMenuItem.Checked = False
			DistanceTimeMenuItem.Checked = False
			AccelerationTimeMenuItem.Checked = False
			AccelerationDistanceMenuItem.Checked = False

			' typeindex runs from 0 to 4. Any other value leaves every menu item unchecked and
			' graphCurrentGraphType unchanged, although the scale is still reset and the graph
			' rebuilt.
			Select Case typeindex
				Case 0
					SpeedTimeMenuItem.Checked = True
					GrphConfig.graphCurrentGraphType = 0
				Case 1
					SpeedDistanceMenuItem.Checked = True
					GrphConfig.graphCurrentGraphType = 1
				Case 2
					DistanceTimeMenuItem.Checked = True
					GrphConfig.graphCurrentGraphType = 2
				Case 3
					AccelerationTimeMenuItem.Checked = True
					GrphConfig.graphCurrentGraphType = 3
				Case 4
					AccelerationDistanceMenuItem.Checked = True
					GrphConfig.graphCurrentGraphType = 4
			End Select

			' Each graph type change resets scaling: Y is left automatic and X keeps a fixed
			' minimum of 0.
			Graph.Graph.PeGrid.Configure.ManualScaleControlY = ManualScaleControl.None
			Graph.Graph.PeGrid.Configure.ManualScaleControlX = ManualScaleControl.Min
			Graph.Graph.PeGrid.Configure.ManualMinY = 0.0
			Graph.Graph.PeGrid.Configure.ManualMinX = 0.0

			Graph.ReBuildGraph()

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Sub 'ChangeGraphType()

	Friend Sub GraphEditTitle()

		Try

			Dim newform As New GraphTitleDialog(Me)

			newform.ShowDialog()

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Sub 'GraphEditTitle()

	Friend Sub ApplyGraphTitleSettings(ByRef textdata As GraphTextDatum)

		Try

			'Update settings
			GrphConfig.ApplyGraphTextSettings(textdata)
			Graph.ApplyGraphTextSettings()

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Sub 'ApplyGraphTitleSettings()

	Friend Sub ReadCoordinates()

		Try

			' this subroutine shows the read coordinates dialog, creating it if needed
			If ReadCoord Is Nothing Then ReadCoord = New ReadCoordinatesForm(Me)
			' A closed modeless form is disposed, so it is recreated before being shown again.
			If ReadCoord.IsDisposed = True Then ReadCoord = New ReadCoordinatesForm(Me)
			ReadCoord.Show()

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Sub 'ReadCoordinates()

	Friend Sub EditGraphMode()

		Try

			' A lone unused slot means there is no trial to edit.
			If TrialData.Length = 1 And TrialData(0).inUse = False Then Exit Sub

			If activeTrialIndex < 0 Or activeTrialIndex > TrialData.Length - 1 Then
				MessageBox.Show("Trial not selected.  Please select a trial and re-try.", "Edit Trial", _
					MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If

			If TrialData(activeTrialIndex).isAverageTrial Then
				MessageBox.Show("Trials built as an Average cannot be edited.", "Edit Trial", _
				   MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If

			' Editing needs at least smallestTrialSize raw points.
			If TrialData(activeTrialIndex).rawData.Length < smallestTrialSize Then
				MessageBox.Show("Raw data not found.  Cannot edit trial.", "Edit Trial", _
				   MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If

			' create and show the modal form
			Dim newform As New TrialGraphEditForm(Me, activeTrialIndex)
			' Updates happen only when the edit dialog returns OK; a cancelled dialog leaves the
			' trial unmarked.
			If newform.ShowDialog() = DialogResult.OK Then
				' a change was made so update and mark as changed
				Graph.ReBuildGraph()
				PopulateStatusStrip(Nothing)
				MarkTrialChanged(activeTrialIndex, True)
				Trials.UpdateTrialInfo(activeTrialIndex)
				Stats.CalculateStats(9999, 9999)
			End If

		Catch ex As Exception

			log.LogException(ex)

		End Try

	End Sub
#End Region

End Class
