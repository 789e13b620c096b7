' Builds the pools of PowerPacks shapes and labels that the main form draws with: geometry lines
' with end dots, coloured markers, load and force lines, clickable points, box outlines, soil and
' remark labels, dashed zoom-frame lines, failure lines, wall units and discharge markers. Almost
' every object starts hidden at a fixed starting position, and many are also disabled, so each
' entry stays invisible until something moves and shows it by index. Most shapes go on canvas,
' which sits inside PanelP and is brought in front of it. Two red marker lines go on canvas3 and
' canvas4 inside Picture3 and Picture4 and are the only shapes shown at once. Points, labels and
' five analysis buttons store their array index in Tag and share one Click handler per kind, so
' that handler can tell which element was clicked.
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Reporting.WinForms
Partial Public Class VSMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Colours are read from PanelColor and PanelP.BackColor, and the snap box size from BoxWidth,
    ''' only at this moment, so they are fixed for the objects made here. Each array filled below
    ''' must already have an upper bound at least as large as its loop's last index, or the
    ''' assignment throws IndexOutOfRangeException.
    ''' </summary>
    Private Sub AddNewGeoLines_Shapes()
        '********************************************************************************************************************************************************************************************************************
        '   Add new Geolines,points, shapes and  labels,line for left, right, top and bottom zoom when performing "ZOOM IN" function to show the zoom target area.
        '********************************************************************************************************************************************************************************************************************
        canvas.Parent = PanelP
        ' The canvas is a child of PanelP, yet it is offset by PanelP's own Left and Top within
        ' PanelP's parent. The starting coordinates of several shapes below add the same offset.
        canvas.Left = PanelP.Left
        canvas.Top = PanelP.Top

        ' These two canvases hold only the red marker lines HHairL and VHairL created further
        ' down.
        canvas3.Parent = Picture3
        canvas4.Parent = Picture4

        ' The loop bound is inclusive, so it creates 301 geometry lines and 301 pairs of end dots,
        ' using indices 0 through 300.
        For GeoTemp = 0 To 300
            '***********************************************************
            GeoLine(GeoTemp) = New LineShape
            GeoLine(GeoTemp).Parent = canvas
            GeoLine(GeoTemp).X1 = 0 + PanelP.Left
            GeoLine(GeoTemp).X2 = 200 + PanelP.Left
            GeoLine(GeoTemp).Y1 = 0 + PanelP.Top
            GeoLine(GeoTemp).Y2 = 200 + PanelP.Top
            GeoLine(GeoTemp).BorderColor = Color.Black
            ' When PanelColor is 0 the lines are drawn white instead of black. This choice is made
            ' once, here.
            If PanelColor = 0 Then GeoLine(GeoTemp).BorderColor = Color.White
            GeoLine(GeoTemp).Visible = False
            ' Hidden and disabled, the line cannot be seen and does not respond to the mouse until
            ' both flags change.
            GeoLine(GeoTemp).Enabled = False
            '*************************************************************
            EndShape1(GeoTemp) = New OvalShape
            ' Each geometry line gets two 2x2 blue dots, starting at x 6 and x 96 on the same row.
            EndShape2(GeoTemp) = New OvalShape
            EndShape1(GeoTemp).Parent = canvas
            EndShape2(GeoTemp).Parent = canvas
            EndShape1(GeoTemp).BackColor = Color.Blue
            EndShape1(GeoTemp).BorderColor = Color.Blue
            EndShape1(GeoTemp).FillColor = Color.Blue
            EndShape1(GeoTemp).FillStyle = FillStyle.Solid
            EndShape1(GeoTemp).Size = New Size(2, 2)
            EndShape1(GeoTemp).Location = New Point(6, 67)
            EndShape1(GeoTemp).Visible = False
            EndShape1(GeoTemp).Enabled = False

            EndShape2(GeoTemp).BackColor = Color.Blue
            EndShape2(GeoTemp).BorderColor = Color.Blue
            EndShape2(GeoTemp).FillColor = Color.Blue
            EndShape2(GeoTemp).FillStyle = FillStyle.Solid
            EndShape2(GeoTemp).Size = New Size(2, 2)
            EndShape2(GeoTemp).Location = New Point(96, 67)
            EndShape2(GeoTemp).Visible = False
            EndShape2(GeoTemp).Enabled = False
        Next GeoTemp
        For endtemp = 0 To 1
            ' Two larger 7x7 red dots, separate from the per-line end dots.
            LineEnd(endtemp) = New OvalShape
            LineEnd(endtemp).Parent = canvas
            LineEnd(endtemp).FillStyle = FillStyle.Solid
            LineEnd(endtemp).Size = New Size(7, 7)
            LineEnd(endtemp).Location = New Point(6, 67)
            LineEnd(endtemp).BackColor = Color.Red
            LineEnd(endtemp).BorderColor = Color.Red
            LineEnd(endtemp).Visible = False
            LineEnd(endtemp).Enabled = False
        Next endtemp

        For xtemp = 0 To 4
            ' Five 7x7 markers. Their colours are set after the loop, by index.
            ShapeX(xtemp) = New OvalShape
            ShapeX(xtemp).Parent = canvas
            ShapeX(xtemp).FillStyle = FillStyle.Solid
            ShapeX(xtemp).Size = New Size(7, 7)
            ShapeX(xtemp).Location = New Point(6, 67)
            ShapeX(xtemp).Visible = False
        Next xtemp

        ShapeX(0).BackColor = Color.Green
        ShapeX(0).BorderColor = Color.Green
        ShapeX(0).FillColor = Color.Green
        ShapeX(1).BackColor = Color.Green
        ShapeX(1).BorderColor = Color.Green
        ShapeX(1).FillColor = Color.Green
        ShapeX(2).BackColor = Color.Red
        ShapeX(2).BorderColor = Color.Red
        ShapeX(2).FillColor = Color.Red
        ShapeX(3).BackColor = Color.Red
        ShapeX(3).BorderColor = Color.Red
        ShapeX(3).FillColor = Color.Red
        ' ShapeX(4) gets only a black border and a transparent fill, so it shows as an outline
        ' ring, unlike the filled green pair (0, 1) and the filled red pair (2, 3).
        ShapeX(4).BorderColor = Color.Black
        ShapeX(4).FillColor = Color.Transparent

        For LoadTemp = 0 To 10
            ' Eleven entries each for the top, left and right load lines. All start as the same
            ' flat green segment at y 90, from x 10 to x 100.
            LoadTop(LoadTemp) = New LineShape
            LoadTop(LoadTemp).Parent = canvas
            LoadTop(LoadTemp).X1 = 10
            LoadTop(LoadTemp).X2 = 100
            LoadTop(LoadTemp).Y1 = 90
            LoadTop(LoadTemp).Y2 = 90
            LoadTop(LoadTemp).BorderColor = Color.Green
            LoadTop(LoadTemp).Visible = False
            LoadLeft(LoadTemp) = New LineShape
            LoadLeft(LoadTemp).Parent = canvas
            LoadLeft(LoadTemp).X1 = 10
            LoadLeft(LoadTemp).X2 = 100
            LoadLeft(LoadTemp).Y1 = 90
            LoadLeft(LoadTemp).Y2 = 90
            LoadLeft(LoadTemp).BorderColor = Color.Green
            LoadLeft(LoadTemp).Visible = False
            LoadRight(LoadTemp) = New LineShape
            LoadRight(LoadTemp).Parent = canvas
            LoadRight(LoadTemp).X1 = 10
            LoadRight(LoadTemp).X2 = 100
            LoadRight(LoadTemp).Y1 = 90
            LoadRight(LoadTemp).Y2 = 90
            LoadRight(LoadTemp).BorderColor = Color.Green
            LoadRight(LoadTemp).Visible = False
        Next LoadTemp

        For ForceTemp = 0 To 9
            ' Ten left and ten right force lines, blue and two pixels wide so they stand out from
            ' the one-pixel load lines.
            ForceLeft(ForceTemp) = New LineShape
            ForceLeft(ForceTemp).Parent = canvas
            ForceLeft(ForceTemp).X1 = 10
            ForceLeft(ForceTemp).X2 = 100
            ForceLeft(ForceTemp).Y1 = 90
            ForceLeft(ForceTemp).Y2 = 90
            ForceLeft(ForceTemp).BorderColor = Color.Blue
            ForceLeft(ForceTemp).BorderWidth = 2
            ForceLeft(ForceTemp).Visible = False
            ForceRight(ForceTemp) = New LineShape
            ForceRight(ForceTemp).Parent = canvas
            ForceRight(ForceTemp).X1 = 10
            ForceRight(ForceTemp).X2 = 100
            ForceRight(ForceTemp).Y1 = 90
            ForceRight(ForceTemp).Y2 = 90
            ForceRight(ForceTemp).BorderColor = Color.Blue
            ForceRight(ForceTemp).BorderWidth = 2
            ForceRight(ForceTemp).Visible = False
        Next ForceTemp

        For pointTemp = 0 To 200
            '******************************************************
            FreezingPoint(pointTemp) = New OvalShape
            FreezingPoint(pointTemp).Parent = canvas
            FreezingPoint(pointTemp).FillStyle = FillStyle.Solid
            FreezingPoint(pointTemp).Size = New Size(8, 8)
            FreezingPoint(pointTemp).Location = New Point(6, 67)
            FreezingPoint(pointTemp).BorderColor = Color.Blue
            FreezingPoint(pointTemp).FillColor = PanelP.BackColor
            FreezingPoint(pointTemp).Visible = False
            ' Unlike most shapes here, the points are left enabled, and their Tag holds the index
            ' so the shared FreezingPoint_SingleClick handler can find which one was clicked.
            FreezingPoint(pointTemp).Tag = pointTemp
            AddHandler FreezingPoint(pointTemp).Click, AddressOf FreezingPoint_SingleClick
            '***********************************************************
        Next pointTemp

        For BoxTemp = 0 To 10
            '***************************************************************************************
            ' ADD BOX TOP
            BoxTop(BoxTemp) = New LineShape
            ' Eleven boxes, each built from four separate red lines (top, left, right, bottom)
            ' that begin as the same placeholder segment.
            BoxTop(BoxTemp).Parent = canvas
            BoxTop(BoxTemp).X1 = 10
            BoxTop(BoxTemp).X2 = 100
            BoxTop(BoxTemp).Y1 = 90
            BoxTop(BoxTemp).Y2 = 90
            BoxTop(BoxTemp).BorderColor = Color.Red
            BoxTop(BoxTemp).Visible = False
            BoxTop(BoxTemp).Enabled = False
            ' ADD BOX LEFT
            BoxLeft(BoxTemp) = New LineShape
            BoxLeft(BoxTemp).Parent = canvas
            BoxLeft(BoxTemp).X1 = 10
            BoxLeft(BoxTemp).X2 = 100
            BoxLeft(BoxTemp).Y1 = 90
            BoxLeft(BoxTemp).Y2 = 90
            BoxLeft(BoxTemp).BorderColor = Color.Red
            BoxLeft(BoxTemp).Visible = False
            BoxLeft(BoxTemp).Enabled = False
            ' ADD BOX RIGHT
            BoxRight(BoxTemp) = New LineShape
            BoxRight(BoxTemp).Parent = canvas
            BoxRight(BoxTemp).X1 = 10
            BoxRight(BoxTemp).X2 = 100
            BoxRight(BoxTemp).Y1 = 90
            BoxRight(BoxTemp).Y2 = 90
            BoxRight(BoxTemp).BorderColor = Color.Red
            BoxRight(BoxTemp).Visible = False
            BoxRight(BoxTemp).Enabled = False
            ' ADD BOX BOTTOM
            BoxBottom(BoxTemp) = New LineShape
            BoxBottom(BoxTemp).Parent = canvas
            BoxBottom(BoxTemp).X1 = 10
            BoxBottom(BoxTemp).X2 = 100
            BoxBottom(BoxTemp).Y1 = 90
            BoxBottom(BoxTemp).Y2 = 90
            BoxBottom(BoxTemp).BorderColor = Color.Red
            BoxBottom(BoxTemp).Visible = False
            BoxBottom(BoxTemp).Enabled = False
        Next BoxTemp

        '****************************************************************************************
        For LabelTemp = 0 To 100
            '*************************************************************************
            '  ADD BOX Soil Label NAME
            '*************************************************************************
            SoilLabel(LabelTemp) = New Label
            ' With AutoSize on, the label resizes to fit its text, so the Size given two lines
            ' below has no lasting effect.
            SoilLabel(LabelTemp).AutoSize = True
            SoilLabel(LabelTemp).Parent = canvas
            SoilLabel(LabelTemp).Location = New Point(100, 200)
            SoilLabel(LabelTemp).Size = New Size(100, 20)
            SoilLabel(LabelTemp).BackColor = PanelP.BackColor
            SoilLabel(LabelTemp).ForeColor = Color.White
            SoilLabel(LabelTemp).Text = "SoilName"
            SoilLabel(LabelTemp).Visible = False
            SoilLabel(LabelTemp).BringToFront()
            SoilLabel(LabelTemp).Tag = LabelTemp
            ' A control can have only one parent, so adding the label to the form's Controls moves
            ' it off canvas. From here on, its Location is in form client coordinates.
            Me.Controls.Add(SoilLabel(LabelTemp))
            ' The second BringToFront runs after the label has joined the form, which puts it in
            ' front of the form's other controls. The earlier call ran while it was still on
            ' canvas.
            SoilLabel(LabelTemp).BringToFront()
            ' Tag carries the index (0 to 100) for the shared Label_SingleClick handler.
            AddHandler SoilLabel(LabelTemp).Click, AddressOf Label_SingleClick
            '****************************************************************************************
        Next LabelTemp
        For RemarkLabelTemp = 0 To 30
            '*************************************************************************
            '  ADD Remark Label
            '*************************************************************************
            RemarkLabel(RemarkLabelTemp) = New Label
            RemarkLabel(RemarkLabelTemp).AutoSize = True
            RemarkLabel(RemarkLabelTemp).Parent = canvas
            RemarkLabel(RemarkLabelTemp).Location = New Point(100, 200)
            RemarkLabel(RemarkLabelTemp).Size = New Size(100, 20)
            RemarkLabel(RemarkLabelTemp).BackColor = PanelP.BackColor
            RemarkLabel(RemarkLabelTemp).ForeColor = Color.White
            RemarkLabel(RemarkLabelTemp).Text = "Remarks"
            RemarkLabel(RemarkLabelTemp).Visible = False
            RemarkLabel(RemarkLabelTemp).BringToFront()
            RemarkLabel(RemarkLabelTemp).Tag = RemarkLabelTemp
            Me.Controls.Add(RemarkLabel(RemarkLabelTemp))
            RemarkLabel(RemarkLabelTemp).BringToFront()
            AddHandler RemarkLabel(RemarkLabelTemp).Click, AddressOf RemarkLabel_SingleClick
        Next RemarkLabelTemp
        ' Four dashed lines frame the zoom target. Each starts flat at a different y (110, 120,
        ' 130, 140).
        ZoomTop = New LineShape
        ZoomTop.Parent = canvas
        ZoomTop.X1 = 10
        ZoomTop.X2 = 100
        ZoomTop.Y1 = 110
        ZoomTop.Y2 = 110
        ZoomTop.BorderStyle = DashStyle.Dash
        ZoomTop.BorderColor = Color.Black
        ' The = operator on Color also compares how the colour was named, so this is true only
        ' when BackColor is the named Color.Black. A black built from ARGB values compares unequal
        ' and leaves the border black.
        If PanelP.BackColor = Color.Black Then ZoomTop.BorderColor = Color.White
        ZoomTop.Visible = False

        ZoomBottom = New LineShape
        ZoomBottom.Parent = canvas
        ZoomBottom.X1 = 10
        ZoomBottom.X2 = 100
        ZoomBottom.Y1 = 120
        ZoomBottom.Y2 = 120
        ZoomBottom.BorderStyle = DashStyle.Dash
        ' Copies ZoomTop's final colour, so ZoomTop must be fully set up before the other three
        ' zoom lines.
        ZoomBottom.BorderColor = ZoomTop.BorderColor
        ZoomBottom.Visible = False

        ZoomLeft = New LineShape
        ZoomLeft.Parent = canvas
        ZoomLeft.X1 = 10
        ZoomLeft.X2 = 100
        ZoomLeft.Y1 = 130
        ZoomLeft.Y2 = 130
        ZoomLeft.BorderStyle = DashStyle.Dash
        ZoomLeft.BorderColor = ZoomTop.BorderColor
        ZoomLeft.Visible = False

        ZoomRight = New LineShape
        ZoomRight.Parent = canvas
        ZoomRight.X1 = 10
        ZoomRight.X2 = 100
        ZoomRight.Y1 = 140
        ZoomRight.Y2 = 140
        ZoomRight.BorderStyle = DashStyle.Dash
        ZoomRight.BorderColor = ZoomTop.BorderColor
        ZoomRight.Visible = False

        '*****************************************************************************
        '************** SET VHAIRL, HHAIRL 
        '*****************************************************************************
        HHairL = New LineShape
        ' Despite its name, HHairL is a vertical segment: x stays at 100 while y runs from 5 to 25
        ' on Picture3's canvas. It is visible from the start.
        HHairL.Parent = canvas3
        HHairL.X1 = 100
        HHairL.X2 = 100
        HHairL.Y1 = 5
        HHairL.Y2 = 25
        HHairL.BorderColor = Color.Red
        HHairL.Visible = True
        HHairL.Enabled = False

        VHairL = New LineShape
        ' VHairL is a horizontal segment at y 140, running from x 5 to x 25 on Picture4's canvas,
        ' and is also visible from the start.
        VHairL.Parent = canvas4
        VHairL.X1 = 5
        VHairL.X2 = 25
        VHairL.Y1 = 140
        VHairL.Y2 = 140
        VHairL.BorderColor = Color.Red
        VHairL.Visible = True
        VHairL.Enabled = False

        ' Sets the z-order so the shapes on canvas draw in front of PanelP.
        canvas.BringToFront()
        PanelP.SendToBack()

        For Temp = 0 To 100
            '*********************************************************************
            FailureLine(Temp) = New LineShape
            FailureLine(Temp).Parent = canvas
            FailureLine(Temp).X1 = 0 + PanelP.Left
            FailureLine(Temp).X2 = 200 + PanelP.Left
            FailureLine(Temp).Y1 = 0 + PanelP.Top
            FailureLine(Temp).Y2 = 200 + PanelP.Top
            FailureLine(Temp).BorderColor = Color.Red
            FailureLine(Temp).Visible = False
            '*********************************************************************
        Next Temp

        For Temp = 0 To 300
            ' Creates 301 red rectangles, indices 0 to 300. Only their position is set, so they
            ' keep the library's default size.
            WallUnit(Temp) = New RectangleShape
            WallUnit(Temp).Parent = canvas
            WallUnit(Temp).Left = 100 + PanelP.Left
            WallUnit(Temp).Top = 100 + PanelP.Top
            WallUnit(Temp).BackColor = Color.Red
            WallUnit(Temp).BorderColor = Color.Red
            WallUnit(Temp).Enabled = False
            WallUnit(Temp).Visible = False
        Next Temp

        ' These buttons take the analysis panel's background colour so they blend into it.
        Button1.BackColor = AnalysisPanel.BackColor
        Button2.BackColor = AnalysisPanel.BackColor
        Button3.BackColor = AnalysisPanel.BackColor
        Button4.BackColor = AnalysisPanel.BackColor
        Button5.BackColor = AnalysisPanel.BackColor
        Button6.BackColor = AnalysisPanel.BackColor
        Button7.BackColor = AnalysisPanel.BackColor
        Button8.BackColor = AnalysisPanel.BackColor
        Button9.BackColor = AnalysisPanel.BackColor
        Button10.BackColor = AnalysisPanel.BackColor
        Button11.BackColor = AnalysisPanel.BackColor
        Button12.BackColor = AnalysisPanel.BackColor
        Button13.BackColor = AnalysisPanel.BackColor
        Button14.BackColor = AnalysisPanel.BackColor
        Button15.BackColor = AnalysisPanel.BackColor
        Button17.BackColor = AnalysisPanel.BackColor
        Button18.BackColor = AnalysisPanel.BackColor
        Button19.BackColor = AnalysisPanel.BackColor

        ' StableButton indices 0 to 4 map to Button1, Button2, Button4, Button5 and Button6.
        ' Button3 is only recoloured above and gets no Stable_Click handler here.
        StableButton(0) = Button1
        StableButton(1) = Button2
        StableButton(2) = Button4
        StableButton(3) = Button5
        StableButton(4) = Button6

        For StableTemp = 0 To 4
            ' Tag holds the StableButton index, not the number in the button's name. For example,
            ' Button4 gets Tag 2.
            StableButton(StableTemp).Tag = StableTemp
            AddHandler StableButton(StableTemp).Click, AddressOf Stable_Click
        Next StableTemp

        DischargeLine = New LineShape
        DischargeLine.Parent = canvas
        ' The line spans the last 100 pixels of the panel's width. For example, with PanelP.Left
        ' 20 and Width 800, X1 is 720 and X2 is 820.
        DischargeLine.X1 = PanelP.Left + PanelP.Width - 100
        DischargeLine.X2 = PanelP.Left + PanelP.Width
        DischargeLine.Y1 = 0 + PanelP.Top
        DischargeLine.Y2 = 200 + PanelP.Top
        DischargeLine.BorderColor = Color.Red
        DischargeLine.Visible = False
        DischargeLine.Enabled = False
        For DischargeTemp = 0 To 1
            ' Two 2x2 red squares mark the discharge line's ends. Both start at the line's first
            ' point.
            Dischargeend(DischargeTemp) = New RectangleShape
            Dischargeend(DischargeTemp).Parent = canvas
            Dischargeend(DischargeTemp).Left = PanelP.Left + PanelP.Width - 100
            Dischargeend(DischargeTemp).Top = 0 + PanelP.Top
            Dischargeend(DischargeTemp).BorderColor = Color.Red
            Dischargeend(DischargeTemp).BackColor = Color.Red
            Dischargeend(DischargeTemp).Height = 2
            Dischargeend(DischargeTemp).Width = 2
            Dischargeend(DischargeTemp).Visible = False
            Dischargeend(DischargeTemp).Enabled = False
        Next DischargeTemp
        SnapOnBox = New RectangleShape
        SnapOnBox.Parent = canvas
        SnapOnBox.FillStyle = FillStyle.Transparent
        SnapOnBox.Left = PanelP.Left + PanelP.Width - 100
        ' The snap box starts 200 pixels above the panel's top, hidden and disabled.
        SnapOnBox.Top = 0 + PanelP.Top - 200
        SnapOnBox.BorderColor = Color.Red
        SnapOnBox.BorderWidth = 2
        ' CInt rounds halves to the even integer, so a BoxWidth of 10.5 gives a 10-pixel box and
        ' 11.5 gives 12. The box stays square because both sides use the same value.
        SnapOnBox.Height = CInt(BoxWidth)
        SnapOnBox.Width = CInt(BoxWidth)
        SnapOnBox.Visible = False
        SnapOnBox.Enabled = False
        '*****************************************************************************
    End Sub
End Class
