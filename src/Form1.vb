' Exports data from a running OpenSTAAD model into Excel. Each button handler attaches to the
' already-running session with GetObject and starts its own visible Excel instance with a new
' workbook. It writes column headings in row 1, then one row per beam or node from row 2 down.
' Nothing is kept between clicks: every handler fetches its own counts and lists, so the model's
' state and selection at click time decide the output. Button1 only triggers analysis, and the
' ratio, reaction and displacement exports read whatever results the model holds when they are
' clicked.
Imports Microsoft.Office.Interop
Public Class Form1
    Public Property Copy As Object

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim y As Object
        ' GetObject with an omitted path returns the already-running instance registered under
        ' this class name, and raises an error if none is running; Analyze is bound late, at run
        ' time.
        y = GetObject(, "StaadPro.OpenSTAAD")
        y.Analyze

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim objExcel As Excel.Application
        Dim objWorkBook As Excel.Workbook
        Dim objWorkSheet As Excel.Worksheet
        Dim TC As Excel.Range
        Dim y As Object


        ' A new Excel process is started on each click and left open and visible for the user;
        ' nothing in this handler saves or closes the workbook.
        objExcel = CreateObject("Excel.Application")
        objExcel.Visible = True
        objWorkBook = objExcel.Workbooks.Add

        objWorkSheet = objWorkBook.ActiveSheet

        objWorkSheet.Cells(1, 1) = "BEAM NO"
        objWorkSheet.Cells(1, 2) = "MATERIAL"
        objWorkSheet.Cells(1, 3) = "PROPERTY"
        objWorkSheet.Cells(1, 4) = "UTILIZATION RATIO"

        y = GetObject(, "StaadPro.OpenSTAAD")
        Dim M, n, i, beamnumber, pr As Integer
        ' M sizes the beam array: with M = 3, BL spans indexes 0 to 2 and the loop below runs i =
        ' 1 to 3.
        M = y.Geometry.GetMemberCount
        Dim rr, sr, ch As String
        Dim tr As Double
        Dim BL() As Integer
        ReDim Preserve BL(0 To M - 1)
        y.Geometry.GetBeamList(BL)
        ' Rows are offset up from i so the headings keep row 1, and BL is offset down. For
        ' example, i = 1 writes BL(0) into row 2, and i = M writes BL(M - 1) into row M + 1.
        For i = 1 To M
            y.Geometry.GetBeamList(BL)
            objWorkSheet.Cells(i + 1, 1) = BL(i - 1)

            ' The beam number used for every query is read back from the cell just written, so it
            ' is Excel's stored value converted to Integer.
            beamnumber = objWorkSheet.Cells(i + 1, 1).Value

            ' tr receives the design ratio through the argument, because a late-bound call copies
            ' values back into variables passed this way; the ratio goes to column 4.
            y.Output.GetMemberSteelDesignRatio(beamnumber, tr)

            objWorkSheet.Cells(i + 1, 4) = tr

            ' Material and section names are both fetched before either is written, then placed in
            ' columns 2 and 3 under their headings.
            rr = y.Property.GetBeamMaterialName(beamnumber)

            sr = y.Property.GetBeamSectionName(beamnumber)

            objWorkSheet.Cells(i + 1, 2) = rr

            objWorkSheet.Cells(i + 1, 3) = sr

        Next

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        Dim objExcel As Excel.Application
        Dim objWorkBook As Excel.Workbook
        Dim objWorkSheet As Excel.Worksheet
        Dim TC As Excel.Range
        Dim s As Object


        objExcel = CreateObject("Excel.Application")
        objExcel.Visible = True
        objWorkBook = objExcel.Workbooks.Add

        objWorkSheet = objWorkBook.ActiveSheet

        objWorkSheet.Cells(1, 1) = "MEMBER"
        objWorkSheet.Cells(1, 2) = "LENGTH"
        objWorkSheet.Cells(1, 3) = "PROPERTY"

        s = GetObject(, "StaadPro.OpenSTAAD")
        Dim memnumber, i, NOS, pr As Integer
        ' Only beams selected in the model at click time are listed, and NOS sizes BN so
        ' GetSelectedBeams can fill one slot per selected beam.
        NOS = s.Geometry.GetNoOfSelectedBeams
        Dim BN() As Integer
        ReDim BN(0 To NOS - 1)
        s.Geometry.GetSelectedBeams(BN, 1)
        Dim rr, sr, ch As String
        Dim tr As Double
        Dim BL(0 To 5) As Double

        ' The loop starts at 0, so the row is i + 2: BN(0) lands in row 2.
        For i = 0 To NOS - 1
            objWorkSheet.Cells(i + 2, 1) = BN(i)

            memnumber = objWorkSheet.Cells(i + 2, 1).Value
            ' Length comes back as the function's return value, unlike the design ratio, and goes
            ' in column 2; the section name goes in column 3.
            tr = s.Geometry.GetBeamLength(memnumber)
            objWorkSheet.Cells(i + 2, 2) = tr

            sr = s.Property.GetBeamSectionName(memnumber)


            objWorkSheet.Cells(i + 2, 3) = sr


        Next

        ' Drops this handler's reference to the OpenSTAAD object once the table is written.
        s = Nothing

    End Sub


    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        Dim objExcel As Excel.Application
        Dim objWorkBook As Excel.Workbook
        Dim objWorkSheet As Excel.Worksheet
        Dim TC As Excel.Range
        Dim y As Object


        objExcel = CreateObject("Excel.Application")
        objExcel.Visible = True
        objWorkBook = objExcel.Workbooks.Add

        objWorkSheet = objWorkBook.ActiveSheet

        objWorkSheet.Cells(1, 1) = "NODE"
        objWorkSheet.Cells(1, 2) = "FORCE X"
        objWorkSheet.Cells(1, 3) = "FORCE Y"
        objWorkSheet.Cells(1, 4) = "FORCE Z"
        objWorkSheet.Cells(1, 5) = "MOMENT X"
        objWorkSheet.Cells(1, 6) = "MOMENT Y"
        objWorkSheet.Cells(1, 7) = "MOMENT Z"

        y = GetObject(, "StaadPro.OpenSTAAD")
        Dim M, n, i, LC, pr, r As Integer
        M = y.Geometry.GetNodeCount
        Dim rr, sr, ch As String
        Dim ts(0 To 5) As Double
        Dim NL() As Integer
        ReDim NL(0 To M - 1)
        ' Reactions are read for load case 1 only; changing LC changes which case is exported.
        LC = 1
        ' Every node in the model gets a row, not only supports, and each row receives six values
        ' across columns 2 to 7.
        For i = 0 To M - 1
            y.Geometry.GetNodeList(NL)
            objWorkSheet.Cells(i + 2, 1) = NL(i)

            ' ts(r) goes to column r + 2, so ts(0) sits under FORCE X and ts(5) under MOMENT Z.
            For r = 0 To 5
                y.Output.GetSupportReactions(NL(i), LC, ts)

                objWorkSheet.Cells(i + 2, r + 2) = ts(r)

            Next

        Next

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim objExcel As Excel.Application
        Dim objWorkBook As Excel.Workbook
        Dim objWorkSheet As Excel.Worksheet
        Dim TC As Excel.Range
        Dim po As Object


        objExcel = CreateObject("Excel.Application")
        objExcel.Visible = True
        objWorkBook = objExcel.Workbooks.Add

        objWorkSheet = objWorkBook.ActiveSheet

        objWorkSheet.Cells(1, 1) = "NODE"

        objWorkSheet.Cells(1, 2) = "DISPLACEMENT X"
        objWorkSheet.Cells(1, 3) = "DISPLACEMENT Y"
        objWorkSheet.Cells(1, 4) = "DISPLACEMENT Z"
        objWorkSheet.Cells(1, 5) = "ROTATION X"
        objWorkSheet.Cells(1, 6) = "ROTATION Y"
        objWorkSheet.Cells(1, 7) = "ROTATION Z"

        po = GetObject(, "StaadPro.OpenSTAAD")
        Dim M, n, i, LC, pr, r As Integer
        ' Only the nodes selected at click time are exported, and M sizes NL so GetSelectedNodes
        ' can fill one slot per selected node.
        M = po.Geometry.GetNoOfSelectedNodes
        Dim rr, sr, ch As String
        Dim ts(0 To 5) As Double
        Dim NL() As Integer
        ReDim NL(0 To M - 1)
        ' Displacements, like reactions in Button3, are read for load case 1 only.
        LC = 1
        For i = 0 To M - 1
            po.Geometry.GetSelectedNodes(NL, 1)
            objWorkSheet.Cells(i + 2, 1) = NL(i)

            For r = 0 To 5
                ' Entry r of the displacement array is placed in column r + 2, matching the
                ' translation headings first and then the rotation headings.
                po.Output.GetNodeDisplacements(NL(i), LC, ts)

                objWorkSheet.Cells(i + 2, r + 2) = ts(r)

            Next

        Next
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim do1 As Object
        Dim Objexcel As Excel.Application
        Dim ObjWorkBook As Excel.Workbook
        Dim Objwork As Excel.Worksheet
        Objexcel = CreateObject("Excel.Application")
        Objexcel.Visible = True
        ObjWorkBook = Objexcel.Workbooks.Add
        Objwork = ObjWorkBook.ActiveSheet

        do1 = GetObject(, "StaadPro.OpenSTAAD")
        Dim nj As Integer
        Dim pp As Double
        Dim i As Integer
        Dim MinX, MinY, MinZ, MaxX, MaxY, MaxZ As Double
        Dim mg As Integer
        Dim StartX, StartY, StartZ As Double
        Dim mm1, mm2, mm3, EndX, EndY, EndZ, Mem7 As Double
        nj = do1.Geometry.GetNodeCount()
        Dim MG1 As Double
        Dim Nodes(1000) As Integer
        Dim NODE(1000) As Object
        Dim Element(1000) As String
        Dim SECTION(1000) As String
        nj = do1.Geometry.GetNodeCount()
        Objwork.Cells(1, 1) = "BEAM NO"
        Objwork.Cells(1, 2) = "START NODE X"
        Objwork.Cells(1, 3) = "START NODE Y"
        Objwork.Cells(1, 4) = "START NODE Z"
        Objwork.Cells(1, 5) = "END NODE X"
        Objwork.Cells(1, 6) = "END NODE Y"
        Objwork.Cells(1, 7) = "END NODE Z"
        Objwork.Cells(1, 8) = "MATERIAL"
        Objwork.Cells(1, 9) = "PROPERTY"
        Objwork.Cells(1, 10) = "UTILIZATION RATIO"
        ' STARTNODE and ENDNODE are filled by GetMemberIncidence and then passed on to look up
        ' coordinates.
        Dim N, beamnumber, pr, STARTNODE, ENDNODE As Integer
        N = do1.Geometry.GetMemberCount
        Dim rr, sr, ch As String
        Dim tr As Double
        Dim NNODEX As Double
        Dim NNODEY As Double
        Dim NNODEZ As Double
        Dim BL() As Integer
        ReDim BL(0 To N - 1)
        do1.Geometry.GetBeamList(BL)
        For i = 1 To N
            do1.Geometry.GetBeamList(BL)
            Objwork.Cells(i + 1, 1) = BL(i - 1)

            beamnumber = Objwork.Cells(i + 1, 1).Value

            ' Each beam row chains three geometry queries. The incidence call gives the two node
            ' numbers, and each node number then gives its X, Y and Z, written to columns 2 to 4
            ' for the start node and 5 to 7 for the end node.
            do1.Geometry.GetMemberIncidence(beamnumber, STARTNODE, ENDNODE)
            do1.Geometry.GetNodeCoordinates(STARTNODE, StartX, StartY, StartZ)
            do1.Geometry.GetNodeCoordinates(ENDNODE, EndX, EndY, EndZ)

            Objwork.Cells(i + 1, 2) = StartX
            Objwork.Cells(i + 1, 3) = StartY
            Objwork.Cells(i + 1, 4) = StartZ
            Objwork.Cells(i + 1, 5) = EndX
            Objwork.Cells(i + 1, 6) = EndY
            Objwork.Cells(i + 1, 7) = EndZ
            ' The remaining columns repeat the Button2 export shifted right: design ratio in
            ' column 10, material in column 8, section in column 9.
            do1.Output.GetMemberSteelDesignRatio(beamnumber, tr)

            Objwork.Cells(i + 1, 10) = tr

            rr = do1.Property.GetBeamMaterialName(beamnumber)

            sr = do1.Property.GetBeamSectionName(beamnumber)

            Objwork.Cells(i + 1, 8) = rr

            Objwork.Cells(i + 1, 9) = sr


        Next
        ' Adds a further blank workbook to the same Excel instance after the table is written; the
        ' exported data stays in the first workbook.
        Objexcel.WorkBooks.Add()

    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        Dim objExcel As Excel.Application
        Dim objWorkBook As Excel.Workbook
        Dim objWorkSheet As Excel.Worksheet
        Dim TC As Excel.Range
        Dim po As Object


        objExcel = CreateObject("Excel.Application")
        objExcel.Visible = True
        objWorkBook = objExcel.Workbooks.Add

        objWorkSheet = objWorkBook.ActiveSheet

        objWorkSheet.Cells(1, 1) = "NODE"


        po = GetObject(, "StaadPro.OpenSTAAD")
        Dim M, n, i, LC, pr, r As Integer
        ' Lists only the numbers of the currently selected nodes in column 1, starting at row 2,
        ' with no result columns beside them.
        M = po.Geometry.GetNoOfSelectedNodes
        Dim rr, sr, ch As String
        Dim ts(0 To 5) As Double
        Dim NL() As Integer
        ReDim NL(0 To M - 1)
        For i = 0 To M - 1
            po.Geometry.GetSelectedNodes(NL, 1)
            objWorkSheet.Cells(i + 2, 1) = NL(i)

        Next
    End Sub
End Class
