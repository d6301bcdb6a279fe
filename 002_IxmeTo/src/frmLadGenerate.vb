Imports System.IO
Public Class frmLadGenerate
    Private LadderTypeFilePath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LadderType.xml")
    Private dsLadderTypeXMLData As DataSet
    Private dtLadderTypeData As DataTable
    Private Form_Ladder_Col As New Ladder.clsLadder_Collection
    Private Form_Platform_Col As New Platform_Module.clsPlatform_Collection
    Private Units_Form As String
    Private Diameters As New MecaLibrary.Riser_Diameters.clsDiameter_Collection
    Private Thicknesses As New MecaLibrary.Riser_Thickness.clsThickness_Collection
    Public Elev_Min As Double = 0
    Public Elev_Max As Double = 0
    Public Elev_Adj As Double = 0

    Public Sub LaunchForm(ByRef _Lad_Col As Ladder.clsLadder_Collection, ByRef _Platform_Col As Platform_Module.clsPlatform_Collection,
                          _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Diameters As MecaLibrary.Riser_Diameters.clsDiameter_Collection,
                          _Thicknesses As MecaLibrary.Riser_Thickness.clsThickness_Collection, _Units As String)
        Units_Form = _Units

        Form_Ladder_Col = _Lad_Col
        Form_Platform_Col = _Platform_Col

        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Diameters = _Diameters
        Thicknesses = _Thicknesses

        Me.ShowDialog()

        _Lad_Col = Form_Ladder_Col
        _Platform_Col = Form_Platform_Col

    End Sub

    Sub ReadDataOfLadDataXML()
        Try
            ' Create a new DataSet
            dsLadderTypeXMLData = New DataSet()

            ' Load XML file into the DataSet
            dsLadderTypeXMLData.ReadXml(LadderTypeFilePath)

            ' Store the LadderTypes table in dtLadderTypeData
            dtLadderTypeData = dsLadderTypeXMLData.Tables("LadderTypes").Copy()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' This needs ReadDataOfLadDataXML to have run first. Single quotes are doubled so the type
    ''' name stays a literal in the Select filter.
    ''' </summary>
    Public Sub GetWeightAndWindArea(LadderType As String, ByRef Weight As Object, ByRef WindArea As Object)
        Try
            ' Prepare the query to filter the appropriate ladder type
            Dim query1 As String = "LadderType= '" + LadderType.Replace("'", "''") + "'"

            ' Execute the query to select matching rows
            Dim rows() As DataRow = dtLadderTypeData.Select(query1)

            ' Check if there is a matching row
            If rows.Length > 0 Then
                ' Assign the Weight and Wind_Area to out parameters
                Weight = rows(0)("Weight").ToString()
                WindArea = rows(0)("Wind_Area").ToString()
            End If
        Catch ex As Exception
            ' Handle any exceptions and rethrow
            Throw ex
        End Try
    End Sub
    Private Sub frmLadGenerate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            'read in the Ladder data file from xml
            ReadDataOfLadDataXML()

            'set default values
            Dim TopLevel As Double

            TopLevel = Elev_Max - 12 'just enough so platform will be added adjacent to lad.
            txtTop.Text = MecaLibrary.MecaUnits.Unit_Elev2.SendStrToForm(TopLevel, Units_Form, False, True)

            ' In Visual Basic an empty string compares equal to Nothing, so these defaults fill
            ' only empty boxes.
            If txtOrien.Text = Nothing Then txtOrien.Text = "0"
            If txtSpace.Text = Nothing Then
                If UCase(Units_Form) = "ENGLISH" Then
                    txtSpace.Text = "30"
                Else
                    txtSpace.Text = "9"
                End If
            End If
            ' The spacing is a length, so this replaces the designer's "Deg" text.
            lblSpaceUnit.Text = MecaLibrary.MecaUnits.Unit_Elev.UnitParenthesisStr(Units_Form)
            lblTopUnits.Text = MecaLibrary.MecaUnits.Unit_Elev.UnitParenthesisStr(Units_Form)

            'set labels to match frmLadder
            lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True, False)

        Catch ex As Exception

            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try
    End Sub

    Private Sub btnGenerate_Click(sender As Object, ev As EventArgs) Handles btnGenerate.Click
        Try
            'make sure they are ok with deleting all the facilities and platforms
            If MessageBox.Show("Warning, all existing ladder information will be deleted and overwritten with this generated date.  Do you want to proceed?", "Delete Existing Ladders?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then Exit Sub

            ' Clearing happens before generation, so a failure in the loop leaves these
            ' collections partly filled and the dialog still open.
            Form_Ladder_Col.Clear()
            Form_Platform_Col.Clear()

            'reset elevations if need be
            Dim Max_Top As Double
            ' Subtracting Elev_Adj measures Top from the bottom of the stack, which the loop
            ' treats as 0.
            Dim Top As Double = MecaLibrary.MecaUnits.Unit_Elev.GetValFromForm(txtTop.Text, Units_Form, False) - Elev_Adj
            Max_Top = Elev_Max - 3.5
            If Top > Max_Top Then
                MsgBox("The top platform can not extend above the top of the stack, and so the Top elevation has been changed to the highest Elevation allowed, which is " & MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(Max_Top, Units_Form, True, True))
                Top = Max_Top
            End If

            Dim Space As Double = MecaLibrary.MecaUnits.Unit_Elev.GetValFromForm(txtSpace.Text, Units_Form, False)
            Dim Orientation As Double = MecaLibrary.MecaUnits.Unit_Deg.GetValFromForm(txtOrien.Text, Units_Form, False)

            'create a quick link to platform collection 
            Dim CountLadder As Integer = 0
            Dim Plat As New Platform_Module.clsPlatform

            'ladder variables
            Dim Ladder_Top_Elev As Double
            Dim Ladder_Bottom_Elev As Double
            Dim Ladder_Orientation As Double
            Dim Ladder_Weight As Double
            Dim Ladder_Wind_Area As Double

            'platform variables
            Dim Platform_Elev As Double
            Dim Platform_Orientation As Double
            Dim Platform_Start_Angle As Double
            Dim Platform_End_Angle As Double
            Dim Platform_Weight As Double

            'set default starting values
            Dim Top_Platform As Double
            Dim E As Double
            Dim dia As Double

            'add additional ladders in a loop until it reaches the top
            Dim Add_Platform As Boolean
            ' Space must be greater than zero, or the counter never moves past grade. E runs 0,
            ' Space, 2·Space and so on, and can equal Top because the upper bound is inclusive.
            For E = 0 To Top Step Space 'ladder goes from grade to the 2ft above the Top of Lowest Platform!
                CountLadder += 1
                dia = Diameters.FindDia(E, Thicknesses, False) 'find the diameter at the given elevation
                ' This is the angle in degrees taken up by 3 length units of arc on a stack of
                ' diameter dia. For dia = 10 it is 3·360/31.4159 ≈ 34.4, which rounds to 34.
                Top_Platform = System.Math.Round(3 * (360 / (3.14159 * dia)), 0)
                'determine the elevations and orientations of each ladder
                Dim Ladder_Type As String = ""
                Ladder_Bottom_Elev = E
                Ladder_Type = "Caged Ladder Only" 'may play with this later

                'check to see if the whole ladder should be included
                If E + Space >= Top Then
                    Ladder_Top_Elev = Top
                    ' Odd ladders sit at the base orientation and even ones are shifted by
                    ' Top_Platform, so successive ladders alternate sides of each rest platform.
                    If Int(CountLadder / 2) <> (CountLadder / 2) Then 'check if it is odd
                        Ladder_Orientation = Orientation
                    Else
                        Ladder_Orientation = Orientation + Top_Platform 'put the top of the Ladders opposite of the platform!
                    End If
                Else
                    ' The ladder runs 5 units past the rest platform at E + Space.
                    Ladder_Top_Elev = E + Space + 5
                End If


                'create the platform
                Add_Platform = True
                ' A rest platform is added only when E + Space is at or below Top. When E + Space
                ' equals Top, this platform shares Top's elevation with the full platform added
                ' after the loop.
                If E + Space > Top Then Add_Platform = False Else Platform_Elev = E + Space
                If Add_Platform = True Then
                    If Int(CountLadder / 2) <> (CountLadder / 2) Then 'check if it is odd
                        Ladder_Orientation = Orientation
                        'find the angles that the platform should be between
                        Platform_Start_Angle = Orientation + System.Math.Round(+1.25 * (360 / (3.14159 * dia)), 0)

                        Platform_End_Angle = System.Math.Round(3 * (360 / (3.14159 * dia)), 0) + Platform_Start_Angle
                        Platform_Orientation = 3.5

                    Else
                        Ladder_Orientation = Orientation + Top_Platform
                        'find the angles that the platform should be between
                        Platform_Start_Angle = Orientation + 360 + System.Math.Round(-1.25 * (360 / (3.14159 * dia)), 0)

                        Platform_End_Angle = System.Math.Round(3 * (360 / (3.14159 * dia)), 0) + Platform_Start_Angle
                        Platform_Orientation = 3.5

                    End If

                    ' One subtraction brings the start back into range while Orientation is under
                    ' 360. The end moves with it, so end minus start keeps the 3-unit arc even
                    ' when the end stays above 360.
                    If Platform_Start_Angle > 360 Then 'adjust the angles for 0 to 360 reference
                        Platform_Start_Angle = Platform_Start_Angle - 360
                        Platform_End_Angle = Platform_End_Angle - 360
                    End If
                    Platform_Weight = Plat.Platform_Wt(Platform_Elev, Platform_Start_Angle, Platform_End_Angle, Platform_Orientation, dia, Nothing)

                    'save the platform data on the col
                    Form_Platform_Col.Add(Platform_Elev, Platform_Start_Angle, Platform_End_Angle, Platform_Weight, Platform_Orientation, 0, False)

                End If
                ' The Double arguments receive the text values converted back. If no row matches,
                ' they keep the values from the previous pass.
                GetWeightAndWindArea(Ladder_Type, Ladder_Weight, Ladder_Wind_Area)
                Form_Ladder_Col.Add(Ladder_Top_Elev, Ladder_Bottom_Elev, Ladder_Orientation, Ladder_Type, Ladder_Weight, Ladder_Wind_Area, False)
            Next

            'add 360 platform
            Platform_Elev = Top
            'find the angles that the platform should be between
            Platform_Start_Angle = 0
            Platform_End_Angle = 360
            Platform_Orientation = 3.5

            ' The diameter is looked up again at Top because the full platform's weight depends on
            ' the diameter at its own elevation.
            dia = Diameters.FindDia(Platform_Elev, Thicknesses, False)
            Platform_Weight = Plat.Platform_Wt(Platform_Elev, Platform_Start_Angle, Platform_End_Angle, Platform_Orientation, dia, Nothing)

            'save the platform data on the col
            Form_Platform_Col.Add(Platform_Elev, Platform_Start_Angle, Platform_End_Angle, Platform_Weight, Platform_Orientation, 0, False)

            Me.Close()
        Catch ex As Exception

            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


End Class
