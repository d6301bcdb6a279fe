''' <summary>
''' Lets the user view and edit a list of guy lug entries in a grid, working on clones so the
''' caller's collection only changes when OK is pressed. LaunchForm clones the input into a working
''' copy and a snapshot, shows the form modally, then returns the snapshot through its ByRef
''' argument. BindGrid rebuilds the grid from the working copy. Clicking column 0 opens the detail
''' form for that row. The right-click menu copies one entry's lug geometry onto another, using the
''' row recorded by the mouse handlers. OK writes the grid's edits back and replaces the snapshot,
''' while Cancel restores the working copy from the snapshot.
''' </summary>
Public Class frmGuyLugMain
#Region "Class Field Properties"
	''' <summary>
	''' True while the Load handler fills the grid, so CellValueChanged does not write those values
	''' back into the collection.
	''' </summary>
	Private IsLoading As Boolean = False
	''' <summary>
	''' Set once an entry has been cloned into Inst, and required before Paste does anything.
	''' </summary>
	Private IsCopied As Boolean = False
	''' <summary>
	''' Row last used by CellClick or CellValueChanged; it is also passed to the detail form.
	''' </summary>
	Private gridrowindex As Integer = 0
	''' <summary>
	''' Row under the last right-click, used by Copy and Paste; -1 means none, and both then do
	''' nothing.
	''' </summary>
	Private RowIndex As Integer = -1
	''' <summary>
	''' Unit system string passed to every MecaUnits conversion and header call.
	''' </summary>
	Private Units As String = "ENGLISH"

	Public Elev_Min As Double = 0.00
	Public Elev_Max As Double = 0.00
	''' <summary>
	''' Offset added to stored elevations for display and subtracted when a grid value is read back.
	''' </summary>
	Public Elev_Adj As Double = 0.00

	''' <summary>
	''' Clipboard entry for the context menu, holding a clone so later edits to the source row do
	''' not change it.
	''' </summary>
	Dim Inst As MecaLibrary.Meca_GuyLug.clsGuyLugDetail = Nothing
	''' <summary>
	''' Working copy that the grid, the detail form and paste all edit.
	''' </summary>
	Dim GuyLugDetail_Collection As New MecaLibrary.Meca_GuyLug.clsGuyLugDetail_Collection
	''' <summary>
	''' Snapshot handed back to the caller; it is replaced only on OK, so any other close returns
	''' the collection as it was passed in.
	''' </summary>
	Dim FormGuyLugDetail_Collection As New MecaLibrary.Meca_GuyLug.clsGuyLugDetail_Collection
	''' <summary>
	''' One detail form instance, reused for every row opened from column 0.
	''' </summary>
	Public GuyLugDetail As New frmGuyLugDetail

	Public EnableGuySysFields As Boolean
	''' <summary>
	''' Set only by the Cancel button.
	''' </summary>
	Public Cancel As Boolean = False

	''' <summary>
	''' Created in Load only when IsDataChanged is still False, and checked on OK to set that flag.
	''' </summary>
	Dim _ControlTracker As FormControlTracker

#End Region
#Region "Properties Exposed to User"
	Public Sub SetElevations(Elev_Max As Double, Elev_Min As Double)
		Me.Elev_Min = Elev_Max
		Me.Elev_Max = Elev_Min
	End Sub
	Public Sub LaunchForm(ByRef _GuyLugDetail_Collection As MecaLibrary.Meca_GuyLug.clsGuyLugDetail_Collection,
						  _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String,
						  Optional _EnableGuySysFields As Boolean = False)
		Units = _Units
		EnableGuySysFields = _EnableGuySysFields
		' With a Nothing collection the form is never shown and the argument is left as it is.
		If Not _GuyLugDetail_Collection Is Nothing Then
			FormGuyLugDetail_Collection = _GuyLugDetail_Collection.Clone
			GuyLugDetail_Collection = _GuyLugDetail_Collection.Clone
			Me.Elev_Max = _ElevMax : Me.Elev_Min = _ElevMin : Me.Elev_Adj = _ElevAdj
			Me.ShowDialog()
			' Runs after ShowDialog returns, so the caller gets the snapshot: the edited list
			' after OK, or the original clone otherwise.
			_GuyLugDetail_Collection = FormGuyLugDetail_Collection.Clone
		End If
	End Sub
#End Region
#Region "Populate Form"
	''' <summary>
	''' Rebuilds every row from the working copy in collection order, renumbers GuySetNumber to
	''' position + 1 on the entries themselves, and marks each entry valid. Example: with Elev_Adj
	''' 5, a stored elevation of 20 shows as 25.
	''' </summary>
	Private Sub BindGrid()
		Try
			dgvGuyLugList.Rows.Clear()
			If GuyLugDetail_Collection.Count > 0 Then
				For X As Integer = 0 To GuyLugDetail_Collection.Count - 1
					Dim I As MecaLibrary.Meca_GuyLug.clsGuyLugDetail = GuyLugDetail_Collection.Item(X)
					With dgvGuyLugList
						.Rows.Add()
						I.GuySetNumber = X + 1
						.Item("GuySetNumber", X).Value = I.GuySetNumber
						.Item("Elevation", X).Value = MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(I.Elevation + Elev_Adj, Units)
						.Item("GuyWireDia", X).Value = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(I.GuyWireDia, Units)
						If I.IsWireRope = True Then
							.Item("GuyWireType", X).Value = "Rope"
						ElseIf I.IsWireRope = False Then
							.Item("GuyWireType", X).Value = "Strand"
						End If
						.Item("GuyLugDescription", X).Value = I.GuyLugDescription.Trim
						I.IsValidData = True
					End With
				Next
			End If
			' Every column is made read-only, so edits reach the collection only through the
			' detail form, paste, or code.
			For Each dgvc As DataGridViewBand In dgvGuyLugList.Columns
				dgvc.ReadOnly = True
			Next
		Catch ex As Exception
			Throw ex
		End Try
	End Sub
