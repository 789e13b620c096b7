' Runs a slope stability analysis from state shared at module level. SSMain makes one pass, or
' three when the risk check box is ticked. Each pass calls SSInitial to re-size and reset the
' working arrays, then SSInput with the pass number. It then calls the surface routine chosen by
' Control(20) and the optional nail and reinforcement steps. The slot-1 results of each pass are
' copied into per-pass arrays. After a three-pass run these are moved into slots 1 to 3 of FSs,
' NSURFS and SURFS, and pass 0 gives a failure probability.
Partial Module SlopeStability
    Dim IANGL As Integer = Nothing
    Dim IBLK As Integer = Nothing
    Dim IEXIT As Integer = Nothing
    Dim ICIRC As Integer = Nothing
    Dim ILIMIT As Integer = Nothing
    Dim IPLOT As Integer = Nothing
    Dim IREAD As Integer = Nothing
    Dim ISEARC As Integer = Nothing
    Dim IBLK2 As Integer = Nothing
    Dim ISOIL As Integer = Nothing
    Dim ISTR As Integer = Nothing
    Dim ISURC As Integer = Nothing
    Dim ISURF As Integer = Nothing
    Dim ITIES As Integer = Nothing
    Dim IWAT As Integer = Nothing
    Dim RD As Single = Nothing
    Dim TOL As Single = Nothing
    Dim CBLK As Single = Nothing
    Dim FR As Single = Nothing
    Dim NSURC As Single = Nothing
    Dim ISLIDE As Integer = Nothing
    Dim ISURBIS As Integer = Nothing
    Dim ISNAIL As Integer = Nothing
    Dim LRFD As Integer = Nothing
    Dim BNDS(,) As Single


    Dim C() As Single
    Dim GAMMA() As Single
    Dim GSAT() As Single
    Dim PHI() As Single
    Dim RU() As Single
    Dim CU() As Single
    Dim NP() As Single
    Dim Vcc() As Single
    Dim VcTan() As Single
    Dim ITP() As Integer

    Dim NBND As Integer = Nothing
    Dim NSOIL As Integer = Nothing
    Dim NTOP As Integer = Nothing
    Dim UWAT As Single = Nothing


    Dim NPZ As Integer = Nothing
    Dim NPIEZ() As Integer
    Dim XPIEZ(,) As Single
    Dim YPIEZ(,) As Single


    Dim DELTA() As Single
    Dim LOAD() As Single
    Dim SURC(,) As Single
    Dim YSURC(,) As Single
    Dim NSURF As Integer = Nothing
    Dim SURF(,) As Single
    Dim JSURF As Integer = Nothing

    Dim NSAL As Integer = Nothing
    Dim LIMIT(,) As Single
    Dim NLIMIT As Integer = Nothing
    Dim NLMT As Integer = Nothing


    Dim CSA(,) As Single
    Dim DIREC(,) As Single
    Dim PHIA(,) As Single
    Dim ITPA() As Integer
    Dim NDIREC() As Integer
    Dim NSLICE As Integer = Nothing
    Dim X() As Single
    Dim YBS() As Single
    Dim YTS() As Single
    Dim SLCREF() As Single
    Dim ALPHA() As Single
    Dim BETA() As Single
    Dim DX() As Single
    Dim SLTP() As Single
    Dim UALPHA() As Single
    Dim UBETA() As Single
    Dim WTT() As Single
    Dim DELT() As Single
    Dim P() As Single
    Dim CAVTF As Single = Nothing
    Dim KCOE As Integer = Nothing

    Dim ANGS1 As Single = Nothing
    Dim ANGS2 As Single = Nothing
    Dim BPT As Single = Nothing
    Dim EPT As Single = Nothing
    Dim FRTYFV As Single = Nothing
    Dim FS As Single = Nothing
    Dim JJ As Integer = Nothing
    ''' <summary>
    ''' NSURFS starts with indices 0 to 12, and SSInitial re-dimensions it to the same bound on
    ''' every pass.
    ''' </summary>
    Dim NSURFS() As Integer = New Integer(12) {}
    Dim NSURFSR() As Integer = New Integer(2) {}
    Dim PERPEN As Single = Nothing
    Dim TSURF As Single = Nothing
    Dim YBPT As Single = Nothing
    Dim YEPT As Single = Nothing
    Dim YMIN As Single = Nothing

    Dim SURFS As Single(,,)
    ''' <summary>
    ''' Per-pass store of a surface's point pairs: the first index is the point, the second picks
    ''' one of two values, and the third is the pass number 0 to 2 from SSMain.
    ''' </summary>
    Dim SURFSR(,,) As Single = New Single(100, 2, 2) {}
    ''' <summary>
    ''' FSSR, SUMBSR and VARIATIONR hold one value per pass, indexed 0 to 2 like SURFSR.
    ''' </summary>
    Dim FSSR() As Single = New Single(2) {}
    Dim SUMBSR() As Single = New Single(2) {}
    Dim VARIATIONR() As Single = New Single(2) {}
    Dim NGRID As Integer
    Dim WIDTH As Single()
    Dim XL As Single()
    Dim XR As Single()
    Dim YL As Single()
    Dim YR As Single()
    Dim VARI As Single()
    Dim SCLE As Single = Nothing
    Dim M As Integer = Nothing
    Dim MB As Integer = Nothing
    Dim MER As Integer = Nothing
    Dim NTIES As Integer = Nothing
    Dim INCLIN() As Single
    Dim PLOAD() As Single
    Dim SPACE() As Single
    Dim TLOAD() As Single
    Dim XTIE() As Single
    Dim YTIE() As Single
    Dim BN() As Single
    Dim LENGTH() As Single
    Dim XEND() As Single
    Dim YEND() As Single
    Dim NSNAIL As Integer = Nothing
    Dim NAILTYP() As Integer
    Dim SNAIL(,) As Single
    Dim SNPROP(,) As Single
    Dim SNAILF() As Single
    Dim SNAILA() As Single
    Dim SNAILT() As Single
    Dim XNAIL(,) As Single
    Dim YNAIL(,) As Single
    Dim PILESHEARFORCE() As Single
    Dim NSNPRO As Integer = Nothing

    Dim SNTENS(,) As Single
    Dim HEADST() As Single
    Dim TENDONS() As Single
    Dim BNDST() As Single
    Dim CNAIL(,) As Single
    Dim ALPHA1() As Single
    Dim CORR() As Single
    Dim DEV() As Single
    Dim DIST() As Single
    Dim PNORM() As Single
    Dim PRAD() As Single
    Dim PSUM() As Single
    Dim PTAN() As Single
    Dim TTHETA() As Single
    Dim YB() As Single

    Dim TNORM() As Single
    Dim TTAN() As Single
    Dim ISPENC As Integer = Nothing
    Dim IEIXT As Integer = Nothing


    Dim SLPANG As Single = Nothing
    Dim SSTHET As Single = Nothing
    Dim SPNTHT() As Single
    Dim FSM As Single
    Dim FFSM() As Single

    Dim YTHR() As Single
    Dim DDATE As Single = Nothing
    Dim TIME As Single = Nothing
    Dim NAME As Single = Nothing
    Dim FNAMEIN As Single = Nothing
    Dim FNAMEOUT As Single = Nothing

    Dim HIGHT() As Single
    Dim HGHTEQ() As Single
    Dim IREINF As Integer = Nothing

    Dim NREINF As Integer = Nothing
    Dim NRPTS() As Integer
    Dim XREINF(,) As Single
    Dim YREINF(,) As Single
    Dim RFORCE(,) As Single
    Dim RINCLF(,) As Single
    Dim RMOMS As Single = Nothing
    Dim RFPROP(,) As Single
    Dim NREPRO() As Integer
    Dim RFORS As Single = Nothing

    Dim ERROFILE As Single = Nothing
    Dim RFCOHE(,) As Single
    Dim RFRICF(,) As Single
    Dim CREF(,) As Single

    Dim SNAME() As String
    Dim GNAME() As String
    Dim NNAME() As String
    Dim LTH As String
    Dim FRC As String

    Dim NSLPILE As Integer = Nothing

    Dim SUMB As Single = Nothing
    Dim NXSLICE As Single = Nothing
    Dim SUMBH As Single = Nothing

    Dim SUMTH As Single = Nothing
    Dim CAVT As Single = Nothing

    Dim KCOEF As Single = Nothing
    Dim VKCOEF As Single = Nothing

    Dim RADIUS As Single = Nothing
    Dim NIPT As Integer = Nothing
    Dim NTRIA As Integer = Nothing
    Dim JLAYER As Integer = Nothing
    Dim STARTL As Single = Nothing
    Dim ENDL As Single = Nothing
    Dim AINITIALPNT() As Single
    ''' <summary>
    ''' Reset to 0 by SSInitial, so every pass starts with this counter cleared.
    ''' </summary>
    Dim IRandom As Integer = Nothing
    Dim RandomArry(10000) As Single
    Dim CompositeStartX As Single
    Dim CompositeEndX As Single
    Dim NTrial As Integer
    Public AnalysisMethod As String
    Public STDV As Single
    ''' <summary>
    ''' MEANFailure, STDV and ProbafFailure are only written at the end of SSMain, and only when the
    ''' risk check box is ticked.
    ''' </summary>
    Public MEANFailure As Single
    Public ProbafFailure As Single
    Public NRisk As Integer
    Public Minemb As Single
    Public XPILE As Single
    Public CircularOn As Boolean
    Public FixYesNo As Boolean
    Public RightYesNo As Boolean
    Public FixedXY(1) As Single
    'FEM
    Public Niterations As Integer

    Public nzs As Integer
    Public mmax As Integer

    Public nper As Integer
    Public zones As Integer

    Public zmin As Single
    Public uww As Single
    Public t_second As Single
    Public zmax As Single

    Public Waterdepth As Single
    Public rizero As Single

    Public precipitation(,) As Single
    Public ris() As Single
    Public SoilZones(,) As Integer
    Public SoilZone() As Integer
    Public Z_fs(,,) As Single

    Public X11CORNER As Single
    Public GRIDWIDTH As Single

    Public SlopeY(31) As Single

    ''' <summary>
    ''' Called at the start of every SSMain pass, so no array contents or counters carry over from
    ''' the previous pass.
    ''' </summary>
    Public Sub SSInitial()
        ' ReDim without Preserve discards the old contents and zero-fills the arrays; a bound such
        ' as 200 gives indices 0 to 200, of which the code here uses 1 upward.
        ReDim NPIEZ(40), XPIEZ(10, 40), YPIEZ(10, 40)
        ReDim DELTA(10), LOAD(10), SURC(10, 2), YSURC(10, 2), SURF(200, 2), LIMIT(20, 4), CSA(10, 10), DIREC(10, 10), PHIA(10, 10), ITPA(10), NDIREC(10)

        ReDim X(200), YBS(200), YTS(200), SLCREF(200), ALPHA(200), BETA(200), DX(200), SLTP(200), UALPHA(200), UBETA(200), WTT(200), DELT(200), P(200)

        ReDim NSURFS(12), VARI(12), SURFS(200, 2, 12), WIDTH(30), XL(30), XR(30), YL(30), YR(30)
        ReDim INCLIN(10), PLOAD(10), SPACE(10), TLOAD(10), XTIE(10), YTIE(10), BN(10), LENGTH(10), XEND(10), YEND(10)

        ReDim NAILTYP(300), SNAIL(300, 6), SNPROP(10, 6), SNAILF(200), SNAILA(200), SNAILT(200), XNAIL(300, 42), YNAIL(300, 42), SNTENS(300, 42), HEADST(10), TENDONS(10), BNDST(10), CNAIL(300, 10), ALPHA1(200), CORR(10), DEV(200), DIST(200), PNORM(200), PRAD(200), PSUM(200), PTAN(200), TTHETA(200), YB(200)

        ReDim TNORM(200), TTAN(200), SPNTHT(32), FFSM(32)
        ReDim YTHR(200), HIGHT(200), HGHTEQ(200), NRPTS(300), RFCOHE(300, 40), RFRICF(300, 40), CREF(300, 4)
        ReDim SNAME(14), GNAME(10), NNAME(10), AINITIALPNT(200), PILESHEARFORCE(200)


        ' The flags and counters are cleared here as well as the arrays, so a second or third pass
        ' does not add to the first pass's counts.
        Flag2 = False
        NSLPILE = 0
        Nsurface = 0
        IRandom = 0
        ' Minimum and maximum start at opposite extremes, so the first real value compared against
        ' them replaces each; for example a factor of 1.4 is below 1000 and above -1000.
        MinFS = 1000
        MaxFS = -1000

        TOL = 0.001
        ' This is π/180, so multiplying an angle in degrees by RD gives radians; for example 30 ×
        ' RD ≈ 0.5236.
        RD = 0.017453292
        ' Starts very large so that any real value found later is smaller.
        Minemb = 999999


    End Sub
    ''' <summary>
    ''' Makes risk + 1 passes, numbered N = 0, 1, 2 when risk is 2. The pass number reaches SSInput
    ''' and NRisk and selects the slot of the per-pass arrays.
    ''' </summary>
    Public Sub SSMain()

        Dim Probaility As Double
        Dim risk As Integer
        Dim k As Integer, II As Integer
        ' risk is the last pass number, so the loop makes three passes when the box is ticked and
        ' one otherwise.
        If frmAnalysis.CheckBox6.Checked = True Then
            risk = 2
        Else : risk = 0
        End If


        For N = 0 To risk
            NRisk = N
            ' Re-initialising before input is required, because SSInput and the chosen routine
            ' then write into freshly sized, zeroed arrays.
            Call SSInitial()
            Call SSInput(N)

            ' A Control(20) value not listed here runs no surface routine, so the values copied
            ' below are whatever the input step left.
            Select Case Control(20)
                Case 1
                    If FixYesNo = True Then
                        Call FixedCircles()
                        ShapeX(4).Visible = True
                    Else
                        Call Bishop()
                    End If
                Case 2 'Block
                    Call Block()
                Case 3
                    Call Specified()
                Case 4
                    Call DirectSliding()
                Case 5
                    Call Irrigular()
                Case 14
                    Call Composite1()
                Case 15
                    Call Composite2()
                Case 18
                    Call LogSpiral()
            End Select

            ' Both steps run only when their counts are positive, after the surface routine and
            ' before the results are copied.
            If NSNAIL > 0 Then Call SNAIL3(1, 2)
            If NREINF > 0 Then Call REINF3(1, 2)


            ' The layer sort follows only case 4, after that routine and the optional steps have
            ' run.
            If Control(20) = 4 Then
                Call SortLayer()
            End If

            ' Only slot 1 of each result array is kept per pass, and it is stored at index N.
            FSSR(N) = FSs(1)
            SUMBSR(N) = SUMBS(1)
            VARIATIONR(N) = VARI(1)
            NSURFSR(N) = NSURFS(1)
            II = NSURFS(1)


            ' Copies the first NSURFS(1) point pairs of surface 1. If the count is 0, nothing is
            ' copied for this pass.
            For k = 1 To II
                SURFSR(k, 1, N) = SURFS(k, 1, 1)
                SURFSR(k, 2, N) = SURFS(k, 2, 1)
            Next
        Next
        ' Moves pass J - 1 into slot J, so FSs(1) to FSs(3) hold passes 0, 1 and 2. This
        ' overwrites what the last pass left in those slots.
        If frmAnalysis.CheckBox6.Checked = True Then
            For J = 1 To 3
                FSs(J) = FSSR(J - 1)
                NSURFS(J) = NSURFSR(J - 1)
                II = NSURFSR(J - 1)

                For k = 1 To II
                    SURFS(k, 1, J) = SURFSR(k, 1, J - 1)
                    SURFS(k, 2, J) = SURFSR(k, 2, J - 1)
                Next
            Next
        End If


        If frmAnalysis.CheckBox6.Checked = True Then

            ' Uses pass 0 only. For example, SUMBSR(0) = 200 with FSSR(0) = 1.5 gives 200 × 0.5 =
            ' 100.
            MEANFailure = SUMBSR(0) * (FSSR(0) - 1)
            STDV = VARIATIONR(0)
            ' STDV ends up as the mean divided by the pass-0 variation, not a deviation. A
            ' variation of 50 with the mean of 100 gives 2.
            STDV = MEANFailure / STDV
            ' A ratio above 3.99 is taken as a 0 % chance of failure, without calling
            ' ProbalityFailure.
            If STDV > 3.99 Then
                Probaility = 0.5
                ProbafFailure = 0
            ElseIf STDV = 0 Then
                Probaility = 0
                ProbafFailure = 50
            Else
                ' For a positive ratio the result is (0.5 - value) × 100. For example, if
                ' ProbalityFailure returned 0.4, ProbafFailure would be 10.
                If STDV > 0 Then
                    Probaility = ProbalityFailure(STDV)
                    ProbafFailure = (0.5 - Probaility) * 100
                Else
                    ' For a negative ratio, where the factor is below 1, the magnitude is passed,
                    ' and the value is added to 0.5 instead. So the percentage rises above 50.
                    Probaility = ProbalityFailure(-STDV)
                    ProbafFailure = (0.5 + Probaility) * 100
                End If
            End If
        End If

    End Sub

End Module
