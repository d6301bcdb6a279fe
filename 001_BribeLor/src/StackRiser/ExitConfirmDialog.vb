Imports BribeLor.Riser

Namespace StackRiser
''' <summary>
''' The three answer flags below record which button closed the dialog, and a caller reads them
''' after ShowWithCollection returns: Save sets Yes, the exit button sets No, and Cancel sets
''' Cancel, each clearing the other two.
''' </summary>
Friend Class ExitConfirmDialog
	
	' 
	'  This class prompts the user to enter a Save or Cancel.
	'  It also can respond Yes or No if set to do so.
	' 
	
	Dim _collection As clsRiser_Collection = New clsRiser_Collection
	
				Dim _answerYes As Boolean
				Dim _answerNo As Boolean
				Dim _answerCancel As Boolean

				Public Function GetRiserCollection() As clsRiser_Collection
					
					Return _collection
					
				End Function
				
				Public Sub SetRiserCollection(ByVal value As clsRiser_Collection)
					
					_collection = value
					
				End Sub
				
				Public Property Yes() As Boolean
					
					
								Get
									Return _answerYes
								End Get
								
								
								Set
									_answerYes = value
								End Set
								
				End Property
				
				Public Property No() As Boolean
					
					
								Get
									Return _answerNo
								End Get
								
								
								Set
									_answerNo = value
								End Set
								
				End Property
				
				Public Property Cancel() As Boolean
					
					
								Get
									Return _answerCancel
								End Get
								
								
								Set
									_answerCancel = value
								End Set
								
				End Property
				
				''' <summary>
				''' Close runs before the flags are set, but the flags are still ready for the
				''' caller, because the modal ShowDialog call returns only after this handler has
				''' finished.
				''' </summary>
				Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
					
					Me.Close()
					
					Me.Cancel = True
					Me.Yes = false
					Me.No = False
					
					Return
					
				End Sub
				
				''' <summary>
				''' This path exits the program without writing the riser collection, though it
				''' still logs and saves the recent files and view settings first. If any step
				''' throws, the message is shown and Close is never reached, so the dialog stays
				''' open.
				''' </summary>
				Private Sub Exit_Renamed_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Exit_Renamed.Click
					
					Me.Cancel = False
					Me.Yes = false
					Me.No = True	' EXIT OR NO.  No change is made.
					
					Try
					
						AppState.GlobalState.Priority = 2  ' log file writing
						Call BribeLor.Classes_FileMgmt.mecalogappend("Cancel sub menu")
		
						Call ViewSettings.ViewSettings2.SaveRecentFiles()
						Call ViewSettings.ViewSettings2.SaveViewSettings()
					
						Call BribeLor.SecuritySoftware.ProgramExit()
						
						Me.Cancel = False
						Me.Yes = false
						Me.No = True
						
						Me.Close()
						
					
					Catch ex As Exception
						Call IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
					
					End Try
					
					
				End Sub
				
				Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
					
					Label1.Text = "Do you want to save " & AppState.GlobalState.OutputPath & "?"
					
				End Sub
				
				''' <summary>
				''' This path saves the collection first, then logs, saves the recent files and view
				''' settings, and exits the program.
				''' </summary>
				Private Sub Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Save.Click
					
					Try
					
						Cancel = false
						Yes = True
						No = False
						
						Me.Close()
					
						' *
						' **
						' *** Save the stack Layout
						' **
						' *
						
						If Len(AppState.GlobalState.OutputPath) <> 0 Then
			
								
								GetRiserCollection().FileIO("SAVERiserCollection", false, 0.0, 0.0)
			
						Else
			
							Call PromptForSaveFile(GetRiserCollection())
			
						End If
						
						AppState.GlobalState.Priority = 2
									Call BribeLor.Classes_FileMgmt.mecalogappend("Save selected in sub menu")
		
						Call ViewSettings.ViewSettings2.SaveRecentFiles()
						
						' The main menu's current width and height go into MaxIndex and MinIndex
						' before SaveViewSettings is called.
						AppState.GlobalState.MaxIndex = My.Forms.Mainmenu.Size.Width
						AppState.GlobalState.MinIndex = My.Forms.Mainmenu.Size.Height
						
						Call ViewSettings.ViewSettings2.SaveViewSettings()
						
						Call BribeLor.SecuritySoftware.ProgramExit()
					
					Catch ex As Exception
						Call IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
					
					End Try
					
				End Sub
				
	Public Sub PromptForSaveFile(ByVal collection As clsRiser_Collection)
		
		
		' Static keeps one dialog per instance across calls, so it keeps its earlier settings
		' between prompts.
		Static bh As SaveFileDialog = New SaveFileDialog
		
		Try
		
					bh.DefaultExt = "mecs"
					bh.InitialDirectory = Nothing
					' The dialog's result is not checked, so OutputPath takes FileName whichever
					' button the user pressed.
					bh.ShowDialog()
			
					AppState.GlobalState.OutputPath = bh.FileName
			
					If AppState.GlobalState.OutputPath <> "Cancel" Then
			
						collection.FileIO("SAVERiserCollection", false, 0.0, 0.0)
			
					End If
		
		
		Catch ex As Exception
				Call IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
		
		End Try
					
		
	End Sub
				
	''' <summary>
	''' The collection is stored and then shown modally. Since this returns only when the dialog
	''' closes, a caller can read Yes, No and Cancel right after it.
	''' </summary>
	Public Sub ShowWithCollection(ByRef collection As clsRiser_Collection)
		
		Me.SetRiserCollection(collection)
		
		Me.ShowDialog()
		
	End Sub
	
End Class
End Namespace