#End Region
#Region "Populate Context Menu"
	''' <summary>
	''' Appends a new entry numbered Count + 1 that copies the lug geometry, wire type, description
	''' and material of the entry at colIndex. Nothing is added when the list is empty or the index
	''' is out of range.
	''' </summary>
	Private Sub AddGuyLug(colIndex As Integer)
		Try
			If GuyLugDetail_Collection.Count > 0 AndAlso colIndex < GuyLugDetail_Collection.Count Then
				GuyLugDetail_Collection.Add(GuyLugDetail_Collection.Count + 1,
					GuyLugDetail_Collection.Item(colIndex).GuyLugType, 0, 0, GuyLugDetail_Collection.Item(colIndex).IsWireRope,
					GuyLugDetail_Collection.Item(colIndex).DistFromODOfRepadToHole,
					GuyLugDetail_Collection.Item(colIndex).RadiusOfLug,
					GuyLugDetail_Collection.Item(colIndex).DistFromTopOfLugToHole,
					GuyLugDetail_Collection.Item(colIndex).SingleLugThickness,
					GuyLugDetail_Collection.Item(colIndex).SingleHoleDiameter,
					GuyLugDetail_Collection.Item(colIndex).StiffeningRingThickness,
					GuyLugDetail_Collection.Item(colIndex).RepadBandThickness,
					GuyLugDetail_Collection.Item(colIndex).RepadBandExtensionAboveOrBelowLug,
					GuyLugDetail_Collection.Item(colIndex).CheekPlateThickness,
					GuyLugDetail_Collection.Item(colIndex).CheekPlateOD,
					GuyLugDetail_Collection.Item(colIndex).SingleFilletWeldLegSize,
					GuyLugDetail_Collection.Item(colIndex).LugHeight,
					GuyLugDetail_Collection.Item(colIndex).DistFromEdgeOfStiffenerToHole,
					GuyLugDetail_Collection.Item(colIndex).LugRadius,
					GuyLugDetail_Collection.Item(colIndex).LugThickness,
					GuyLugDetail_Collection.Item(colIndex).HoleDiameter,
					GuyLugDetail_Collection.Item(colIndex).ThicknessOfCheekPlate,
					GuyLugDetail_Collection.Item(colIndex).ODOfCheckPlate,
					GuyLugDetail_Collection.Item(colIndex).DepthOfStiffeners,
					GuyLugDetail_Collection.Item(colIndex).ThicknessOfStiffeners,
					GuyLugDetail_Collection.Item(colIndex).FilletWeldLegSize,
					GuyLugDetail_Collection.Item(colIndex).GuyLugDescription,
					GuyLugDetail_Collection.Item(colIndex).Material, True)
			End If
		Catch ex As Exception
			Throw ex
		End Try
	End Sub

	Private Sub AddContextMenu()
		Try
			Dim cms As New ContextMenuStrip
			' ContextMenu_click dispatches on these exact texts, so renaming an item here needs
			' the same change there.
			cms.Items.Add("Copy")
			cms.Items.Add("Paste")
			AddHandler cms.ItemClicked, AddressOf contextmenu_click
			dgvGuyLugList.ContextMenuStrip = cms
		Catch ex As Exception
			Throw ex
		End Try
	End Sub
	Private Sub contextmenu_click(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
		Dim GuyLugrow As DataGridViewRow = dgvGuyLugList.CurrentRow
		Try
			Dim name As String = e.ClickedItem.Text
			Select Case name
				Case "Copy" : GuyLugCopy()
				Case "Paste" : GuyLugPaste()
			End Select

		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub
	''' <summary>
	''' Clones the entry at RowIndex as it is at click time, so a later Paste writes those values
	''' even if the source row has changed since.
	''' </summary>
	Private Sub GuyLugCopy()
		Try
			If RowIndex >= 0 Then
				If GuyLugDetail_Collection.Count > 0 AndAlso RowIndex < GuyLugDetail_Collection.Count Then
					Inst = GuyLugDetail_Collection.Item(RowIndex).Clone
					IsCopied = True
				End If
			End If
		Catch ex As Exception
			Throw ex
		End Try
	End Sub
	''' <summary>
	''' Overwrites only the lug geometry, description, validity and viewport of the entry at
	''' RowIndex. Its set number, elevation, wire diameter, wire type and material are kept, and the
	''' grid is rebuilt afterwards to show the change.
	''' </summary>
	Private Sub GuyLugPaste()
		Try
			If RowIndex >= 0 Then
				If GuyLugDetail_Collection.Count > 0 AndAlso RowIndex < GuyLugDetail_Collection.Count Then
					If Not Inst Is Nothing AndAlso IsCopied = True Then
						With GuyLugDetail_Collection(RowIndex)
							.IsValidData = Inst.IsValidData
							.GuyLugType = Inst.GuyLugType
							.DistFromODOfRepadToHole = Inst.DistFromODOfRepadToHole
							.RadiusOfLug = Inst.RadiusOfLug
							.DistFromTopOfLugToHole = Inst.DistFromTopOfLugToHole
							.SingleLugThickness = Inst.SingleLugThickness
							.SingleHoleDiameter = Inst.SingleHoleDiameter
							.StiffeningRingThickness = Inst.StiffeningRingThickness
							.RepadBandThickness = Inst.RepadBandThickness
							.CheekPlateThickness = Inst.CheekPlateThickness
							.RepadBandExtensionAboveOrBelowLug = Inst.RepadBandExtensionAboveOrBelowLug
							.CheekPlateOD = Inst.CheekPlateOD
							.SingleFilletWeldLegSize = Inst.SingleFilletWeldLegSize
							.LugHeight = Inst.LugHeight
							.DistFromEdgeOfStiffenerToHole = Inst.DistFromEdgeOfStiffenerToHole
							.LugRadius = Inst.LugRadius
							.LugThickness = Inst.LugThickness
							.HoleDiameter = Inst.HoleDiameter
							.ThicknessOfCheekPlate = Inst.ThicknessOfCheekPlate
							.ODOfCheckPlate = Inst.ODOfCheckPlate
							.DepthOfStiffeners = Inst.DepthOfStiffeners
							.ThicknessOfStiffeners = Inst.ThicknessOfStiffeners
							.FilletWeldLegSize = Inst.FilletWeldLegSize
							.GuyLugDescription = Inst.GuyLugDescription
							' Cloned so that the pasted entry and the clipboard do not share one
							' viewport object.
							.Chg_Viewport = Inst.Chg_Viewport.Clone
						End With
						BindGrid()
					End If
				End If
			End If
		Catch ex As Exception
			Throw ex
		End Try
	End Sub
