' Converts a dropped XML project file by swapping old device reference numbers for new ones read
' from the mapping ini file beside the executable, then saves the result as a copy. A drop on
' Label1 calls ProssessProjectFile, which loads the file into the shared XMLDoc, optionally
' rewrites DefaultIPAddress values, and passes each reference element to ReplaceEntry.
' ReplaceEntry looks up each number through get_profile_string and counts hits and misses in
' miFound and miNotFound. The XML helpers must run in order (open, scan, save) because they all
' work on the same XMLDoc.
Imports System.IO
Imports System.Reflection
Imports System.Xml

Public Class Main
    Dim XMLDoc As XmlDocument
    ''' <summary>
    ''' Full path of the mapping ini file, set at load and read by every get_profile_string call.
    ''' </summary>
    Dim msIniFilename As String
    Dim miFound, miNotFound As Integer
    'Declare the API that will be used to read settings
    Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Int32, ByVal lpFileName As String) As Int32


    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The ini file is looked for in the executable's folder, not the current working
        ' directory.
        msIniFilename = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\HS2_2_HS3_ref_map.ini"
        If Not File.Exists(msIniFilename) Then
            MsgBox("Can't find HS2_2_HS3_ref_map.ini!" & vbNewLine & vbNewLine & _
                "Please put the file in the same folder as this program. The file is needed for the program to work. See help.", MsgBoxStyle.Critical, "Can't find HS2_2_HS3_ref_map.ini")

            ' The help is shown modally before End, so the user sees it before the process
            ' terminates.
            helpForm.ShowDialog()
            End
        End If

    End Sub

    Private Sub Label1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Label1.DragDrop
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                ' Extract the data from the DataObject-Container into a string list
                Dim FileList() As String
                FileList = CType(e.Data.GetData(DataFormats.FileDrop), String())

                ' Only the first path is used below, so a multi-file drop is rejected rather than
                ' silently ignoring the rest.
                If FileList.Length > 1 Then
                    MsgBox("Please drop just ONE file", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

                ' Use converted *.xml file
                If ProssessProjectFile(FileList(0)) Then
                    ' miNotFound counts elements, not distinct references, so one unmapped
                    ' reference used three times adds 3.
                    If miNotFound > 0 Then
                        MsgBox("Done! " & vbNewLine & vbNewLine & Trim(miFound) & " Devices was converted" & vbNewLine & _
                               "But " & Trim(miNotFound) & " HS2 Devices where not found in the 'HS2_2_HS3_ref_map.ini' file" & vbNewLine & vbNewLine & _
                               "You must edit the missing Devices manually in HSTouch or you should map more Devices and try again", MsgBoxStyle.Exclamation)
                    Else
                        MsgBox("Done! " & vbNewLine & vbNewLine & Trim(miFound) & " Devices was converted! You can now open the generated file i HSTouch 3!", MsgBoxStyle.Information)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error processing dropped file", MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub


    Private Sub Label1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Label1.DragOver
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Without Copy here the drop is refused and DragDrop never fires.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Function ProssessProjectFile(ByVal XMLFile As String) As Boolean
        ' The counters are reset so the summary message only reflects this file.
        miFound = 0
        miNotFound = 0
        ProssessProjectFile = False
        Try
            If Not openXMLFile(XMLFile) Then Exit Function

            ' With an empty text box the IP address elements are left untouched.
            If txtIPAddress.Text <> "" Then scan_one_tag("DefaultIPAddress")

            scann_tags()

            ' For example, proj.xml becomes proj_HS3.xml in the same folder, so the source file is
            ' never overwritten.
            Dim sTarget As String = Path.GetDirectoryName(XMLFile) & "\" & Path.GetFileNameWithoutExtension(XMLFile) & "_HS3" & Path.GetExtension(XMLFile)

            ' Open and save failures have already shown their own message, so a False result makes
            ' the caller show nothing more.
            If saveXMLFile(sTarget) Then ProssessProjectFile = True
        Catch e As Exception
            MsgBox("Error: " & e.Message, MsgBoxStyle.Critical)
            ProssessProjectFile = False
        End Try
    End Function

    Function openXMLFile(ByVal file As String) As Boolean
        Try
            If Not XMLDoc Is Nothing Then XMLDoc = Nothing
            XMLDoc = New XmlDocument
            ' With no resolver, Load does not fetch external DTDs or entities referenced by the
            ' document.
            XMLDoc.XmlResolver = Nothing
            XMLDoc.Load(file)
            Return True

        Catch ex As Exception
            MsgBox("Can't open XML File", MsgBoxStyle.Critical)

            Return False
        End Try
    End Function

    Function saveXMLFile(ByVal file As String) As Boolean
        Try
            XMLDoc.Save(file)
            Return True

        Catch ex As Exception
            MsgBox("Can't save XML File", MsgBoxStyle.Critical)

            Return False
        End Try

    End Function


    Sub scann_tags()
        scan_one_tag("HS_Status_Ref_DeSel")
        scan_one_tag("ActDvEvRef")
    End Sub

    Sub scan_one_tag(ByVal tag As String)
        Dim oneXMLNode As XmlNode
        Dim listNodes As XmlNodeList

        listNodes = XMLDoc.GetElementsByTagName(tag)
        For Each oneXMLNode In listNodes
            ' Elements with no child node or empty text are skipped and are counted neither as
            ' found nor as not found.
            If Not oneXMLNode.FirstChild Is Nothing Then
                If oneXMLNode.FirstChild.Value <> "" Then
                    If tag = "DefaultIPAddress" Then
                        oneXMLNode.FirstChild.Value = txtIPAddress.Text
                    Else
                        ReplaceEntry(oneXMLNode)
                    End If
                End If
            End If
        Next
    End Sub

    Sub ReplaceEntry(ByRef oneXMLNode As XmlNode)
        Dim iDeviceRef2 As Integer
        Dim iDeviceRef3 As Integer

        Try
            ' Non-numeric text throws here, and the Catch below reports it and leaves the node
            ' unchanged.
            iDeviceRef2 = oneXMLNode.FirstChild.Value
            ' A missing key returns the empty default, and Val("") is 0; for example, an ini entry
            ' 12=345 turns node text 12 into 345.
            iDeviceRef3 = Val(get_profile_string("Ref HS2 to HS3", iDeviceRef2))

            ' A mapping whose value is 0 or non-numeric is treated the same as a missing key.
            If iDeviceRef3 = 0 Then
                miNotFound = miNotFound + 1
            Else
                oneXMLNode.FirstChild.Value = iDeviceRef3
                miFound = miFound + 1
            End If
        Catch e As Exception
            MsgBox("Error prosessing node: " & oneXMLNode.Name & " With HS2 Ref: " & iDeviceRef2 & " Error: " & e.Message, MsgBoxStyle.Critical)
            Return
        End Try

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        MsgBox("Copyright 2014 Kari Nordvik" & vbNewLine & vbNewLine & _
               "www.sampleworks.example", MsgBoxStyle.Information)
    End Sub

    Private Sub ExplenationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExplenationToolStripMenuItem.Click
        helpForm.Show()
    End Sub

    Function get_profile_string(ByRef section As String, ByRef key As String) As String

        ' Set this up so it returns a string 
        Dim temp As String = Space(250)

        ' Used to store the Length of the returned string
        Dim templen As Int32

        ' The call returns the number of characters copied, without the terminating null, so Left
        ' keeps only the value; values over 249 characters are cut short by the 250-space buffer.
        templen = GetPrivateProfileString(section, key, "", temp, Len(temp), msIniFilename)

        Return Trim(Microsoft.VisualBasic.Strings.Left(temp, templen))
    End Function
End Class
