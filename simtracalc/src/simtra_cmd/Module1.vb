' Command-line entry point that turns arguments into an input file and base folder, runs the
' simulation and returns 0 on success or 1 otherwise.
Imports simtracalc.SIMTRAcalculation
Namespace simtra_cmd
Module Module1
    Dim base As String
    Dim outputfolder As String
    Dim inputfile As String
    Dim result As Boolean = False
    Function Main() As Integer

        Dim parameters As Dictionary(Of String, String) = ParseCmdLineArgs(System.Environment.GetCommandLineArgs())
        Try
            ' Set before the parameters are evaluated, so a --base argument can replace the
            ' application folder.
            base = AppDomain.CurrentDomain.BaseDirectory
            If EvaluateParameters(parameters) = True Then
                result = runSimulation(base, inputfile, Nothing, Nothing)
            Else
                Return 1
            End If
        Catch ex As Exception
            ' After an exception, result stays False, so the run log is still printed below and 1
            ' is returned.
            Console.WriteLine(ex.Message.ToString())
        End Try

        If Result = False Then
            Console.WriteLine(runlog)
            Return 1
        Else
            Return 0
        End If
    End Function

    Public Function EvaluateParameters(parameters As Dictionary(Of String, String)) As Boolean
        For Each _key As KeyValuePair(Of String, String) In parameters
            Select Case _key.Key
                Case "--input"
                    inputfile = _key.Value
                Case "--base"
                    base = _key.Value
                ' Any unrecognised key stops evaluation, so Main returns 1 without running the
                ' simulation.
                Case Else
                    Console.WriteLine("Unknow parameter: " + _key.Key)
                    Return False
            End Select
        Next
        Return True
    End Function


End Module
End Namespace