#End Region
#Region "Form Open/Close"
	Private Sub frmGuyLug_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		' Stays True until the grid is filled, so the cell writes made by BindGrid are not read
		' back as user edits.
		IsLoading = True
		lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation "
		Try
			With dgvGuyLugList
				.Columns("Elevation").HeaderText = "Elevation " & MecaLibrary.MecaUnits.Unit_Elev.UnitParenthesisStr(Units)
				.Columns("GuyWireDia").HeaderText = "Guy Wire Dia " & MecaLibrary.MecaUnits.Unit_Len.UnitParenthesisStr(Units)
			End With
			BindGrid()
			lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(Elev_Adj, Units, True)

			' Adding rows is allowed only when the guy system fields are enabled. The extra new
			' row then has no collection entry behind it.
			If EnableGuySysFields = True Then
				dgvGuyLugList.AllowUserToAddRows = True
			Else
				dgvGuyLugList.AllowUserToAddRows = False
			End If

			IsLoading = False

			AddContextMenu()

			' The flag is never cleared here, so once it is set no tracker is made. OK then leaves
			' before reading the tracker.
			If IsDataChanged = True Then Exit Sub
			_ControlTracker = New FormControlTracker(Me)
			_ControlTracker.MarkAsClean()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub
	Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
		Cancel = True
		' Discards every edit by reloading the working copy from the untouched snapshot.
		GuyLugDetail_Collection = FormGuyLugDetail_Collection.Clone
		Me.Close()
	End Sub
