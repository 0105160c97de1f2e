''' <summary>
''' Legend window with one row per selected trial: a colour and symbol sample image, then the
''' trial's file name.
''' </summary>
Public Class GraphLegendForm

    Private mainForm As Main
    Private log As LogHandler

    ''' <summary>
    ''' log is read from main here, so every handler below that logs depends on main.log already
    ''' being set when this form is built.
    ''' </summary>
    Public Sub New(ByRef main As Main)

        Me.mainForm = main
        log = main.log

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub GraphLegendForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This sub sets up the form's initial appearance when opened.

        Try
            ' Keeps the legend above the graph window while both are open.
            Me.TopMost = True
            PopulateGraphLegendForm()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' This sub handles key events that the form should respond to uniformly, 
        ' like when the user hits "Escape" to dismiss the form.
        ' For escape to work, the form object, rather than the OKButton object,
        '  must catch all keystrokes.

        Try
            If e.KeyValue = Keys.Escape Then
                Me.Close()
            End If
        Catch
        End Try
    End Sub

    Friend Sub PopulateGraphLegendForm()
        ' This sub populates the form for display of the available trials and associated color/point symbols information.

        Try
            Dim dgv As DataGridView = Me.DataGridView
            Dim img As Image
            Dim trialDispIndex As Integer

            With dgv
                ' start by clearing the datagridview
                .Rows.Clear()

                ' Grid rows are counted apart from i because unselected trials are skipped; if
                ' trials 0 and 2 are selected, they fill rows 0 and 1.
                trialDispIndex = 0 ' index of selected trials to be displayed

                ' now go through list of trials, picking out selected ones
                For i = 0 To mainForm.TrialData.Length - 1
                    ' Row i of the trials grid is taken as the same trial as TrialData(i), and
                    ' cell 5 holds its selection flag; an empty cell converts to False.
                    If CBool(mainForm.Trials.DataGridView.Rows(i).Cells(5).Value) Then ' selected trial
                        ' start by adding a row to the table
                        .Rows.Add()
                        ' add the image and label to the table
                        ' create legend image for this trace
                        img = BuildLegendImage(i)
                        ' The sample is built from the trial index i, not the row, so a trial
                        ' shows the same colour and symbol whatever else is selected.
                        .Rows(trialDispIndex).Cells(0).Value = img
                        .Rows(trialDispIndex).Cells(1).Value = mainForm.TrialData(i).fileName
                        ' deselect all to get rid of selection shading
                        .ClearSelection()
                        trialDispIndex = trialDispIndex + 1
                    End If
                Next
            End With

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a 46 x 22 bitmap; if drawing throws, the error is logged and the image is returned
    ''' as far as it was drawn.
    ''' </summary>
    Private Function BuildLegendImage(ByVal trialindex As Integer) As Image
        ' This function creates an image showing the color and point symbol for a given trial,
        ' for placement in the data subset list on the main form.

        Dim r As Rectangle = New Rectangle(0, 0, 46, 22) ' x, y, width, height for the rectangle in which we will draw
        ' The form's Graphics only sets the new bitmap's resolution; all drawing goes through
        ' imgG.
        Dim g As Graphics = Me.CreateGraphics()
        Dim img As Image = New Bitmap(r.Width, r.Height, g) ' declaration of size and graphics type for the output image
        g.Dispose()
        Dim imgG As Graphics = Nothing
        Dim p1 As Pen = Nothing
        Dim p2 As Pen = Nothing
        Dim sb As SolidBrush = Nothing

        Try
            imgG = Graphics.FromImage(img) ' further declaration of the graphic image type for the output image

            ' get the trial color and point symbol:
            Dim c As Color = GetLegendColor(trialindex)
            Dim pt As Integer = GetLegendPointType(trialindex)

            ' set the background color to white:
            imgG.Clear(Color.White)

            ' point symbol and line size
            Dim ptSize As Single = 2 ' line width of our trend line and point symbols
            Dim symbSize As Single = 6 ' nominal size of our symbol (length of sides, diameters)

            ' create a variety of pens and brushes for graphics
            p1 = New Pen(c, ptSize)
            p2 = New Pen(c, ptSize + 0.1) ' slightly different width for alternative drawing method
            sb = New SolidBrush(c) ' brush for solid point types

            ' With a height of 22, this gives 22 / 2 - 0.1 = 10.9.
            Dim yCenter As Single = (r.Height / 2) - 0.1 ' center of the frame, with a slight adjustment
            ' The line runs from x = 3 to x = 43, leaving 3 pixels clear at each side.
            imgG.DrawLine(p1, 3, yCenter, (r.Width - 3), yCenter) ' draw a line

            Select Case pt
                Case graphSubsetPointType0 ' Concentric circle
                    ' With width 46 and symbSize 6, the left edge is 23 - 3 = 20, so the circle is
                    ' centred on x = 23.
                    Dim xCircleTopLeft As Single = (r.Width / 2) - (symbSize / 2)
                    Dim yCircleTopLeft As Single = (r.Height / 2) - (symbSize / 2) - 0.1
                    Dim mR As RectangleF = New Rectangle(xCircleTopLeft, yCircleTopLeft, _
                                                 symbSize, symbSize) ' definition of rectangle in which to draw circles
                    imgG.DrawEllipse(p2, mR) ' create outer circle
                    mR = New Rectangle(xCircleTopLeft + 2, yCircleTopLeft + 2, _
                                                 symbSize - 3, symbSize - 3) ' definition of rectangle in which to draw circles
                    imgG.DrawEllipse(p2, mR) ' create inner circle
                Case graphSubsetPointType1 ' Solid Square
                    Dim xSquareTopLeft As Single = (r.Width / 2) - (symbSize / 2)
                    Dim ySquareTopLeft As Single = (r.Height / 2) - (symbSize / 2)
                    Dim mR As RectangleF = New Rectangle(xSquareTopLeft, ySquareTopLeft, _
                                                 symbSize, symbSize) ' definition of rectangle in which to draw the square
                    imgG.FillRectangle(sb, mR) ' square
                Case graphSubsetPointType2 ' Solid Diamond
                    ' With size 8, the diamond's corners are (23, 7), (27, 11), (23, 15) and (19,
                    ' 11).
                    symbSize = 8 ' override the default
                    ' four points on the diamond
                    Dim x0 As Single = (r.Width / 2)
                    Dim y0 As Single = (r.Height / 2) - (symbSize / 2)
                    Dim x1 As Single = (r.Width / 2) + (symbSize / 2)
                    Dim y1 As Single = (r.Height / 2)
                    Dim x2 As Single = (r.Width / 2)
                    Dim y2 As Single = (r.Height / 2) + (symbSize / 2)
                    Dim x3 As Single = (r.Width / 2) - (symbSize / 2)
                    Dim y3 As Single = (r.Height / 2)
                    Dim p0 As PointF = New PointF(x0, y0)
                    Dim p10 As PointF = New PointF(x1, y1)
                    Dim p20 As PointF = New PointF(x2, y2)
                    Dim p3 As PointF = New PointF(x3, y3)
                    Dim parray As PointF() = {p0, p10, p20, p3} ' put the four points into an array that we will use for the diamond
                    imgG.FillPolygon(sb, parray)
                Case graphSubsetPointType3 ' Solid Triangle
                    ' With size 8, the triangle's corners are (23, 7), (27, 15) and (19, 15).
                    symbSize = 8 ' override the default
                    ' three points on the triangle
                    Dim x0 As Single = (r.Width / 2)
                    Dim y0 As Single = (r.Height / 2) - (symbSize / 2)
                    Dim x1 As Single = (r.Width / 2) + (symbSize / 2)
                    Dim y1 As Single = (r.Height / 2) + (symbSize / 2)
                    Dim x2 As Single = (r.Width / 2) - (symbSize / 2)
                    Dim y2 As Single = (r.Height / 2) + (symbSize / 2)
                    Dim p0 As PointF = New PointF(x0, y0)
                    Dim p10 As PointF = New PointF(x1, y1)
                    Dim p20 As PointF = New PointF(x2, y2)
                    Dim parray As PointF() = {p0, p10, p20} ' put the three points into an array that we will use for the triangle
                    imgG.FillPolygon(sb, parray)
            End Select

        Catch ex As Exception
            log.LogException(ex)
        Finally
            If p1 IsNot Nothing Then p1.Dispose()
            If p2 IsNot Nothing Then p2.Dispose()
            If sb IsNot Nothing Then sb.Dispose()
            If imgG IsNot Nothing Then imgG.Dispose()
        End Try

        Return img
    End Function

    Private Function GetLegendColor(ByVal trialindex As Integer) As Color
        Dim c As Color = Color.White

        Try
            ' Colours repeat every 9 trials; for example, trial 10 gets graphSubsetColor1, the
            ' same as trial 1.
            Select Case trialindex Mod 9
                Case 0 : c = graphSubsetColor0
                Case 1 : c = graphSubsetColor1
                Case 2 : c = graphSubsetColor2
                Case 3 : c = graphSubsetColor3
                Case 4 : c = graphSubsetColor4
                Case 5 : c = graphSubsetColor5
                Case 6 : c = graphSubsetColor6
                Case 7 : c = graphSubsetColor7
                Case 8 : c = graphSubsetColor8
            End Select
        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return c
    End Function

    Private Function GetLegendPointType(ByVal trialindex As Integer) As Integer
        Dim pt As Integer = graphSubsetPointType0

        Try
            ' Symbols repeat every 4 trials, so together with the 9-colour cycle, a colour and
            ' symbol pair first repeats at trial 36.
            Select Case trialindex Mod 4
                Case 0 : pt = graphSubsetPointType0
                Case 1 : pt = graphSubsetPointType1
                Case 2 : pt = graphSubsetPointType2
                Case 3 : pt = graphSubsetPointType3
            End Select
        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return pt
    End Function

    Private Sub DataGridView_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView.SelectionChanged
        ' makes sure the DataGridView never shows selected rows
        Try
            Me.DataGridView.ClearSelection()
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
End Class
