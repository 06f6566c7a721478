' Reacts to clicks on the Button1 control array by finding which button was clicked, then, only
' while Reporting.GlobalSettings.UpdateVersionMajor is zero, branching on ProcIdNum and then on
' that button index. Most branches walk a fixed list of panel indices and call SelectPanel or
' DeselectPanel on each, so one button toggles a whole group of panels. Other branches refresh the
' form through UpdateButtonCaptions followed by LoadPanelValues. Others build model text with
' Reporting.ModelBuilder2, pass it through Reporting.SpecParser.ReplaceAliases, and store it in
' PanelObjects(target).V(0) and in the matching Textbox1 control. The same button index can do
' different things under different ProcIdNum values, and any ProcIdNum or index not listed leaves
' the click without effect.
Option Strict Off
Option Explicit On
Imports RENLEVO1
Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Index is the clicked control's position in Button1, matched by reference, so a click on
	''' Button1(180) gives 180. If the sender is not in the array, Array.IndexOf returns -1, which
	''' matches no Case below, and the click does nothing.
	''' </summary>
	Private Sub Button1Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Integer = Array.IndexOf(Button1, eventSender)
		' Any nonzero UpdateVersionMajor skips every action below, so the buttons are inert in
		' that mode.
		If Reporting.GlobalSettings.UpdateVersionMajor = 0 Then

			'check for command -- this is the key
			Select Case ProcIdNum
				' ProcIdNum 74 is listed with an empty body, so clicks under it behave the same as
				' under an unlisted value.
				Case 74
				Case 540
					' Buttons 179 and 180 share one panel list: 179 clears the group and 180 fills
					' it. The list skips 24 and 27 and includes 89, so those first two panels are
					' never changed by these buttons.
					Select Case Index
						Case 179, 180
							Dim panels() As Integer = {16, 17, 18, 19, 20, 21, 22, 23, 25, 26, 89, 28, 29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40}
							Select Case Index
								Case 179
									For k As Integer = 0 To panels.Count - 1
										DeselectPanel(panels(k))
									Next
								Case 180
									For k As Integer = 0 To panels.Count - 1
										SelectPanel(panels(k))
									Next
							End Select
						' Buttons 182 and 183 only select and never deselect first, so they add to
						' the current selection. Clicking 179 and then 182 leaves exactly the nine
						' panels listed here selected within the group. Clicking 182 alone keeps
						' any panels that were already selected.
						Case 182
							Dim panels() As Integer = {16, 17, 18, 21, 22, 23, 30, 31, 35}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 183
							Dim panels() As Integer = {16, 21, 23, 35, 36, 37, 40}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						' Buttons 187 and 188 form a second clear/fill pair over another group,
						' which includes panel 157 as well as 41 to 48.
						Case 187, 188
							Dim panels() As Integer = {41, 42, 43, 44, 45, 46, 47, 48, 157}
							Select Case Index
								Case 187
									For k As Integer = 0 To panels.Count - 1
										DeselectPanel(panels(k))
									Next
								Case 188
									For k As Integer = 0 To panels.Count - 1
										SelectPanel(panels(k))
									Next
							End Select
						' Buttons 190 and 191 add subsets of the 187/188 group without clearing
						' it. Button 191 covers everything in the group except panel 157.
						Case 190
							Dim panels() As Integer = {41, 42, 47, 48}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 191
							Dim panels() As Integer = {41, 42, 43, 44, 45, 46, 47, 48}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
					End Select
				' These five procedures share one button layout. Buttons 10 and 13 clear and fill
				' one group, and buttons 11 and 14 clear and fill a second group. The other
				' buttons add subsets to the selection.
				Case 157, 152, 158, 159, 373
					Select Case Index
						Case 10
							Dim panels() As Integer = {67, 68, 113, 116, 119, 198, 199, 212, 213, 214, 215, 216, 217, 218, 219, 220, 221, 222, 223, 224, 225, 226, 227, 228, 229, 230, 242, 255, 256, 257, 258, 288}
							For k As Integer = 0 To panels.Count - 1
								DeselectPanel(panels(k))
							Next
						Case 11
							Dim panels() As Integer = {3, 157, 231, 232, 233, 234, 235, 236, 237, 238, 239}
							For k As Integer = 0 To panels.Count - 1
								DeselectPanel(panels(k))
							Next
						Case 12
							' Only these five ProcIdNum values reach this branch, and each one is
							' matched below, so panels always holds an array before the loop.
							' Procedures 152 and 158 use identical lists.
							Dim panels() As Integer
							Select Case ProcIdNum
								Case 157, 373
									panels = {67, 68, 116, 119, 198, 199, 212, 214, 215, 216, 221, 223, 224, 242, 255, 257, 288}
								Case 152
									panels = {67, 68, 113, 116, 119, 212, 214, 215, 242, 257}
								Case 158
									panels = {67, 68, 113, 116, 119, 212, 214, 215, 242, 257}
								Case 159
									panels = {198, 199, 212, 213, 214, 215, 223, 242, 255, 257, 288}
							End Select
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 21
							' Under this button, procedures 158 and 159 select only panel 234,
							' while 157, 373 and 152 select larger parts of the second group.
							Dim panels() As Integer
							Select Case ProcIdNum
								Case 157, 373
									panels = {157, 231, 232, 235, 234}
								Case 152
									panels = {157, 231, 232, 234}
								Case 158
									panels = {234}
								Case 159
									panels = {234}
							End Select
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 13
							Dim panels() As Integer = {67, 68, 113, 116, 119, 198, 199, 212, 213, 214, 215, 216, 217, 218, 219, 220, 221, 222, 223, 224, 225, 226, 227, 228, 229, 230, 242, 255, 256, 257, 258, 288}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 14
							Dim panels() As Integer = {3, 157, 231, 232, 233, 234, 235, 236, 237, 238, 239}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 15
							Dim panels() As Integer = {116, 119, 198, 214, 216, 257}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 22
							Dim panels() As Integer = {231, 235}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 16
							Dim panels() As Integer = {113, 198, 222, 223, 224, 230, 255, 256, 257, 258}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 23
							' Only procedure 152 adds panel 233 here. The Case Else branch covers
							' 157, 158, 159 and 373.
							Dim panels() As Integer
							Select Case ProcIdNum
								Case 152
									panels = {231, 232, 233, 234, 235, 236}
								Case Else
									panels = {231, 232, 234, 235, 236}
							End Select
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 17
							Dim panels() As Integer = {198, 199, 213, 215, 216, 257, 288}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 26
							Dim panels() As Integer = {231, 232, 234}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 18
							Dim panels() As Integer = {198, 199, 214, 217, 218, 225, 226, 227, 257}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 27
							Dim panels() As Integer = {234}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 31
							' Button 31 reloads panel values with the captions left unchanged,
							' while button 33 updates the captions first and then reloads the
							' values.
							LoadPanelValues()
						Case 33
							UpdateButtonCaptions()
							LoadPanelValues()
						' Builds the model text from the panels at the listed indices. The result
						' goes into panel 245, which is also passed to the builder as the target.
						' Whatever modelText holds after the call is the text that is aliased and
						' stored.
						Case 246
							Dim modelText As String = ""
							Dim target As Integer = 245
							Reporting.ModelBuilder2.SetupRegressionModel(PanelObjects, 204, 205, 247, 243, target, 244, modelText)
							modelText = Reporting.SpecParser.ReplaceAliases(modelText)
							' Writing the stored value before touching the control means the panel
							' object keeps the text even if the textbox update below fails.
							PanelObjects(target).V(0) = modelText
							' Any exception from the cast or the assignment is swallowed, for
							' example if Textbox1(target) is not a TextBox. The click then leaves
							' the display unchanged but keeps the stored value.
							Try
								DirectCast(Textbox1(target), TextBox).Text = modelText
							Catch ex As Exception
							End Try
							modelText = ""
					End Select
				Case 427
					Select Case Index
						Case 33
							UpdateButtonCaptions()
							LoadPanelValues()
						Case 246
							Dim modelText As String = ""
							Dim target As Integer = 245
							' Procedure 427 uses SetupModelFromPanel, which takes one more panel
							' index (242) than SetupRegressionModel. The same target, 245,
							' receives the result.
							Reporting.ModelBuilder2.SetupModelFromPanel(PanelObjects, 204, 205, 247, 243, 242, target, 244, modelText)
							modelText = Reporting.SpecParser.ReplaceAliases(modelText)
							PanelObjects(target).V(0) = modelText
							Try
								DirectCast(Textbox1(target), TextBox).Text = modelText
							Catch ex As Exception
							End Try
							modelText = ""
					End Select
				' Buttons 71 and 72 clear and fill one group of 15 panels, and 73 adds a subset of
				' it. Buttons 75 and 76 clear and fill a second group. Button 66 refreshes the
				' form, and 191 builds model text into panel 148.
				Case 160
					Select Case Index
						Case 71
							Dim panels() As Integer = {19, 20, 21, 23, 24, 25, 26, 27, 28, 29, 30, 31, 196, 197, 198}
							For k As Integer = 0 To panels.Count - 1
								DeselectPanel(panels(k))
							Next
						Case 72
							Dim panels() As Integer = {19, 20, 21, 23, 24, 25, 26, 27, 28, 29, 30, 31, 196, 197, 198}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 73
							Dim panels() As Integer = {19, 20, 21, 23, 24, 26, 30, 31, 196, 197, 198}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 75
							Dim panels() As Integer = {37, 33, 32, 34, 35, 36}
							For k As Integer = 0 To panels.Count - 1
								DeselectPanel(panels(k))
							Next
						Case 76
							Dim panels() As Integer = {37, 33, 32, 34, 35, 36}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 66
							UpdateButtonCaptions()
							LoadPanelValues()
						Case 191
							Dim modelText As String = ""
							Dim target As Integer = 148
							' The source indices 1, 3, 98, 110 and 128 are shared with procedures
							' 386, 389, 383 and 384. Procedures 162, 421, 422, 423 and 381 use
							' other source panels.
							Reporting.ModelBuilder2.SetupRegressionModel(PanelObjects, 1, 3, 98, 110, target, 128, modelText)
							modelText = Reporting.SpecParser.ReplaceAliases(modelText)
							PanelObjects(target).V(0) = modelText
							Try
								DirectCast(Textbox1(target), TextBox).Text = modelText
							Catch ex As Exception
							End Try
							modelText = ""
					End Select
				' Procedures 386 and 389 use smaller groups than 160. Both buttons 66 and 163
				' refresh the form. There are two model buttons: 191 writes into panel 148 and 167
				' writes into panel 164.
				Case 386, 389
					Select Case Index
						Case 91
							Dim panels() As Integer = {196, 19, 23, 24, 25, 26, 27, 29}
							For k As Integer = 0 To panels.Count - 1
								DeselectPanel(panels(k))
							Next
						Case 92
							Dim panels() As Integer = {196, 19, 23, 24, 25, 26, 27, 29}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 93
							Dim panels() As Integer = {196, 23, 26}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 75
							Dim panels() As Integer = {37, 33, 32, 34, 35}
							For k As Integer = 0 To panels.Count - 1
								DeselectPanel(panels(k))
							Next
						Case 76
							Dim panels() As Integer = {37, 33, 32, 34, 35}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 66, 163
							UpdateButtonCaptions()
							LoadPanelValues()
						Case 191
							Dim modelText As String = ""
							Dim target As Integer = 148
							Reporting.ModelBuilder2.SetupRegressionModel(PanelObjects, 1, 3, 98, 110, target, 128, modelText)
							modelText = Reporting.SpecParser.ReplaceAliases(modelText)
							PanelObjects(target).V(0) = modelText
							Try
								DirectCast(Textbox1(target), TextBox).Text = modelText
							Catch ex As Exception
							End Try
							modelText = ""
						Case 167
							Dim modelText As String = ""
							Dim target As Integer = 164
							' This second model reads a different set of source panels (70, 71,
							' 161, 162) from button 191. Panel 1 is the only one the two models
							' share.
							Reporting.ModelBuilder2.SetupRegressionModel(PanelObjects, 1, 70, 71, 161, target, 162, modelText)
							modelText = Reporting.SpecParser.ReplaceAliases(modelText)
							PanelObjects(target).V(0) = modelText
							Try
								DirectCast(Textbox1(target), TextBox).Text = modelText
							Catch ex As Exception
							End Try
							modelText = ""
					End Select
				' The layout matches procedure 160, but the lists here leave out panel 28 from the
				' 71/72 group and panel 36 from the 75/76 group. The button 73 subset also omits
				' panels 19 and 24.
				Case 383, 384
					Select Case Index
						Case 71
							Dim panels() As Integer = {19, 20, 21, 23, 24, 25, 26, 27, 29, 30, 31, 196, 197, 198}
							For k As Integer = 0 To panels.Count - 1
								DeselectPanel(panels(k))
							Next
						Case 72
							Dim panels() As Integer = {19, 20, 21, 23, 24, 25, 26, 27, 29, 30, 31, 196, 197, 198}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 73
							Dim panels() As Integer = {20, 21, 23, 26, 30, 31, 196, 197, 198}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 75
							Dim panels() As Integer = {37, 33, 32, 34, 35}
							For k As Integer = 0 To panels.Count - 1
								DeselectPanel(panels(k))
							Next
						Case 76
							Dim panels() As Integer = {37, 33, 32, 34, 35}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 66
							UpdateButtonCaptions()
							LoadPanelValues()
						Case 191
							Dim modelText As String = ""
							Dim target As Integer = 148
							Reporting.ModelBuilder2.SetupRegressionModel(PanelObjects, 1, 3, 98, 110, target, 128, modelText)
							modelText = Reporting.SpecParser.ReplaceAliases(modelText)
							PanelObjects(target).V(0) = modelText
							Try
								DirectCast(Textbox1(target), TextBox).Text = modelText
							Catch ex As Exception
							End Try
							modelText = ""
					End Select
				' Button 73 selects the 71/72 group except panels 43, 45 and 46. Under this
				' procedure the model button is 25 and writes into panel 23 rather than 148.
				Case 161
					Select Case Index
						Case 71
							Dim panels() As Integer = {36, 37, 12, 127, 33, 34, 35, 188, 38, 168, 20, 166, 5, 42, 43, 45, 46}
							For k As Integer = 0 To panels.Count - 1
								DeselectPanel(panels(k))
							Next
						Case 72
							Dim panels() As Integer = {36, 37, 12, 127, 33, 34, 35, 188, 38, 168, 20, 166, 5, 42, 43, 45, 46}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 73
							Dim panels() As Integer = {36, 37, 12, 127, 33, 34, 35, 188, 38, 168, 20, 166, 5, 42}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 66
							UpdateButtonCaptions()
							LoadPanelValues()
						Case 25
							Dim modelText As String = ""
							Dim target As Integer = 23
							Reporting.ModelBuilder2.SetupRegressionModel(PanelObjects, 1, 3, 21, 22, target, 24, modelText)
							modelText = Reporting.SpecParser.ReplaceAliases(modelText)
							PanelObjects(target).V(0) = modelText
							Try
								DirectCast(Textbox1(target), TextBox).Text = modelText
							Catch ex As Exception
							End Try
							modelText = ""
					End Select
				' Same as procedure 161 with panel 187 added to each list. Buttons 223 and 224
				' clear and fill an extra group.
				Case 390
					Select Case Index
						Case 71
							Dim panels() As Integer = {36, 37, 12, 127, 33, 34, 35, 188, 187, 38, 168, 20, 166, 5, 42, 43, 45, 46}
							For k As Integer = 0 To panels.Count - 1
								DeselectPanel(panels(k))
							Next
						Case 72
							Dim panels() As Integer = {36, 37, 12, 127, 33, 34, 35, 188, 187, 38, 168, 20, 166, 5, 42, 43, 45, 46}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 73
							Dim panels() As Integer = {36, 37, 12, 127, 33, 34, 35, 188, 187, 38, 168, 20, 166, 5, 42}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 223
							Dim panels() As Integer = {50, 47, 51, 52, 128, 138, 139}
							For k As Integer = 0 To panels.Count - 1
								DeselectPanel(panels(k))
							Next
						Case 224
							Dim panels() As Integer = {50, 47, 51, 52, 128, 138, 139}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 66
							UpdateButtonCaptions()
							LoadPanelValues()
						Case 25
							Dim modelText As String = ""
							Dim target As Integer = 23
							Reporting.ModelBuilder2.SetupRegressionModel(PanelObjects, 1, 3, 21, 22, target, 24, modelText)
							modelText = Reporting.SpecParser.ReplaceAliases(modelText)
							PanelObjects(target).V(0) = modelText
							Try
								DirectCast(Textbox1(target), TextBox).Text = modelText
							Catch ex As Exception
							End Try
							modelText = ""
					End Select
				' The model built by button 191 here reads source panels 9 and 10 where procedure
				' 160 reads 3 and 98. The subset for button 73 is listed out of order, which has
				' no effect on the outcome because each call handles one panel.
				Case 162
					Select Case Index
						Case 71
							Dim panels() As Integer = {19, 23, 24, 25, 26, 27, 28, 29, 30, 31, 34, 196, 197, 198}
							For k As Integer = 0 To panels.Count - 1
								DeselectPanel(panels(k))
							Next
						Case 72
							Dim panels() As Integer = {19, 23, 24, 25, 26, 27, 28, 29, 30, 31, 34, 196, 197, 198}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 73
							Dim panels() As Integer = {19, 30, 31, 23, 24, 197, 198}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 75
							Dim panels() As Integer = {16, 32, 33, 35, 36, 37, 48}
							For k As Integer = 0 To panels.Count - 1
								DeselectPanel(panels(k))
							Next
						Case 76
							Dim panels() As Integer = {16, 32, 33, 35, 36, 37, 48}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 66
							UpdateButtonCaptions()
							LoadPanelValues()
						Case 191
							Dim modelText As String = ""
							Dim target As Integer = 148
							Reporting.ModelBuilder2.SetupRegressionModel(PanelObjects, 1, 9, 10, 110, target, 128, modelText)
							modelText = Reporting.SpecParser.ReplaceAliases(modelText)
							PanelObjects(target).V(0) = modelText
							Try
								DirectCast(Textbox1(target), TextBox).Text = modelText
							Catch ex As Exception
							End Try
							modelText = ""
					End Select
				' Same as procedure 162 with panel 101 added to the 71/72 group and to the 73
				' subset.
				Case 421, 422, 423
					Select Case Index
						Case 71
							Dim panels() As Integer = {19, 23, 24, 25, 26, 27, 28, 29, 30, 31, 34, 101, 196, 197, 198}
							For k As Integer = 0 To panels.Count - 1
								DeselectPanel(panels(k))
							Next
						Case 72
							Dim panels() As Integer = {19, 23, 24, 25, 26, 27, 28, 29, 30, 31, 34, 101, 196, 197, 198}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 73
							Dim panels() As Integer = {19, 30, 31, 23, 24, 101, 197, 198}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 75
							Dim panels() As Integer = {16, 32, 33, 35, 36, 37, 48}
							For k As Integer = 0 To panels.Count - 1
								DeselectPanel(panels(k))
							Next
						Case 76
							Dim panels() As Integer = {16, 32, 33, 35, 36, 37, 48}
							For k As Integer = 0 To panels.Count - 1
								SelectPanel(panels(k))
							Next
						Case 66
							UpdateButtonCaptions()
							LoadPanelValues()
						Case 191
							Dim modelText As String = ""
							Dim target As Integer = 148
							Reporting.ModelBuilder2.SetupRegressionModel(PanelObjects, 1, 9, 10, 110, target, 128, modelText)
							modelText = Reporting.SpecParser.ReplaceAliases(modelText)
							PanelObjects(target).V(0) = modelText
							Try
								DirectCast(Textbox1(target), TextBox).Text = modelText
							Catch ex As Exception
							End Try
							modelText = ""
					End Select
				Case 381
					Select Case Index
						' These buttons are matched with an empty body, so under procedure 381
						' they do nothing. Button 71 is not listed at all, so it also does
						' nothing.
						Case 72, 73, 75, 76
						Case 66
							UpdateButtonCaptions()
							LoadPanelValues()
						Case 191
							Dim modelText As String = ""
							Dim target As Integer = 148
							' Unlike every other SetupRegressionModel call in this handler, this
							' one starts from panel 4 instead of panel 1.
							Reporting.ModelBuilder2.SetupRegressionModel(PanelObjects, 4, 9, 10, 110, target, 128, modelText)
							modelText = Reporting.SpecParser.ReplaceAliases(modelText)
							PanelObjects(target).V(0) = modelText
							Try
								DirectCast(Textbox1(target), TextBox).Text = modelText
							Catch ex As Exception
							End Try
							modelText = ""
					End Select
				' Buttons 170 and 171 play the refresh and build roles that 66 and 191 play for
				' other procedures.
				Case 201, 202
					Select Case Index
						Case 170
							UpdateButtonCaptions()
							LoadPanelValues()
						Case 171
							Dim modelText As String = ""
							Dim target As Integer = 8
							Dim resultCount As Integer
							' firstPanels and secondPanels each hold seven indices and are passed
							' side by side. How SetupModelWithIndices pairs them up is decided
							' inside that call.
							Dim firstPanels() As Integer = {27, 130, 60, 149, 150, 151, 152}
							Dim secondPanels() As Integer = {28, 148, 203, 205, 211, 216, 220}
							Reporting.ModelBuilder2.SetupModelWithIndices(PanelObjects, 0, 1, firstPanels, secondPanels, 167, target, 169, 100, modelText, resultCount)
							modelText = Reporting.SpecParser.ReplaceAliases(modelText)
							PanelObjects(target).V(0) = modelText
							Try
								DirectCast(Textbox1(target), TextBox).Text = modelText
							Catch ex As Exception
								' If the textbox write fails, the control shows a string from
								' Reporting.StringTable instead. PanelObjects(target).V(0) still
								' keeps the model text.
								DirectCast(Textbox1(target), TextBox).Text = Reporting.StringTable.ReadString(293402)
							End Try
							modelText = ""
					End Select
				Case 203
					Select Case Index
						Case 170
							UpdateButtonCaptions()
							LoadPanelValues()
						Case 171
							Dim modelText As String = ""
							Dim target As Integer = 8
							Dim resultCount As Integer
							Dim firstPanels() As Integer = {27, 130, 60, 149, 150, 151, 152}
							' This list differs from the one for procedures 201 and 202 only in
							' its first element, -28 instead of 28. How the negative value is read
							' is left to SetupModelWithIndices.
							Dim secondPanels() As Integer = {-28, 148, 203, 205, 211, 216, 220}
							Reporting.ModelBuilder2.SetupModelWithIndices(PanelObjects, 0, 1, firstPanels, secondPanels, 167, target, 169, 100, modelText, resultCount)
							modelText = Reporting.SpecParser.ReplaceAliases(modelText)
							PanelObjects(target).V(0) = modelText
							Try
								DirectCast(Textbox1(target), TextBox).Text = modelText
							Catch ex As Exception
								DirectCast(Textbox1(target), TextBox).Text = Reporting.StringTable.ReadString(293402)
							End Try
							modelText = ""
					End Select
			End Select
		End If

	End Sub
End Class
End Namespace
