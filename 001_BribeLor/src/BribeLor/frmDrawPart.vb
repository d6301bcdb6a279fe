' Draws one riser part in its own viewport: a baseplate, a structural flange or a guy lug, chosen
' by DrawIndex 1, 2 or 3. On load the form ticks the matching radio button, enables only the parts
' RiserData actually holds, applies the background colour and calls DrawPart.
' PartInitializeScrollBars turns the selected part's size into a scale in feet, and that scale
' sets the ranges of the dimension and text-size scroll bars. UpdateScrollBar redraws a flange or
' lug by index. Mouse actions label picked points, and background edits are copied back to
' RiserData and repainted in both viewports.
Option Explicit On
Option Infer Off

Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Eyeshot.Labels
Imports devDept.DxfReader
Imports devDept.Serialization
Imports System.Data.OleDb

Imports MecaLibrary.Module_Eyeshot

Imports MecaLibrary.Riser_BaseClasses
Imports MecaLibrary.Module_Guys
Imports BribeLor.Riser
Imports IxmeTo

Namespace BribeLor
Partial Public Class frmDrawPart
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    Public WithEvents btnPrintGraphics As System.Windows.Forms.Button
    Friend WithEvents PD As System.Drawing.Printing.PrintDocument
    Public WithEvents btnResetGraphics As System.Windows.Forms.Button

    Public Property Units_Form As String
    ''' <summary>
    ''' These three flags choose what OnViewportMouseAction does with a click. The code shown here
    ''' only reads them.
    ''' </summary>
    Dim _isBaseplateVisible As Boolean = False
    Dim _isGuyLugVisible As Boolean = False
    Dim _isStructureFlagVisible As Boolean = False
    Public Property RiserData As Riser.clsRiser = New Riser.clsRiser
    Public Property Elev_Max As Double
    Public Property Elev_Min As Double
    Public Property Elev_Adj As Double
    ''' <summary>
    ''' DrawIndex values are 1 for the baseplate, 2 for a structural flange and 3 for a guy lug. In
    ''' PartInitializeScrollBars, any value other than 1 or 2 takes the guy-lug branch.
    ''' </summary>
    Public Property DrawIndex As Integer

