' Builds the node and equation numbering for a beam-element tunnel model once the lining elements
' have been generated. Data_Prep2 sizes the global arrays and finds where each element group
' starts in ElementInfo, using the type code and side. It then applies freeze points to element
' flags and factors. Next it walks the elements in a fixed order, storing start and end node
' numbers in ElementInfo columns 7 and 8, node coordinates in X and Y, and three equation numbers
' per node in JN, where 0 means none. J counts nodes and PP counts equations the whole way
' through; for some ITunnel values LastPoint continues both counters ByRef to close the last row,
' and the largest equation span then sizes KB.
Imports System.Math

Partial Module FEMModule


    Public Sub Data_Prep2()

        Dim I As Integer, J As Integer, K2 As Integer, PP As Integer
        ' Counts the freeze points whose factor in column 3 is 0. Each one adds one extra node to
        ' NJ and one extra equation to N below.
        Dim FreezeElement As Integer = 0
        For I = 0 To Control2(15) - 1
            If Freezing.FreezeInfo(I, 3) = 0 Then FreezeElement = FreezeElement + 1
        Next
        Shoring.StageON = False
        Call Lining_Generator(2)  'generating the lining elements and nodes to the model
        'general variable definition
        NE = Control(10) + Control(8)  'No. of elements including the tunnel and the lining
        NPJ = 0 'number of the prestress element joints
        NPF = 0 'number of the prestress forces
        ' ITunnel still holds its value from entry here, because it is only reloaded from
        ' Addition(33) further down. Example: Control(10)=10, Control(8)=4, FreezeElement=1 and
        ' ITunnel=1 give NE=14, NJ=19 and N=31.
        If ITunnel = 1 Or ITunnel = 2 Or ITunnel = 5 Or ITunnel = 6 Then
            NJ = Control(10) + Control(8) * 2 + FreezeElement    'No. of total joint in the mesh
            N = Control(10) * 3 + FreezeElement  'No. of the joint variables
        Else
            NJ = Control(10) + 1 + Control(8) * 2 + FreezeElement  'No. of total joint in the mesh
        End If
        ' An ITunnel value outside 1 to 9 leaves N as it was before this call.
        If ITunnel = 3 Or ITunnel = 8 Then N = (Control(10) + 1) * 3 - 4 + FreezeElement   'No. of the joint variables
        If ITunnel = 4 Or ITunnel = 7 Then N = (Control(10) + 1) * 3 - 6 + FreezeElement   'No. of the joint variables
        If ITunnel = 9 Then N = (Control(10) + 1) * 3 - 2 + FreezeElement   'No. of the joint variables

        ' ReDim without Preserve clears these arrays, so every JN slot that is not set below stays
        ' 0, meaning no equation.
        ReDim JE(2, NE), JN(3, NJ), Stifffactor(NE), EA(NE), EI(NE), X(NJ), Y(NJ)
        ReDim ElementForces(4 * NE, 5), NodeDisplacement(4 * NJ, 3)
        ReDim Fsurface(NJ, 1)

        Dim S As Double = 0.001
        Dim TunnelCrown As Integer = 0, RockBolt As Integer = 0, TunnelRightSidewall As Integer = 0
        Dim TunnelLeftSidewall As Integer = 0, FoundationLining As Integer = 0, RockBoltInv As Integer = 0
        Dim JLining As Integer = 0
        Dim FirstY As Double = ElementInfo(0, 2)

        ' Resets the node columns 7 and 8, the flag in column 6 and the factor in column 13 for
        ' rows 0 to 6*LN. It also records the first row of each group, with 0 standing for not
        ' found yet.
        For J = 0 To 6 * LN
            ElementInfo(J, 6) = 0
            ElementInfo(J, 7) = 0
            ElementInfo(J, 8) = 0
            ElementInfo(J, 13) = 1
            If ElementInfo(J, 0) = 8 And ElementInfo(J, 5) = 1 And TunnelLeftSidewall = 0 Then TunnelLeftSidewall = J
            If ElementInfo(J, 0) = 8 And ElementInfo(J, 5) = 2 And TunnelRightSidewall = 0 Then TunnelRightSidewall = J
            ' FoundationLining is the first type-10 row after the right sidewall when
            ' Addition(45)=1, and the first after the left sidewall otherwise.
            If ElementInfo(J, 0) = 10 And Addition(45) = 1 And TunnelRightSidewall > 0 And FoundationLining = 0 Then FoundationLining = J
            If ElementInfo(J, 0) = 10 And Addition(45) = 0 And TunnelLeftSidewall > 0 And FoundationLining = 0 Then FoundationLining = J
        Next

        ' Scans downward. JLining becomes one past the last type-10 row. RockBoltInv becomes one
        ' past the highest type-8, side-1 row above that row, and stays 0 if there is none.
        For J = 6 * LN To 0 Step -1
            If ElementInfo(J, 0) = 8 And ElementInfo(J, 5) = 1 And RockBoltInv = 0 Then RockBoltInv = J + 1
            If ElementInfo(J, 0) = 10 And JLining = 0 Then
                JLining = J + 1
                Exit For
            End If
        Next

        ' Example: JLining=20 and Control(10)=10 give 20-5+1=16.
        FirstElelement = JLining - Control(10) / 2 + 1

        ' Freeze points are matched by coordinates within S=0.001. The search stops at the first
        ' point that matches.
        If Control2(15) > 0 Then
            For I = 0 To NE - 1
                If ElementInfo(I, 0) = 10 Then
                    Dim AX1 As Double = ElementInfo(I, 1), AY1 As Double = ElementInfo(I, 2)
                    Dim AX2 As Double = ElementInfo(I, 3), AY2 As Double = ElementInfo(I, 4)
                    For J = 0 To Control2(15) - 1
                        Dim FX As Double = Freezing.FreezeInfo(J, 1), FY As Double = Freezing.FreezeInfo(J, 2)
                        ' A factor-0 point at a type-10 start sets column 6. That later gives the
                        ' element its own start node with a separate third equation; any other
                        ' factor becomes the element's factor in column 13.
                        If Abs(AX1 - FX) < S And Abs(AY1 - FY) < S Then
                            If Freezing.FreezeInfo(J, 3) = 0 Then
                                ElementInfo(I, 6) = 1
                            Else
                                ' Factors above 1 are clamped in FreezeInfo itself, so the clamped
                                ' value is also what later calls see.
                                If Freezing.FreezeInfo(J, 3) > 1 Then Freezing.FreezeInfo(J, 3) = 1
                                ElementInfo(I, 13) = Freezing.FreezeInfo(J, 3)
                            End If
                            GoTo 10
                        End If
                        ' At the end point, a factor-0 match changes nothing but still ends the
                        ' search.
                        If Abs(AX2 - FX) < S And Abs(AY2 - FY) < S Then
                            If Freezing.FreezeInfo(J, 3) = 0 Then
                            Else
                                If Freezing.FreezeInfo(J, 3) > 1 Then Freezing.FreezeInfo(J, 3) = 1
                                ElementInfo(I, 13) = Freezing.FreezeInfo(J, 3)
                            End If
                            GoTo 10
                        End If
                    Next
