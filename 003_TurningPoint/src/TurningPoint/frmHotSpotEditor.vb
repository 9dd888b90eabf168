' Edits a hot-spot question's answer areas over its image and, when opened from the session
' editor, draws participants' point responses on that image. The constructor loads the image and
' the first area group into the canvas; in session-editor mode it also fills the participant combo
' box and renders a results overlay. The selected combo entry sets selectedParticipants, which
' both the overlay and the hover lookup read. Save writes the canvas areas, and the image outside
' session-editor mode, back to the question and rescores it. Hovering finds the nearest response
' and shows its name after a timer tick.
Imports Turning.TTSessionLibrary

Imports TTUI

Namespace TurningPoint
Partial Public Class frmHotSpotEditor

    Private _question As HotSpotQuestion = Nothing
    Private _participants As List(Of TTParticipant)
    ''' <summary>
    ''' Holds either the whole sorted participant list or a single chosen participant.
    ''' </summary>
    Private selectedParticipants As List(Of TTParticipant)
    Private fromSessionEditor As Boolean
    Private baseImage As Image
    ''' <summary>
    ''' Remembered so that hovering near the same response only moves the label and does not restart
    ''' the timer.
    ''' </summary>
    Private lastClosest As TTParticipant

    Public Sub New(question As HotSpotQuestion, fromSessionEditor As Boolean, Optional participants As List(Of TTParticipant) = Nothing)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call
        Me.KeyPreview = True

        'Init the form with the existing question data

        Me.fromSessionEditor = fromSessionEditor

        Me._question = question

        baseImage = question.LoadHotSpotImage()

        ' The image can be replaced only outside the session editor, and the participant filter
        ' exists only inside it.
        Me.btnChangeImage.Visible = Not fromSessionEditor
        Me.cboParticipant.Visible = fromSessionEditor

        Dim hsArea As HotSpotGroup = Nothing
        ' Only the first area group is loaded into the canvas; Save clears Areas and writes back
        ' at most the canvas group, so any other groups are dropped.
        If Me._question.Areas IsNot Nothing AndAlso Me._question.Areas.Count > 0 Then
            hsArea = Me._question.Areas.Item(0)
        End If

        Me.hotSpotCanvas.LoadData(Me.baseImage, hsArea)

        If fromSessionEditor Then
            ' Copies of the passed list; in this mode participants must not be Nothing, because
            ' the List constructor throws on a null collection.
            Me._participants = New List(Of TTParticipant)(participants)

            Me.selectedParticipants = New List(Of TTParticipant)(participants)

            ' Index 0 stands for everyone; the SelectedIndexChanged handler tests the index, not
            ' this Nothing value.
            Me.cboParticipant.Items.Add(New DictionaryEntry("All Participants", Nothing))

            Me._participants.Sort()

            For Each participant In Me._participants
                Me.cboParticipant.Items.Add(New DictionaryEntry(participant.DisplayName, participant))
            Next
            Me.cboParticipant.DisplayMember = "key"
            Me.cboParticipant.ValueMember = "value"

            ' Moving from -1 to 0 raises SelectedIndexChanged, which points selectedParticipants
            ' at the sorted list and renders; the call below renders again.
            Me.cboParticipant.SelectedIndex = 0


            Me.UpdateImage()

        End If
    End Sub

    Private Sub UpdateImage()
        Dim image = GenerateHotSpotResultImage(Me.baseImage, Me._question, Me.selectedParticipants)

        Me.hotSpotCanvas.UpdateImage(image)
    End Sub

    ''' <summary>
    ''' Plots every point response in the results as an "other" point with no correct areas, draws
    ''' the chart at the source image's size, and merges it over that image.
    ''' </summary>
    Protected Shared Function GenerateHotSpotResultImage(sourceImage As Image, question As HotSpotQuestion, participants As List(Of TTParticipant)) As Image
        Dim resultsInfo As TTResults = question.GetResults(participants)

        Dim chartgen As New TTChartEngine.TTChartGenerator
        chartgen.UsingScale = False

        chartgen.correctAreas = New List(Of System.Drawing.RectangleF)

        Dim correctPoints As New List(Of PointF)

        For Each result As TTResult In resultsInfo.Results

            'Show the correct points
            For Each psrResponse As PointResponse In result.PointResponses
                correctPoints.Add(psrResponse.InnerPoint)
            Next
        Next

        chartgen.correctPoints = New List(Of PointF)
        chartgen.incorrectPoints = New List(Of PointF)
        chartgen.otherPoints = New List(Of PointF)

        For Each result As TTResult In resultsInfo.Results
            For Each psrResponse As PointResponse In result.PointResponses
                chartgen.otherPoints.Add(psrResponse.InnerPoint)
            Next
        Next

        Dim image = chartgen.GenerateImage(Nothing, New System.Drawing.Size(sourceImage.Width, sourceImage.Height), 1000) 'use 1000 to emulate percentages
        Return chartgen.MergeImages(sourceImage, image)
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Set before Close so the caller reads OK.
        Me.DialogResult = DialogResult.OK

        'Only save the image if we can change it
        If Not fromSessionEditor Then
            Me._question.SaveHotSpotImage(Me.hotSpotCanvas.HotSpotImage)
        End If

        ' If the canvas has no shapes, the question ends up with no areas at all.
        Me._question.Areas.Clear()
        If Me.hotSpotCanvas.Areas.Shapes.Count > 0 Then
            Me._question.Areas.Add(Me.hotSpotCanvas.Areas)
        End If

        ' Rescores so the stored responses are graded against the new areas.
        Me._question.Score()

        Me.Close()
    End Sub

    Private Sub btnChangeImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeImage.Click
        Dim hotspotImage = PromptForImage(Me)
        If hotspotImage IsNot Nothing Then
            ' A new image loads with no areas, so existing spots are cleared from the canvas.
            Me.hotSpotCanvas.LoadData(hotspotImage, Nothing)
        End If
    End Sub


    ''' <summary>
    ''' Returns Nothing when the user cancels, when loading or compressing fails, or when a JPEG
    ''' result is too large.
    ''' </summary>
    Public Shared Function PromptForImage(parent As IWin32Window) As Image
        Dim returnImage As Image = Nothing
        Dim opnFile As New OpenFileDialog()

        opnFile.Filter = HotSpotQuestion.IMAGE_FILTER
        opnFile.Multiselect = False
        opnFile.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyPictures)
        opnFile.FilterIndex = 0
        opnFile.RestoreDirectory = True
        opnFile.CheckFileExists = True

        If opnFile.ShowDialog(parent) = Windows.Forms.DialogResult.OK Then
            Dim file As New System.IO.FileInfo(opnFile.FileName)

            Try
                returnImage = HotSpotQuestion.CompressImage(New Bitmap(opnFile.FileName))

                ' The size limit is checked against the file's length on disk, and only when the
                ' compressed image is JPEG.
                If returnImage.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Jpeg) AndAlso file.Length > HotSpotQuestion.MAX_HOTSPOT_IMAGE_SIZE Then
                    TTMsgBox.ShowForm(My.Resources.Localization.HotSpotImageFailure_Size, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                    returnImage = Nothing
                End If
            Catch ex As Exception
                ' Any load or compression error is shown to the user and yields Nothing.
                returnImage = Nothing
                TTMsgBox.ShowForm(ex.Message, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            End Try
        End If

        Return returnImage
    End Function

    Private Sub btnAddSpot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSpot.Click
        hotSpotCanvas.InsertArea()
    End Sub

    Private Sub btnClearSpots_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSpots.Click
        Me.hotSpotCanvas.Areas = Nothing
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Splits keyData into the key code and modifier flags; returning True when the canvas
        ' consumes the key keeps the form from handling it as navigation.
        If Me.hotSpotCanvas.HandleKeyDown(Me, keyData And Keys.KeyCode, (keyData And Keys.Shift) <> 0, (keyData And Keys.Control) <> 0, (keyData And Keys.Alt) <> 0) Then
            Return True
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function

    Private Sub frmHotSpotEditor_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Because KeyPreview is on, keys that reach KeyDown are also offered to the canvas.
        e.Handled = Me.hotSpotCanvas.HandleKeyDown(sender, e.KeyCode, e.Shift, e.Control, e.Alt)
    End Sub

    Private Sub cboParticipant_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboParticipant.SelectedIndexChanged
        If Me.cboParticipant.SelectedIndex = 0 Then
            Me.selectedParticipants = Me._participants
        Else
            Me.selectedParticipants = New List(Of TTParticipant)

            ' SelectedItem is the DictionaryEntry added in the constructor, so its value is the
            ' participant.
            Me.selectedParticipants.Add(Me.cboParticipant.SelectedItem.value)
        End If

        Me.UpdateImage()
    End Sub

    Private Sub hotSpotCanvas_Hover(sender As Object, e As HotSpotCanvas.HSCanvas.HoverEventArgs) Handles hotSpotCanvas.Hover
        ' Outside session-editor mode there are no participants, so hovering does nothing.
        If Me._participants Is Nothing OrElse Me._participants.Count = 0 Then Return

        Try

            Dim closest = Me.FindClosestResponse(e.point)
            ' This branch is also taken when both are Nothing, which only moves the hidden label.
            If closest Is Me.lastClosest Then
                Me.PositionToolTip()
            ElseIf closest IsNot Nothing Then
                Me.lastClosest = closest
                Me.PositionToolTip()
                lblCurrent.Text = closest.DisplayName
                ' The label appears on the next timer tick rather than at once.
                toolTipTimer.Start()
            Else
                Me.lastClosest = Nothing
                toolTipTimer.Stop()
                lblCurrent.Visible = False
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Places the label 18 pixels below the cursor and centres it horizontally, clamped to the
    ''' form. With the cursor at x=470, a label 80 wide and a form 500 wide: 470-40=430, and
    ''' 430+80=510 exceeds 500, so x becomes 420.
    ''' </summary>
    Private Sub PositionToolTip()
        Dim pnt As Point = Me.PointToClient(Cursor.Position)
        pnt.Y = pnt.Y + 18
        pnt.X = pnt.X - lblCurrent.Width / 2
        If pnt.X < 0 Then
            pnt.X = 0
        ElseIf pnt.X + lblCurrent.Width > Me.Width Then
            pnt.X = pnt.X - ((pnt.X + lblCurrent.Width) - Me.Width)
        End If
        lblCurrent.Location = pnt
    End Sub

    Private Function FindClosestResponse(point As PointF) As TTParticipant
        Dim participant As TTParticipant = Nothing
        ' Only responses strictly closer than 0.015 qualify, and each closer one lowers the bound.
        ' For distances 0.02, 0.01 and 0.012, the response at 0.01 wins.
        Dim longest As Double = 0.015

        For Each part As TTParticipant In Me.selectedParticipants
            ' Participants with no response to this question are skipped.
            Dim response = DirectCast(part.Responses(Me._question.Key), HotSpotResponse)
            If response IsNot Nothing Then
                Dim distance As Double = Math.Sqrt(Math.Pow(response.PointResponse.InnerPoint.X - point.X, 2) + Math.Pow(response.PointResponse.InnerPoint.Y - point.Y, 2))

                If distance < longest Then
                    ' Returns the responder's participant, not the loop variable.
                    participant = response.Responder.Participant
                    longest = distance
                End If
            End If
        Next

        Return participant
    End Function

    Private Sub toolTipTimer_Tick(sender As Object, e As EventArgs) Handles toolTipTimer.Tick
        ' Stops after one tick, so the label appears once per new hover target.
        lblCurrent.Visible = True
        toolTipTimer.Stop()
    End Sub
End Class
End Namespace
