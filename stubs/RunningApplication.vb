' Plain stand-in for attaching to the running analysis application. Neither that application nor
' COM's running object table, which Microsoft.VisualBasic's GetObject needs to attach, is here.
' This module has GetObject's signature in Form1's namespace, so Form1's calls bind to it unchanged.
Namespace STAAD_RUN

    Public Module RunningApplication
        ''' <summary>The ProgId under which Form1 attaches to the analysis application.</summary>
        Public Const AnalysisProgId As String = "StaadPro.OpenSTAAD"

        Private running As Stubs.AnalysisApplication

        ''' <summary>
        ''' With no path and the analysis application's ProgId, attaches to the stand-in, which counts as
        ''' running while the environment variable ANALYSIS_MODEL names a model file; every attach while
        ''' it names the same file answers the same instance. Every other call, and this one while
        ''' ANALYSIS_MODEL is unset, is handed on to Microsoft.VisualBasic's GetObject.
        ''' </summary>
        Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object
            Dim model = Environment.GetEnvironmentVariable("ANALYSIS_MODEL")
            If PathName Is Nothing AndAlso [Class] = AnalysisProgId AndAlso Not String.IsNullOrEmpty(model) Then
                If running Is Nothing OrElse running.ModelFile <> model Then running = New Stubs.AnalysisApplication(model)
                Return running
            End If
            Return Interaction.GetObject(PathName, [Class])
        End Function
    End Module

End Namespace
