' Looks up, creates, renames and deletes Outlook folders named by a backslash path: the first
' segment names a top-level folder of the session, and the second names one of its direct
' children. Each method gets the application from ThisAddIn.trustedapp and walks the 1-based
' Folders collections. Errors from Outlook calls are saved as text in ThisAddIn.PGerror.
' delete_folder uses the others in order: it finds the folder with get_folder, removes it with
' delete_thisfolder, checks with get_folder that it is gone, then recreates it empty with
' create_folder.
Imports Microsoft.Office.Interop

Public Class myoutlook
    Public Function get_folders(ByVal root_folder As String) As List(Of String)
        Dim theallfolders As List(Of String) = New List(Of String)
        Dim myapp As Outlook.Application
        Dim myns As Outlook.NameSpace
        myapp = ThisAddIn.trustedapp
        myns = myapp.Session
        If root_folder <> "" Then
            Dim rt As Outlook.MAPIFolder = CObj(myns).[get]
        Else
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' Returns the EntryID of the match, or an empty string if nothing matches, and ignores
    ''' segments after the second. Example: "Mailbox\Calendar" checks top-level folders named
    ''' "Mailbox" and returns the first direct child named "Calendar" whose DefaultItemType equals
    ''' folder_type.
    ''' </summary>
    Public Function get_folder(ByVal folder_path As String, ByVal folder_type As Outlook.OlItemType) As String
        Dim allpath() As String = folder_path.Split("\")
        Dim store As Outlook.MAPIFolder
        If allpath.Count < 1 Then
            Return ""
        End If
        Dim myapp = ThisAddIn.trustedapp
        Dim mynam As Outlook.NameSpace = myapp.Session
        Dim entryid As String = ""
        For i As Integer = 1 To mynam.Folders.Count
            store = mynam.Folders.Item(i)
            If allpath.Count > 1 Then
                If store.Name.Trim = allpath(0).Trim Then
                    For ii As Integer = 1 To store.Folders.Count
                        Dim subfolder As Outlook.MAPIFolder
                        subfolder = store.Folders.Item(ii)
                        If subfolder.DefaultItemType = folder_type Then
                            If subfolder.Name.Trim = allpath(1).Trim Then
                                Return subfolder.EntryID
                            End If
                        End If

                    Next
                End If
            Else
                ' A one-segment path returns the top-level folder itself. The segment is not
                ' trimmed here, so spaces around it prevent a match.
                If store.Name.Trim = allpath(0) Then
                    entryid = store.EntryID
                    Exit For
                End If
            End If

        Next
        Return entryid
    End Function
    ''' <summary>
    ''' Adds newfolder under a top-level folder whose trimmed name equals rootfolder. A blank
    ''' rootfolder does nothing.
    ''' </summary>
    Public Sub create_folder(ByVal rootfolder As String, ByVal newfolder As String, ByVal folder_type As Outlook.OlDefaultFolders)
        If String.IsNullOrEmpty(rootfolder.Trim) Then Exit Sub
        Dim store As Outlook.MAPIFolder
        Dim myapp = ThisAddIn.trustedapp
        Dim mynam As Outlook.NameSpace = myapp.Session
        For i As Integer = 1 To mynam.Folders.Count
            store = mynam.Folders.Item(i)
            If store.Name.Trim = rootfolder.Trim Then
                Try
                    store.Folders.Add(newfolder.Trim, folder_type)
                Catch ex As Exception
                    ThisAddIn.PGerror = ex.Message
                    Continue For
                End Try
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Empties a folder by deleting it and recreating it with the same name. Returns True on
    ''' success, for a blank path, or when nothing matches; in that last case the caller's variable
    ''' is cleared through ByRef.
    ''' </summary>
    Public Function delete_folder(ByRef folder_with_path As String, ByVal create_folder_type As Outlook.OlDefaultFolders, ByVal folder_type As Outlook.OlItemType) As Boolean
        If String.IsNullOrEmpty(folder_with_path.Trim) Then Return True
        Try
            Dim allpath() As String = folder_with_path.Split("\")
            If allpath.Count < 1 Then
                Return False
            End If
            Dim fid As String = get_folder(folder_with_path, folder_type)
            If Not String.IsNullOrEmpty(fid) Then
                ' With a one-segment path, delete_thisfolder removes nothing, so the second lookup
                ' still finds the folder and the result is False.
                delete_thisfolder(folder_with_path, folder_type)
                fid = get_folder(folder_with_path, folder_type)
                ' The second lookup confirms the removal first, so a Remove that failed (which is
                ' only recorded in PGerror) gives False and no recreate.
                If String.IsNullOrEmpty(fid) Then
                    create_folder(allpath(0), allpath(1), create_folder_type)
                    Return True
                Else
                    Return False
                End If
            Else
                folder_with_path = ""
                Return True
            End If

        Catch ex As Exception
            ThisAddIn.PGerror = ex.Message
            Return False

        End Try
    End Function
    ''' <summary>
    ''' Renames the matching direct child and returns an empty string. A one-segment path only
    ''' returns the top-level folder's EntryID and renames nothing.
    ''' </summary>
    Public Function rename_thisfolder(ByVal folder_path As String, ByVal folder_type As Outlook.OlItemType, ByVal newfoldername As String) As String
        Dim allpath() As String = folder_path.Split("\")
        Dim store As Outlook.MAPIFolder
        If allpath.Count < 1 Then
            Return ""
        End If
        Dim myapp = ThisAddIn.trustedapp
        Dim mynam As Outlook.NameSpace = myapp.Session
        For i As Integer = 1 To mynam.Folders.Count
            store = mynam.Folders.Item(i)
            If allpath.Count > 1 Then
                If store.Name.Trim = allpath(0).Trim Then
                    For ii As Integer = 1 To store.Folders.Count
                        Dim subfolder As Outlook.MAPIFolder
                        subfolder = store.Folders.Item(ii)
                        If subfolder.Name.Trim = allpath(1).Trim And subfolder.DefaultItemType = folder_type Then
                            subfolder.Name = newfoldername
                            ' This leaves only the child loop, so later top-level folders with the
                            ' same name are also searched and renamed.
                            Exit For
                        End If

                    Next
                End If
            Else
                If store.Name.Trim = allpath(0) Then
                    Return store.EntryID
                End If
            End If

        Next
        Return ""
    End Function
    ''' <summary>
    ''' Removes the matching direct child and returns an empty string. A one-segment path only
    ''' returns the top-level folder's EntryID.
    ''' </summary>
    Public Function delete_thisfolder(ByVal folder_path As String, ByVal folder_type As Outlook.OlItemType) As String
        Dim allpath() As String = folder_path.Split("\")
        Dim store As Outlook.MAPIFolder
        If allpath.Count < 1 Then
            Return ""
        End If
        Dim myapp = ThisAddIn.trustedapp
        Dim mynam As Outlook.NameSpace = myapp.Session
        For i As Integer = 1 To mynam.Folders.Count
            store = mynam.Folders.Item(i)
            If allpath.Count > 1 Then
                If store.Name.Trim = allpath(0).Trim Then
                    For ii As Integer = 1 To store.Folders.Count
                        Dim subfolder As Outlook.MAPIFolder
                        subfolder = store.Folders.Item(ii)
                        If subfolder.Name.Trim = allpath(1).Trim And subfolder.DefaultItemType = folder_type Then
                            Try
                                ' Remove takes the 1-based position ii of the matched child.
                                ' Leaving the loop right afterwards matters because the removal
                                ' shifts the positions of the remaining children.
                                store.Folders.Remove(ii)
                            Catch ex As Exception
                                ThisAddIn.PGerror = ex.Message
                            End Try
                            Exit For
                        End If

                    Next
                End If
            Else
                If store.Name.Trim = allpath(0) Then
                    Return store.EntryID
                End If
            End If

        Next
        Return ""

    End Function
End Class
