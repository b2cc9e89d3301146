Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Public Class SaveFileTests
    ''' <summary>
    ''' One random folder under the temp path, made when the class is first used and shared by all
    ''' its tests, holds the local files to upload.
    ''' </summary>
    Private Shared ReadOnly LocalFolder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    ''' <summary>
    ''' Marker files placed here choose how SaveFile sends; the theory below writes each one and
    ''' removes it again.
    ''' </summary>
    Private Shared ReadOnly MarkerFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ScandAllPRO")

    Private Shared Function Scan(name As String, size As Integer) As Byte()
        ' Seeding Random with the size makes the same size always give the same bytes. The bytes
        ' are written to the local folder and returned for comparing with what the server stores.
        Dim bytes(size - 1) As Byte
        Call New Random(size).NextBytes(bytes)
        File.WriteAllBytes(Path.Combine(LocalFolder, name), bytes)
        Return bytes
    End Function

    <Fact>
    Public Sub SaveFileStoresTheFileWithAndWithoutTheUploadingDialog()
        Using server As New StandIn()
            Dim connector = server.Connect(workspace:="/")
            ' The first save runs with ShowDialog as Connect leaves it, and the second turns the
            ' dialog on. Both must store the exact bytes as a new file's only version.
            Dim quiet = Scan("quiet.pdf", 1000)
            Assert.True(connector.SaveFile("Shared Documents/Scans", LocalFolder, "quiet.pdf"))
            Assert.Equal(quiet, server.Content(server.StoredFile("", "Shared Documents/Scans/quiet.pdf").<Version>.Single()))

            connector.ShowDialog = True
            Dim shown = Scan("shown.pdf", 2000)
            Assert.True(connector.SaveFile("Shared Documents/Scans", LocalFolder, "shown.pdf"))
            Assert.Equal(0, connector.GetLastError())
            Assert.Equal(shown, server.Content(server.StoredFile("", "Shared Documents/Scans/shown.pdf").<Version>.Single()))
        End Using
    End Sub

    <Fact>
    Public Sub OverWriteOneRefusesTwoAsksThreeOverwrites()
        Using server As New StandIn()
            Dim connector = server.Connect(workspace:="/")
            Scan("free.txt", 10)
            connector.OverWrite = 1
            ' With OverWrite 1 an existing file is refused with 3003, and nothing is stored.
            Assert.False(connector.SaveFile("Shared Documents", LocalFolder, "free.txt"))
            Assert.Equal(3003, connector.GetLastError())

            connector.OverWrite = 2
            ' With OverWrite 2 a message box asks first. Answering No still returns True but
            ' stores nothing, and Yes stores one version, so free.txt goes from one version to
            ' two.
            For Each answer In {DialogResult.No, DialogResult.Yes}
                Assert.True(WithDialog(Function() connector.SaveFile("Shared Documents", LocalFolder, "free.txt"), "MessageBoxForm",
                                       Sub(question) Act(question, Sub() question.DialogResult = answer)))
            Next
            Assert.Equal(2, server.StoredFile("", "Shared Documents/free.txt").<Version>.Count())

            connector.OverWrite = 3
            ' OverWrite 3 replaces without asking, taking the count to three.
            Assert.True(connector.SaveFile("Shared Documents", LocalFolder, "free.txt"))
            Assert.Equal(3, server.StoredFile("", "Shared Documents/free.txt").<Version>.Count())
        End Using
    End Sub

    <Fact>
    Public Sub SaveFileRefusesAFileCheckedOutByAnotherAMissingLocalFileAndNoName()
        Using server As New StandIn()
            Dim connector = server.Connect(workspace:="/")
            connector.OverWrite = 3
            Scan("theirs.txt", 10)
            ' Three refusals, each with its own code: 1006 for a file checked out by someone else,
            ' 3002 when the local file does not exist, and 5 for an empty name.
            Assert.False(connector.SaveFile("Shared Documents", LocalFolder, "theirs.txt"))
            Assert.Equal(1006, connector.GetLastError())
            Assert.False(connector.SaveFile("Shared Documents", LocalFolder, "missing.pdf"))
            Assert.Equal(3002, connector.GetLastError())
            Assert.False(connector.SaveFile("Shared Documents", LocalFolder, ""))
            Assert.Equal(5, connector.GetLastError())
        End Using
    End Sub

    ''' <summary>
    ''' The marker files pick the whole-file send (S) or the chunked send (M); with neither, the
    ''' chunked send follows a whole-file send that the server refuses. Only the chunked send leaves
    ''' the stand-in's tmp folder behind.
    ''' </summary>
    <Theory>
    <InlineData("SPS-CLT-MODE-S.txt", 0, False)>
    <InlineData("SPS-CLT-MODE-M.txt", 0, True)>
    <InlineData(Nothing, 6000000, True)>
    Public Sub TheWholeFileAndTheChunkedSendStoreTheSameBytes(marker As String, maxRequestLength As Integer, chunked As Boolean)
        ' The marker folder may not exist yet, so it is made before a marker is written into it.
        Directory.CreateDirectory(MarkerFolder)
        If marker IsNot Nothing Then File.WriteAllText(Path.Combine(MarkerFolder, marker), "")
        Try
            ' Worked example for the last row: 5 MiB plus 7 is 5242887 bytes, whose Base64 form is
            ' 6990516 characters. That is already past the limit of 6000000 before the envelope is
            ' added, so the whole-file send is refused and the chunked send takes over.
            Using server As New StandIn(maxRequestLength:=maxRequestLength)
                Dim connector = server.Connect(workspace:="/")
                Dim large = Scan("large.pdf", 5 * 1024 * 1024 + 7)
                Assert.True(connector.SaveFile("Shared Documents", LocalFolder, "large.pdf"))
                Assert.Equal(large, server.Content(server.StoredFile("", "Shared Documents/large.pdf").<Version>.Single()))
                ' The tmp folder under the server's folder appears only when chunks were sent,
                ' which tells the two sending paths apart.
                Assert.Equal(chunked, Directory.Exists(Path.Combine(server.Folder, "tmp")))
            End Using
        Finally
            ' The marker is removed whatever happens, so it can't steer the sends of later tests.
            If marker IsNot Nothing Then File.Delete(Path.Combine(MarkerFolder, marker))
        End Try
    End Sub
End Class