#End Region
#Region "Populate Collection"
	Private Sub dgvGuyLugList_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGuyLugList.CellClick
		Try
			If e.RowIndex = -1 Then Exit Sub
			' Only column 0 opens the detail form. The form edits GuyLugDetail_Collection
			' directly, and this row is refreshed once it returns.
			If e.ColumnIndex = 0 Then
				gridrowindex = e.RowIndex
				GuyLugDetail.LaunchForm(gridrowindex, GuyLugDetail_Collection, Me.Elev_Max, Me.Elev_Min, Me.Elev_Adj, Me.Units, EnableGuySysFields)
				' ElementAtOrDefault gives Nothing for the add-row placeholder or a dismissed new
				' entry, so no cells are updated then.
				If GuyLugDetail_Collection.ElementAtOrDefault(gridrowindex) Is Nothing Then Exit Sub
				If GuyLugDetail_Collection.ElementAtOrDefault(gridrowindex).IsValidData = True Then
					dgvGuyLugList.Item("GuySetNumber", gridrowindex).Value = GuyLugDetail_Collection.ElementAtOrDefault(gridrowindex).GuySetNumber
					' These writes raise CellValueChanged after loading, and column 2 is then read
					' back through the same offset.
					dgvGuyLugList.Item("Elevation", gridrowindex).Value = MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm((GuyLugDetail_Collection.ElementAtOrDefault(gridrowindex).Elevation + Elev_Adj), Units)
					dgvGuyLugList.Item("GuyWireDia", gridrowindex).Value = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(GuyLugDetail_Collection.ElementAtOrDefault(gridrowindex).GuyWireDia, Units)
					If GuyLugDetail_Collection.ElementAtOrDefault(gridrowindex).IsWireRope = True Then
						dgvGuyLugList.Item("GuyWireType", gridrowindex).Value = "Rope"
					ElseIf GuyLugDetail_Collection.ElementAtOrDefault(gridrowindex).IsWireRope = False Then
						dgvGuyLugList.Item("GuyWireType", gridrowindex).Value = "Strand"
					End If
					dgvGuyLugList.Item("GuyLugDescription", gridrowindex).Value = GuyLugDetail_Collection.ElementAtOrDefault(gridrowindex).GuyLugDescription
				End If
			End If
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub
#End Region
#Region "Enter Button"
	Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
		Try
			With dgvGuyLugList
				' Stops one short of RowCount, leaving out the grid's last row, which is the
				' new-row placeholder when adding rows is allowed.
				For Rows As Integer = 0 To .RowCount - 2
					If Not .Item("GuySetNumber", Rows).Value Is Nothing Then
						GuyLugDetail_Collection.ElementAtOrDefault(Rows).GuySetNumber = .Item("GuySetNumber", Rows).Value
						GuyLugDetail_Collection.ElementAtOrDefault(Rows).GuyLugDescription = .Item("GuyLugDescription", Rows).Value
					End If
				Next
			End With
			' Taking the snapshot here is what makes LaunchForm return the edited list.
			FormGuyLugDetail_Collection = GuyLugDetail_Collection.Clone
			' IsDataChanged only ever turns on here; once True it is not reconsidered.
			If IsDataChanged = True Then Exit Try
			If _ControlTracker.IsDirty Then IsDataChanged = True
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
		' Runs even after an error is shown, so the form always closes.
		Me.Close()
	End Sub

