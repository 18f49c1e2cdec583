' Maintains a client database stored as a text file with one encoded customer per line, located by
' the folder and file name in the saved user settings. On load, the form fills two risk-profile
' combo boxes from the P1–P7 flags in those settings and then loads the client list. Adding
' clients, updating one and deleting one all rewrite the file the same way: each existing line is
' parsed and re-encoded into a sibling file whose name ends in "_temp", with the change applied
' during or after that copy. The original is then deleted and the temp file is renamed to the
' original name. Each of the three needs the database file to exist and reports the outcome in a
' message box.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class ManageCustomers
    Inherits System.Windows.Forms.Form

    Private Sub ManageCustomers_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PopulateCRPbox()
        PopulateSrc_Profilebox()
        PopulateListOfClients()
    End Sub

    ''' <summary>
    ''' Adds one entry per profile whose flag is exactly 1, in order P1 to P7, so flags P2=1 and
    ''' P5=1 give two items; any other flag value hides that profile. Unlike the search box,
    ''' existing items are not cleared first.
    ''' </summary>
    Private Sub PopulateCRPbox()
        Dim userset As UserSettings = GetSavedUserSettings()

        If userset.P1 = 1 Then ComboCRP.Items.Add("P1 - Very Low risk")
        If userset.P2 = 1 Then ComboCRP.Items.Add("P2 - Low risk")
        If userset.P3 = 1 Then ComboCRP.Items.Add("P3 - Low/Medium risk")
        If userset.P4 = 1 Then ComboCRP.Items.Add("P4 - Medium risk")
        If userset.P5 = 1 Then ComboCRP.Items.Add("P5 - Medium/High risk")
        If userset.P6 = 1 Then ComboCRP.Items.Add("P6 - High risk")
        If userset.P7 = 1 Then ComboCRP.Items.Add("P7 - Very High risk")

        ' The box always ends up with at least one item, even when every profile is disabled.
        If ComboCRP.Items.Count = 0 Then ComboCRP.Items.Add("error 705")

    End Sub

    ''' <summary>
    ''' Cleared first, so calling this again does not duplicate the entries.
    ''' </summary>
    Private Sub PopulateSrc_Profilebox()
        Dim userset As UserSettings = GetSavedUserSettings()

        SrcProfile.Items.Clear()

        If userset.P1 = 1 Then SrcProfile.Items.Add("P1 - Very Low risk")
        If userset.P2 = 1 Then SrcProfile.Items.Add("P2 - Low risk")
        If userset.P3 = 1 Then SrcProfile.Items.Add("P3 - Low/Medium risk")
        If userset.P4 = 1 Then SrcProfile.Items.Add("P4 - Medium risk")
        If userset.P5 = 1 Then SrcProfile.Items.Add("P5 - Medium/High risk")
        If userset.P6 = 1 Then SrcProfile.Items.Add("P6 - High risk")
        If userset.P7 = 1 Then SrcProfile.Items.Add("P7 - Very High risk")

        ' With no profile enabled, the search box falls back to P1 so that one profile can still
        ' be picked.
        If SrcProfile.Items.Count = 0 Then SrcProfile.Items.Add("P1 - Very Low risk")

    End Sub

    ''' <summary>
    ''' Existing records are copied in file order and the new ones are appended after them, so three
    ''' existing and two new clients give a five-line file.
    ''' </summary>
    Private Sub SaveListOfNewClients(ClientsToSave() As Customer)

        Dim userset As UserSettings = GetSavedUserSettings()
        Dim vWriter As StreamWriter = New StreamWriter(userset.CldbPath & "\" & userset.CldbFile & "_temp")
        Dim clpathfile As String

        clpathfile = userset.CldbPath & "\" & userset.CldbFile

        ' When the database is missing, the writer already opened on the temp path is closed and
        ' the method returns before the delete and rename, leaving the original path untouched.
        If FileExists(clpathfile) = False Then
            MessageBox.Show("File di database clienti non presente")
            MessageBox.Show("Nessun dato è stato salvato")
            vWriter.Close()
            Exit Sub

        End If

        Dim vReader As StreamReader = New StreamReader(clpathfile)
        Dim CurrentCustomerData As Customer

        ' Every line goes through ParseClientData and then EncodeClientData, so unchanged records
        ' are also rewritten in encoded form.
        Do While (vReader.EndOfStream = False)
            CurrentCustomerData = ParseClientData(vReader.ReadLine)
            vWriter.WriteLine(EncodeClientData(CurrentCustomerData))
        Loop

        vReader.Dispose()
        vReader.Close()

        'scrive sul file temporaneo uno alla volta
        For i = 0 To ClientsToSave.GetUpperBound(0)
            ' An empty array has an upper bound of -1, so the loop appends nothing.
            vWriter.WriteLine(EncodeClientData(ClientsToSave(i)))
        Next i

        ' The writer is closed before the delete and rename so the temp file is flushed and no
        ' longer held open.
        vWriter.Dispose()
        vWriter.Close()

        ' The original is removed first because RenameFile cannot take a name that already exists
        ' in the folder.
        My.Computer.FileSystem.DeleteFile(clpathfile)

        Dim newpathfile As String
        Dim newname As String
        newpathfile = userset.CldbPath & "\" & userset.CldbFile & "_temp"
        newname = userset.CldbFile
        ' RenameFile takes only the new file name, so the temp file keeps its folder and simply
        ' takes the database's name.
        My.Computer.FileSystem.RenameFile(newpathfile, newname)

        MsgBox("Dati salvati con successo", , ("OK"))

    End Sub

    ''' <summary>
    ''' Every line whose CustCode equals the given one is replaced by ClientToUpdate. With no match
    ''' the file is only re-encoded, and the success message is still shown.
    ''' </summary>
    Private Sub UpdateClientInfo(ClientToUpdate As Customer)

        Dim userset As UserSettings = GetSavedUserSettings()
        Dim vWriter As StreamWriter = New StreamWriter(userset.CldbPath & "\" & userset.CldbFile & "_temp")
        Dim clpathfile As String

        clpathfile = userset.CldbPath & "\" & userset.CldbFile

        If FileExists(clpathfile) = False Then
            MessageBox.Show("File di database clienti non presente")
            MessageBox.Show("Nessun dato è stato salvato")
            vWriter.Close()
            Exit Sub

        End If

        Dim vReader As StreamReader = New StreamReader(clpathfile)
        Dim CurrentCustomerData As Customer

        Do While (vReader.EndOfStream = False)
            CurrentCustomerData = ParseClientData(vReader.ReadLine)
            If CurrentCustomerData.CustCode <> ClientToUpdate.CustCode Then
                vWriter.WriteLine(EncodeClientData(CurrentCustomerData))
            Else
                CurrentCustomerData = ClientToUpdate
                vWriter.WriteLine(EncodeClientData(CurrentCustomerData))
            End If
        Loop

        vReader.Dispose()
        vReader.Close()

        vWriter.Dispose()
        vWriter.Close()

        My.Computer.FileSystem.DeleteFile(clpathfile)

        Dim newpathfile As String
        Dim newname As String

        newpathfile = userset.CldbPath & "\" & userset.CldbFile & "_temp"
        newname = userset.CldbFile


        My.Computer.FileSystem.RenameFile(newpathfile, newname)

        MsgBox("La scheda cliente è stata aggiornata", , ("OK"))

    End Sub

    ''' <summary>
    ''' Lines whose CustCode matches are left out and all others are copied in order. With no match,
    ''' nothing is removed and the message is still shown.
    ''' </summary>
    Private Sub DeleteClientData(ClientToDelete As Customer)

        Dim userset As UserSettings = GetSavedUserSettings()
        Dim vWriter As StreamWriter = New StreamWriter(userset.CldbPath & "\" & userset.CldbFile & "_temp")
        Dim clpathfile As String

        clpathfile = userset.CldbPath & "\" & userset.CldbFile

        If FileExists(clpathfile) = False Then
            MessageBox.Show("File di database clienti non presente")
            MessageBox.Show("Nessun dato è stato salvato")
            vWriter.Close()
            Exit Sub

        End If

        Dim vReader As StreamReader = New StreamReader(clpathfile)
        Dim CurrentCustomerData As Customer

        Do While (vReader.EndOfStream = False)
            CurrentCustomerData = ParseClientData(vReader.ReadLine)
            If CurrentCustomerData.CustCode <> ClientToDelete.CustCode Then
                vWriter.WriteLine(EncodeClientData(CurrentCustomerData))
            End If
        Loop

        vReader.Dispose()
        vReader.Close()

        vWriter.Dispose()
        vWriter.Close()

        My.Computer.FileSystem.DeleteFile(clpathfile)

        Dim newpathfile As String
        Dim newname As String

        newpathfile = userset.CldbPath & "\" & userset.CldbFile & "_temp"
        newname = userset.CldbFile

        My.Computer.FileSystem.RenameFile(newpathfile, newname)
        MsgBox("I dati del cliente sono stati cancellati", , ("OK"))

    End Sub

    ''' <summary>
    ''' Clears the five contact text boxes only; the combo boxes and the database file are left as
    ''' they are.
    ''' </summary>
    Private Sub BtnAnnulla_Click(sender As Object, e As EventArgs) Handles BtnAnnulla.Click
        CustName.Text = ""
        CustSurname.Text = ""
        CustPhone.Text = ""
        CustMail.Text = ""
        CustMobile.Text = ""


    End Sub

End Class
