' Shows a board photo in a scrollable, zoomable picture box and lets the user mark, for each named
' component, a first area and an optional second area on it, then shows test progress and results
' for those components. All component data lives in the single compTestPoints object p as parallel
' arrays indexed by component, with numOfComponents counting the used slots and compIndxToDisplay
' choosing the current one; saveTestPoints and loadTestPoints store and restore that object. Every
' redraw clones backupImg, the unmarked photo set by LoadPCBImageTemplate, into tmpImg and the
' picture boxes and paints on the clones, so LoadPCBImageTemplate must run before any drawing or
' removal. Mouse handlers build a draft rectangle in p.compRect only while editMode is nonzero,
' and the accept buttons copy it into the current component. ComponentTestForm drives tests
' through the public message, status and pause methods.
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Public Class frmGraphicInterface
    ''' <summary>
    ''' Set True only by the stop button; this form never sets it back to False.
    ''' </summary>
    Public isStopTest As Boolean = False
    ''' <summary>
    ''' Working copy of the photo, replaced on each redraw; after LoadPCBImageTemplate it is also
    ''' the object shown in picZoomOut, and after a left press the one shown in picPcbIm.
    ''' </summary>
    Dim tmpImg As Image = Nothing
    ''' <summary>
    ''' Unmarked photo that every redraw clones; only LoadPCBImageTemplate replaces it, and it is
    ''' Nothing until then.
    ''' </summary>
    Dim backupImg As Image = Nothing
    ''' <summary>
    ''' True between a left press and its release in edit mode; MouseMove grows the draft rectangle
    ''' only while it is set.
    ''' </summary>
    Dim mouseDown As Boolean = False
    Dim markingComponents As Boolean = False

    ''' <summary>
    ''' Set by a left press in edit mode; the accept buttons ignore clicks until it is True.
    ''' </summary>
    Public newOutline As Boolean = False
    ''' <summary>
    ''' Set once a drawn area has been accepted as a component's first area.
    ''' </summary>
    Public newOutlineSet As Boolean = False
    ''' <summary>
    ''' Mouse position, in picture box pixels, where a right-button drag began.
    ''' </summary>
    Dim m_PanStartPoint As New Point
    ''' <summary>
    ''' All component data: names, areas, saved scroll and zoom, test status and the draft
    ''' rectangle; this is the object written and read by saveTestPoints and loadTestPoints.
    ''' </summary>
    Dim p As New compTestPoints
    ''' <summary>
    ''' Path of the last loaded photo; SavePCBImageTemplate skips writing to this same path.
    ''' </summary>
    Dim imageFileName As String = Nothing
    ''' <summary>
    ''' Last mouse position converted to unzoomed photo pixels; MouseDown starts the draft rectangle
    ''' here.
    ''' </summary>
    Dim mousePos As Point
    ''' <summary>
    ''' 0 turns off drawing with the left button and any other value turns it on; the accept buttons
    ''' set 1 after a first area and 2 after a second.
    ''' </summary>
    Public editMode As Integer = 0

    Dim YELLOW_SOLID As Color = Color.FromArgb(255, 255, 100, 0)
    Dim ORANGE_SOLID As Color = Color.FromArgb(255, 255, 200, 0)
    Dim RED_SOLID As Color = Color.FromArgb(255, 255, 0, 0)
    Dim GREEN_SOLID As Color = Color.FromArgb(255, 0, 255, 0)

    ''' <summary>
    ''' Alpha of 100 or 150 out of 255, so the photo stays visible under the filled areas.
    ''' </summary>
    Dim YELLOW_OPQ As Color = Color.FromArgb(100, 255, 100, 0)
    Dim ORANGE_OPQ As Color = Color.FromArgb(100, 255, 200, 0)
    Dim RED_OPQ As Color = Color.FromArgb(150, 255, 0, 0)
    Dim GREEN_OPQ As Color = Color.FromArgb(100, 0, 255, 0)

    ''' <summary>
    ''' Captured in Load so SetFormColor can restore the starting background.
    ''' </summary>
    Dim defaultBgColor As Color

    Private Sub frmGraphicInterface_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Starts the view scrolled 255 pixels to the right.
            panPboxHolder.AutoScrollPosition = New Point(255, 0)
            mouseDown = False
            p.numOfComponents = 0
            p.compIndxToDisplay = 0
            mousePos = New Point(0, 0)
            ' Creates the placeholder component "?" so index 0 exists and the per-component arrays
            ' are sized before any mouse or zoom event reads them.
            AddReference("?")

            defaultBgColor = Me.BackColor

        Catch ex As Exception
            MsgBox("E1")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a component by name by shifting every later entry of each parallel array down one
    ''' place, then shows the bare photo; returns False when the name is not found. Example: with
    ''' components A, B and C, removing B copies C into index 1 and numOfComponents drops to 2; the
    ''' old last slot keeps stale data but lies beyond the count.
    ''' </summary>
    Public Function removeComponentReference(cRef As String) As Boolean
        Dim iRemoved As Integer = FindReference(cRef)
        If iRemoved = -1 Then
            removeComponentReference = False
            Exit Function
        End If
        If p.numOfComponents = 0 Then
            removeComponentReference = False
            Exit Function
        End If

        If (iRemoved < p.numOfComponents - 1) Then
            For i = iRemoved To p.numOfComponents - 2
                p.componentAreaRect(i) = p.componentAreaRect(i + 1)
                p.componentSecondAreaRect(i) = p.componentSecondAreaRect(i + 1)
                p.componentReference(i) = p.componentReference(i + 1)
                p.scrollValue(i) = p.scrollValue(i + 1)
                p.scrollSecondValue(i) = p.scrollSecondValue(i + 1)
                p.zoomValue(i) = p.zoomValue(i + 1)
                p.testStatus(i) = p.testStatus(i + 1)
            Next
        End If
        p.numOfComponents = p.numOfComponents - 1
        ' The displayed index steps back by one when it is at or after the removed one, so it
        ' stays on the same component, or goes to the one before the removed one as the grid
        ' does, and never goes below 0.
        If p.compIndxToDisplay >= iRemoved And p.compIndxToDisplay > 0 Then
            p.compIndxToDisplay = p.compIndxToDisplay - 1
        End If
        ' backupImg must already hold a photo from LoadPCBImageTemplate. There is no Try here, so
        ' an exception reaches the caller.
        Dim replaced() As Image = {tmpImg, picPcbIm.Image, picZoomOut.Image}
        tmpImg = backupImg.Clone()
        picPcbIm.Image = backupImg.Clone()
        ReleaseImages(replaced)
        picPcbIm.Refresh()
        removeComponentReference = True
    End Function

    ''' <summary>
    ''' Only stores the name for a later addCurrentComponentReference call and does not add a
    ''' component itself; when the name is already in use it stores nothing and returns False.
    ''' </summary>
    Public Function setCurrentComponentReference(cRef As String) As Boolean
        Dim existentComponent As Integer = FindReference(cRef)
        If (existentComponent >= 0) Then
            setCurrentComponentReference = False
            Exit Function
        End If
        p.currentComponentReference = cRef
        setCurrentComponentReference = True
    End Function

    ''' <summary>
    ''' Makes the named component current without redrawing; an unknown name returns False and
    ''' leaves the selection as it was.
    ''' </summary>
    Public Function selectComponentToDisplay(cRef As String) As Boolean
        Dim component As Integer = FindReference(cRef)
        If component = -1 Then
            selectComponentToDisplay = False
            Exit Function
        End If
        p.compIndxToDisplay = component
        selectComponentToDisplay = True
    End Function

    ''' <summary>
    ''' Linear search of the used slots with String.Equals, so the match is ordinal and
    ''' case-sensitive; returns the first matching index or -1. compRef must not be Nothing, as
    ''' Equals is called on it.
    ''' </summary>
    Public Function FindReference(compRef As String) As Integer
        Dim foundRef As Integer = -1
        For i = 0 To p.numOfComponents - 1
            If compRef.Equals(p.componentReference(i)) Then
                foundRef = i
                Exit For
            End If
        Next
        FindReference = foundRef
    End Function

    ''' <summary>
    ''' Renames the first component with that name and makes it current, returning its index, or
    ''' returns -1 with no change. The new name is not checked against existing ones, so two
    ''' components can share a name, and FindReference then finds only the first.
    ''' </summary>
    Public Function RenameReference(compRef As String, newCompRef As String) As Integer
        Dim foundRef As Integer = -1
        For i = 0 To p.numOfComponents - 1
            If compRef.Equals(p.componentReference(i)) Then
                p.componentReference(i) = newCompRef
                foundRef = i
                p.compIndxToDisplay = i
                Exit For
            End If
        Next
        RenameReference = foundRef
    End Function

    ''' <summary>
    ''' Overwrites the name of the current component with no search or duplicate check and returns
    ''' the current index.
    ''' </summary>
    Public Function RenameCurrentReference(compRef As String) As Integer
        p.componentReference(p.compIndxToDisplay) = compRef
        RenameCurrentReference = p.compIndxToDisplay
    End Function

    ''' <summary>
    ''' Selects the component when the name exists, otherwise appends it; either way returns the
    ''' index that is now current. Appending clears every component's test status through
    ''' addCurrentComponentReference.
    ''' </summary>
    Public Function AddReference(compRef As String) As Integer
        Dim foundRef As Integer = -1
        For i = 0 To p.numOfComponents - 1
            If compRef.Equals(p.componentReference(i)) Then
                p.compIndxToDisplay = i
                foundRef = i
                AddReference = foundRef
                Exit Function
            End If
        Next
        p.currentComponentReference = compRef
        addCurrentComponentReference()
        AddReference = p.compIndxToDisplay
    End Function

    ''' <summary>
    ''' Appends p.currentComponentReference as a new component and makes it current. Each array is
    ''' resized to upper bound numOfComponents, which in Visual Basic gives one slot more than the
    ''' count. Example: going from 0 to 1 component gives arrays of two elements, with the new entry
    ''' at index 0. The new entry starts with empty areas, zoom 1 and the present scroll position.
    ''' </summary>
    Public Sub addCurrentComponentReference()
        p.numOfComponents = p.numOfComponents + 1
        ReDim Preserve p.componentAreaRect(p.numOfComponents)
        ReDim Preserve p.componentSecondAreaRect(p.numOfComponents)
        ReDim Preserve p.componentReference(p.numOfComponents)
        ReDim Preserve p.scrollValue(p.numOfComponents)
        ReDim Preserve p.scrollSecondValue(p.numOfComponents)
        ReDim Preserve p.zoomValue(p.numOfComponents)
        ReDim Preserve p.testStatus(p.numOfComponents)
        p.compIndxToDisplay = p.numOfComponents - 1
        p.componentAreaRect(p.numOfComponents - 1) = New Rectangle
        p.componentSecondAreaRect(p.numOfComponents - 1) = New Rectangle
        p.componentReference(p.numOfComponents - 1) = p.currentComponentReference
        p.scrollValue(p.numOfComponents - 1) = panPboxHolder.AutoScrollPosition
        p.scrollSecondValue(p.numOfComponents - 1) = panPboxHolder.AutoScrollPosition
        p.zoomValue(p.numOfComponents - 1) = 1

        ' Clears the draft rectangle so SetFirstTp cannot accept an area drawn for the previous
        ' component.
        p.compRect = New Rectangle
        ' Adding a component resets the status of all components, not only the new one.
        clearTestStatus()
    End Sub

    ''' <summary>
    ''' Drops the first-area selection and disables the second-area button, so SetSecondTp does
    ''' nothing until a first area is accepted again.
    ''' </summary>
    Public Function clearTestpointsSelection() As Boolean
        p.compSelected = False
        btAddSecondTestPoint.Enabled = False
    End Function

    Public Function isTestpointsSelected() As Boolean
        isTestpointsSelected = p.compSelected
    End Function

    ''' <summary>
    ''' Copies the draft rectangle into the current component's first area, together with the
    ''' present scroll position, which drawAllSelectedComponents later restores. An empty draft,
    ''' meaning nothing has been drawn since the last add, is ignored.
    ''' </summary>
    Public Sub SetFirstTp()
        If p.compRect = New Rectangle Then
        Else
            p.compSelected = True
            p.componentAreaRect(p.compIndxToDisplay) = p.compRect
            p.scrollValue(p.compIndxToDisplay) = panPboxHolder.AutoScrollPosition
            drawComponentToDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Stores the draft rectangle as the current component's second area; ignored when nothing is
    ''' drawn or no first area has been accepted since clearTestpointsSelection.
    ''' </summary>
    Public Sub SetSecondTp()
        If p.compRect = New Rectangle Or Not p.compSelected Then
        Else
            p.componentSecondAreaRect(p.compIndxToDisplay) = p.compRect
            p.scrollSecondValue(p.compIndxToDisplay) = panPboxHolder.AutoScrollPosition
            drawComponentToDisplay()
        End If

    End Sub
    ''' <summary>
    ''' Redraws only the current component on fresh photo clones in both picture boxes. The first
    ''' area is filled orange with its name and gets a cross on the zoom-out view through its
    ''' centre; the second area is outlined and filled yellow and gets its own cross. Empty areas
    ''' are skipped. An exception ends the drawing, but both boxes are still refreshed.
    ''' </summary>
    Public Sub drawComponentToDisplay()
        Try
            Dim replaced() As Image = {tmpImg, picPcbIm.Image, picZoomOut.Image}
            tmpImg = backupImg.Clone()
            picPcbIm.Image = backupImg.Clone
            picZoomOut.Image = backupImg.Clone
            ' All three old images have been replaced by this point, so ReleaseImages disposes
            ' each of them.
            ReleaseImages(replaced)
            If p.componentAreaRect(p.compIndxToDisplay) <> New Rectangle Then
                DrawFilledRect(picPcbIm.Image, p.componentAreaRect(p.compIndxToDisplay), ORANGE_OPQ)
                DrawReference(picPcbIm.Image, p.componentAreaRect(p.compIndxToDisplay), p.componentReference(p.compIndxToDisplay), Color.FromArgb(255, 255, 255, 255))
                DrawCross(picZoomOut.Image, p.componentAreaRect(p.compIndxToDisplay), ORANGE_SOLID, ORANGE_SOLID)
            End If
            If p.componentSecondAreaRect(p.compIndxToDisplay) <> New Rectangle Then
                DrawRect(picPcbIm.Image, p.componentSecondAreaRect(p.compIndxToDisplay), YELLOW_SOLID, YELLOW_SOLID)
                DrawFilledRect(picPcbIm.Image, p.componentSecondAreaRect(p.compIndxToDisplay), YELLOW_OPQ)
                DrawCross(picZoomOut.Image, p.componentSecondAreaRect(p.compIndxToDisplay), YELLOW_SOLID, YELLOW_SOLID)
            End If
        Catch ex As Exception
        End Try
        picPcbIm.Refresh()
        picZoomOut.Refresh()
    End Sub

    ''' <summary>
    ''' Outlines every component's areas on a fresh clone of the photo and draws crosses on the
    ''' zoom-out view. picZoomOut keeps its current image here, so the new marks are drawn on top of
    ''' what it already shows.
    ''' </summary>
    Public Sub drawComponents()
        Try
            Dim replaced() As Image = {tmpImg, picPcbIm.Image, picZoomOut.Image}
            tmpImg = backupImg.Clone()
            picPcbIm.Image = backupImg.Clone
            ReleaseImages(replaced)
            If p.numOfComponents = 0 Then
                Exit Sub
            End If
            For i = 0 To p.numOfComponents - 1
                DrawRect(picPcbIm.Image, p.componentAreaRect(i), ORANGE_SOLID, ORANGE_SOLID)
                DrawReference(picPcbIm.Image, p.componentAreaRect(i), p.componentReference(i), Color.FromArgb(255, 255, 255, 255))
                DrawRect(picZoomOut.Image, p.componentAreaRect(i), ORANGE_SOLID, ORANGE_SOLID)
                DrawCross(picZoomOut.Image, p.componentAreaRect(i), ORANGE_SOLID, ORANGE_SOLID)
                If p.componentSecondAreaRect(i) <> New Rectangle Then
                    DrawRect(picPcbIm.Image, p.componentSecondAreaRect(i), YELLOW_SOLID, YELLOW_SOLID)
                    DrawCross(picZoomOut.Image, p.componentSecondAreaRect(i), YELLOW_SOLID, YELLOW_SOLID)
                    DrawCross(picZoomOut.Image, p.componentSecondAreaRect(i), YELLOW_SOLID, YELLOW_SOLID)
                End If
            Next
        Catch ex As Exception
        End Try
        picPcbIm.Refresh()
        picZoomOut.Refresh()
    End Sub

    ''' <summary>
    ''' Redraws every component filled by its test status, with outlines and crosses only for the
    ''' current one, at the present zoom and scroll. fillCol and sfillCol carry over between
    ''' iterations, so a status other than 0, 1 or 2 gets the previous component's colours.
    ''' </summary>
    Public Sub drawAllComponents()
        Dim fillCol, sfillCol As Color

        Try
            Dim replaced() As Image = {tmpImg, picPcbIm.Image, picZoomOut.Image}
            tmpImg = backupImg.Clone()
            picPcbIm.Image = backupImg.Clone
            ReleaseImages(replaced)
            If p.numOfComponents = 0 Then
                Exit Sub
            End If
            For i = 0 To p.numOfComponents - 1
                ' Status 0 is untested and drawn orange and yellow, 1 is drawn red and 2 green;
                ' SetTestStatus sets 1 and 2.
                Select Case p.testStatus(i)
                    Case 0
                        fillCol = ORANGE_OPQ
                        sfillCol = YELLOW_OPQ
                    Case 1
                        fillCol = RED_OPQ
                        sfillCol = RED_OPQ
                    Case 2
                        fillCol = GREEN_OPQ
                        sfillCol = GREEN_OPQ
                End Select
                DrawFilledRect(picPcbIm.Image, p.componentAreaRect(i), fillCol)
                DrawReference(picPcbIm.Image, p.componentAreaRect(i), p.componentReference(i), Color.FromArgb(255, 255, 255, 255))
                If p.componentSecondAreaRect(i) <> New Rectangle Then
                    DrawFilledRect(picPcbIm.Image, p.componentSecondAreaRect(i), sfillCol)
                End If
                If p.compIndxToDisplay = i Then
                    DrawRect(picPcbIm.Image, p.componentAreaRect(i), ORANGE_SOLID, ORANGE_SOLID)
                    DrawRect(picZoomOut.Image, p.componentAreaRect(i), ORANGE_SOLID, ORANGE_SOLID)
                    DrawCross(picZoomOut.Image, p.componentAreaRect(i), ORANGE_SOLID, ORANGE_SOLID)
                    If p.componentSecondAreaRect(i) <> New Rectangle Then
                        DrawRect(picPcbIm.Image, p.componentSecondAreaRect(i), YELLOW_SOLID, YELLOW_SOLID)
                        DrawCross(picZoomOut.Image, p.componentSecondAreaRect(i), YELLOW_SOLID, YELLOW_SOLID)
                        DrawCross(picZoomOut.Image, p.componentSecondAreaRect(i), YELLOW_SOLID, YELLOW_SOLID)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
        picPcbIm.Refresh()
        picZoomOut.Refresh()
    End Sub
    ''' <summary>
    ''' Works like drawAllComponents, but it first restores the zoom and scroll saved for the
    ''' current component and also writes the name inside the second area. Both picture boxes get
    ''' fresh clones.
    ''' </summary>
    Public Sub drawAllSelectedComponents()
        Dim fillCol As Color = ORANGE_OPQ
        Dim sfillCol As Color = YELLOW_OPQ
        Dim p1 As Point
        Try
            Dim replaced() As Image = {tmpImg, picPcbIm.Image, picZoomOut.Image}
            tmpImg = backupImg.Clone()
            picPcbIm.Image = backupImg.Clone
            picZoomOut.Image = backupImg.Clone
            ReleaseImages(replaced)
            If p.numOfComponents = 0 Then
                Exit Sub
            End If

            ' AutoScrollPosition reads back as negative offsets but is set with positive ones, so
            ' the saved value is negated: a saved (-300, -120) scrolls back to (300, 120).
            p1 = p.scrollValue(p.compIndxToDisplay)
            p1.X = -p1.X
            p1.Y = -p1.Y

            ' The picture box is resized before scrolling so the panel's scroll range already
            ' reaches the restored position.
            picPcbIm.Size = New Size(p.picWidth * p.zoomValue(p.compIndxToDisplay), p.picHeight * p.zoomValue(p.compIndxToDisplay))
            panPboxHolder.AutoScrollPosition = p1

            For i = 0 To p.numOfComponents - 1
                Select Case p.testStatus(i)
                    Case 0
                        fillCol = ORANGE_OPQ
                        sfillCol = YELLOW_OPQ
                    Case 1
                        fillCol = RED_OPQ
                        sfillCol = RED_OPQ
                    Case 2
                        fillCol = GREEN_OPQ
                        sfillCol = GREEN_OPQ
                End Select
                DrawFilledRect(picPcbIm.Image, p.componentAreaRect(i), fillCol)
                DrawReference(picPcbIm.Image, p.componentAreaRect(i), p.componentReference(i), Color.FromArgb(255, 255, 255, 255))
                If p.componentSecondAreaRect(i) <> New Rectangle Then
                    DrawFilledRect(picPcbIm.Image, p.componentSecondAreaRect(i), sfillCol)
                    DrawReference(picPcbIm.Image, p.componentSecondAreaRect(i), p.componentReference(i), Color.FromArgb(255, 255, 255, 255))
                End If
                If p.compIndxToDisplay = i Then
                    DrawRect(picPcbIm.Image, p.componentAreaRect(i), ORANGE_SOLID, ORANGE_SOLID)
                    DrawRect(picZoomOut.Image, p.componentAreaRect(i), ORANGE_SOLID, ORANGE_SOLID)
                    DrawCross(picZoomOut.Image, p.componentAreaRect(i), ORANGE_SOLID, ORANGE_SOLID)

                    If p.componentSecondAreaRect(i) <> New Rectangle Then
                        DrawRect(picPcbIm.Image, p.componentSecondAreaRect(i), YELLOW_SOLID, YELLOW_SOLID)
                        DrawCross(picZoomOut.Image, p.componentSecondAreaRect(i), YELLOW_SOLID, YELLOW_SOLID)
                        DrawCross(picZoomOut.Image, p.componentSecondAreaRect(i), YELLOW_SOLID, YELLOW_SOLID)
                    End If
                End If
            Next
            ' These refreshes are inside the Try, so after an exception neither box is refreshed.
            picPcbIm.Refresh()
            picZoomOut.Refresh()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads a photo and starts a new set of components that holds only the placeholder "?". The
    ''' file image is copied into a new Bitmap. backupImg and picPcbIm get separate clones, while
    ''' picZoomOut shows tmpImg itself. The picture box takes the photo's pixel size, which is
    ''' stored as picWidth and picHeight, the base size that zoom multiplies. On any failure a
    ''' message is shown and the later steps are skipped.
    ''' </summary>
    Public Sub LoadPCBImageTemplate(pcbImFile As String)
        Try
            Dim replaced() As Image = {tmpImg, backupImg, picPcbIm.Image, picZoomOut.Image}
            tmpImg = New Bitmap(Image.FromFile(pcbImFile))
            backupImg = tmpImg.Clone
            picPcbIm.Image = tmpImg.Clone
            picPcbIm.Size = tmpImg.Size
            picZoomOut.Image = tmpImg
            ReleaseImages(replaced)
            p.picWidth = picPcbIm.Width
            p.picHeight = picPcbIm.Height
            p.compIndxToDisplay = 0
            ReDim p.zoomValue(1)
            p.zoomValue(p.compIndxToDisplay) = 1
            mouseDown = False
            ' The other arrays keep their old contents, but AddReference overwrites slot 0 and the
            ' count of 1 hides the rest.
            p.numOfComponents = 0
            p.compIndxToDisplay = 0
            mousePos = New Point(0, 0)
            AddReference("?")
            clearTestStatus()
            imageFileName = pcbImFile
        Catch ex As Exception
            MsgBox("Can't load image")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the current working image to the given path unless it is the path the photo was
    ''' loaded from; there is no Try, so write errors reach the caller.
    ''' </summary>
    Public Sub SavePCBImageTemplate(pcbImFile As String)
        If imageFileName <> pcbImFile Then tmpImg.Save(pcbImFile)
    End Sub

    ''' <summary>
    ''' Zooms the current component's view by a factor of 1.5, inward when zm is 1 (only while the
    ''' zoom is at most 2) and outward when zm is -1 (only while it is at least 0.1), then rescales
    ''' the picture box. The photo point 535 and 200 pixels from the panel's top-left corner stays
    ''' at that spot. Any other zm sets the last component's zoom to 1 and turns editing on.
    ''' </summary>
    Public Sub changeZoom(zm As Integer)
        Dim x As Double
        Dim y As Double
        Try
            ' AutoScrollPosition is negative, so this is (scroll + 535) divided by the old zoom: a
            ' scroll X of -465 at zoom 1 gives x = 1000, and afterwards the new scroll X is 1000
            ' times the new zoom minus 535.
            x = Math.Abs((panPboxHolder.AutoScrollPosition.X - 535) / (p.zoomValue(p.compIndxToDisplay)))
            y = Math.Abs((panPboxHolder.AutoScrollPosition.Y - 200) / (p.zoomValue(p.compIndxToDisplay)))
            If zm = 1 Then
                If p.zoomValue(p.compIndxToDisplay) <= 2 Then
                    p.zoomValue(p.compIndxToDisplay) = (p.zoomValue(p.compIndxToDisplay)) * 1.5

                End If
            Else
                If zm = -1 Then
                    If p.zoomValue(p.compIndxToDisplay) >= 0.1 Then
                        p.zoomValue(p.compIndxToDisplay) = (p.zoomValue(p.compIndxToDisplay)) / 1.5
                    End If
                Else
                    p.zoomValue(p.numOfComponents - 1) = 1
                    editMode = 1
                End If
            End If

            ' The size is the base photo size times the zoom; AutoScrollPosition is set after it
            ' so the panel's scroll range already fits the new size.
            picPcbIm.Size = New Size(p.picWidth * p.zoomValue(p.compIndxToDisplay), p.picHeight * p.zoomValue(p.compIndxToDisplay))
            panPboxHolder.AutoScrollPosition = New Point(x * p.zoomValue(p.compIndxToDisplay) - 535, y * p.zoomValue(p.compIndxToDisplay) - 200)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the name in white 18-point bold Calibri, 4 pixels in from the area's top-left corner.
    ''' </summary>
    Private Sub DrawReference(img As Image, rect As Rectangle, ref As String, col As Color)
        Dim font As New Font("Calibri", 18, FontStyle.Bold)
        Dim g As Graphics = Graphics.FromImage(img)
        g.DrawString(ref, font, Brushes.White, New PointF((rect.X + 4), (rect.Y + 4)))
        g.Dispose()
        font.Dispose()
    End Sub

    ''' <summary>
    ''' Fills using the colour's alpha, so the _OPQ colours shade the photo rather than hide it.
    ''' </summary>
    Private Sub DrawFilledRect(img As Image, rect As Rectangle, col As Color)
        Dim pn As New SolidBrush(col)
        Dim g As Graphics = Graphics.FromImage(img)
        g.FillRectangle(pn, rect)
        g.Dispose()
        pn.Dispose()
    End Sub

    ''' <summary>
    ''' Draws two 2-pixel outlines, one on the area itself and one 2 pixels larger on each side: for
    ''' (10, 10, 20, 20) the second is (8, 8, 24, 24). rect is a structure passed by value, so the
    ''' caller's rectangle is unchanged.
    ''' </summary>
    Private Sub DrawRect(img As Image, rect As Rectangle, col1 As Color, col2 As Color)
        Dim pn As New Pen(col1)
        pn.Width = 2
        Dim g As Graphics = Graphics.FromImage(img)
        g.DrawRectangle(pn, rect)
        pn.Color = col2
        rect.X = rect.X - 2
        rect.Y = rect.Y - 2
        rect.Width = rect.Width + 4
        rect.Height = rect.Height + 4
        g.DrawRectangle(pn, rect)
        g.Dispose()
        pn.Dispose()
    End Sub


    ''' <summary>
    ''' Draws 4-pixel lines across the whole image through the area's centre, then a second pair 4
    ''' pixels lower and further right. The lines run from 0 to 4000 pixels and are clipped to the
    ''' image. The centre halves are Double values and are rounded when the Point is built.
    ''' </summary>
    Private Sub DrawCross(img As Image, rect As Rectangle, col1 As Color, col2 As Color)
        Dim pn As New Pen(col1)
        Dim rectCenter As Point = New Point(rect.X + rect.Width / 2, rect.Y + rect.Height / 2)
        pn.Width = 4
        Dim g As Graphics = Graphics.FromImage(img)
        g.DrawLine(pn, 0, rectCenter.Y, 4000, rectCenter.Y)
        g.DrawLine(pn, rectCenter.X, 0, rectCenter.X, 4000)
        pn.Color = col2
        g.DrawLine(pn, 0, rectCenter.Y + 4, 4000, rectCenter.Y + 4)
        g.DrawLine(pn, rectCenter.X + 4, 0, rectCenter.X + 4, 4000)
        g.Dispose()
        pn.Dispose()
    End Sub

    ''' <summary>
    ''' Frees the photo copies that a redraw has replaced, keeping any that is still shown or kept.
    ''' </summary>
    Private Sub ReleaseImages(replaced() As Image)
        ' An image is disposed only when none of the four holders still refers to it, so callers
        ' can list every old image after assigning the replacements without tracking which ones
        ' were kept; Nothing entries are skipped.
        For Each img As Image In replaced
            If img IsNot Nothing AndAlso img IsNot tmpImg AndAlso img IsNot backupImg AndAlso
                    img IsNot picPcbIm.Image AndAlso img IsNot picZoomOut.Image Then img.Dispose()
        Next
    End Sub

    Private Sub picPcbIm_MouseClick(sender As Object, e As MouseEventArgs) Handles picPcbIm.MouseClick

    End Sub

    Private Sub picPcbIm_Click(sender As Object, e As EventArgs) Handles picPcbIm.Click
    End Sub

    ''' <summary>
    ''' The right button only records the pan start point. In edit mode, the left button restarts
    ''' from a clean photo copy, shown directly as tmpImg, and opens a 1 by 1 draft rectangle at the
    ''' last zoom-corrected mouse position.
    ''' </summary>
    Private Sub picPcbIm_MouseDown(sender As Object, e As MouseEventArgs) Handles picPcbIm.MouseDown

        Try
            If e.Button = MouseButtons.Right Then
                m_PanStartPoint = New Point(e.X, e.Y)
                Exit Sub
            End If
            If editMode = 0 Then
                Exit Sub
            End If
            mouseDown = True
            Dim replaced() As Image = {tmpImg, picPcbIm.Image, picZoomOut.Image}
            tmpImg = backupImg.Clone()
            picPcbIm.Image = tmpImg
            ReleaseImages(replaced)
            ' mousePos comes from the last MouseMove, not from e, so it is already in unzoomed
            ' photo pixels.
            p.compRect = New Rectangle(mousePos.X, mousePos.Y, 1, 1)
            DrawFilledRect(picPcbIm.Image, p.compRect, Color.FromArgb(64, 200, 0, 255))
            newOutline = True
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' After a left release in edit mode, redraws the current component, outlines the draft in
    ''' purple and tells ComponentTestForm there is something to save. mouseDown is cleared before
    ''' the edit-mode check, so a drag ends even if editing was turned off during it.
    ''' </summary>
    Private Sub picPcbIm_MouseUp(sender As Object, e As MouseEventArgs) Handles picPcbIm.MouseUp
        Try
            If e.Button = MouseButtons.Right Then
                Exit Sub
            End If
            mouseDown = False
            If editMode = 0 Then
                Exit Sub
            End If
            drawComponentToDisplay()
            DrawRect(picPcbIm.Image, p.compRect, Color.FromArgb(255, 100, 0, 254), Color.FromArgb(255, 100, 0, 254))
            picPcbIm.Refresh()
            ComponentTestForm.MID_ToSaveComponent(True)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Converts the pointer to unzoomed photo pixels on every move: at zoom 2, e.X = 300 gives 150.
    ''' </summary>
    Private Sub picPcbIm_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picPcbIm.MouseMove
        Dim xDelta As Integer
        Dim yDelta As Integer
        Try
            mousePos = New Point(e.X / p.zoomValue(p.compIndxToDisplay), e.Y / p.zoomValue(p.compIndxToDisplay))

            If e.Button = MouseButtons.Right Then
                ' Pan example: a drag from X 100 to X 80 gives a delta of 20; with a scroll X of
                ' -300, the new scroll is 20 + 300 = 320, which moves the view 20 pixels further
                ' right.
                xDelta = m_PanStartPoint.X - e.X
                yDelta = m_PanStartPoint.Y - e.Y
                Me.panPboxHolder.AutoScrollPosition = New Point(xDelta - Me.panPboxHolder.AutoScrollPosition.X,
                    yDelta - Me.panPboxHolder.AutoScrollPosition.Y)
                picPcbIm.Refresh()
                Exit Sub
            End If
            If editMode = 0 Then
                Exit Sub
            End If
            If mouseDown Then

                ' Width and height are distances from the starting corner, which stays fixed, so
                ' dragging up or left still grows the rectangle down and right of the start point.
                p.compRect.Width = Math.Abs((p.compRect.X - mousePos.X))
                p.compRect.Height = Math.Abs((p.compRect.Y - mousePos.Y))
                drawComponentToDisplay()
                DrawFilledRect(picPcbIm.Image, p.compRect, Color.FromArgb(125, 100, 0, 255))
                picPcbIm.Refresh()
                ' Each redraw while dragging is followed by a 200 ms pause on the UI thread, which
                ' limits how often the photo is redrawn.
                System.Threading.Thread.Sleep(200)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Accepts the drawn area as the current component's first area, clears any second area and
    ''' enables the second-area button. Ignored unless editing is on and an area has been drawn.
    ''' </summary>
    Private Sub btAcceptSelection_Click(sender As Object, e As EventArgs) Handles btAcceptSelection.Click
        If editMode = 0 Then Exit Sub
        If newOutline Then
            editMode = 1
            btAddSecondTestPoint.Enabled = True
            SetFirstTp()
            p.componentSecondAreaRect(p.compIndxToDisplay) = New Rectangle
            drawComponentToDisplay()
            newOutlineSet = True
        End If
    End Sub


    Private Sub picPcbIm_MouseHover(sender As Object, e As EventArgs) Handles picPcbIm.MouseHover
    End Sub

    ''' <summary>
    ''' Brings ComponentTestForm back to normal size and gives it focus; this form stays open.
    ''' </summary>
    Private Sub btReturn_Click(sender As Object, e As EventArgs) Handles btReturn.Click
        ComponentTestForm.WindowState = FormWindowState.Normal
        ComponentTestForm.Focus()
        ComponentTestForm.Select()
    End Sub

    Private Sub btZoomIn_Click(sender As Object, e As EventArgs) Handles btZoomIn.Click
        Me.changeZoom(1)
        drawAllComponents()
    End Sub
    Private Sub btZoomOut_Click(sender As Object, e As EventArgs) Handles btZoomOut.Click
        Me.changeZoom(-1)
        drawAllComponents()
    End Sub

    Private Sub panPboxHolder_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles panPboxHolder.MouseEnter
        Me.panPboxHolder.Focus()
    End Sub

    Private Sub panPboxHolder_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles panPboxHolder.MouseMove
    End Sub

    ''' <summary>
    ''' Sets editMode 2 and takes the draft rectangle as the current component's second area;
    ''' SetSecondTp still ignores it when no first area is selected.
    ''' </summary>
    Private Sub btAddSecondTestPoint_Click(sender As Object, e As EventArgs) Handles btAddSecondTestPoint.Click
        If editMode = 0 Then Exit Sub
        If newOutline Then
            editMode = 2
            SetSecondTp()
            drawComponentToDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Replaces every per-component array with an empty one of numOfComponents + 1 slots, so names
    ''' become Nothing and areas empty while the count is kept, then selects index 0. Errors are
    ''' shown in a message box.
    ''' </summary>
    Public Function resetTestPoints() As Boolean
        Try
            ReDim p.componentAreaRect(p.numOfComponents)
            ReDim p.componentSecondAreaRect(p.numOfComponents)
            ReDim p.componentReference(p.numOfComponents)
            ReDim p.scrollValue(p.numOfComponents)
            ReDim p.scrollSecondValue(p.numOfComponents)
            ReDim p.zoomValue(p.numOfComponents)
            ReDim p.testStatus(p.numOfComponents)
            ' Every zoom factor starts again at 1, as for a newly added component.
            For i = 0 To p.numOfComponents
                p.zoomValue(i) = 1
            Next
            p.compIndxToDisplay = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes the whole data object p with BinaryFormatter, replacing any existing file; exceptions
    ''' are not caught, so a failed write reaches the caller instead of returning False.
    ''' </summary>
    Public Function saveTestPoints(fName As String) As Boolean
        Using writer As FileStream = File.Create(fName)
            Dim formatter As New BinaryFormatter
            formatter.Serialize(writer, p)
            writer.Close()
        End Using
        saveTestPoints = True
    End Function

    ''' <summary>
    ''' Reads p back from a file written by saveTestPoints. p is replaced only after deserialisation
    ''' succeeds, so on any error it stays as it was and False is returned. The view is not redrawn
    ''' here.
    ''' </summary>
    Public Function loadTestPoints(fName As String) As Boolean
        Try
            Using reader As FileStream = File.OpenRead(fName)
                Dim formatter As New BinaryFormatter
                formatter.Binder = New TestPointsBinder()
                Dim data As compTestPoints = formatter.Deserialize(reader)
                p = data
                reader.Close()
            End Using
            loadTestPoints = True
        Catch ex As Exception
            loadTestPoints = False
        End Try
    End Function

    ' Only the types that make up a test points file may be read back.
    Private Class TestPointsBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' Maps a type name to a type whatever the assembly name is; any other name throws, and
        ''' loadTestPoints then returns False.
        ''' </summary>
        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            Select Case typeName
                Case GetType(compTestPoints).FullName
                    Return GetType(compTestPoints)
                Case "System.Drawing.Point"
                    Return GetType(Point)
                Case "System.Drawing.Rectangle"
                    Return GetType(Rectangle)
                Case "System.Drawing.Point[]"
                    Return GetType(Point())
                Case "System.Drawing.Rectangle[]"
                    Return GetType(Rectangle())
            End Select
            Throw New SerializationException("Unexpected type in test points file: " & typeName)
        End Function
    End Class

    Private Sub frmGraphicInterface_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

    End Sub

    Private Sub frmGraphicInterface_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        Me.Invalidate()
    End Sub


    ''' <summary>
    ''' Sets every used component to status 0, drawn orange and yellow; the spare slot past the
    ''' count is not touched.
    ''' </summary>
    Public Sub clearTestStatus()
        For n As Integer = 0 To p.numOfComponents - 1
            p.testStatus(n) = 0
        Next
    End Sub


    ''' <summary>
    ''' Marks the current component: 0 stores status 1, drawn red, and 1 stores 2, drawn green;
    ''' other values change nothing, and nothing is redrawn here.
    ''' </summary>
    Public Sub SetTestStatus(t_status As Integer)
        If t_status = 0 Then
            p.testStatus(p.compIndxToDisplay) = 1
        ElseIf t_status = 1 Then
            p.testStatus(p.compIndxToDisplay) = 2
        End If
    End Sub

    Private Sub frmGraphicInterface_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' A close by the user is cancelled, so the form stays alive and keeps its components; an
        ' application exit or shutdown goes ahead.
        If e.CloseReason = CloseReason.UserClosing Then e.Cancel = True
    End Sub

    Private Sub panPboxHolder_Paint(sender As Object, e As PaintEventArgs) Handles panPboxHolder.Paint

    End Sub

    ''' <summary>
    ''' Draws five text lines straight onto picLCR through CreateGraphics, the second in a larger
    ''' font. The text is not kept in the control's image, so a repaint of picLCR clears it. Drawing
    ''' errors are ignored.
    ''' </summary>
    Public Sub DrawMiLcrScreen(s1 As String, s2 As String, s3 As String, s4 As String, s5 As String)
        Dim myGraph As Graphics
        Try
            myGraph = picLCR.CreateGraphics()
            Using small As New Font("Calibri", 10, FontStyle.Bold), large As New Font("Calibri", 22, FontStyle.Bold)
                myGraph.Clear(Color.DimGray)
                myGraph.DrawString(s1, small, Brushes.LightCyan, New PointF(6, 1))
                myGraph.DrawString(s2, large, Brushes.LightCyan, New PointF(2, 10))
                myGraph.DrawString(s3, small, Brushes.LightCyan, New PointF(6, 46))
                myGraph.DrawString(s4, small, Brushes.LightCyan, New PointF(6, 62))
                myGraph.DrawString(s5, small, Brushes.LightCyan, New PointF(26, 30))
            End Using
            myGraph.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub TestToleranceMsg(s As String)
        lbDUT_Tol.Text = s
    End Sub

    Public Sub DutValueMsg(s As String)
        lbDutValue.Text = s
    End Sub
    Public Sub TestResultsMsg(s As String)
        ' InStr returns a 1-based position or 0, and any nonzero value counts as True; a text that
        ' holds both words shows green, because PASS is tested first.
        If InStr(s, "PASS") Then
            lbTestStat.ForeColor = Color.Green
        ElseIf InStr(s, "FAIL") Then
            lbTestStat.ForeColor = Color.Red
        Else
            lbTestStat.ForeColor = Color.MediumBlue
        End If
        lbTestStat.Text = s
    End Sub
    Public Sub TestComponentPrompt(s As String)
        lbComponentPrompt.Text = s
    End Sub

    Public Sub TestComponentValue(s As String)
        lbDutValue.Text = s
    End Sub

    Public Sub TestComponentTolerance(s As String)
        lbDUT_Tol.Text = s
    End Sub
    Public Sub TestComponentStatus(s As String)
        lbTestStat.Text = s
    End Sub

    ''' <summary>
    ''' Resumes a paused test, resets the pause button text and sets isStopTest, then returns focus
    ''' to ComponentTestForm.
    ''' </summary>
    Private Sub btStopTest_Click(sender As Object, e As EventArgs) Handles btStopTest.Click
        btPauseTest.Text = "Pause MI Test"
        ComponentTestForm.pauseMITest(False)
        isStopTest = True
        ComponentTestForm.WindowState = FormWindowState.Normal
        ComponentTestForm.Focus()
        ComponentTestForm.Select()
    End Sub

    ''' <summary>
    ''' The button text doubles as the pause state that btPauseTest_Click reads, so these two
    ''' strings must match the ones there exactly.
    ''' </summary>
    Public Sub setPauseButton(v As Boolean)
        If v Then
            btPauseTest.Text = "Resume MI Test"
        Else
            btPauseTest.Text = "Pause MI Test"
        End If
    End Sub

    ''' <summary>
    ''' Toggles by comparing the button's text, so any wording other than "Pause MI Test" is treated
    ''' as paused.
    ''' </summary>
    Private Sub btPauseTest_Click(sender As Object, e As EventArgs) Handles btPauseTest.Click
        If btPauseTest.Text = "Pause MI Test" Then
            btPauseTest.Text = "Resume MI Test"
            ComponentTestForm.pauseMITest(True)
        Else
            btPauseTest.Text = "Pause MI Test"
            ComponentTestForm.pauseMITest(False)
        End If
    End Sub

    ''' <summary>
    ''' Only the prompt's text colour varies: 1 blue, 2 green, 3 red, and 0 or any other value
    ''' black; the background is always reset to the colour captured in Load.
    ''' </summary>
    Public Sub SetFormColor(v As Integer)
        Select Case v
            Case 0
                Me.BackColor = defaultBgColor
                lbComponentPrompt.ForeColor = Color.Black
            Case 1
                Me.BackColor = defaultBgColor
                lbComponentPrompt.ForeColor = Color.Blue
            Case 2
                Me.BackColor = defaultBgColor
                lbComponentPrompt.ForeColor = Color.Green
            Case 3
                Me.BackColor = defaultBgColor
                lbComponentPrompt.ForeColor = Color.Red
            Case Else
                Me.BackColor = defaultBgColor
                lbComponentPrompt.ForeColor = Color.Black
        End Select
    End Sub

    Private Sub lbComponentPrompt_Click(sender As Object, e As EventArgs) Handles lbComponentPrompt.Click

    End Sub
End Class