#End Region
#Region "Copy Button"
	Private Sub btnDuplicate_Click(sender As Object, e As EventArgs) Handles btnDuplicate.Click
		Try
			' Only rebuilds the grid, which also renumbers the set numbers to match row order.
			BindGrid()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub
#End Region
	Private Sub dgvGuyLugList_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGuyLugList.CellValueChanged
		Try
			If IsLoading = True Then Exit Sub
			' Column 2 is taken to be Elevation. The displayed value minus Elev_Adj is converted
			' back to a stored value, so 25 shown with Elev_Adj 5 gives 20.
			If e.ColumnIndex = 2 Then
				gridrowindex = e.RowIndex
				If Not GuyLugDetail_Collection.ElementAtOrDefault(gridrowindex) Is Nothing Then
					GuyLugDetail_Collection.ElementAtOrDefault(gridrowindex).Elevation = MecaLibrary.MecaUnits.Unit_Elev.GetValFromForm(dgvGuyLugList.Item("Elevation", gridrowindex).Value - Elev_Adj, Units, False)
				End If
			End If
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

	Private Sub dgvGuyLugList_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvGuyLugList.CellMouseClick
		' A right-click on a cell or row header records that row for Copy and Paste; a left-click
		' leaves RowIndex unchanged.
		If e.Button = Windows.Forms.MouseButtons.Right Then RowIndex = e.RowIndex
	End Sub
	Private Sub dgvGuyLugList_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvGuyLugList.RowHeaderMouseClick
		If e.Button = Windows.Forms.MouseButtons.Right Then RowIndex = e.RowIndex
	End Sub
	''' <summary>
	''' Runs on the button press, so RowIndex already holds the clicked row when the context menu
	''' item is chosen.
	''' </summary>
	Private Sub dgvGuyLugList_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvGuyLugList.MouseDown
		Try
			If e.Button = Windows.Forms.MouseButtons.Right Then
				Dim dgv As DataGridView.HitTestInfo = dgvGuyLugList.HitTest(e.X, e.Y)
				' Only cell and row-header hits update RowIndex, so a right-click on empty space
				' keeps the previous row.
				If dgv.Type = DataGridViewHitTestType.Cell Then
					RowIndex = dgv.RowIndex
				ElseIf dgv.Type = DataGridViewHitTestType.RowHeader Then
					RowIndex = dgv.RowIndex
				End If
			End If
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

	Private Sub dgvGuyLugList_MouseClick(sender As Object, e As MouseEventArgs) Handles dgvGuyLugList.MouseClick
		Try
			If e.Button = Windows.Forms.MouseButtons.Right Then
				Dim dgv As DataGridView.HitTestInfo = dgvGuyLugList.HitTest(e.X, e.Y)
				If dgv.Type = DataGridViewHitTestType.Cell Then
					RowIndex = dgv.RowIndex
				ElseIf dgv.Type = DataGridViewHitTestType.RowHeader Then
					RowIndex = dgv.RowIndex
				End If
			End If
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub
End Class