#End Region
#Region "Form"


    ''' <summary>
    ''' The plan range runs from the part scale to 48 times the scale. The elevation range has the
    ''' same maximum and half that minimum. So any plan value also fits the elevation bar when it is
    ''' copied across.
    ''' </summary>
    Private Sub OnScrollBarScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsPlanDim.Scroll
        Try
            hsElevDim.Value = hsPlanDim.Value
            DrawDimensions(True)
            PartViewport.Invalidate()
            PartViewport.Entities.Regen(Nothing)
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Public Sub PartInitializeScrollBars()
        Try
            ' HScrollBar1 holds a 1-based part number, so Index - 1 is the list position. G is
            ' looked up before the branch, whatever DrawIndex is.
            Dim Index As Integer = HScrollBar1.Value

            Dim G As clsGuySet = RiserData.Guys.GuySets(Index - 1)

            ' _partScale is the part's overall width in feet, which is inches divided by 12. For
            ' example, a baseplate OD of 36 gives 3.
            If DrawIndex = 1 Then
                _partScale = RiserData.Baseplate.OD / 12
            ElseIf DrawIndex = 2 Then
                With RiserData.StrucFlanges(Index - 1)
                    _partScale = .Dod / 12
                End With
            Else
                With G.GuyLug
                    If G.GuyLug.GuyLugType = "Double" Then
                        ' A double lug adds 2*(Hs+Bt) inches to the riser diameter found at the
                        ' guy elevation. For example, a 24 in diameter with Hs 4 and Bt 2 gives 2
                        ' + 12/12 = 3 ft.
                        _partScale = (RiserData.Diameters.FindDia(G.Elev, Nothing, False) / 12) + (2 * (.Hs + .Bt)) / 12
                    Else
                        _partScale = (RiserData.Diameters.FindDia(G.Elev, Nothing, False) / 12) + (.Rt1 + .A + .B) * 2 / 12
                    End If
                End With
            End If
            ' With a scale of 3 the plan bar gets minimum 3, maximum 144, small step 1.5, large
            ' step 6 and value 18. These Double results are converted to the Integer scroll-bar
            ' properties. Value is set only after Minimum and Maximum so that it falls inside the
            ' new range.
            hsPlanDim.Minimum = _partScale * 12 / 12
            hsPlanDim.Maximum = _partScale * 12 * 4
            hsPlanDim.SmallChange = _partScale * 0.5
            hsPlanDim.LargeChange = _partScale * 2
            hsPlanDim.Value = _partScale * 12 / 2

            hsElevDim.Minimum = _partScale * 12 / 24
            hsElevDim.Maximum = _partScale * 12 * 4
            hsElevDim.SmallChange = _partScale * 0.5
            hsElevDim.LargeChange = _partScale * 2
            hsElevDim.Value = _partScale * 12 / 2

            ' Text-height factors come from MecaLibrary interpolation on the part scale. Dimension
            ' text size is that factor multiplied by the scale.
            Dim LH_PlanText As Single = MecaLibrary.MecaFunctions.InterpolateFunc(0.03, 0.04, 15, _partScale, 2.7)
            Dim LH_ElevText As Single = MecaLibrary.MecaFunctions.InterpolateFunc(0.02, 0.03, 15, _partScale, 2.7)
            _dimensionScale = LH_PlanText * _partScale
            _dimensionDivisor = 100
            ' The slider stores the text size times _dimensionDivisor as an integer, and allows
            ' ten times smaller or larger. Reading it back then rounds the size to hundredths. For
            ' example, 0.123 is stored as 12 and read back as 0.12.
            hsPlanText.Minimum = _dimensionDivisor * _dimensionScale / 10
            hsPlanText.Maximum = _dimensionDivisor * _dimensionScale * 10
            hsPlanText.Value = _dimensionDivisor * _dimensionScale

            _dimensionScale = Val(hsPlanText.Value) / _dimensionDivisor

            _elevationScale = LH_ElevText * _partScale
            ' _elevationOffset acts as the same times-100 divisor for the elevation text slider.
            _elevationOffset = 100
            hsElevText.Minimum = _elevationOffset * _elevationScale / 10
            hsElevText.Maximum = _elevationOffset * _elevationScale * 10
            hsElevText.Value = _elevationOffset * _elevationScale

            _elevationScale = Val(hsElevText.Value) / _elevationOffset

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' The current colours are copied into RiserData.BackGroundColor so frmBackground edits that
    ''' object. The values are read back only after the modal dialog closes, and then both this
    ''' viewport and the main viewport are repainted.
    ''' </summary>
    Private Sub EditBackgroundColor()

        Try
            Dim Large_Background_Form As New frmBackground

            '--Get Data
            RiserData.BackGroundColor.ColorBackgroundTop = ColorBackgroundTop
            RiserData.BackGroundColor.ColorBackgroundBot = ColorBackgroundBot
            RiserData.BackGroundColor.ColorBackgroundInt = ColorBackgroundInt
            RiserData.BackGroundColor.ColorBackgroundIntPos = ColorBackgroundIntPos
            Large_Background_Form.LaunchForm(RiserData.BackGroundColor)
            Large_Background_Form.ShowDialog()

            '--Save new Changes
            ColorBackgroundTop = RiserData.BackGroundColor.ColorBackgroundTop
            ColorBackgroundBot = RiserData.BackGroundColor.ColorBackgroundBot
            ColorBackgroundInt = RiserData.BackGroundColor.ColorBackgroundInt
            ColorBackgroundIntPos = RiserData.BackGroundColor.ColorBackgroundIntPos
            SetBackgroundColor(PartViewport)
            SetBackgroundColor(Mainmenu.MainViewport)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New()
        Cancel = False
        InitializeComponent()
        ' The viewport is unlocked with the resource key straight after the controls are created,
        ' before anything draws into it.
        PartViewport.Unlock(My.Resources.Strings.ValretroKey)
    End Sub
    Public Sub BPDraw_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If DrawIndex = 1 Then
                rdBaseplate.Checked = True
            ElseIf DrawIndex = 3 Then
                rdGuyLug.Checked = True
            ElseIf DrawIndex = 2 Then
                rdStrucFlg.Checked = True
            End If
            ' The guy-lug option is hidden when there are no guys. Flanges need at least one
            ' entry, and a baseplate counts as present only when its Type is non-empty.
            If RiserData.Guys.NumGuys() = 0 Then
                rdGuyLug.Visible = False
            Else
                rdGuyLug.Visible = True
            End If
            If RiserData.StrucFlanges.Count > 0 Then
                rdStrucFlg.Enabled = True
            Else
                rdStrucFlg.Enabled = False
            End If
            If RiserData.Baseplate.Type <> "" Then
                rdBaseplate.Enabled = True
            Else
                rdBaseplate.Enabled = False
            End If
            SetBackgroundColor(PartViewport)
            DrawPart()
            ' After drawing, the layer for the part type just shown is stored in a form field.
            If DrawIndex = 1 Then
                _savedBaseplateLayer = LayerBaseplate
            ElseIf DrawIndex = 2 Then
                _partCount = LayerStrucFlg
            ElseIf DrawIndex = 3 Then
                _partIndex = LayerGuyLug
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Public Sub UpdateScrollBar(ByVal Index As Integer)
        ' Entities are cleared before the Try, so the viewport is empty even if drawing fails. A
        ' DrawIndex other than 2 or 3 leaves it empty.
        PartViewport.Entities.Clear()
        Try
            If DrawIndex = 2 Then
                RiserData.DrawStrucFlg(PartViewport, 0, True, True, Index, chkMate.Checked)
                ' Str puts a leading space before positive numbers, so the label reads " 2" for
                ' index 2.
                Label1.Text = "" & Str(Index)
            ElseIf DrawIndex = 3 Then
                ' Lugs whose type is "Double" use the double-lug drawing. Every other type is
                ' drawn as single.
                If RiserData.Guys.Lug_Type(Index) = "Double" Then
                    RiserData.DrawGuyLugDouble(PartViewport, 0, True, True, Index)
                Else
                    RiserData.DrawGuyLugSingle(PartViewport, 0, True, True, Index)
                End If
                Label1.Text = "" & Str(Index)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub OnViewportMouseAction(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Picking happens only when no zoom, pan or rotate action is active. Guy-lug mode
            ' labels the closest vertex found within a distance of 50 of the cursor. Flange mode
            ' labels the closest triangle point on the entity under the cursor.
            If PartViewport.ActionMode = actionType.None Then
                Dim vertex As Point3D = New Point3D
                If _isGuyLugVisible Then
                    Dim VertexIndex As Integer = PartViewport.FindClosestVertex(e.Location, 50, vertex)
                    If Not VertexIndex = -1 Then
                        ' The label shows the vertex coordinates, with its text offset by (0, 50)
                        ' from the point. The flange label below uses no offset.
                        PartViewport.Labels.Add(New LeaderAndText(vertex, vertex.ToString, New System.Drawing.Font(My.Resources.Strings.Label_Font, 8.25), Color.Black, New Vector2D(0, 50)))
                    End If
                ElseIf _isStructureFlagVisible Then
                    Dim entityIndex As Integer = PartViewport.GetEntityUnderMouseCursor(e.Location, True)
                    If Not entityIndex = -1 Then
                        Dim ent As Entity = PartViewport.Entities.Item(entityIndex)

                        Dim pt As Point3D = New Point3D
                        Dim triangleIndex As Integer
                        If PartViewport.FindClosestTriangle(ent, e.Location, pt, triangleIndex) > 0 Then
                            Dim Leader As New LeaderAndText(pt, pt.ToString, New System.Drawing.Font(My.Resources.Strings.Label_Font, 8.25), Color.Black, New Vector2D(0, 0))
                            PartViewport.Labels.Add(Leader)
                        End If
                    End If
                End If
                If _isBaseplateVisible Then
                    PartViewport.RotateCamera(e.Location)
                End If
                PartViewport.Invalidate()
            End If
            ' In baseplate mode the rotate-face button is unchecked after every mouse action, even
            ' one that happens while an action mode is active.
            If _isBaseplateVisible Then tbRotateFace.Checked = False

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

End Class

End Namespace
