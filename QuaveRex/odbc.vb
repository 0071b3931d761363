''' <summary>
''' Lists ODBC data source names by calling the ODBC32 driver manager directly. Both routines
''' allocate an environment handle and call SQLDataSources with fetch-next into 1024-character blank
''' buffers until it stops succeeding. Each result is cut to its reported length, and the handle is
''' freed at the end. igor_test prints the sources whose description starts with a fixed prefix, and
''' GetUserSystemDSN returns the names as a list without duplicates.
''' </summary>
Public Class odbc
    Const SQL_SUCCESS As Integer = 0
    Const SQL_FETCH_NEXT As Integer = 1

    Private Declare Function SQLDataSources Lib "ODBC32.DLL" (ByVal henv As IntPtr, ByVal fDirection As Short, ByVal szDSN As String, ByVal cbDSNMax As Short, ByRef pcbDSN As Short, ByVal szDescription As String, ByVal cbDescriptionMax As Short, ByRef pcbDescription As Short) As Short
    Private Declare Function SQLAllocEnv Lib "ODBC32.DLL" (ByRef env As IntPtr) As Short
    Private Declare Function SQLFreeEnv Lib "ODBC32.DLL" (ByVal env As IntPtr) As Short
    Shared Sub igor_test()

        Dim lRetcode As Short, lDriverNameSize As Short
        Dim lSize As Short
        Dim sDriverName As String
        Dim sDSN As String
        Dim lenv As IntPtr

        ' -1 is SQL_ERROR. Any other result goes on to the enumeration.
        If SQLAllocEnv(lenv) <> -1 Then

            ' lRetcode starts at zero, so the first fetch always runs. The loop ends at the first
            ' result other than SQL_SUCCESS, such as SQL_NO_DATA after the last source.
            Do While lRetcode = SQL_SUCCESS

                sDSN = Space$(1024)
                sDriverName = Space$(1024)
                ' The 1024 limits match the Space$(1024) buffers. lSize and lDriverNameSize receive
                ' the lengths of the name and the description.
                lRetcode = SQLDataSources(lenv, SQL_FETCH_NEXT, sDSN, 1024, lSize, sDriverName, 1024, lDriverNameSize)
                sDSN = Microsoft.VisualBasic.Left$(sDSN, lSize)
                sDriverName = Microsoft.VisualBasic.Left$(sDriverName, lDriverNameSize)

                ' Skips a name made only of spaces.
                If sDSN <> Space$(lSize) Then
                    If Microsoft.VisualBasic.Left$(sDriverName, 9) = "Pervasive" Then
                        Console.WriteLine("DSN Name: " & sDSN)
                        Console.WriteLine("Driver Name: " & sDriverName)
                        Console.WriteLine("")
                    End If
                End If

            Loop
            SQLFreeEnv(lenv)

            Console.WriteLine()

        End If

    End Sub

    Shared Function GetUserSystemDSN() As List(Of String)
        Dim lRetcode As Short, lDriverNameSize As Short
        Dim lSize As Short
        Dim sDriverName As String
        Dim sDSN As String
        Dim lenv As IntPtr
        Dim DSNS As List(Of String) = New List(Of String)()

        lRetcode = SQLAllocEnv(lenv)

        If lRetcode <> -1 Then

            ' Here lRetcode still holds the allocation result, so enumeration starts only if
            ' SQLAllocEnv returned exactly SQL_SUCCESS.
            Do While lRetcode = SQL_SUCCESS

                sDSN = Space$(1024)
                sDriverName = Space$(1024)
                lRetcode = SQLDataSources(lenv, SQL_FETCH_NEXT, sDSN, 1024, lSize, sDriverName, 1024, lDriverNameSize)
                sDSN = Microsoft.VisualBasic.Left$(sDSN, lSize)
                sDriverName = Microsoft.VisualBasic.Left$(sDriverName, lDriverNameSize)

                If sDSN <> Space$(lSize) Then
                    ' Stored names are trimmed before the comparison, but the new name is not.
                    If Not DSNS.Any(Function(o) o.Trim = sDSN) Then DSNS.Add(sDSN)

                End If

            Loop
            SQLFreeEnv(lenv)

        End If

        Return DSNS

    End Function

End Class
