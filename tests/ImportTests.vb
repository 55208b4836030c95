Imports System.IO
Imports System.Diagnostics
Imports System.Reflection

''' <summary>
''' The RR import (frmRRImportII) against the stand-in SOAP server (stubs/rrserver): System Edit's
''' RR Import fills the system with a trunked system's talkgroups or an agency's frequencies; then
''' the form's parsing rules and its error paths.
''' </summary>
Public Class ImportTests
    Implements IDisposable

    ''' <summary>
    ''' Three levels above the test assembly's folder is the root that StartServer uses to find the
    ''' server executable under stubs/rrserver.
    ''' </summary>
    Private Shared ReadOnly strRoot As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(ImportTests).Assembly.Location), "..", "..", ".."))

    ' Each modal level needs a timer of its own: a timer does not tick again inside its own tick.
    Private WithEvents tmrEdit As New Timer With {.Interval = 200}
    Private WithEvents tmrImport As New Timer With {.Interval = 200}
    ''' <summary>
    ''' tmrMessage answers message boxes raised by the import steps, which already run inside
    ''' tmrImport's tick.
    ''' </summary>
    Private WithEvents tmrMessage As New Timer With {.Interval = 200}
    ''' <summary>
    ''' These are the steps run against the import form once it is visible. Each test sets them
    ''' before starting tmrImport.
    ''' </summary>
    Private objSteps As Action(Of frmRRImportII)
    ''' <summary>
    ''' Holds the captured text of each answered message box, in the order the boxes appeared.
    ''' </summary>
    Private strMessages As New List(Of String)
    ''' <summary>
    ''' The server process that StartServer starts. Dispose kills it if it is still running.
    ''' </summary>
    Private objServer As Process
    Private ReadOnly strFolder As String

    Public Sub New()
        ' The trailing "/" lets later paths be built by plain concatenation, such as strFolder &
        ' "IDTrackIII.ini".
        strFolder = Path.Combine(Path.GetTempPath(), "idt-rr-" & Guid.NewGuid.ToString) & "/"
        Directory.CreateDirectory(strFolder)
        ' The INI, user data and import file globals all point into this test's own folder, so no
        ' test reads or writes another's files.
        strIniFile = strFolder & "IDTrackIII.ini"
        strUserDataPath = strFolder
        strImportFile = strFolder & "IDImport.csv"
        ' These follow the program's start-up steps, so the forms under test find their formats,
        ' timers, form positions and settings in place.
        SetFormats()
        InitTimers()
        FormsInitialize(strIniFile)
        LoadSettings()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrEdit.Stop()
        tmrImport.Stop()
        tmrMessage.Stop()
        ' Setting the My.Forms default instance to Nothing disposes it, so the next access creates
        ' a fresh import form with no controls left over from this test.
        IDTrackerIII.My.MyProject.Forms.frmRRImportII = Nothing
        If objServer IsNot Nothing AndAlso Not objServer.HasExited Then objServer.Kill()
    End Sub

    ''' <summary>Starts the stand-in on a free loopback port and points the INI's URL at it.</summary>
    Private Sub StartServer(Optional ByVal strData As String = Nothing)
        ' Binding to port 0 makes the system pick a free loopback port. The listener is stopped at
        ' once so the server can bind that same port.
        Dim objPort As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        objPort.Start()
        Dim intPort As Integer = CType(objPort.LocalEndpoint, Net.IPEndPoint).Port
        objPort.Stop()
        Dim strArgs As String = intPort.ToString
        If strData IsNot Nothing Then
            File.WriteAllText(strFolder & "rrdata.txt", strData)
            strArgs &= " " & strFolder & "rrdata.txt"
        End If
        ' The server runs under mono and takes the port, plus the data file path when one is
        ' given.
        Dim objStart As New ProcessStartInfo("mono", Path.Combine(strRoot, "stubs", "rrserver", "bin", "Debug", "RRServer.exe") & " " & strArgs)
        objStart.UseShellExecute = False
        objStart.RedirectStandardOutput = True
        objServer = Process.Start(objStart)
        ' Reading the first stdout line blocks until the server reports "listening", so the form's
        ' first request cannot arrive before the server is ready.
        Assert.Contains("listening", objServer.StandardOutput.ReadLine())
        ' The import form reads its service URL from ImportSettings/URL, so this redirects it to
        ' the local server.
        WriteIniString(strIniFile, "ImportSettings", "URL", "http://127.0.0.1:" & intPort & "/")
    End Sub

    Private Sub tmrEdit_Tick(sender As Object, e As EventArgs) Handles tmrEdit.Tick
        Dim objEdit As frmSystemEdit = IDTrackerIII.My.MyProject.Forms.frmSystemEdit
        ' The tick polls until SystemEdit has shown the dialog modally.
        If Not objEdit.Visible Then Exit Sub
        ' The timer is stopped before the clicks. PerformClick on cmdRRImport blocks while the
        ' import form is modal, and this tick must not fire again in the meantime.
        tmrEdit.Stop()
        ' After the import returns, Save lets the modal SystemEdit call in the test finish.
        objEdit.cmdRRImport.PerformClick()
        objEdit.cmdSave.PerformClick()
    End Sub

    Private Sub tmrImport_Tick(sender As Object, e As EventArgs) Handles tmrImport.Tick
        Dim objImport As frmRRImportII = IDTrackerIII.My.MyProject.Forms.frmRRImportII
        If Not objImport.Visible Then Exit Sub
        tmrImport.Stop()
        ' The test's steps run here, inside this tick, while the import form is modal.
        objSteps(objImport)
    End Sub

    ''' <summary>Notes the text of each message box and answers it.</summary>
    Private Sub tmrMessage_Tick(sender As Object, e As EventArgs) Handles tmrMessage.Tick
        ' The open forms are copied first, because setting DialogResult closes a modal form and
        ' would change Application.OpenForms while it is being enumerated.
        For Each objForm As Form In New ArrayList(Application.OpenForms)
            ' Only modal dialogs other than the two forms under test are answered, and only those
            ' not already answered.
            If objForm.Modal AndAlso Not TypeOf objForm Is frmRRImportII AndAlso Not TypeOf objForm Is frmSystemEdit AndAlso objForm.DialogResult = DialogResult.None Then
                Dim strText As String = ""
                ' Every private String field of the dialog is gathered and joined with "|". The
                ' assertions then find the message with Contains, whichever field holds it.
                For Each objField As FieldInfo In objForm.GetType.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance)
                    If objField.FieldType Is GetType(String) Then strText &= CStr(objField.GetValue(objForm)) & "|"
                Next
                strMessages.Add(strText)
                objForm.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    ''' <summary>Signs in and picks the country and state, as a user does after Connect.</summary>
    Private Shared Sub Connect(ByVal objImport As frmRRImportII, ByVal strCountry As String, ByVal strState As String)
        objImport.txtUsername.Text = "user"
        objImport.txtPassword.Text = "secret"
        objImport.cmdConnect.PerformClick()
        ' FindStringExact returns -1 when the text is absent, which leaves the list with no
        ' selection rather than failing here.
        objImport.cboCountry.SelectedIndex = objImport.cboCountry.FindStringExact(strCountry)
        objImport.cboState.SelectedIndex = objImport.cboState.FindStringExact(strState)
    End Sub

    Private Shared Function FindGroup(ByVal objImport As frmRRImportII, ByVal strGroup As String) As TreeNode
        For Each objCat As TreeNode In objImport.tvwImport.Nodes
            For Each objSub As TreeNode In objCat.Nodes
                ' Group nodes read "Name  (N Entries)". Matching the name with the two spaces and
                ' the parenthesis avoids a hit on a longer group name that starts the same way.
                If objSub.Text.StartsWith(strGroup & "  (") Then Return objSub
            Next
        Next
        ' With no match, the caller's For Each over .Nodes throws, and that fails the test.
        Return Nothing
    End Function

    ''' <summary>
    ''' The first case imports a trunked system's talkgroups through the system list, and the second
    ''' imports an agency's frequencies. strIDs gives the expected channel IDs in order.
    ''' </summary>
    <Theory>
    <InlineData(SYS_TYPE2, "cboSystem", "Central Ohio Regional Radio", "cmdGetSystem", "Law Enforcement", "1616,1648,1680")>
    <InlineData(0, "cboAgency", "Ohio State Highway Patrol", "cmdGetAgency", "District 1", "154650000,154905000")>
    Public Sub RRImportFillsTheSystemWithTheCheckedGroup(ByVal intType As Integer, ByVal strList As String, ByVal strItem As String, _
                                                        ByVal strButton As String, ByVal strGroup As String, ByVal strIDs As String)
        ' A single system, named Metro, is set up with the case's system type before the edit
        ' dialog opens.
        StartServer()
        intSystems = 1
        ReDim udtSystems(0)
        ClearSystem(udtSystems(0))
        udtSystems(0).strSystemName = "Metro"
        udtSystems(0).intSystemType = intType
        objSteps = Sub(objImport)
                       Connect(objImport, "United States", "Ohio")
                       ' CallByName fetches the list and the button by name, so one body serves
                       ' both the system path and the agency path.
                       Dim objList As ComboBox = CallByName(objImport, strList, CallType.Get)
                       objList.SelectedIndex = objList.FindStringExact(strItem)
                       CType(CallByName(objImport, strButton, CallType.Get), Button).PerformClick()
                       For Each objNode As TreeNode In FindGroup(objImport, strGroup).Nodes
                           objNode.Checked = True
                       Next
                       objImport.cmdImport.PerformClick()
                   End Sub
        ' Display deletes the program's last import file.
        Dim strImport As String = strImportFile
        ' An empty import file is left where the program keeps it, and the assertion below checks
        ' that the import removed it.
        File.WriteAllText(strImport, "")
        ' Both timers must be running before SystemEdit(0), which blocks until the edit dialog
        ' closes.
        tmrEdit.Start()
        tmrImport.Start()
        SystemEdit(0)
        Assert.False(File.Exists(strImport))
        With udtSystems(0)
            ' Every imported channel's ID is collected for comparison, and each channel's comment
            ' must be the group it came from.
            Dim strFound(.intChannels - 1) As String
            For intIndex As Integer = 0 To .intChannels - 1
                strFound(intIndex) = .udtChannels(intIndex).intID.ToString
                Assert.Equal(strGroup, .udtChannels(intIndex).strComments)
            Next
            Assert.Equal(strIDs, Join(strFound, ","))
            Assert.True(.blnModified)
        End With
        ' The settings are kept when the form closes through Import.
        Assert.Equal("39", ReadIniString(strIniFile, "ImportSettings", "State", "", 128))
    End Sub

    <Fact>
    Public Sub TalkgroupsOutsideTheListedCategoriesOrWithoutDescriptionAreDroppedAndTheRestSorted()
        ' Zeta is listed before Alpha to show that categories come out sorted. Talkgroup 100 has
        ' no description and 400 names category 94, which is not listed; both must be dropped.
        ' That leaves 200 and 300 in Zeta, printed as five-digit IDs in ascending order.
        StartServer("country|1|Testland" & vbLf & "state|1|1|North" & vbLf & "trs|9|1|0|Test Trunk|1|2|Town" & vbLf & _
                    "tgcat|91|9|Zeta" & vbLf & "tgcat|92|9|Alpha" & vbLf & _
                    "tg|9|91|300|Z3|Zeta 300|D|1" & vbLf & "tg|9|91|200|Z2|Zeta 200|D|1" & vbLf & _
                    "tg|9|92|100|A1||D|1" & vbLf & "tg|9|94|400|X4|No such category|D|1" & vbLf)
        Dim strTree As String = ""
        ' The tree is flattened to one "category: entries" line per category and then cancelled,
        ' so nothing is imported.
        objSteps = Sub(objImport)
                       Connect(objImport, "Testland", "North")
                       objImport.cboSystem.SelectedIndex = 0
                       objImport.cmdGetSystem.PerformClick()
                       For Each objSub As TreeNode In objImport.tvwImport.Nodes(0).Nodes
                           strTree &= objSub.Text & ":"
                           For Each objNode As TreeNode In objSub.Nodes
                               strTree &= " " & objNode.Text
                           Next
                           strTree &= vbLf
                       Next
                       objImport.cmdCancel.PerformClick()
                   End Sub
        tmrImport.Start()
        ' A return of 2 is DialogResult.Cancel, from the cmdCancel click.
        Assert.Equal(2, IDTrackerIII.My.MyProject.Forms.frmRRImportII.Display())
        Assert.Equal("Alpha  (0 Entries):" & vbLf & "Zeta  (2 Entries): 00200 - Zeta 200 00300 - Zeta 300" & vbLf, strTree)
    End Sub

    <Fact>
    Public Sub ABlankPasswordAFaultReplyAndAnEmptySelectionShowTheFormsMessage()
        StartServer()
        ' The value starts at -1 so that an assertion of 0 shows the step ran.
        Dim intCountries As Integer = -1
        objSteps = Sub(objImport)
                       objImport.txtUsername.Text = "user"
                       ' Connect with an empty password must raise the first message and load no
                       ' countries.
                       objImport.cmdConnect.PerformClick()
                       intCountries = objImport.cboCountry.Items.Count
                       ' The request must carry a password that holds an ampersand.
                       objImport.txtPassword.Text = "salt&pepper"
                       ' An unknown system ID makes the server return a fault, which the form
                       ' reports as "Invalid System ID".
                       objImport.txtSystemID.Text = "9999"
                       objImport.cmdGetSystem.PerformClick()
                       ' Import with nothing checked must raise the third message.
                       objImport.cmdImport.PerformClick()
                       objImport.cmdCancel.PerformClick()
                   End Sub
        tmrImport.Start()
        tmrMessage.Start()
        Assert.Equal(2, IDTrackerIII.My.MyProject.Forms.frmRRImportII.Display())
        Assert.Equal(0, intCountries)
        ' Exactly three boxes means no other step raised a message.
        Assert.Equal(3, strMessages.Count)
        Assert.Contains("Username and Password are required fields!", strMessages(0))
        Assert.Contains("Invalid System ID: 9999", strMessages(1))
        Assert.Contains("No items selected for import.", strMessages(2))
    End Sub

    <Fact>
    Public Sub SystemTypeAndFlavourGiveTheProgramsSystemType()
        Dim objImport As New frmRRImportII
        ' The cases map RR type and flavour to the program's type: (1,1) and (1,2) give the two
        ' trunked types, (2,x) gives 5 or 7, (3,1) gives 6, (8,1) stays 8, and an unlisted (4,1)
        ' gives 100.
        Assert.Equal(SYS_TYPE1, objImport.ConvertSystemType(1, 1))
        Assert.Equal(SYS_TYPE2, objImport.ConvertSystemType(1, 2))
        Assert.Equal(5, objImport.ConvertSystemType(2, 1))
        Assert.Equal(7, objImport.ConvertSystemType(2, 2))
        Assert.Equal(6, objImport.ConvertSystemType(3, 1))
        Assert.Equal(8, objImport.ConvertSystemType(8, 1))
        Assert.Equal(100, objImport.ConvertSystemType(4, 1))
        objImport.Dispose()
    End Sub

End Class
