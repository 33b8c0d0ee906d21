' Plain stand-in for the running structural analysis application that Form1 attaches to. It does
' no analysis: it holds one model, read from a text file of one record a line (the format is in
' README.md), and answers from it just what Form1 calls. Its Geometry, Output and Property groups
' are this one object.
Namespace Stubs

    Public Class AnalysisApplication
        Public ReadOnly Property ModelFile As String
        Public ReadOnly Property Geometry As AnalysisApplication
        Public ReadOnly Property Output As AnalysisApplication
        Public ReadOnly Property [Property] As AnalysisApplication
        ''' <summary>How many analyses have been asked for.</summary>
        Public Property AnalysisCount As Integer

        Private ReadOnly nodes, members, selectedMembers, selectedNodes As New List(Of Integer)
        Private ReadOnly coordinates As New Dictionary(Of Integer, Double())
        Private ReadOnly incidences As New Dictionary(Of Integer, Integer())
        Private ReadOnly materials, sections As New Dictionary(Of Integer, String)
        Private ReadOnly ratios As New Dictionary(Of Integer, Double)
        Private ReadOnly reactions, displacements As New Dictionary(Of (Integer, Integer), Double())

        Public Sub New(modelFile As String)
            Me.ModelFile = modelFile
            Geometry = Me
            Output = Me
            [Property] = Me
            For Each line In File.ReadAllLines(modelFile)
                Dim w = line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                If w.Length = 0 OrElse line.StartsWith("#") Then Continue For
                Select Case w(0)
                    Case "NODE"
                        nodes.Add(CInt(w(1)))
                        coordinates(CInt(w(1))) = Numbers(w, 2)
                    Case "MEMBER"
                        members.Add(CInt(w(1)))
                        incidences(CInt(w(1))) = {CInt(w(2)), CInt(w(3))}
                        materials(CInt(w(1))) = w(4)
                        sections(CInt(w(1))) = w(5)
                    Case "SELECT"
                        If w(1) = "MEMBER" Then selectedMembers.Add(CInt(w(2))) Else selectedNodes.Add(CInt(w(2)))
                    Case "RATIO"
                        ratios(CInt(w(1))) = Numbers(w, 2)(0)
                    Case "REACTION"
                        reactions((CInt(w(1)), CInt(w(2)))) = Numbers(w, 3)
                    Case "DISPLACEMENT"
                        displacements((CInt(w(1)), CInt(w(2)))) = Numbers(w, 3)
                End Select
            Next
        End Sub

        Private Shared Function Numbers(words As String(), first As Integer) As Double()
            Return words.Skip(first).Select(Function(word) Double.Parse(word, CultureInfo.InvariantCulture)).ToArray()
        End Function

        Public Sub Analyze()
            AnalysisCount += 1
            Console.WriteLine("Analysis asked for on " & ModelFile)
        End Sub

        ' Geometry

        Public Function GetNodeCount() As Integer
            Return nodes.Count
        End Function

        Public Sub GetNodeList(list As Integer())
            nodes.CopyTo(list)
        End Sub

        Public Sub GetNodeCoordinates(node As Integer, ByRef x As Double, ByRef y As Double, ByRef z As Double)
            x = coordinates(node)(0)
            y = coordinates(node)(1)
            z = coordinates(node)(2)
        End Sub

        Public Function GetMemberCount() As Integer
            Return members.Count
        End Function

        Public Sub GetBeamList(list As Integer())
            members.CopyTo(list)
        End Sub

        Public Sub GetMemberIncidence(member As Integer, ByRef startNode As Integer, ByRef endNode As Integer)
            startNode = incidences(member)(0)
            endNode = incidences(member)(1)
        End Sub

        Public Function GetBeamLength(member As Integer) As Double
            Dim a = coordinates(incidences(member)(0)), b = coordinates(incidences(member)(1))
            Return Math.Sqrt((b(0) - a(0)) ^ 2 + (b(1) - a(1)) ^ 2 + (b(2) - a(2)) ^ 2)
        End Function

        Public Function GetNoOfSelectedBeams() As Integer
            Return selectedMembers.Count
        End Function

        ''' <summary>The selected member numbers, always in ascending order.</summary>
        Public Sub GetSelectedBeams(list As Integer(), sorted As Integer)
            selectedMembers.OrderBy(Function(m) m).ToList().CopyTo(list)
        End Sub

        ''' <summary>The selected node numbers, always in ascending order.</summary>
        Public Sub GetSelectedNodes(list As Integer(), sorted As Integer)
            selectedNodes.OrderBy(Function(n) n).ToList().CopyTo(list)
        End Sub

        Public Function GetNoOfSelectedNodes() As Integer
            Return selectedNodes.Count
        End Function

        ' Output

        Public Sub GetMemberSteelDesignRatio(member As Integer, ByRef ratio As Double)
            ratios.TryGetValue(member, ratio)
        End Sub

        Public Sub GetSupportReactions(node As Integer, loadCase As Integer, values As Double())
            Fill(reactions, node, loadCase, values)
        End Sub

        Public Sub GetNodeDisplacements(node As Integer, loadCase As Integer, values As Double())
            Fill(displacements, node, loadCase, values)
        End Sub

        Private Shared Sub Fill(records As Dictionary(Of (Integer, Integer), Double()), node As Integer, loadCase As Integer, values As Double())
            Dim found As Double() = Nothing
            If Not records.TryGetValue((node, loadCase), found) Then found = New Double(5) {}
            found.CopyTo(values, 0)
        End Sub

        ' Property

        Public Function GetBeamMaterialName(member As Integer) As String
            Return materials(member)
        End Function

        Public Function GetBeamSectionName(member As Integer) As String
            Return sections(member)
        End Function
    End Class

End Namespace
