Imports System.IO
Imports System.Xml

Public Class MainTests
    ' Main's Load looks for the map beside the program, so the test's map is written there.
    Private ReadOnly msProgramFolder As String = Path.GetDirectoryName(GetType(Main).Assembly.Location)

    ''' <summary>
    ''' The project holds two mapped refs (101 and 102), one ref with no map entry (999) and an
    ''' empty element, so the tests can check each case of the rewrite.
    ''' </summary>
    Private Const msProject As String = "<Project><DefaultIPAddress>192.0.2.10</DefaultIPAddress>" &
        "<HS_Status_Ref_DeSel>101</HS_Status_Ref_DeSel><ActDvEvRef>102</ActDvEvRef>" &
        "<ActDvEvRef>999</ActDvEvRef><HS_Status_Ref_DeSel></HS_Status_Ref_DeSel></Project>"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the map file is written again before every
    ''' test.
    ''' </summary>
    Public Sub New()
        ' The map has no entry for 999, so that ref is expected to pass through unchanged.
        File.WriteAllText(Path.Combine(msProgramFolder, "HS2_2_HS3_ref_map.ini"), "[Ref HS2 to HS3]" & vbLf & "101=5001" & vbLf & "102=5002" & vbLf)
    End Sub

    <Fact>
    Public Sub ExplanationMenuOpensHelp()
        Using form As New Main
            ' Showing the form runs its Load, which reads the map written by the constructor.
            form.Show()
            form.ExplenationToolStripMenuItem.PerformClick()

            ' Single fails the test unless exactly one help window is open, and closing it stops
            ' the window outliving the test.
            Application.OpenForms.OfType(Of helpForm).Single().Close()
        End Using
    End Sub

    ''' <summary>Converts house.xml in a new folder through a shown Main and returns the folder.</summary>
    Private Function Convert(ByVal sIPAddress As String) As String
        ' Each call uses its own random temp folder, so no test reads another test's output.
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sFolder)
        File.WriteAllText(Path.Combine(sFolder, "house.xml"), msProject)

        Using form As New Main
            form.Show()
            form.txtIPAddress.Text = sIPAddress
            Assert.True(form.ProssessProjectFile(Path.Combine(sFolder, "house.xml")))
        End Using
        Return sFolder
    End Function

    <Fact>
    Public Sub MappedRefsAndIPAreRewrittenInACopy()
        Dim sFolder As String = Convert("127.0.0.1")

        ' The source file must stay exactly as written, because the result goes to the separate
        ' file house_HS3.xml.
        Assert.Equal(msProject, File.ReadAllText(Path.Combine(sFolder, "house.xml")))
        Dim doc As New XmlDocument
        doc.Load(Path.Combine(sFolder, "house_HS3.xml"))
        Assert.Equal("127.0.0.1", doc.SelectSingleNode("/Project/DefaultIPAddress").InnerText)
        ' 101 becomes 5001, and the empty element stays empty. Trim allows whitespace in the saved
        ' element.
        Assert.Equal({"5001", ""}, doc.SelectNodes("//HS_Status_Ref_DeSel").Cast(Of XmlNode).Select(Function(n) n.InnerText.Trim()))
        ' 102 becomes 5002, and 999, which has no map entry, is kept.
        Assert.Equal({"5002", "999"}, doc.SelectNodes("//ActDvEvRef").Cast(Of XmlNode).Select(Function(n) n.InnerText))
    End Sub

    <Fact>
    Public Sub EmptyIPBoxKeepsTheProjectsIP()
        Dim sSaved As String = File.ReadAllText(Path.Combine(Convert(""), "house_HS3.xml"))

        Assert.Contains("<DefaultIPAddress>192.0.2.10</DefaultIPAddress>", sSaved)
    End Sub

    <Fact>
    Public Sub FileThatIsNotXmlStopsAfterOneMessage()
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sFolder)
        ' The root element is never closed, so loading the file as XML fails.
        File.WriteAllText(Path.Combine(sFolder, "house.xml"), "<Project>")
        Dim iMessages As Integer = 0

        ' A message box blocks the call, so the timer closes it while its loop runs.
        Using form As New Main, timer As New Timer With {.Interval = 200}
            ' Closes each message box the conversion shows, and counts it.
            AddHandler timer.Tick, Sub()
                                       ' ToList takes a snapshot first, because closing a form
                                       ' changes Application.OpenForms during the loop.
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot form).ToList()
                                           box.Close()
                                           iMessages += 1
                                       Next
                                   End Sub
            form.Show()
            timer.Start()
            Assert.False(form.ProssessProjectFile(Path.Combine(sFolder, "house.xml")))
        End Using
        ' Exactly one message is expected, and no output file may be written.
        Assert.Equal(1, iMessages)
        Assert.False(File.Exists(Path.Combine(sFolder, "house_HS3.xml")))
    End Sub
End Class
