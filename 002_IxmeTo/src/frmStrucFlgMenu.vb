' Edits a list of structural flanges in two linked grids, one column per flange. A one-row grid of
' combo cells holds each flange's gusset type, and a 22-row grid holds its elevation, dimensions,
' bolt data, materials and gusset sizes, with data column j mapped to collection item j − 1 and
' column 0 holding captions. A caller runs LaunchForm, which keeps a snapshot of the collection,
' shows the form modally and hands a clone of the result back through its ByRef argument. The Load
' handler builds the fixed row layout and adds and fills one column per stored flange, and every
' later command addresses cells by hard-coded row numbers. OK rebuilds the collection from the
' grid, validates it and closes, while Cancel restores the snapshot. A form-control tracker
' decides whether the global changed-data flag is raised.
Imports MecaLibrary

Public Class frmStrucFlgMenu

    ''' <summary>
    ''' Column of the flange being looked up or given standard values. CellClick and the
    ''' standard-values handler set it before they write results back into that column.
    ''' </summary>
    Public CurrentColumn As Integer

    ''' <summary>
    ''' currentFlange only counts up each time AddNewFlange runs and supplies the number in new
    ''' header texts. Deleting a flange does not lower it, so headers are renumbered separately
    ''' after a delete or insert.
    ''' </summary>
    Private currentFlange, numFlanges As Integer

    Public Property Units_Form As String
    ''' <summary>
    ''' StrucFlanges is the working collection the commands change. StrucFlanges_Form is the
    ''' snapshot Cancel restores from; it is taken in LaunchForm and again at the end of Load.
    ''' </summary>
    Public Property StrucFlanges As MecaLibrary.StrucFlanges.clsStrucFlange_Collection
    Public Property StrucFlanges_Form As MecaLibrary.StrucFlanges.clsStrucFlange_Collection
    ''' <summary>
    ''' Replaced by a new blank flange on each add and appended to StrucFlanges, so the collection
    ''' grows in step with the grid.
    ''' </summary>
    Public Property StFlange As MecaLibrary.StrucFlanges.clsStrucFlange = New MecaLibrary.StrucFlanges.clsStrucFlange
    ''' <summary>
    ''' Elev_Max caps flange elevations in OK. Elev_Adj is added when an elevation is shown and
    ''' subtracted when it is saved, so the grid works relative to the base the label describes.
    ''' </summary>
    Public Property Elev_Max As Double
    Public Property Elev_Min As Double
    Public Property Elev_Adj As Double
    ''' <summary>
    ''' Stack diameter and shell thickness tables, searched by elevation in the standard-values
    ''' handler.
    ''' </summary>
    Public Property Diameters As Riser_Diameters.clsDiameter_Collection
    Public Property Thickness As Riser_Thickness.clsThickness_Collection

    ''' <summary>
    ''' Lives as long as the form, so each bolt lookup starts from the object the previous lookup
    ''' filled. Only its Material is overwritten from the clicked column before the lookup opens.
    ''' </summary>
    Dim BoltMaterial As New Module_BoltMaterial.clsBoltMaterial
    Dim objRetrieveMaterialProperties As Meca_Material.RetrieveMaterialProperties


    ''' <summary>
    ''' Set only by Cancel, so after LaunchForm returns a caller can tell whether the user backed
    ''' out.
    ''' </summary>
    Public Cancel As Boolean = False

    ''' <summary>
    ''' Created in Load only while the global change flag is clear; otherwise it stays Nothing.
    ''' </summary>
    Private _ControlTracker As Tracker_Module.FormControlTracker

    ''' <summary>
    ''' Column chosen by Copy. A value of 0 means nothing was copied, which makes Paste return at
    ''' once. Delete resets it because removing columns shifts every later index.
    ''' </summary>
    Dim CopyColumnIndex As Integer = 0

    ''' <summary>
    ''' The fields must be set before ShowDialog because the Load event it raises reads
    ''' StrucFlanges, Units_Form and Elev_Adj. ShowDialog blocks until the form closes. The caller's
    ''' variable is then replaced with a clone of whatever StrucFlanges holds: the grid-built
    ''' collection after OK, or the restored snapshot after Cancel.
    ''' </summary>
    Public Sub LaunchForm(ByRef _StrucFlanges As StrucFlanges.clsStrucFlange_Collection, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _
                          ByRef _Diameters As Riser_Diameters.clsDiameter_Collection, ByRef _Thickness As Riser_Thickness.clsThickness_Collection, _Units As String)
        Units_Form = _Units
        StrucFlanges = _StrucFlanges
        ' First snapshot for Cancel. Load takes it again after it writes defaults into the items.
        StrucFlanges_Form = StrucFlanges.Clone

        Diameters = _Diameters
        Thickness = _Thickness
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Me.ShowDialog()
        ' Add, insert and delete change StrucFlanges directly, so closing the window by another
        ' route still returns those changes.
        _StrucFlanges = StrucFlanges.Clone
    End Sub

    ''' <summary>
    ''' Builds the fixed row layout that every other method addresses by index: 0 elevation, 1
    ''' dimensions caption, 2 Do, 3 Dbc, 4 Tf, 5 Tw, 6 bolt caption, 7 N, 8 Dbolt, 9 bolt material,
    ''' 10 Fu, 11 Eb, 12 Fp, 13 material caption, 14 flange material, 15 Fys, 16 E, 17 Fw, 18 gusset
    ''' caption, 19 hg, 20 tg, 21 Sg. Adding or moving a row here means changing every hard-coded
    ''' index in this class.
    ''' </summary>
    Private Sub GenerateHeaderColumns()

        Try


            Dim RowIndex As Integer
            ' Each style object is shared by many cells rather than copied, so a change to one of
            ' them shows in all the rows that use it.
            Dim HeadStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
            Dim SectionHeadStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
            Dim dataStyle As DataGridViewCellStyle = New DataGridViewCellStyle()

            HeadStyle.Font = New Font("Arial", 9, FontStyle.Bold)

            SectionHeadStyle.Font = New Font("Arial", 9, FontStyle.Bold)
            SectionHeadStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            SectionHeadStyle.BackColor = Color.Silver

            dataStyle.Font = New Font("Arial", 9, FontStyle.Bold)
            dataStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' The type grid has one row; its column 0 carries this caption and each later column
            ' holds one flange's gusset choice.
            RowIndex = dgvFlangType.Rows.Add("Type Of Flange")
            dgvFlangType.Rows(RowIndex).Cells(0).Style = HeadStyle

            ' Unit labels come from Units_Form, which LaunchForm sets before the form loads.
            RowIndex = dgvFlangData1.Rows.Add("Flange Elevation (" & MecaUnits.Unit_Elev.UnitStr(Units_Form) & ")")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = HeadStyle

            ' Caption rows are read-only. LoadButtonRow later turns rows 6 and 13 among them into
            ' lookup buttons.
            RowIndex = dgvFlangData1.Rows.Add("Flange Dimensions")
            dgvFlangData1.Rows(RowIndex).DefaultCellStyle = SectionHeadStyle
            dgvFlangData1.Rows(RowIndex).ReadOnly = True

            Dim LenUnitStr As String = MecaUnits.Unit_Len.UnitStr(Units_Form)

            RowIndex = dgvFlangData1.Rows.Add("Do:  Outer Diameter of Flange (" & LenUnitStr & ")")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle

            RowIndex = dgvFlangData1.Rows.Add("Dbc:  Bolt Circle Diameter (" & LenUnitStr & ")")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle

            RowIndex = dgvFlangData1.Rows.Add("Tf: Thickness of Flange (" & LenUnitStr & ")")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle
            RowIndex = dgvFlangData1.Rows.Add("Tw: Fillet Weld Size (" & LenUnitStr & ")")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle

            RowIndex = dgvFlangData1.Rows.Add("Bolt Information:")
            dgvFlangData1.Rows(RowIndex).DefaultCellStyle = SectionHeadStyle
            dgvFlangData1.Rows(RowIndex).ReadOnly = True

            RowIndex = dgvFlangData1.Rows.Add("N:  Number of Bolts**")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle

            RowIndex = dgvFlangData1.Rows.Add("Dbolt:  Nominal Diameter of Bolt (" & LenUnitStr & ")")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle

            RowIndex = dgvFlangData1.Rows.Add("Bolt Material")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle

            Dim StressUnitStr As String = MecaUnits.Unit_Stress.UnitStr(Units_Form)

            RowIndex = dgvFlangData1.Rows.Add("Fu:  Bolt Ultimate Tensile Stress* (" & StressUnitStr & ")")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle

            RowIndex = dgvFlangData1.Rows.Add("Eb: Modulus of Elasticity for Bolt (" & StressUnitStr & ")")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle

            RowIndex = dgvFlangData1.Rows.Add("Fp: Pre-Load % of Allowable Bolt Tension (%)")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle

            RowIndex = dgvFlangData1.Rows.Add("Flange  and Shell Material Properties")
            dgvFlangData1.Rows(RowIndex).DefaultCellStyle = SectionHeadStyle
            dgvFlangData1.Rows(RowIndex).ReadOnly = True

            RowIndex = dgvFlangData1.Rows.Add("Flange Material")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle

            RowIndex = dgvFlangData1.Rows.Add("Fys: Yield Stress (" + StressUnitStr + ")")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle

            RowIndex = dgvFlangData1.Rows.Add("E: Modulus of Elasticity (" & StressUnitStr & ")")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle

            RowIndex = dgvFlangData1.Rows.Add("Fw: Ultimate Tensile Stress of Weld (" + StressUnitStr + ")")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle

            RowIndex = dgvFlangData1.Rows.Add("Gusset Information:")
            dgvFlangData1.Rows(RowIndex).DefaultCellStyle = SectionHeadStyle
            dgvFlangData1.Rows(RowIndex).ReadOnly = True

            RowIndex = dgvFlangData1.Rows.Add("hg: Height of Gusset (" + LenUnitStr + ")")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle
            RowIndex = dgvFlangData1.Rows.Add("tg: Thickness of Gusset (" + LenUnitStr + ")")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle
            RowIndex = dgvFlangData1.Rows.Add("Sg: Width of Flats on Gusset Corners (" + LenUnitStr + ")")
            dgvFlangData1.Rows(RowIndex).Cells(0).Style = dataStyle

        Catch ex As Exception
            Throw ex
        End Try

    End Sub 'GenerateHeaderColumns

    ''' <summary>
    ''' Adds one flange column to both grids, fills defaults into the new data column and returns
    ''' its index. Callers keep StrucFlanges in step themselves: the add handler appends an item
    ''' after this call, and Load calls it once for each item it shows.
    ''' </summary>
    Private Function AddNewFlange() As Integer
        Try


            Dim NewColumn As DataGridViewComboBoxColumn
            Dim NewIndex As Integer
            Dim DesignTemperature As Double


            currentFlange = currentFlange + 1
            NewColumn = New DataGridViewComboBoxColumn()
            NewColumn.Items.Add("With Gussets")
            NewColumn.Items.Add("No Gussets")
            ' Type-grid and data-grid columns line up only because both grids always gain their
            ' columns in the same order.
            NewColumn.HeaderText = "Flange #" & currentFlange.ToString
            dgvFlangType.Columns.Add(NewColumn)

            Dim col As DataGridViewColumn
            ' Sorting a column would reorder the rows and break the fixed row indices, so every
            ' column is made unsortable.
            For Each col In dgvFlangData1.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            dgvFlangData1.SelectionMode = DataGridViewSelectionMode.CellSelect

            NewIndex = dgvFlangData1.Columns.Add("Flange #" & currentFlange.ToString, "Flange #" & currentFlange.ToString)
            dgvFlangData1.Columns(NewIndex).SortMode = DataGridViewColumnSortMode.NotSortable


            ' A fresh column's cells hold Nothing, and Visual Basic's = treats Nothing as an empty
            ' string, so each of these If statements fills its default on a new column.
            If dgvFlangData1.Rows(12).Cells(NewIndex).Value = "" Then dgvFlangData1.Rows(12).Cells(NewIndex).Value = "75"
            'Bolt Material
            If dgvFlangData1.Rows(9).Cells(NewIndex).Value = "" Then dgvFlangData1.Rows(9).Cells(NewIndex).Value = "A-325 (0.5"" to 1"")"
            'Ultimate Tensle Strength
            If dgvFlangData1.Rows(10).Cells(NewIndex).Value = "" Then dgvFlangData1.Rows(10).Cells(NewIndex).Value = "120000"
            'Modulus of elasticity
            If dgvFlangData1.Rows(11).Cells(NewIndex).Value = "" Then dgvFlangData1.Rows(11).Cells(NewIndex).Value = "29300000"

            ' The string is converted to Double when assigned, giving a design temperature that
            ' depends on the unit system.
            If Units_Form = "ENGLISH" Then
                DesignTemperature = "70"
            Else
                DesignTemperature = "20"
            End If

            ' New flanges start as no-gusset. The Load and insert paths overwrite this choice.
            dgvFlangType.Rows(0).Cells(NewIndex).Value = "No Gussets"

            ' Takes A-36 properties at that temperature. Only yield stress and modulus are used
            ' below, each multiplied by 1000 before formatting; the weld stress is a fixed 70000.
            objRetrieveMaterialProperties = New Meca_Material.RetrieveMaterialProperties("A-36", DesignTemperature, System.Convert.ToDouble("1"))


            With objRetrieveMaterialProperties
                'Flange Material
                If dgvFlangData1.Rows(14).Cells(NewIndex).Value = "" Then dgvFlangData1.Rows(14).Cells(NewIndex).Value = "A-36"
                'Yield Strength due to pressure
                If dgvFlangData1.Rows(15).Cells(NewIndex).Value = "" Then dgvFlangData1.Rows(15).Cells(NewIndex).Value = MecaUnits.Unit_Stress.SendStrToForm(.YieldStress * 1000, Units_Form, False, False)
                'Modulus of Elasticity
                If dgvFlangData1.Rows(16).Cells(NewIndex).Value = "" Then dgvFlangData1.Rows(16).Cells(NewIndex).Value = MecaUnits.Unit_Stress.SendStrToForm(.ModulusOfElasticity * 1000, Units_Form, False, False)
                'Ultimate Tensile Stress
                If dgvFlangData1.Rows(17).Cells(NewIndex).Value = "" Then dgvFlangData1.Rows(17).Cells(NewIndex).Value = MecaUnits.Unit_Stress.SendStrToForm(70000, Units_Form, False, False)
            End With


            ' Rebuilds the button cells in rows 6 and 13 for every column, including the one just
            ' added.
            LoadButtonRow()

            Return NewIndex
        Catch ex As Exception
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Turns caption rows 6 and 13 into button cells in every data column, and CellClick opens the
    ''' bolt or material lookup when they are clicked. Existing cells are replaced on each call, so
    ''' running it after each add covers all columns.
    ''' </summary>
    Public Sub LoadButtonRow()
        Dim a As Integer = 1
        Dim bd As DataGridViewButtonCell = Nothing
        Try


            For Each row As DataGridViewRow In dgvFlangData1.Rows
                If row.Index = 6 Then
                    For a = 1 To dgvFlangData1.Columns.Count - 1
                        bd = New DataGridViewButtonCell()
                        row.Cells(a) = bd
                        ' Mono inserts a cell set by index before the old one; the old one is dropped.
                        If row.Cells.Count > dgvFlangData1.ColumnCount Then row.Cells.RemoveAt(a + 1)
                        ' A button cell shows its Value as the button text.
                        row.Cells(a).Value = "Bolt Lookup"
                        bd = Nothing
                    Next
                End If
                If row.Index = 13 Then
                    For a = 1 To dgvFlangData1.Columns.Count - 1
                        bd = New DataGridViewButtonCell()
                        row.Cells(a) = bd
                        If row.Cells.Count > dgvFlangData1.ColumnCount Then row.Cells.RemoveAt(a + 1)
                        row.Cells(a).Value = "Matl Lookup"
                        bd = Nothing
                    Next
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Removes the same index from both grids so the type row stays aligned with the data columns.
    ''' The caller removes the matching collection item.
    ''' </summary>
    Private Sub DeleteFlange(ColumnIndex As Integer)

        Try


            ' Column indices shift after a removal, so any pending copy source is forgotten.
            CopyColumnIndex = 0

            'Flange Column
            dgvFlangType.Columns.RemoveAt(ColumnIndex)
            'Data Columns
            dgvFlangData1.Columns.RemoveAt(ColumnIndex)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Loads the sketch images, builds the rows, then adds and fills one column per stored flange.
    ''' An exception is shown in a message rather than passed on, so a failure can leave a partly
    ''' filled grid.
    ''' </summary>
    Private Sub frmStrucFlgMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try


            Pic2No.BackgroundImage = My.Resources.Pic2NoImage
            Pic2Gus1.BackgroundImage = My.Resources.Pic2Gus1ImageSF
            PicGus.BackgroundImage = My.Resources.PicGusImageSF
            Pic1No.BackgroundImage = My.Resources.Pic1NoImageSF

            Pic2No.BackgroundImageLayout = ImageLayout.Stretch
            Pic2Gus1.BackgroundImageLayout = ImageLayout.Stretch
            PicGus.BackgroundImageLayout = ImageLayout.Stretch
            Pic1No.BackgroundImageLayout = ImageLayout.Stretch

            GenerateHeaderColumns()

            Dim ColStart As Int16
            Dim ColInc As Int16
            Dim RowStart As Int16
            Dim RowInc As Int16

            If Units_Form = "ENGLISH" Then
                ColStart = 3
                ColInc = 4
                RowStart = 3
                RowInc = 4
            Else
                ColStart = 6
                ColInc = 1
                RowStart = 3
                RowInc = 1
            End If

            ' Column j = i + 1 belongs to item i.
            For i As Integer = 0 To StrucFlanges.Count - 1

                Dim j As Integer = i + 1
                Dim ThisFlange As StrucFlanges.clsStrucFlange

                ThisFlange = StrucFlanges.Item(i)

                With ThisFlange
                    ' Loading stops at the first flange whose elevation is zero. That item and
                    ' every later one get no column.
                    If .Elev = 0 Then
                        Exit For
                    End If

                    ' The new column's index equals j because columns are added in order after
                    ' caption column 0.
                    AddNewFlange()

                    ' The stored type is written only if it is one of the combo's two items;
                    ' otherwise the cell falls back to "No Gussets".
                    If MecaLibrary.MecaFunctions.IsComboListValidValue(dgvFlangType.Rows(0).Cells(j), .Type) Then
                        dgvFlangType.Rows(0).Cells(j).Value = .Type
                    Else
                        dgvFlangType.Rows(0).Cells(j).Value = "No Gussets"
                    End If


                    ' Any type other than exactly "No Gussets" is treated as gusseted. This branch
                    ' greys rows 19–21 and makes rows 20 and 21 read-only. The other branch
                    ' unlocks all three rows and makes them white.
                    If .Type = "No Gussets" Then
                        dgvFlangType.Rows(0).Cells(j).Value = "No Gussets"
                        dgvFlangData1.Rows(20).Cells(j).ReadOnly = True
                        dgvFlangData1.Rows(21).Cells(j).ReadOnly = True
                        dgvFlangData1.Rows(19).Cells(j).Style.BackColor = Color.Gray
                        dgvFlangData1.Rows(20).Cells(j).Style.BackColor = Color.Gray
                        dgvFlangData1.Rows(21).Cells(j).Style.BackColor = Color.Gray
                    Else
                        dgvFlangType.Rows(0).Cells(j).Value = "With Gussets"
                        dgvFlangData1.Rows(19).Cells(j).ReadOnly = False
                        dgvFlangData1.Rows(20).Cells(j).ReadOnly = False
                        dgvFlangData1.Rows(21).Cells(j).ReadOnly = False
                        dgvFlangData1.Rows(19).Cells(j).Style.BackColor = Color.White
                        dgvFlangData1.Rows(20).Cells(j).Style.BackColor = Color.White
                        dgvFlangData1.Rows(21).Cells(j).Style.BackColor = Color.White
                    End If

                    ' The displayed value is the stored elevation plus Elev_Adj, and OK subtracts
                    ' the offset again. With Elev_Adj 2, a stored 10 is shown as 12 and saved back
                    ' as 10.
                    dgvFlangData1.Rows(0).Cells(j).Value = MecaUnits.Unit_Elev.SendStrToForm((.Elev + Elev_Adj), Units_Form, False, False)

                    ' Blank or zero fields get defaults written into the flange object itself. The
                    ' snapshot is taken again after this loop, so these defaults remain even after
                    ' Cancel.
                    If .Matl = "" Then .Matl = "A-36"
                    dgvFlangData1.Rows(14).Cells(j).Value = .Matl

                    If .Fw = 0 Then .Fw = 70000
                    dgvFlangData1.Rows(17).Cells(j).Value = MecaUnits.Unit_Stress.SendStrToForm(.Fw, Units_Form, False, False)

                    If .Fys = 0 Then .Fys = 36000
                    dgvFlangData1.Rows(15).Cells(j).Value = MecaUnits.Unit_Stress.SendStrToForm(.Fys, Units_Form, False, False)

                    If .Ef = 0 Then .Ef = 29300000
                    dgvFlangData1.Rows(16).Cells(j).Value = MecaUnits.Unit_Stress.SendStrToForm(.Ef, Units_Form, False, False)

                    If .Eb = 0 Then .Eb = 29300000
                    dgvFlangData1.Rows(11).Cells(j).Value = MecaUnits.Unit_Stress.SendStrToForm(.Eb, Units_Form, False, False)

                    If .Bolt_Matl = "" Then .Bolt_Matl = "A-325"
                    dgvFlangData1.Rows(9).Cells(j).Value = .Bolt_Matl

                    If .Fp = 0 Then .Fp = 75
                    ' Fp is a percentage, so it goes through the dimensionless unit helper.
                    dgvFlangData1.Rows(12).Cells(j).Value = MecaLibrary.MecaUnits.Unit_None3.SendStrToForm(.Fp, Units_Form, False, False)

                    If .Fu = 0 Then .Fu = 90000
                    dgvFlangData1.Rows(10).Cells(j).Value = MecaUnits.Unit_Stress.SendStrToForm(.Fu, Units_Form, False, False)

                    ColStart = 2
                    ColInc = 3
                    ' The bolt count is written with CStr and not through a unit helper.
                    dgvFlangData1.Rows(7).Cells(j).Value = CStr(.Nbolt)
                    dgvFlangData1.Rows(2).Cells(j).Value = MecaUnits.Unit_Len.SendStrToForm(.Dod, Units_Form, False, False)
                    dgvFlangData1.Rows(5).Cells(j).Value = MecaUnits.Unit_Len.SendStrToForm(.Tw, Units_Form, False, False)
                    dgvFlangData1.Rows(4).Cells(j).Value = MecaUnits.Unit_Len.SendStrToForm(.Tf, Units_Form, False, False)
                    dgvFlangData1.Rows(21).Cells(j).Value = MecaUnits.Unit_Len.SendStrToForm(.Sg, Units_Form, False, False)
                    dgvFlangData1.Rows(8).Cells(j).Value = MecaUnits.Unit_Len.SendStrToForm(.Dbolt, Units_Form, False, False)
                    dgvFlangData1.Rows(3).Cells(j).Value = MecaUnits.Unit_Len.SendStrToForm(.Dbc, Units_Form, False, False)
                    dgvFlangData1.Rows(20).Cells(j).Value = MecaUnits.Unit_Len.SendStrToForm(.Tg, Units_Form, False, False)
                    dgvFlangData1.Rows(19).Cells(j).Value = MecaUnits.Unit_Len.SendStrToForm(.Hg, Units_Form, False, False)

                    ' This runs on every pass, leaving the first flange column selected in both
                    ' grids.
                    dgvFlangType.Rows(0).Cells(0).Selected = False
                    dgvFlangType.Rows(0).Cells(1).Selected = True

                    dgvFlangData1.Rows(0).Cells(0).Selected = False
                    dgvFlangData1.Rows(0).Cells(1).Selected = True
                End With
            Next
            ' The offset is shown with its unit (the True argument), while grid cells are
            ' formatted without units.
            lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & _
                                MecaUnits.Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True, False)


            Me.CopyColumnIndex = 0

            ' Records the loaded state of the controls as clean, so OK can later ask whether the
            ' user changed anything. It is skipped when an earlier form has already raised the
            ' global flag.
            If Tracker_Module.IsDataChanged = False Then
                _ControlTracker = New Tracker_Module.FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

            ' Taken after the defaults above were applied, so Cancel restores the items with those
            ' defaults rather than as the caller passed them.
            StrucFlanges_Form = StrucFlanges.Clone

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnAddFlange_Click(sender As Object, e As EventArgs) Handles btnAddFlange.Click, AddNewFlangetoEndToolStripMenuItem.Click
        Try


            AddNewFlange()

            StFlange = New MecaLibrary.StrucFlanges.clsStrucFlange()

            StFlange.Flangetype = "Plate Flange"
            StFlange.NonimalPipeSize = 0

            StrucFlanges.Add(StFlange)
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub dgvFlangData1_Scroll(sender As Object, e As ScrollEventArgs) Handles dgvFlangData1.Scroll
        Try

            ' Keeps the single-row type grid scrolled in step with the data grid, so each combo
            ' stays above its flange's column.
            dgvFlangType.HorizontalScrollingOffset = dgvFlangData1.HorizontalScrollingOffset
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking a type-grid header is how a flange is chosen. The data grid switches to
    ''' whole-column selection and selects the matching column, and that selection is what delete,
    ''' insert, standard values, drawing, copy and paste read from SelectedColumns.
    ''' </summary>
    Private Sub dgvFlangType_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvFlangType.ColumnHeaderMouseClick
        Try


            dgvFlangData1.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
            dgvFlangData1.ClearSelection()
            dgvFlangData1.Columns(e.ColumnIndex).Selected = True
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Clicks on caption or button rows highlight the cells below them. For rows 13 and 6 they also
    ''' open the material or bolt lookup for that column. Every click then switches the sketches to
    ''' match the clicked column's gusset type.
    ''' </summary>
    Private Sub dgvFlangData1_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFlangData1.CellClick
        Try


            ' SelectedColumns stays empty in this mode, so after a plain cell click the column
            ' commands ask for a column to be chosen again.
            dgvFlangData1.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect

            If e.ColumnIndex <> 0 Then
                ' Row 1 is the dimensions caption and row 13 the material caption. Each one
                ' highlights the four rows beneath it (2–5 or 14–17).
                If (e.RowIndex = 13) OrElse (e.RowIndex = 1) Then
                    dgvFlangData1.Rows(e.RowIndex + 1).Cells(e.ColumnIndex).Selected = True
                    dgvFlangData1.Rows(e.RowIndex + 2).Cells(e.ColumnIndex).Selected = True
                    dgvFlangData1.Rows(e.RowIndex + 3).Cells(e.ColumnIndex).Selected = True
                    dgvFlangData1.Rows(e.RowIndex + 4).Cells(e.ColumnIndex).Selected = True
                    If (e.RowIndex = 13) Then
                        CurrentColumn = e.ColumnIndex
                        Dim objLookupMaterial As frmMatLookup = New frmMatLookup
                        Dim _Material As New Riser_Material.clsRisMatl
                        Dim _Spec As String

                        ' The column's current flange material is the lookup's starting spec, with
                        ' A-36 used when the cell is empty.
                        _Spec = dgvFlangData1.Rows(14).Cells(CurrentColumn).Value

                        If _Spec = "" Or _Spec = Nothing Then
                            _Spec = "A-36"
                        End If

                        Dim AllowableStress As Double

                        Dim _Structural As Boolean = False

                        ' One unit-dependent value is passed for both numeric arguments of the
                        ' lookup.
                        If Units_Form = "ENGLISH" Then
                            AllowableStress = 70
                        Else
                            AllowableStress = 20
                        End If

                        objLookupMaterial.Launch_Form(_Spec, AllowableStress, AllowableStress, _Material, _Structural, Units_Form)

                        ' Results are written only while the returned flag is still False. The
                        ' weld stress in row 17 is reset to its default at the same time.
                        If _Structural = False Then

                            dgvFlangData1.Rows(14).Cells(CurrentColumn).Value = _Material.Spec
                            dgvFlangData1.Rows(15).Cells(CurrentColumn).Value = MecaLibrary.MecaUnits.Unit_Stress.SendStrToForm(_Material.Hot_Fy, Units_Form, False, False)
                            dgvFlangData1.Rows(16).Cells(CurrentColumn).Value = MecaLibrary.MecaUnits.Unit_Stress.SendStrToForm(_Material.Hot_E, Units_Form, False, False)
                            dgvFlangData1.Rows(17).Cells(e.ColumnIndex).Value = MecaLibrary.MecaUnits.Unit_Stress.SendStrToForm(70000, Units_Form, False, False)
                        End If

                    End If
                ElseIf (e.RowIndex = 6) Then
                    ' Bolt caption row 6 highlights rows 7–12. Row 9 (e.RowIndex + 3) holds the
                    ' bolt material that goes into the lookup, and rows 10 and 11 receive the
                    ' ultimate stress and modulus it returns.
                    dgvFlangData1.Rows(e.RowIndex + 1).Cells(e.ColumnIndex).Selected = True
                    dgvFlangData1.Rows(e.RowIndex + 2).Cells(e.ColumnIndex).Selected = True
                    dgvFlangData1.Rows(e.RowIndex + 3).Cells(e.ColumnIndex).Selected = True
                    dgvFlangData1.Rows(e.RowIndex + 4).Cells(e.ColumnIndex).Selected = True
                    dgvFlangData1.Rows(e.RowIndex + 5).Cells(e.ColumnIndex).Selected = True
                    dgvFlangData1.Rows(e.RowIndex + 6).Cells(e.ColumnIndex).Selected = True

                    Dim objLookupBoltMaterial As frmBoltMatLookup = New frmBoltMatLookup
                    Dim _Spec As String

                    _Spec = dgvFlangData1.Rows(e.RowIndex + 3).Cells(e.ColumnIndex).Value

                    Try

                        Dim _Structural As Boolean = False
                        ' BoltMaterial is a shared field, so only its Material is taken from the
                        ' clicked column; its other values come from the previous lookup.
                        BoltMaterial.Material = _Spec

                        objLookupBoltMaterial.LaunchForm(BoltMaterial, _Structural, Units_Form)

                        If _Structural = False Then

                            dgvFlangData1.Rows(e.RowIndex + 3).Cells(e.ColumnIndex).Value = BoltMaterial.Material
                            dgvFlangData1.Rows(e.RowIndex + 4).Cells(e.ColumnIndex).Value = MecaLibrary.MecaUnits.Unit_Stress.SendStrToForm(BoltMaterial.UltimateStress, Units_Form, False, False)
                            dgvFlangData1.Rows(e.RowIndex + 5).Cells(e.ColumnIndex).Value = MecaLibrary.MecaUnits.Unit_Stress.SendStrToForm(BoltMaterial.ModulusOfElasticity, Units_Form, False, False)

                        End If

                    Catch ex As Exception

                    Finally

                    End Try


                ElseIf (e.RowIndex = 18) Then
                    ' Gusset caption row 18 only highlights rows 19–21 and opens no lookup.
                    dgvFlangData1.Rows(e.RowIndex + 1).Cells(e.ColumnIndex).Selected = True
                    dgvFlangData1.Rows(e.RowIndex + 2).Cells(e.ColumnIndex).Selected = True
                    dgvFlangData1.Rows(e.RowIndex + 3).Cells(e.ColumnIndex).Selected = True
                End If
            End If

            ' Column 0 holds caption text, so a click there falls through to the no-gusset
            ' sketches.
            If dgvFlangType.Rows(0).Cells(e.ColumnIndex).Value = "With Gussets" Then
                Pic2Gus1.Visible = True
                PicGus.Visible = True
                Pic1No.Visible = False
                Pic2No.Visible = False
            Else
                Pic1No.Visible = True
                Pic2No.Visible = True
                PicGus.Visible = False
                Pic2Gus1.Visible = False
            End If
        Catch ex As Exception

            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Each selected column is removed from both grids, and the collection item at index − 1 is
    ''' removed with it.
    ''' </summary>
    Private Sub btnDeleteFlange_Click(sender As Object, e As EventArgs) Handles btnDeleteFlange.Click, DeleteFlangeToolStripMenuItem.Click
        Try


            Dim dgvcc As DataGridViewSelectedColumnCollection
            Dim iCol As Integer

            If dgvFlangData1.SelectedColumns.Count > 0 Then
                dgvcc = dgvFlangData1.SelectedColumns
                For iCol = 0 To dgvFlangData1.SelectedColumns.Count - 1
                    Dim DeleteIndex As Integer = dgvcc(iCol).Index
                    DeleteFlange(DeleteIndex)
                    StrucFlanges.RemoveAt(DeleteIndex - 1)
                Next

                dgvFlangData1.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
                ' Pending window messages are processed before the remaining headers are
                ' renumbered.
                Application.DoEvents()

                ' Only the type grid's headers are renumbered. Data-grid columns keep the header
                ' text they were created with.
                For iCol = 1 To dgvFlangType.Columns.Count - 1
                    dgvFlangType.Columns(iCol).HeaderText = "Flange #" & iCol.ToString
                Next

            Else
                MessageBox.Show("Please select a Flange column to delete.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Suggests dimensions for the one selected flange. It reads the flange's elevation and bolt
    ''' size, runs the standard-flange dialog, and looks up the stack diameter and thickness at that
    ''' elevation. It then writes bolt circle, outer diameter, bolt count, gusset sizes, weld and
    ''' flange thickness back into the column. Any selection other than exactly one column shows a
    ''' message instead.
    ''' </summary>
    Private Sub btnStandardValues_Click(sender As Object, e As EventArgs) Handles btnStandardValues.Click, StandardDimensionsToolStripMenuItem.Click

        Dim i As Integer
        Try


            If dgvFlangData1.SelectedColumns.Count = 1 Then

                Dim ColumnIndex As Integer

                ColumnIndex = dgvFlangData1.SelectedColumns(0).Index

                CurrentColumn = ColumnIndex

                ' The lookup tables are filled from index 1. Index 0 is never assigned and keeps
                ' the default 0.
                Dim Fini(0 To 14) As Single  'Raised Face Outside Diameter
                Dim Ffi(0 To 14) As Single  'Conserative raised face outside diameter
                Dim DBci(0 To 14) As Single   'Bolt Circle Diameter from D
                Dim Fdi(0 To 14) As Single   'Raised Face Diameter from Fd
                Dim DNi(0 To 14) As Single 'Average Nominal Diameter from DN
                Dim Dwi(0 To 14) As Single 'Diameter Point of Contraflexual From D(w)
                Dim Jfi(0 To 14) As Single 'Joint Fixture from Jf
                Dim Dboltsel3(0 To 14) As Single
                Dim Twi(0 To 17) As Single   'Fillet Weld Sizes
                Dim Dbolti(0 To 17) As Single 'Bolt Size from Dbolt for design
                Dim Tfi2(0 To 17) As Single

                Dim aseltf2 As Single
                Dim edsi As Single
                Dim edd As Single
                Dim Ds As Single
                Dim DoCalc As Single
                Dim MyTw As Single
                Dim TfCalc As Single
                Dim aseltf3 As Single
                Dim minbc As Single

                Dim Fdi3(0 To 14) As Single   'Raised Face Diameter from Fd
                Dim rfd(0 To 14) As Single
                Dim Tfi(0 To 14) As Single  'Flange Thickness From Tf desired

                Dim aseltf As Single
                Dim maxdbcstep45 As Single
                Dim mindbcstep3 As Single
                Dim maxbc As Single
                Dim Tselfrm As Single
                Dim ColStart As Int16
                Dim ColInc As Int16

                'set all standard values for std flange dim std asme 16.5
                Fini(1) = 0.75
                Ffi(1) = 1.75
                DBci(1) = 3
                Fdi(1) = 2.5
                DNi(1) = 0.5
                Dwi(1) = 0.75
                Jfi(1) = 1.25
                Dboltsel3(1) = 1.5
                Fdi3(1) = 4.0
                rfd(1) = 3.5
                Tfi(1) = 0.625
                Fini(2) = 1
                Ffi(2) = 1.75
                DBci(2) = 3
                Fdi(2) = 2.5
                DNi(2) = 0.5
                Dwi(2) = 0.75
                Jfi(2) = 1.25
                Dboltsel3(2) = 1.5
                Fdi3(2) = 4.0
                rfd(2) = 3.5
                Tfi(2) = 0.625
                Fini(3) = 1.125
                Ffi(3) = 1.875
                DBci(3) = 3
                Fdi(3) = 2.5
                DNi(3) = 0.5
                Dwi(3) = 0.75
                Jfi(3) = 1.375
                Dboltsel3(3) = 1.625
                Fdi3(3) = 4.0
                rfd(3) = 3.5
                Tfi(3) = 0.625
                Fini(4) = 1.25
                Ffi(4) = 2
                DBci(4) = 3
                Fdi(4) = 2.5
                DNi(4) = 0.5
                Dwi(4) = 1
                Jfi(4) = 1.5
                Dboltsel3(4) = 1.75
                Fdi3(4) = 4.0
                rfd(4) = 3.5
                Tfi(4) = 0.75
                Fini(5) = 1.375
                Ffi(5) = 2.125
                DBci(5) = 4
                Fdi(5) = 3
                DNi(5) = 0.625
                Dwi(5) = 1
                Jfi(5) = 1.625
                Dboltsel3(5) = 1.875
                Fdi3(5) = 4.0
                rfd(5) = 3.5
                Tfi(5) = 0.75
                Fini(6) = 1.5
                Ffi(6) = 2.25
                DBci(6) = 4
                Fdi(6) = 3
                DNi(6) = 0.625
                Dwi(6) = 1.25
                Jfi(6) = 1.75
                Dboltsel3(6) = 2
                Fdi3(6) = 4.5
                rfd(6) = 4
                Tfi(6) = 0.75
                Fini(7) = 1.625
                Ffi(7) = 2.375
                DBci(7) = 4
                Fdi(7) = 3
                DNi(7) = 0.625
                Dwi(7) = 1.25
                Jfi(7) = 1.875
                Dboltsel3(7) = 2.125
                Fdi3(7) = 4.5
                rfd(7) = 4
                Tfi(7) = 0.75
                Fini(8) = 1.75
                Ffi(8) = 2.5
                DBci(8) = 5
                Fdi(8) = 3.5
                DNi(8) = 0.75
                Dwi(8) = 1.5
                Jfi(8) = 2
                Dboltsel3(8) = 2.25
                Fdi3(8) = 4.5
                rfd(8) = 4
                Tfi(8) = 0.75
                Fini(9) = 1.875
                Ffi(9) = 2.625
                DBci(9) = 5
                Fdi(9) = 3.5
                DNi(9) = 0.75
                Dwi(9) = 1.5
                Jfi(9) = 2.125
                Dboltsel3(9) = 2.375
                Fdi3(9) = 4.5
                rfd(9) = 4
                Tfi(9) = 0.75
                Fini(10) = 2
                Ffi(10) = 2.75
                DBci(10) = 5
                Fdi(10) = 3.5
                DNi(10) = 0.75
                Dwi(10) = 1.75
                Jfi(10) = 2.25
                Dboltsel3(10) = 2.5
                Fdi3(10) = 5
                rfd(10) = 4.5
                Tfi(10) = 0.75
                Fini(11) = 2.25
                Ffi(11) = 3
                DBci(11) = 6
                Fdi(11) = 4
                DNi(11) = 1
                Dwi(11) = 1.75
                Jfi(11) = 2.5
                Dboltsel3(11) = 2.75
                Fdi3(11) = 5
                rfd(11) = 4.5
                Tfi(11) = 1
                Fini(12) = 2.5
                Ffi(12) = 3.25
                DBci(12) = 6
                Fdi(12) = 4
                DNi(12) = 1
                Dwi(12) = 2
                Jfi(12) = 2.75
                Dboltsel3(12) = 3
                Fdi3(12) = 5.5
                rfd(12) = 5
                Tfi(12) = 1
                Fini(13) = 2.75
                Ffi(13) = 3.5
                DBci(13) = 7
                Fdi(13) = 5
                DNi(13) = 1.25
                Dwi(13) = 2.5
                Jfi(13) = 3
                Dboltsel3(13) = 3.25
                Fdi3(13) = 6
                rfd(13) = 5.5
                Tfi(13) = 1
                Fini(14) = 3
                Ffi(14) = 3.75
                DBci(14) = 7
                Fdi(14) = 5
                DNi(14) = 1.25
                Dwi(14) = 2.5
                Jfi(14) = 3.25
                Dboltsel3(14) = 3.5
                Fdi3(14) = 6
                rfd(14) = 5.5
                Tfi(14) = 1


                'table for lap joint dimensions
                Twi(1) = 0.5
                Dbolti(1) = 0.875
                Tfi2(1) = 0.625
                Twi(2) = 0.625
                Dbolti(2) = 1
                Tfi2(2) = 0.75
                Twi(3) = 0.75
                Dbolti(3) = 1.125
                Tfi2(3) = 0.8125
                Twi(4) = 0.875
                Dbolti(4) = 1.25
                Tfi2(4) = 0.9375
                Twi(5) = 1
                Dbolti(5) = 1.375
                Tfi2(5) = 1.0625
                Twi(6) = 1.125
                Dbolti(6) = 1.5
                Tfi2(6) = 1.125
                Twi(7) = 1.25
                Dbolti(7) = 1.75
                Tfi2(7) = 1.25
                Twi(8) = 1.375
                Dbolti(8) = 1.875
                Tfi2(8) = 1.375
                Twi(9) = 1.5
                Dbolti(9) = 2
                Tfi2(9) = 1.5
                Twi(10) = 1.625
                Dbolti(10) = 2.125
                Tfi2(10) = 1.625
                Twi(11) = 1.75
                Dbolti(11) = 2.25
                Tfi2(11) = 1.75
                Twi(12) = 1.875
                Dbolti(12) = 2.375
                Tfi2(12) = 1.875
                Twi(13) = 2
                Dbolti(13) = 2.5
                Tfi2(13) = 2
                Twi(14) = 2.25
                Dbolti(14) = 2.75
                Tfi2(14) = 2.25
                Twi(15) = 2.5
                Dbolti(15) = 3.0625
                Tfi2(15) = 2.375
                Twi(16) = 2.75
                Dbolti(16) = 3.375
                Tfi2(16) = 2.625
                Twi(17) = 3
                Dbolti(17) = 3.625
                Tfi2(17) = 2.875

                Dim objsf As frmStrucFlgStandard = New frmStrucFlgStandard
                Dim FtoCrit As Double
                Dim Dstack As Double
                Dim DboltSel As Double
                Dim Dbcselfrm As Double
                Dim Dinselfrm As Double
                Dim Dboltspc As Double
                Dim Dod As Double
                Dim Shellthk As Double
                Dim tw_Modified As Double

                'Enter the critial flange elevation, and whether the flange is to be gussted or not.
                If dgvFlangData1.Rows(0).Cells(ColumnIndex).Value IsNot Nothing Then
                    ' The cell value is converted implicitly. A non-numeric entry throws here,
                    ' before anything is written, and the Catch at the end reports it.
                    FtoCrit = dgvFlangData1.Rows(0).Cells(ColumnIndex).Value
                Else
                    FtoCrit = 0
                End If
                If dgvFlangData1.Rows(8).Cells(ColumnIndex).Value IsNot Nothing Then
                    DboltSel = dgvFlangData1.Rows(8).Cells(ColumnIndex).Value
                Else
                    DboltSel = 0
                End If


                Dim Flange As StrucFlanges.clsStrucFlange

                ' The item at ColumnIndex − 1 is passed to the dialog, matching the column-to-item
                ' mapping used everywhere else.
                Flange = StrucFlanges.Item(ColumnIndex - 1)

                ' Dinselfrm, Dod, Dboltspc and Dbcselfrm start at 0. Whichever of them is still 0
                ' after the dialog makes the code below use a computed or fixed value for that
                ' field.
                objsf.LaunchForm(DboltSel, FtoCrit, Dinselfrm, Dod, Dboltspc, Dbcselfrm, Elev_Max, Elev_Min, Elev_Adj, Units_Form, Flange, MecaLibrary.StrucFlanges.IsCancelFlage)

                ' A cancelled dialog ends the method before any cell or the item's elevation is
                ' changed.
                If MecaLibrary.StrucFlanges.IsCancelFlage = True Then
                    Exit Sub
                End If

                'Send the critical flange elevation and stack elevation to the stack to determine the stack outer diameter and thickness
                If ColumnIndex > 0 Then
                    Dim StrucFlange As StrucFlanges.clsStrucFlange
                    StrucFlange = StrucFlanges.Item(ColumnIndex - 1)
                    With StrucFlange
                        ' The chosen elevation goes into the collection item at once; the grid
                        ' cell is updated further down.
                        .Elev = FtoCrit

                        ' A result of 0 means the table has no diameter at this elevation, so the
                        ' user is prompted for one in big-length units. The thickness is handled
                        ' the same way in length units.
                        Dstack = Diameters.FindDia(.Elev, Nothing, False)

                        Dim frm As frmInput = New frmInput
                        Dim MyVal As String

                        If Dstack = 0 Then
                            MyVal = "Stack OD: Ds " & MecaUnits.Unit_Len_Big.UnitParenthesisStr(Units_Form)
                            frm.Launch_Form("Stack Outer Diameter", MyVal)
                            Dstack = MecaUnits.Unit_Len_Big.GetValFromForm(frm.ParamValue, Units_Form, False)
                        End If

                        Shellthk = Thickness.FindThk(.Elev)

                        If Shellthk = 0 Then
                            MyVal = "Stack Thickness: Ts " & MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form)
                            frm.Launch_Form("Stack Thickness", MyVal)
                            Shellthk = MecaUnits.Unit_Len.GetValFromForm(frm.ParamValue, Units_Form, False)
                        End If

                        ' Read before row 8 is rewritten below, so this is the bolt size as it
                        ' stood before the dialog.
                        MyTw = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(8).Cells(ColumnIndex).Value, Units_Form, False)

                        Ds = Dstack
                    End With
                End If

                With dgvFlangData1
                    .Rows(8).Cells(ColumnIndex).Value = MecaUnits.Unit_Len.SendStrToForm(DboltSel, Units_Form, False, False)

                    ' Reads row 21, which is the Sg row. A value above 0.25 has its excess
                    ' doubled: 1 gives (1 − 0.25) × 2 = 1.5. At or below 0.25 the extra stays 0.
                    Dim twFromfrm As Double = MecaUnits.Unit_Len.GetValFromForm(.Rows(21).Cells(ColumnIndex).Value, Units_Form, False)


                    If twFromfrm > 0.25 Then

                        tw_Modified = (twFromfrm - 0.25) * 2

                    End If

                    ' Worked example with Dstack 3, DboltSel 0.75 and no extra: the bolt circle is
                    ' 36 + 1 + 0.75 = 37.75, the outer diameter is 37.75 + 0.75 + 1 = 39.5, and
                    ' the bolt count is 37.75 × 3.14159 / 6 ≈ 19.8 before Unit_Integer formats it.
                    ' The / 4 and * 4 cancel each other.
                    Dim Dstack_converted As Double = Dstack * 12

                    Dim dboltInch As Double = Dstack_converted + 1 + DboltSel + tw_Modified
                    If Dbcselfrm = 0 Then
                        .Rows(3).Cells(ColumnIndex).Value = MecaUnits.Unit_Len.SendStrToForm(dboltInch, Units_Form, False, False)
                    Else
                        .Rows(3).Cells(ColumnIndex).Value = MecaUnits.Unit_Len.SendStrToForm(Dbcselfrm, Units_Form, False, False)
                    End If
                    If Dinselfrm = 0 Then
                        .Rows(2).Cells(ColumnIndex).Value = MecaUnits.Unit_Len.SendStrToForm(dboltInch + DboltSel + 1, Units_Form, False, False)
                    Else
                        .Rows(2).Cells(ColumnIndex).Value = MecaUnits.Unit_Len.SendStrToForm(Dinselfrm, Units_Form, False, False)
                    End If
                    If Dboltspc = 0 Then
                        .Rows(7).Cells(ColumnIndex).Value = MecaUnits.Unit_Integer.SendStrToForm(((dboltInch * 3.14159) / 6 / 4) * 4, Units_Form, False, False)
                    Else
                        .Rows(7).Cells(ColumnIndex).Value = MecaUnits.Unit_Integer.SendStrToForm(Dboltspc, Units_Form, False, False)
                    End If
                    ' Val reads the leading number of the formatted text, and any count under 4 is
                    ' raised to 4.
                    If Val(.Rows(7).Cells(ColumnIndex).Value) < 4 Then
                        .Rows(7).Cells(ColumnIndex).Value = CStr(4)
                    End If


                    ' Gusset height, thickness and corner flat get fixed starting values. Row 20
                    ' is overwritten again near the end of this method.
                    .Rows(19).Cells(ColumnIndex).Value = MecaUnits.Unit_Len.SendStrToForm(6, Units_Form, False, False)
                    .Rows(20).Cells(ColumnIndex).Value = MecaUnits.Unit_Len.SendStrToForm(0.375, Units_Form, False, False)
                    .Rows(21).Cells(ColumnIndex).Value = MecaUnits.Unit_Len.SendStrToForm(1, Units_Form, False, False)

                    ' The weld size is the shell thickness less 1/16; for example, 0.375 gives
                    ' 0.3125.
                    .Rows(5).Cells(ColumnIndex).Value = MecaUnits.Unit_Len.SendStrToForm(Shellthk - (1.0 / 16.0), Units_Form, False, False)
                    .Rows(0).Cells(ColumnIndex).Value = MecaUnits.Unit_Elev.SendStrToForm(FtoCrit, Units_Form, False, False)
                    ' Row 4 (Tf) takes the dialog's Dod output, or 1 when that output is still 0.
                    If Dod = 0 Then
                        .Rows(4).Cells(ColumnIndex).Value = MecaUnits.Unit_Len.SendStrToForm(1, Units_Form, False, False)
                    Else
                        .Rows(4).Cells(ColumnIndex).Value = MecaUnits.Unit_Len.SendStrToForm(Dod, Units_Form, False, False)
                    End If


                End With

                If dgvFlangType.Rows(0).Cells(ColumnIndex) Is Nothing = False Then
                    For i = 1 To 17
                        If MyTw <= Twi(i) Then
                            aseltf = i
                            Exit For
                        End If
                    Next

                    DoCalc = Ds + (2 * (Dbolti(aseltf) + Tfi2(aseltf))) + tw_Modified

                    edd = Ds - 2

                    edsi = Ds + (2 * Dbolti(aseltf)) + tw_Modified

                    If Units_Form = "ENGLISH" Then
                        TfCalc = MyTw + 0.125
                    Else
                        TfCalc = MyTw + 0.1181102362204724409448818897638
                    End If

                    If MyTw < 1 Then
                        aseltf2 = 2.5
                    Else
                        If MyTw > 3 Then
                            aseltf2 = 5 + MyTw - 3
                        Else
                            aseltf2 = 5
                        End If
                    End If

                    aseltf3 = 6
                Else

                    If MyTw < 1 Then
                        DoCalc = 0
                        edsi = 0
                    End If
                    For i = 1 To 14
                        If MyTw <= Fini(i) Then
                            aseltf = i
                            Exit For
                        End If
                    Next

                    edd = Ds - 4
                    DoCalc = Ds + (DBci(aseltf) * 2) + tw_Modified
                    edsi = Ds + (2 * Ffi(aseltf)) + tw_Modified
                    aseltf3 = 12
                    aseltf2 = Fdi(aseltf)

                    minbc = aseltf2 + 3
                    maxdbcstep45 = Fdi3(aseltf)
                    mindbcstep3 = rfd(aseltf)
                    maxbc = Tfi(aseltf)

                    If Units_Form = "ENGLISH" Then
                        Tselfrm = MyTw + 0.125
                    Else
                        Tselfrm = MyTw + 0.1181102362204724409448818897638
                    End If

                End If
                If Units_Form = "ENGLISH" Then
                    ColStart = 3
                    ColInc = 4
                Else
                    ColStart = 5
                    ColInc = 1
                End If

                ' Row 20 (Tg) is finally set to a literal that depends on the unit system,
                ' replacing the 0.375 written above.
                If Units_Form = "ENGLISH" Then
                    ColStart = 1
                    ColInc = 4
                    dgvFlangData1.Rows(20).Cells(ColumnIndex).Value = "0.5"

                Else
                    ColStart = 4
                    ColInc = 25
                    dgvFlangData1.Rows(20).Cells(ColumnIndex).Value = CStr(12)

                End If


            Else

                MessageBox.Show("Please select a Column.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub


    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Restores the snapshot before closing. LaunchForm then hands a clone of it back to the
        ' caller, so every add, insert and delete made in this session is dropped.
        Me.StrucFlanges = Me.StrucFlanges_Form.Clone
        Cancel = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Inserts a copy of the selected flange directly after it. Both grids get a new column at
    ''' index + 1, the gusset type and rows 1–21 are copied, and the elevation is set to 0. OK
    ''' rejects two flanges at one elevation, so the user must give the copy its own elevation.
    ''' </summary>
    Private Sub btnInsertFlange_Click(sender As Object, e As EventArgs) Handles btnInsertFlange.Click, InsertFlangeAfterToolStripMenuItem.Click

        Try


            Dim temp_StrucFlanges As New StrucFlanges.clsStrucFlange_Collection
            If dgvFlangData1.SelectedColumns.Count = 1 Then
                Dim ColumnIndex As Integer = dgvFlangData1.SelectedColumns.Item(0).Index

                Dim NewColumn As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
                Dim NewIndex As Integer = ColumnIndex + 1

                Dim NewFlangeColumn As DataGridViewComboBoxColumn
                NewFlangeColumn = New DataGridViewComboBoxColumn()
                NewFlangeColumn.Items.Add("With Gussets")
                NewFlangeColumn.Items.Add("No Gussets")
                dgvFlangType.Columns.Insert(NewIndex, NewFlangeColumn)


                dgvFlangData1.SelectionMode = DataGridViewSelectionMode.CellSelect

                dgvFlangData1.Columns.Insert(NewIndex, NewColumn)

                ' Setting the type cell raises CellValueChanged, which locks or unlocks the new
                ' column's gusset rows to match.
                dgvFlangType.Rows(0).Cells(NewIndex).Value = dgvFlangType.Rows(0).Cells(ColumnIndex).Value

                dgvFlangData1.Rows(0).Cells(NewIndex).Value = 0

                For index As Integer = 1 To 21
                    dgvFlangData1.Rows(index).Cells(NewIndex).Value = dgvFlangData1.Rows(index).Cells(ColumnIndex).Value
                Next

                ' All type headers are renumbered because every column after the insertion point
                ' moved up by one.
                For i As Integer = 1 To dgvFlangType.Columns.Count - 1
                    dgvFlangType.Columns(i).HeaderText = "Flange #" & i.ToString
                Next

                dgvFlangData1.Columns(NewIndex).SortMode = DataGridViewColumnSortMode.NotSortable


                ' The collection is rebuilt with the selected item added twice in a row, so the
                ' new column at NewIndex maps to position NewIndex − 1 and later items shift by
                ' one, matching the grid. For example, items A, B, C with B's column selected
                ' become A, B, B, C.
                For i As Integer = 0 To StrucFlanges.Count - 1

                    If (i = ColumnIndex - 1) Then
                        temp_StrucFlanges.Add(StrucFlanges.Item(ColumnIndex - 1))
                        temp_StrucFlanges.Add(StrucFlanges.Item(ColumnIndex - 1))
                    Else
                        temp_StrucFlanges.Add(StrucFlanges.Item(i))
                    End If

                Next

                Me.StrucFlanges.Clear()

                Me.StrucFlanges = temp_StrucFlanges.Clone

            Else

                Windows.Forms.MessageBox.Show("Please select a Column.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds StrucFlanges from the grid and then validates it. A failed check shows a message
    ''' and returns with the form still open. By then the collection already holds the rebuilt
    ''' items, so a later Cancel relies on the snapshot to undo them.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim Data_Columns As Single
        Dim I As Integer
        Dim H As Integer = 0
        Dim J As Integer
        Try


            dgvFlangData1.SelectionMode = DataGridViewSelectionMode.CellSelect

            Dim Elevations As ArrayList
            Dim FlangeType As ArrayList = New ArrayList()
            Dim NonimalPipeSizes As ArrayList = New ArrayList()
            Dim FlangeStire As StrucFlanges.clsStrucFlange


            For I = 0 To Me.StrucFlanges.Count - 1

                FlangeType.Add(StrucFlanges.Item(I).Flangetype)
                NonimalPipeSizes.Add(StrucFlanges.Item(I).NonimalPipeSize)

            Next

            Me.StrucFlanges.Clear()

            'store data inStrucFlanges Object
            For I = 1 To (dgvFlangData1.Columns.Count - 1)

                If dgvFlangData1.Rows(0).Cells(I).Value Is Nothing AndAlso dgvFlangData1.Rows(0).Cells(I).Value = 0 AndAlso String.IsNullOrEmpty(dgvFlangData1.Rows(0).Cells(I).Value) Then
                    'don't save - the elevation isn't entered
                Else
                    Dim StFlange As New StrucFlanges.clsStrucFlange
                    With StFlange

                        ' The type is set only for the two known combo values; anything else
                        ' leaves the new object's default.
                        If dgvFlangType.Rows(0).Cells(I).Value = "No Gussets" Then
                            .Type = "No Gussets"
                        ElseIf dgvFlangType.Rows(0).Cells(I).Value = "With Gussets" Then
                            .Type = "With Gussets"
                        End If

                        ' Each value is parsed back from its display units through the same unit
                        ' helper that formatted it in Load.
                        .Nbolt = CInt(MecaUnits.Unit_Integer.GetValFromForm(dgvFlangData1.Rows(7).Cells(I).Value, Units_Form, False))
                        .Matl = dgvFlangData1.Rows(14).Cells(I).Value
                        .Fys = MecaUnits.Unit_Stress.GetValFromForm(dgvFlangData1.Rows(15).Cells(I).Value, Units_Form, False)
                        .Ef = MecaUnits.Unit_Stress.GetValFromForm(dgvFlangData1.Rows(16).Cells(I).Value, Units_Form, False)
                        .Dbolt = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(8).Cells(I).Value, Units_Form, False)
                        .Fu = MecaUnits.Unit_Stress.GetValFromForm(dgvFlangData1.Rows(10).Cells(I).Value, Units_Form, False)
                        .Dod = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(2).Cells(I).Value, Units_Form, False)
                        .Dbc = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(3).Cells(I).Value, Units_Form, False)
                        .Tg = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(20).Cells(I).Value, Units_Form, False)
                        .Tw = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(5).Cells(I).Value, Units_Form, False)
                        .Tf = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(4).Cells(I).Value, Units_Form, False)
                        .Sg = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(21).Cells(I).Value, Units_Form, False)
                        .Fw = MecaUnits.Unit_Stress.GetValFromForm(dgvFlangData1.Rows(17).Cells(I).Value, Units_Form, False)
                        .Bolt_Matl = dgvFlangData1.Rows(9).Cells(I).Value
                        .Eb = MecaUnits.Unit_Stress.GetValFromForm(dgvFlangData1.Rows(11).Cells(I).Value, Units_Form, False)
                        .Fp = MecaLibrary.MecaUnits.Unit_None3.GetValFromForm(dgvFlangData1.Rows(12).Cells(I).Value, Units_Form, False)
                        .Hg = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(19).Cells(I).Value, Units_Form, False)
                        ' Removes the display offset added in Load.
                        .Elev = MecaUnits.Unit_Elev.GetValFromForm(dgvFlangData1.Rows(0).Cells(I).Value, Units_Form, False) - Me.Elev_Adj
                        .Flangetype = FlangeType.Item(I - 1)
                        .NonimalPipeSize = NonimalPipeSizes.Item(I - 1)

                        ' Columns without a positive outer diameter and flange thickness are left
                        ' out of the collection without any message, so they never reach the
                        ' checks below.
                        If .Dod > 0 And .Tf > 0 Then
                            Me.StrucFlanges.Add(StFlange)
                        End If

                    End With
                End If


            Next

            Elevations = New ArrayList

            Dim temp_StrucFlanges As New StrucFlanges.clsStrucFlange_Collection


            ' Checks each kept flange against the top of the stack. The message numbers flanges
            ' from 1 in collection order.
            For H = 0 To Me.StrucFlanges.Count - 1

                FlangeStire = Me.StrucFlanges.Item(H)

                Elevations.Add(FlangeStire.Elev)

                Dim p As String
                p = H + 1

                If Elevations(H) > Me.Elev_Max Then

                    MessageBox.Show("Error, a structural flange is above the top of the stack" & " (strucflange #" & p & ")", ValretroProjectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

            Next

            ' Compares every pair of elevations. For example, 10, 20, 10 fails when A1 = 0 meets J
            ' = 2.
            For A1 = 0 To Elevations.Count - 1

                For J = A1 + 1 To Elevations.Count - 1
                    If (Elevations(A1) = Elevations(J)) Then
                        MessageBox.Show("Please change the Elevation of the flange.  You cannot have more than one structural flange at the same elevation.", ValretroProjectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Next

            Next

            Data_Columns = dgvFlangData1.Columns.Count - 1

            ' The loop runs to Count − 2 because each pass reads the next item's elevation, and
            ' with fewer than two flanges the body does not run. With five items J = 3, and row3
            ' is read only for rows 0 and 1.
            J = StrucFlanges.Count - 2

            For row = 0 To J

                Dim StrucFlangeTest As StrucFlanges.clsStrucFlange = StrucFlanges.Item(row)

                Dim a As String = row + 1

                Dim row2 As Double = StrucFlanges.Item(row + 1).Elev
                Dim row3 As Double = 0

                If (J >= row + 2) Then

                    row3 = StrucFlanges.Item(row + 2).Elev

                End If


                ' An elevation equal to the next one, or to the one after it, is rejected unless
                ' either value is 0.
                If StrucFlangeTest.Elev <> 0 And row2 <> 0 Then

                    If StrucFlangeTest.Elev = row2 Or StrucFlangeTest.Elev = row3 Then

                        MsgBox("Please change the Elevation of the flange.  You cannot have more than one structural flange at the same elevation.", MsgBoxStyle.Critical, "Error")
                        Exit Sub

                    End If
                End If

                If StrucFlangeTest.Elev > Me.Elev_Max Then

                    MsgBox("Error, a structural flange is above the top of the stack" & " (strucflange #" & a & ")")

                    Exit Sub

                ElseIf StrucFlangeTest.Elev <> 0 Then


                    ' Checks run in this order and stop at the first zero or empty field, so each
                    ' press of OK shows at most one message. The gusset fields are checked only
                    ' for flanges typed "With Gussets".
                    If StrucFlangeTest.Elev = Me.Elev_Max Then
                        MsgBox("Error, a structural flange cannot be at the top of the stack" & " (flange #" & a & ")")
                        Exit Sub

                    ElseIf StrucFlangeTest.Tw = 0 Then
                        MsgBox("Error, the Fillet Welds cannot be zero" & " (flange #" & a & ")")
                        Exit Sub
                    ElseIf StrucFlangeTest.Dod = 0 Then
                        MsgBox("Error, the Outside Diameter of Flange(Do) cannot be zero" & " (flange #" & a & ")")
                        Exit Sub
                    ElseIf StrucFlangeTest.Dbc = 0 Then
                        MsgBox("Error, the Bolt Circle Diameter(Dbc) cannot be zero" & " (flange #" & a & ")")
                        Exit Sub
                    ElseIf StrucFlangeTest.Tf = 0 Then
                        MsgBox("Error, the Thickness of Flange(Tf) cannot be zero" & " (flange #" & a & ")")
                        Exit Sub
                    ElseIf StrucFlangeTest.Nbolt = 0 Then
                        MsgBox("Error, the Number of Bolts(N) cannot be zero" & " (flange #" & a & ")")
                        Exit Sub
                    ElseIf StrucFlangeTest.Dbolt = 0 Then
                        MsgBox("Error, the Nominal Diameter of Bolt(Dbolt) cannot be zero" & " (flange #" & a & ")")
                        Exit Sub
                    ElseIf StrucFlangeTest.Fu = 0 Then
                        MsgBox("Error, the Allowable Bolt Tensile Stress(Ft) cannot be zero" & " (flange #" & a & ")")
                        Exit Sub
                    ElseIf StrucFlangeTest.Eb = 0 Then
                        MsgBox("Error, the Modulus of Elasticity for Bolt(Eb) cannot be zero" & " (flange #" & a & ")")
                        Exit Sub
                    ElseIf StrucFlangeTest.Fp = 0 Then
                        MsgBox("Error, the Pre-Load% of Allowable Bolt Tension(Fp) cannot be zero" & " (flange #" & a & ")")
                        Exit Sub
                    ElseIf StrucFlangeTest.Matl = "" Then
                        MsgBox("Error, Please enter a Flange Material" & " (flange #" & a & ")")
                        Exit Sub
                    ElseIf StrucFlangeTest.Fys = 0 Then
                        MsgBox("Error, the Yield Stress(Fys) cannot be zero" & " (flange #" & a & ")")
                        Exit Sub
                    ElseIf StrucFlangeTest.Ef = 0 Then
                        MsgBox("Error, the Modulus of Elasticity(E) cannot be zero" & " (flange #" & a & ")")
                        Exit Sub
                    ElseIf StrucFlangeTest.Fw = 0 Then
                        MsgBox("Error, the Tensile Stress of Weld(Fw) cannot be zero" & " (flange #" & a & ")")
                        Exit Sub
                    ElseIf StrucFlangeTest.Type = "With Gussets" Then
                        If StrucFlangeTest.Hg = 0 Then
                            MsgBox("Error, the Height of Gusset(Hg) cannot be zero" & " (flange #" & a & ")")
                            Exit Sub
                        ElseIf StrucFlangeTest.Tg = 0 Then
                            MsgBox("Error, the Thickness of Gusset(Tg) cannot be zero" & " (flange #" & a & ")")
                            Exit Sub
                        ElseIf StrucFlangeTest.Sg = 0 Then
                            MsgBox("Error, the Width of Flats on Gusset Corners(Sg) cannot be zero" & " (flange #" & a & ")")
                            Exit Sub
                        End If
                    End If
                ElseIf StrucFlangeTest.Elev = 0 Then
                    ' An elevation of exactly 0 counts as missing.
                    MsgBox("Please enter an elevation for Flange " & CInt(row + 1) & " .", vbInformation)
                    Exit Sub
                End If
            Next row

            ' AndAlso matters here: when the flag was already set at load, _ControlTracker was
            ' never created, and the short-circuit keeps it from being touched.
            If Tracker_Module.IsDataChanged = False AndAlso _ControlTracker.IsDirty = True Then

                Tracker_Module.IsDataChanged = True

            End If

            ' LaunchForm clones this result again into the caller's variable after the form
            ' closes.
            StrucFlanges = StrucFlanges.Clone

            Me.Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Forces the bolt count down to a multiple of 4: 10 becomes (10 \ 4) × 4 = 8, and 3 becomes 0.
    ''' Str writes the result with a leading space for non-negative numbers. A non-numeric entry, or
    ''' one too large for Int16, makes CShort throw, and the Catch reports it.
    ''' </summary>
    Private Sub dgvFlangData1_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFlangData1.CellEndEdit
        Try


            If e.RowIndex = 7 Then
                Dim tempInt As Int16, tempint2 As Integer

                tempInt = CShort(dgvFlangData1.Rows(7).Cells(e.ColumnIndex).Value)
                If tempInt Mod 4 <> 0 Then
                    tempint2 = tempInt \ 4
                    dgvFlangData1.Rows(7).Cells(e.ColumnIndex).Value = Str(tempint2 * 4)
                End If
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the selected column's cells into its collection item (index − 1) with the same unit
    ''' conversions OK uses. Elevation and bolt material are not copied.
    ''' </summary>
    Private Sub btnDrawing_Click(sender As Object, e As EventArgs) Handles btnDrawing.Click, DrawingToolStripMenuItem.Click
        Try


            If (dgvFlangData1.SelectedColumns.Count) > 0 Then
                Dim ColumnIndex As Integer
                ColumnIndex = dgvFlangData1.SelectedColumns.Item(0).Index

                If CDbl(dgvFlangData1.Rows(0).Cells(ColumnIndex).Value) > Elev_Max Then
                    MsgBox("Error, a structural flange is above the top of the stack")
                    Exit Sub
                End If

                Dim FlangeStire As StrucFlanges.clsStrucFlange
                ' The item is changed in place, so the copied values stay in the collection even
                ' if OK later rejects the grid.
                FlangeStire = StrucFlanges.Item(ColumnIndex - 1)

                With FlangeStire

                    'Number Of Bolts
                    .Nbolt = MecaUnits.Unit_Integer.GetValFromForm(dgvFlangData1.Rows(7).Cells(ColumnIndex).Value, Units_Form, False)
                    'Hgussetd
                    If dgvFlangType.Rows(0).Cells(ColumnIndex).Value = "No Gussets" Then
                        .Type = "No Gussets"
                    ElseIf dgvFlangType.Rows(0).Cells(ColumnIndex).Value = "With Gussets" Then
                        .Type = "With Gussets"
                    End If
                    .Matl = dgvFlangData1.Rows(14).Cells(ColumnIndex).Value
                    'Dbolt
                    .Dbolt = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(8).Cells(ColumnIndex).Value, Units_Form, False)
                    'Fu
                    .Fu = MecaUnits.Unit_Stress.GetValFromForm(dgvFlangData1.Rows(10).Cells(ColumnIndex).Value, Units_Form, False)
                    'Do
                    .Dod = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(2).Cells(ColumnIndex).Value, Units_Form, False)
                    'Dbc
                    .Dbc = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(3).Cells(ColumnIndex).Value, Units_Form, False)
                    'Tg
                    .Tg = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(20).Cells(ColumnIndex).Value, Units_Form, False)
                    'tw
                    .Tw = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(5).Cells(ColumnIndex).Value, Units_Form, False)
                    'Tf
                    .Tf = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(4).Cells(ColumnIndex).Value, Units_Form, False)
                    'Sg
                    .Sg = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(21).Cells(ColumnIndex).Value, Units_Form, False)
                    'Fw
                    .Fw = MecaUnits.Unit_Stress.GetValFromForm(dgvFlangData1.Rows(17).Cells(ColumnIndex).Value, Units_Form, False)
                    'Flange and Shell Material Fy
                    .Fys = MecaUnits.Unit_Stress.GetValFromForm(dgvFlangData1.Rows(15).Cells(ColumnIndex).Value, Units_Form, False)
                    'Flange and Shell material E
                    .Ef = MecaUnits.Unit_Stress.GetValFromForm(dgvFlangData1.Rows(16).Cells(ColumnIndex).Value, Units_Form, False)
                    'Eb is the modulus of elasticity for bolt 
                    .Eb = MecaUnits.Unit_Stress.GetValFromForm(dgvFlangData1.Rows(11).Cells(ColumnIndex).Value, Units_Form, False)
                    'Fp is the Pre-load % of allowable bolt tension
                    .Fp = MecaLibrary.MecaUnits.Unit_None3.GetValFromForm(dgvFlangData1.Rows(12).Cells(ColumnIndex).Value, Units_Form, False)
                    'Hg
                    .Hg = MecaUnits.Unit_Len.GetValFromForm(dgvFlangData1.Rows(19).Cells(ColumnIndex).Value, Units_Form, False)
                End With

            Else

                Windows.Forms.MessageBox.Show("Please select a Flange column for the Drawing.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnPrintForm_Click(sender As Object, e As EventArgs) Handles btnPrintForm.Click
        Try


            ' Landscape is set on both the document and the preview's document, which here are the
            ' same object.
            PrintDocument1.DefaultPageSettings.Landscape = True
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.Document.DefaultPageSettings.Landscape = True
            PrintDocument1.OriginAtMargins = False

            AddHandler PrintDocument1.PrintPage, AddressOf PrintDocument1_PrintPage

            ' The preview window is sized like this form. PrintPage renders an image of the form
            ' onto the page.
            PrintPreviewDialog1.Size = New System.Drawing.Size(Me.Width, Me.Height)
            PrintPreviewDialog1.ShowDialog()
            ' PrintPage may switch the border to None while rendering, so the border is set back
            ' once the preview closes.
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Remembers the first selected column as the copy source and enables Paste. With no column
    ''' selected it stores 0, which Paste treats as nothing to copy.
    ''' </summary>
    Private Sub CopyMaterialToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyMaterialToolStripMenuItem.Click
        Try


            If (dgvFlangData1.SelectedColumns.Count) > 0 Then
                CopyColumnIndex = dgvFlangData1.SelectedColumns(0).Index

            Else
                CopyColumnIndex = 0
            End If

            If CopyColumnIndex < 0 Then
                MessageBox.Show("Please select a Material to Copy.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                CopyColumnIndex = 0
            Else
                PasteToolStripMenuItem.Enabled = True
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the source column's values into the selected column for rows 2 to the end, skipping
    ''' button rows 6 and 13, and then copies the gusset type. Row 0 (elevation) and caption row 1
    ''' are not copied, so the target keeps its own elevation. Collection items are not touched; OK
    ''' reads everything from the grid.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        Try


            Dim PasteColumnIndex As Integer
            Dim dtDataResult As DataTable
            Dim j As Integer


            ' Both indices must be above 0, because column 0 holds the captions.
            If CopyColumnIndex <= 0 Then Exit Sub

            PasteColumnIndex = 0

            If (dgvFlangData1.SelectedColumns.Count) > 0 Then PasteColumnIndex = dgvFlangData1.SelectedColumns(0).Index

            If PasteColumnIndex <= 0 Then
                MessageBox.Show("Please select a Material to Paste.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            dtDataResult = dgvFlangData1.DataSource

            For j = 2 To dgvFlangData1.Rows.Count - 1
                With dgvFlangData1
                    If j <> 6 And j <> 13 Then .Item(PasteColumnIndex, j).Value = .Item(CopyColumnIndex, j).Value
                End With
            Next

            'change for display
            For Each Row As DataGridViewRow In dgvFlangType.Rows
                With Row

                    ' Setting the type cell raises CellValueChanged, which locks or unlocks the
                    ' target's gusset rows to match the copied type.
                    .Cells(PasteColumnIndex).Value = .Cells(CopyColumnIndex).Value

                End With
            Next

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Try


            ' Paste is enabled for any copy index that is not negative. Paste itself returns at
            ' once when the index is 0.
            If CopyColumnIndex < 0 Then
                PasteToolStripMenuItem.Enabled = False
            Else
                PasteToolStripMenuItem.Enabled = True
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub dgvFlangType_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvFlangType.CurrentCellDirtyStateChanged
        Try


            ' Commits a combo choice as soon as it is made, so CellValueChanged fires right away
            ' instead of when the cell loses focus.
            If dgvFlangType.IsCurrentCellDirty = True Then
                dgvFlangType.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub dgvFlangType_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvFlangType.CellValueChanged
        Try


            ' Header cell changes arrive with RowIndex -1; column 0 holds the row caption.
            If e.RowIndex >= 0 And e.ColumnIndex > 0 Then
                ' Rows 19–21 are made read-only and grey for a no-gusset flange and editable and
                ' white otherwise, and the sketches switch to match. This also runs when code sets
                ' a type cell, as Load, insert and paste do.
                If dgvFlangType.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "With Gussets" Then

                    dgvFlangData1.Rows(19).Cells(e.ColumnIndex).ReadOnly = False
                    dgvFlangData1.Rows(20).Cells(e.ColumnIndex).ReadOnly = False
                    dgvFlangData1.Rows(21).Cells(e.ColumnIndex).ReadOnly = False
                    dgvFlangData1.Rows(19).Cells(e.ColumnIndex).Style.BackColor = Color.White
                    dgvFlangData1.Rows(20).Cells(e.ColumnIndex).Style.BackColor = Color.White
                    dgvFlangData1.Rows(21).Cells(e.ColumnIndex).Style.BackColor = Color.White

                    Pic2Gus1.Visible = True
                    PicGus.Visible = True
                    Pic1No.Visible = False
                    Pic2No.Visible = False

                Else

                    dgvFlangData1.Rows(19).Cells(e.ColumnIndex).ReadOnly = True
                    dgvFlangData1.Rows(20).Cells(e.ColumnIndex).ReadOnly = True
                    dgvFlangData1.Rows(21).Cells(e.ColumnIndex).ReadOnly = True
                    dgvFlangData1.Rows(19).Cells(e.ColumnIndex).Style.BackColor = Color.Gray
                    dgvFlangData1.Rows(20).Cells(e.ColumnIndex).Style.BackColor = Color.Gray
                    dgvFlangData1.Rows(21).Cells(e.ColumnIndex).Style.BackColor = Color.Gray

                    Pic1No.Visible = True
                    Pic2No.Visible = True
                    PicGus.Visible = False
                    Pic2Gus1.Visible = False

                End If

            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Captures the whole form, border included, into a bitmap the size of the form.
        Dim bmp As New Bitmap(Me.Width, Me.Height)

        Dim newBitmap As Bitmap
        Dim newHeight As Integer

        Me.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))

        ' A form wider than 820 or taller than 1100 is scaled to 820 wide with its aspect ratio
        ' kept. A 1000 × 600 form gives 820 × 600 / 1000 = 492 high. The form's border is removed
        ' in this case. Smaller forms are drawn at full size at the page origin.
        If Me.Width > 820 Or Me.Height > 1100 Then
            newBitmap = New Bitmap(bmp)
            Me.FormBorderStyle = FormBorderStyle.None

            'New Height
            newHeight = 820 * Me.Height / Me.Width

            Dim fbmp As New Bitmap(newBitmap, 820, newHeight)
            e.Graphics.DrawImage(fbmp, 0, 0)
        Else
            e.Graphics.DrawImage(bmp, 0, 0)
        End If
    End Sub

End Class