10:
                Else
                    ' For elements that are not type 10, only the end point is tested, and a
                    ' factor-0 match sets column 5 to 3.
                    Dim AX1 As Double = ElementInfo(I, 3), AY1 As Double = ElementInfo(I, 4)
                    For J = 0 To Control2(15) - 1
                        Dim FX As Double = Freezing.FreezeInfo(J, 1), FY As Double = Freezing.FreezeInfo(J, 2)
                        If Abs(AX1 - FX) < S And Abs(AY1 - FY) < S Then
                            If Freezing.FreezeInfo(J, 3) = 0 Then
                                ElementInfo(I, 5) = 3
                                GoTo 15
                            End If
                        End If
                    Next
                End If
15:
            Next
        End If

        ' Element 0 and FoundationLining start at the same coordinate. With the column-6 flag they
        ' get two nodes that share equations 1 and 2 but have third equations 3 and 4, so PP=4.
        If ElementInfo(0, 6) = 1 Then
            ElementInfo(0, 7) = 1 : ElementInfo(FoundationLining, 7) = 2
            X(1) = ElementInfo(0, 1) : Y(1) = ElementInfo(0, 2)
            X(2) = X(1) : Y(2) = Y(1)
            J = 2
            JN(1, 1) = 1 : JN(2, 1) = 2 '' shrinkage
            JN(3, 1) = 3
            JN(1, 2) = 1 : JN(2, 2) = 2
            JN(3, 2) = 4
            PP = 4
        Else
            ' Without the flag, both elements start on node 1 with equations 1 to 3.
            ElementInfo(0, 7) = 1 : ElementInfo(FoundationLining, 7) = 1
            J = 1  'note that the first point in ElementInfo for all elements are the same and is repeated
            X(1) = ElementInfo(0, 1) : Y(1) = ElementInfo(0, 2)
            JN(1, 1) = 1 : JN(2, 1) = 2 '' shrinkage
            JN(3, 1) = 3
            PP = 3
        End If
        ' A sidewall element gets two new nodes. Its start node copies the first two equations of
        ' the node it meets and its end node is fully zero.
        ElementInfo(TunnelLeftSidewall, 7) = J + 1
        ElementInfo(TunnelLeftSidewall, 8) = J + 2
        J = J + 2
        X(J - 1) = ElementInfo(TunnelLeftSidewall, 1) : Y(J - 1) = ElementInfo(TunnelLeftSidewall, 2)
        X(J) = ElementInfo(TunnelLeftSidewall, 3) : Y(J) = ElementInfo(TunnelLeftSidewall, 4)
        JN(1, J - 1) = 1 : JN(2, J - 1) = 2  '' Besure first element is the correct tunnel element
        JN(3, J - 1) = 0 : JN(1, J) = 0 : JN(2, J) = 0 : JN(3, J) = 0 '' direction node

        ' The right sidewall is numbered only when Addition(45)=1. This pattern repeats for every
        ' row below.
        If Addition(45) = 1 Then
            ElementInfo(TunnelRightSidewall, 7) = J + 1
            ElementInfo(TunnelRightSidewall, 8) = J + 2
            X(J + 1) = ElementInfo(TunnelRightSidewall, 1) : Y(J + 1) = ElementInfo(TunnelRightSidewall, 2)
            X(J + 2) = ElementInfo(TunnelRightSidewall, 3) : Y(J + 2) = ElementInfo(TunnelRightSidewall, 4)
            J = J + 2
            JN(1, J - 1) = JN(1, 1) : JN(2, J - 1) = JN(2, 1) : JN(3, J - 1) = 0 '' the jointNo of this element is the same as that of the first one 
            JN(1, J) = 0 : JN(2, J) = 0 : JN(3, J) = 0 '' direction node
        End If

        ' End nodes of the main and foundation elements each take three new equations PP+1 to
        ' PP+3.
        ElementInfo(0, 8) = J + 1
        X(J + 1) = ElementInfo(0, 3) : Y(J + 1) = ElementInfo(0, 4)
        JN(1, J + 1) = PP + 1 : JN(2, J + 1) = PP + 2 : JN(3, J + 1) = PP + 3
        J = J + 1
        PP = PP + 3

        ElementInfo(FoundationLining, 8) = J + 1
        X(J + 1) = ElementInfo(FoundationLining, 3) : Y(J + 1) = ElementInfo(FoundationLining, 4)
        JN(1, J + 1) = PP + 1 : JN(2, J + 1) = PP + 2 : JN(3, J + 1) = PP + 3
        J = J + 1
        PP = PP + 3

        'the main element along the y direction
        Dim NEQ As Integer = Control(10) / 2
        ' NEQ comes from Double division assigned to Integer, which uses banker's rounding:
        ' Control(10)=7 gives 3.5, which rounds to 4. Each pass numbers one row of elements in the
        ' order main, left sidewall, right sidewall, foundation, lining, the RockBoltInv group,
        ' then the main and foundation end nodes.
        For I = 1 To NEQ - 1
            ' An unflagged element starts on the previous element's end node. A flagged one gets a
            ' new node that copies the first two equations and takes one new third equation.
            If ElementInfo(I, 6) = 0 Then
                ElementInfo(I, 7) = ElementInfo(I - 1, 8)
            Else
                ElementInfo(I, 7) = J + 1 : J = J + 1
                X(ElementInfo(I, 7)) = ElementInfo(I, 1) : Y(ElementInfo(I, 7)) = ElementInfo(I, 2)
                JN(1, ElementInfo(I, 7)) = JN(1, ElementInfo(I - 1, 8)) : JN(2, ElementInfo(I, 7)) = JN(2, ElementInfo(I - 1, 8))
                JN(3, ElementInfo(I, 7)) = PP + 1 : PP = PP + 1  '' Direction
            End If
            ' The left sidewall start node takes its first two equations from the main element's
            ' start node, so the two elements move together there.
            ElementInfo(I + TunnelLeftSidewall, 7) = J + 1
            ElementInfo(I + TunnelLeftSidewall, 8) = J + 2
            J = J + 2
            X(ElementInfo(I + TunnelLeftSidewall, 7)) = ElementInfo(I + TunnelLeftSidewall, 1)
            Y(ElementInfo(I + TunnelLeftSidewall, 7)) = ElementInfo(I + TunnelLeftSidewall, 2)
            X(ElementInfo(I + TunnelLeftSidewall, 8)) = ElementInfo(I + TunnelLeftSidewall, 3)
            Y(ElementInfo(I + TunnelLeftSidewall, 8)) = ElementInfo(I + TunnelLeftSidewall, 4)
            JN(1, J - 1) = JN(1, ElementInfo(I, 7))
            JN(2, J - 1) = JN(2, ElementInfo(I, 7))
            JN(3, J - 1) = 0 : JN(1, J) = 0 : JN(2, J) = 0 : JN(3, J) = 0 '' direction node

            If Addition(45) = 1 Then
                ElementInfo(TunnelRightSidewall + I, 7) = J + 1
                ElementInfo(TunnelRightSidewall + I, 8) = J + 2
                X(ElementInfo(TunnelRightSidewall + I, 7)) = ElementInfo(TunnelRightSidewall + I, 1)
                Y(ElementInfo(TunnelRightSidewall + I, 7)) = ElementInfo(TunnelRightSidewall + I, 2)
                X(ElementInfo(TunnelRightSidewall + I, 8)) = ElementInfo(TunnelRightSidewall + I, 3)
                Y(ElementInfo(TunnelRightSidewall + I, 8)) = ElementInfo(TunnelRightSidewall + I, 4)
                J = J + 2
                JN(1, ElementInfo(TunnelRightSidewall + I, 7)) = JN(1, ElementInfo(I, 7))
                JN(2, ElementInfo(TunnelRightSidewall + I, 7)) = JN(2, ElementInfo(I, 7))
                JN(3, ElementInfo(TunnelRightSidewall + I, 7)) = 0 '' Direction Node
                JN(1, ElementInfo(TunnelRightSidewall + I, 8)) = 0 : JN(2, ElementInfo(TunnelRightSidewall + I, 8)) = 0
                JN(3, ElementInfo(TunnelRightSidewall + I, 8)) = 0
            End If


            ' K2 is the foundation element in this row, and it follows the same rule as the main
            ' element.
            K2 = FoundationLining + I
            If ElementInfo(K2, 6) = 0 Then
                ElementInfo(K2, 7) = ElementInfo(K2 - 1, 8)
            Else
                ElementInfo(K2, 7) = J + 1 : J = J + 1
                X(ElementInfo(K2, 7)) = ElementInfo(K2, 1) : Y(ElementInfo(K2, 7)) = ElementInfo(K2, 2)
                JN(1, ElementInfo(K2, 7)) = JN(1, ElementInfo(K2 - 1, 8)) : JN(2, ElementInfo(K2, 7)) = JN(2, ElementInfo(K2 - 1, 8))
                JN(3, ElementInfo(K2, 7)) = PP + 1 : PP = PP + 1  '' Direction
            End If
            ' The lining element's start node takes its equations from the previous foundation end
            ' node, so it connects at the start of K2.
            ElementInfo(JLining + I - 1, 7) = J + 1 : ElementInfo(JLining + I - 1, 8) = J + 2
            J = J + 2
            X(ElementInfo(JLining + I - 1, 7)) = ElementInfo(JLining + I - 1, 1)
            Y(ElementInfo(JLining + I - 1, 7)) = ElementInfo(JLining + I - 1, 2)
            X(ElementInfo(JLining + I - 1, 8)) = ElementInfo(JLining + I - 1, 3)
            Y(ElementInfo(JLining + I - 1, 8)) = ElementInfo(JLining + I - 1, 4)
            JN(1, J - 1) = JN(1, ElementInfo(K2 - 1, 8)) : JN(2, J - 1) = JN(2, ElementInfo(K2 - 1, 8))
            JN(3, J - 1) = 0 : JN(1, J) = 0 : JN(2, J) = 0 : JN(3, J) = 0 '' direction node

            ' Uses RockBoltInv, and its start node copies the first two equations of K2's start
            ' node.
            If Addition(45) = 1 Then
                ElementInfo(RockBoltInv + I - 1, 7) = J + 1
                ElementInfo(RockBoltInv + I - 1, 8) = J + 2
                X(ElementInfo(RockBoltInv + I - 1, 7)) = ElementInfo(RockBoltInv + I - 1, 1)
                Y(ElementInfo(RockBoltInv + I - 1, 7)) = ElementInfo(RockBoltInv + I - 1, 2)
                X(ElementInfo(RockBoltInv + I - 1, 8)) = ElementInfo(RockBoltInv + I - 1, 3)
                Y(ElementInfo(RockBoltInv + I - 1, 8)) = ElementInfo(RockBoltInv + I - 1, 4)
                J = J + 2
                JN(1, ElementInfo(RockBoltInv + I - 1, 7)) = JN(1, ElementInfo(K2, 7))
                JN(2, ElementInfo(RockBoltInv + I - 1, 7)) = JN(2, ElementInfo(K2, 7))
                JN(3, ElementInfo(RockBoltInv + I - 1, 7)) = 0 '' Direction Node
                JN(1, ElementInfo(RockBoltInv + I - 1, 8)) = 0
                JN(2, ElementInfo(RockBoltInv + I - 1, 8)) = 0
                JN(3, ElementInfo(RockBoltInv + I - 1, 8)) = 0
            End If

            'this is I of the main element in y direction
            ElementInfo(I, 8) = J + 1
            ' The main element's end node always gets three new equations.
            X(J + 1) = ElementInfo(I, 3)
            Y(J + 1) = ElementInfo(I, 4)
            JN(1, J + 1) = PP + 1
            JN(2, J + 1) = PP + 2
            JN(3, J + 1) = PP + 3
            J = J + 1
            PP = PP + 3

            ' On the last pass the foundation element's end node is left open here and is closed
            ' in the Select below.
            If I < NEQ - 1 Then
                ElementInfo(K2, 8) = J + 1
                X(J + 1) = ElementInfo(K2, 3)
                Y(J + 1) = ElementInfo(K2, 4)   '' Shrinkage direction 
                JN(1, J + 1) = PP + 1 : JN(2, J + 1) = PP + 2
                JN(3, J + 1) = PP + 3 : J = J + 1
                PP = PP + 3
            End If
        Next

        '' Locating the midpoint of element 1 and centerpont of the tunne cycle     
        ITunnel = Addition(33)
        Select Case ITunnel
            Case 1
                Call LastPoint(I, TunnelLeftSidewall + 1, TunnelRightSidewall, K2, J, PP)
            Case 2
                Call LastPoint(I, TunnelLeftSidewall + 1, TunnelRightSidewall, K2, J, PP)
            ' Cases 3 and 8 add a node at the end of element JLining-1. They also rewrite the end
            ' node of element TunnelLeftSidewall-1 to keep only a third equation PP-2, and the new
            ' node gets PP-1.
            Case 3
                ElementInfo(JLining - 1, 8) = J + 1
                X(J + 1) = ElementInfo(JLining - 1, 3)
                Y(J + 1) = ElementInfo(JLining - 1, 4)
                JN(1, ElementInfo(TunnelLeftSidewall - 1, 8)) = 0
                JN(2, ElementInfo(TunnelLeftSidewall - 1, 8)) = 0
                JN(3, ElementInfo(TunnelLeftSidewall - 1, 8)) = PP - 2
                JN(1, J + 1) = 0 : JN(2, J + 1) = 0 : JN(3, J + 1) = PP - 1
                J = J + 1
            ' Cases 4 and 7 zero all three equations on both nodes.
            Case 4
                ElementInfo(JLining - 1, 8) = J + 1
                X(J + 1) = ElementInfo(JLining - 1, 3)
                Y(J + 1) = ElementInfo(JLining - 1, 4)
                JN(1, ElementInfo(TunnelLeftSidewall - 1, 8)) = 0
                JN(2, ElementInfo(TunnelLeftSidewall - 1, 8)) = 0
                JN(3, ElementInfo(TunnelLeftSidewall - 1, 8)) = 0
                JN(1, J + 1) = 0 : JN(2, J + 1) = 0 : JN(3, J + 1) = 0
                J = J + 1
            Case 5
                Call LastPoint(I, TunnelLeftSidewall + 1, TunnelRightSidewall, K2, J, PP)
            Case 6
                Call LastPoint(I, TunnelLeftSidewall + 1, TunnelRightSidewall, K2, J, PP)
            Case 7
                ElementInfo(JLining - 1, 8) = J + 1
                X(J + 1) = ElementInfo(JLining - 1, 3)
                Y(J + 1) = ElementInfo(JLining - 1, 4)
                JN(1, ElementInfo(TunnelLeftSidewall - 1, 8)) = 0
                JN(2, ElementInfo(TunnelLeftSidewall - 1, 8)) = 0
                JN(3, ElementInfo(TunnelLeftSidewall - 1, 8)) = 0
                JN(1, J + 1) = 0 : JN(2, J + 1) = 0 : JN(3, J + 1) = 0
                J = J + 1
            Case 8
                ElementInfo(JLining - 1, 8) = J + 1
                X(J + 1) = ElementInfo(JLining - 1, 3)
                Y(J + 1) = ElementInfo(JLining - 1, 4)
                JN(1, ElementInfo(TunnelLeftSidewall - 1, 8)) = 0
                JN(2, ElementInfo(TunnelLeftSidewall - 1, 8)) = 0
                JN(3, ElementInfo(TunnelLeftSidewall - 1, 8)) = PP - 2
                JN(1, J + 1) = 0 : JN(2, J + 1) = 0 : JN(3, J + 1) = PP - 1
                J = J + 1
            ' Case 9 keeps a first and third equation on both nodes and uses PP and PP+1 for the
            ' new node.
            Case 9
                ElementInfo(JLining - 1, 8) = J + 1
                X(J + 1) = ElementInfo(JLining - 1, 3)
                Y(J + 1) = ElementInfo(JLining - 1, 4)
                JN(1, ElementInfo(TunnelLeftSidewall - 1, 8)) = PP - 2
                JN(2, ElementInfo(TunnelLeftSidewall - 1, 8)) = 0
                JN(3, ElementInfo(TunnelLeftSidewall - 1, 8)) = PP - 1
                JN(1, J + 1) = PP : JN(2, J + 1) = 0 : JN(3, J + 1) = PP + 1
                J = J + 1
        End Select

        '' defining NW which is the maximum nodes distance in the dirgonal

        Dim KK As Integer, MM As Integer, LJ As Integer, JL As Integer
        ' Half-bandwidth: for each element, the distance from the first nonzero equation at its
        ' start node to each nonzero equation at its end node. Example: start (4,5,6) and end
        ' (7,8,9) give a largest distance of 5, so NW=6.
        K2 = 0 : NW = 0
        For I = 0 To NE
            Dim JJ As Integer = ElementInfo(I, 7), LL As Integer = ElementInfo(I, 8)
            KK = 1
            ' MM is the first nonzero of the start node's three slots.
            Do
                MM = JN(KK, JJ)
                If MM > 0 Then Exit Do
                KK = KK + 1
            Loop Until KK > 3
            KK = 1
            Do
                LJ = JN(KK, LL)
                If LJ > 0 Then
                    JL = Abs(LJ - MM)
                    If JL > NW Then NW = JL : K2 = I  '' K2 is the Element No of Last row
                End If
                KK = KK + 1
            Loop Until KK > 3
        Next
        NW = NW + 1
        ' KB holds N rows of NW+1 banded columns.
        ReDim KB(N, NW)

    End Sub

    Sub LastPoint(ByVal I As Integer, ByVal LL As Integer, ByVal KK As Integer, ByVal G As Integer, ByRef L As Integer, ByRef PP As Integer)

        ' S is ten times the tolerance used in Data_Prep2.
        Dim S As Double = 0.01, IF1 As Integer
        IF1 = 0 'Activate when the point of intrusion is same as the centerpoint of the bolt
        ' The left sidewall element of the last row takes its first two equations from the end
        ' node of main element I-1.
        ElementInfo(I + LL - 1, 7) = L + 1
        ElementInfo(I + LL - 1, 8) = L + 2
        X(ElementInfo(I + LL - 1, 7)) = ElementInfo(I + LL - 1, 1)
        Y(ElementInfo(I + LL - 1, 7)) = ElementInfo(I + LL - 1, 2)
        X(ElementInfo(I + LL - 1, 8)) = ElementInfo(I + LL - 1, 3)
        Y(ElementInfo(I + LL - 1, 8)) = ElementInfo(I + LL - 1, 4)
        JN(1, L + 1) = JN(1, ElementInfo(I - 1, 8))
        JN(2, L + 1) = JN(2, ElementInfo(I - 1, 8))
        JN(3, L + 1) = 0
        JN(1, L + 2) = 0 : JN(2, L + 2) = 0 : JN(3, L + 2) = 0 '' direction node
        L = L + 2

        ' With Addition(45)=1 the right sidewall element of the row is numbered the same way.
        If Addition(45) = 1 Then
            ElementInfo(KK + I, 7) = L + 1
            ElementInfo(KK + I, 8) = L + 2
            X(ElementInfo(KK + I, 7)) = ElementInfo(KK + I, 1)
            Y(ElementInfo(KK + I, 7)) = ElementInfo(KK + I, 2)
            X(ElementInfo(KK + I, 8)) = ElementInfo(KK + I, 3)
            Y(ElementInfo(KK + I, 8)) = ElementInfo(KK + I, 4)
            L = L + 2
            JN(1, ElementInfo(KK + I, 7)) = JN(1, ElementInfo(I - 1, 8))
            JN(2, ElementInfo(KK + I, 7)) = JN(2, ElementInfo(I - 1, 8))
            JN(3, ElementInfo(KK + I, 7)) = 0 '' Direction Node
            JN(1, ElementInfo(KK + I, 8)) = 0
            JN(2, ElementInfo(KK + I, 8)) = 0
            JN(3, ElementInfo(KK + I, 8)) = 0
        End If

        '' Locating the midpoint of element 1 and centerpont of the tunnel cycle     
        Dim A1X As Double = ElementInfo(G, 3), A1Y As Double = ElementInfo(G, 4)
        ' Searches for a freeze point at G's end point and stops at the first hit.
        For IJ As Integer = 0 To Control2(15) - 1
            Dim FX As Double = Freezing.FreezeInfo(IJ, 1), FY As Double = Freezing.FreezeInfo(IJ, 2)
            ' Only a freeze point at the end of G with factor 0 in column 3 counts here.
            If Abs(A1X - FX) < S And Abs(A1Y - FY) < S And Freezing.FreezeInfo(IJ, 3) = 0 Then
                IF1 = 1
                Exit For
            End If
        Next

        If IF1 = 0 Then
            ' With no factor 0 freeze point there, G ends on the end node of element I-1, so the
            ' last foundation and main elements share one node.
            ElementInfo(G, 8) = ElementInfo(I - 1, 8) : L = L - 1
        Else
            ' With a factor 0 freeze point there, G gets its own node that shares the translations
            ' and adds one new rotation equation.
            ElementInfo(G, 8) = L + 1
            X(L + 1) = ElementInfo(G, 3) : Y(L + 1) = ElementInfo(G, 4)
            JN(1, L + 1) = JN(1, ElementInfo(I - 1, 8)) : JN(2, L + 1) = JN(2, ElementInfo(I - 1, 8))
            JN(3, L + 1) = PP + 1
            L = L + 1 : PP = PP + 1
        End If
    End Sub

End Module
